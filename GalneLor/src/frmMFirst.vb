Option Strict Off
Option Explicit On

Imports System.IO
Imports ADODB
Imports OleDb
Imports Microsoft.Win32

Partial Public Class frmMFirst
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These are the login screen's texts, looked up by index. Only some slots are filled, and
    ''' slots 0 to 28 are translated when the language is not 0.
    ''' </summary>
    Private mMessages(30) As String
    Private mIsMePassword As Integer, mIsOpenShort As Integer

    Private mintLogin As Integer
    ''' <summary>
    ''' mintPass is the run counter in the basic database (F09) and mintPass1 the one in the
    ''' activity database (A99). startRun compares both with 20.
    ''' </summary>
    Private mintPass As Integer, mintPass1 As Integer
    Private mintNet As Integer

    Private Sub frmMFirst_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        ' Being fixed at 2, this makes the Select below always choose the Case 2 welcome text.
        gSystemVer = 2
        gDelMaxMinNum = 1

        '-----获取SA的用户名和密码
        gstrConnACCESS = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gstrAppPath & "\data\DBBasic.mdb;Jet OLEDB:Database Password=<DB_PASSWORD>"
        Dim MyDR As DataRow
        ' Only the first row of the settings table is read; an empty table makes Rows(0) raise,
        ' and Load has no handler for it.
        MyDR = GetDataFromDB(gstrConnACCESS, "SELECT * FROM tzMsetsystem").Tables(0).Rows(0)

        gUserName = MyDR("F01") & ""
        gUserPass = MyDR("F02") & ""
        gLoginName = MyDR("F03") & ""
        gLoginPass = MyDR("F04") & ""
        gDatabase = MyDR("F05") & ""
        gServerName = MyDR("F06") & ""
        gLanguageID = MyDR("F07")

        mintPass = MyDR("F09")

        '-----读取默认语言包
        mMSG.MSG80 = MyDR("MSG80") & ""
        ' SQL1 is the query startRun uses to read the activity settings; if it is empty, startRun
        ' ends the program.
        mMSG.SQL1 = MyDR("SQL1") & ""
        mMSG.SQL2 = MyDR("SQL2") & ""
        mMSG.SQL3 = MyDR("SQL3") & ""
        mMSG.SQL4 = MyDR("SQL4") & ""
        mMSG.SQL5 = MyDR("SQL5") & ""
        mMSG.SQL6 = MyDR("SQL6") & ""

        mMessages(0) = "登录"
        '-----增加一个选择版本，控制系统的运行
        Select Case gSystemVer
            Case 0
                mMessages(1) = "欢迎登录明远活动管理系统(单机精简版)"
            Case 1
                mMessages(1) = "欢迎登录明远活动管理系统(单机标准版)"
            Case 2
                mMessages(1) = "欢迎登录明远活动管理系统(单机高级版)"
            Case 3
                mMessages(1) = "欢迎登录明远评分管理系统(单机版)"
            Case 4
                mMessages(1) = "欢迎登录明远投票系统(单机版)"
        End Select

        mMessages(2) = "项目(&R):"
        mMessages(3) = "密码(&P):"
        mMessages(4) = "语言(&L):"
        mMessages(5) = "配置(&S)"
        mMessages(13) = "此用户不存在或已停用或密码不对，请重试。"
        mMessages(14) = "试用版只能用SA身份登录。"
        mMessages(15) = "试用版只允许一个用户登录。"

        mMessages(18) = "您真的要退出系统吗？"
        mMessages(19) = "0-简体中文"
        mMessages(20) = "1-繁体中文"
        mMessages(22) = "确定(&O)"
        mMessages(23) = "取消(&C)"
        mMessages(24) = "提示"

        mMessages(25) = "无法连接服务器，可能网络配置不对，请重新配置。"
        mMessages(26) = "您输入的用户名中存在非法字符。"
        mMessages(27) = "您输入的密码中存在非法字符。"
        mMessages(28) = "三次口令不正确，不能再给您尝试的机会了！"

        If gLanguageID > 0 Then
            For i = 0 To 28
                mMessages(i) = GetLanguage(mMessages(i))
            Next i
        End If

        Me.Text = mMessages(0)

        Lh1.Text = mMessages(1)
        L1.Text = mMessages(2)
        L2.Text = mMessages(3)
        cmdOK.Text = mMessages(22)
        cmdNO.Text = mMessages(23)


        '-----列出所有数据库
        Dim strDataPath As String
        Dim strFiles() As String
        Dim strFile As String
        Dim strName As String

        strDataPath = gstrAppPath & "\data"

        ' Every .mdb in the data folder except DBBasic.mdb is offered by name without its
        ' extension. InStrRev cuts at the last dot, so "a.b.mdb" becomes "a.b".
        strFiles = Directory.GetFiles(strDataPath, "*.mdb")
        For Each strFile In strFiles
            strName = Path.GetFileName(strFile)
            If strName <> "DBBasic.mdb" Then
                '--获取不带后缀的文件名称
                strName = Microsoft.VisualBasic.Left(strName, InStrRev(strName, ".") - 1)
                txtUser.Items.Add(strName)
            End If
        Next

        '-----获取用户名和密码
        txtUser.Text = gDatabase

        '-----设置CANCEL
        Me.CancelButton = cmdNO


        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        ' Enter moves focus like Tab. The function returns its default False, so Enter and every
        ' other key still go on to normal handling.
        If keyData = Keys.Enter Then
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If

    End Function

    Private Sub frmMFirst_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        On Error Resume Next
        ' DefaultButton2 makes No the default. Yes ends the whole application through End; No
        ' cancels the close.
        If MsgBox(mMessages(18), MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "BelroLia") = MsgBoxResult.Yes Then
            End
            eventArgs.Cancel = False
        Else
            eventArgs.Cancel = True
        End If
    End Sub

    '-----成功登录
    Private Sub startRun()
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        ' This notice appears on every login attempt, before any check.
        ShowMsgEIN("试用版只能使用20次，如果您觉得此系统符合您的需求，请联系购买。")

        '-----设置用户名、密码
        gUserName = "主控台"
        ' The user name is fixed, so logging in checks only the password against that user's row
        ' in tzMuser.
        gUserPass = txtPassword.Text

        gJoinName = gUserName

        '-----选择用户
        gDatabase = txtUser.Text & ".mdb"

        If InStr(gUserName, "=") > 0 Or InStr(gUserName, ">") > 0 Or InStr(txtUser.Text, "<") > 0 Or InStr(txtUser.Text, "AND") > 0 Or InStr(txtUser.Text, "OR") > 0 Then
            MsgBox(mMessages(26), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, mMessages(24))
            Exit Sub
        End If

        If InStr(gUserName, "=") > 0 Or InStr(gUserPass, ">") > 0 Or InStr(gUserPass, "<") > 0 Or InStr(gUserPass, "AND") > 0 Or InStr(gUserPass, "OR") > 0 Then
            MsgBox(mMessages(27), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, mMessages(24))
            Exit Sub
        End If


        '-----检查文件存放地址，如果不存在，那么创建
        gMyFileFolder = "C:\BelroLiaFiles"
        If Directory.Exists(gMyFileFolder) = False Then
            Directory.CreateDirectory(gMyFileFolder)
        End If

        ' The language is reset to 0 before the messages are loaded, and this 0 is what gets
        ' stored in F07 below.
        gLanguageID = 0
        mMSG.GetMSG()


        '----取用户这等
        gstrConnSQL = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gstrAppPath & "\data\" & gDatabase & ";Jet OLEDB:Database Password=<DB_PASSWORD>"
        Dim s As String
        Dim myDs As DataSet
        myDs = New DataSet()
        Dim myDR As DataRow

        ' Quotes are doubled so that each value stays one SQL string literal.
        myDs = GetDataFromDB(gstrConnSQL, "SELECT * FROM tzMuser WHERE F01='" & Replace(gUserName, "'", "''") & "' AND F02='" & Replace(gUserPass, "'", "''") & "'")
        If myDs.Tables(0).Rows.Count > 0 Then
            myDR = myDs.Tables(0).Rows(0)
            gUserID = myDR("FID") & ""
            gUserType = myDR("F03") & ""
            gUserDept = myDR("F04") & ""
        Else
            ShowMsgEIN("密码输入错误。")
            Exit Sub
        End If

        '-----记忆最后登录信息
        s = "update tzMsetsystem set F01='" & Replace(gUserName, "'", "''") & "',F02='" & Replace(gUserPass, "'", "''") & "',F05='" & Replace(txtUser.Text, "'", "''") & "',F07='" & CStr(gLanguageID) & "'"
        UpdateData(gstrConnACCESS, s)

        If Len(mMSG.SQL1) = 0 Then
            ShowError()
            End
        End If
        '-----从数据库中取出系统配置文件
        Try
            myDs = GetDataFromDB(gstrConnSQL, mMSG.SQL1)
            If myDs.Tables(0).Rows.Count > 0 Then
                myDR = myDs.Tables(0).Rows(0)

                s = myDR("A01") & ""
                gGBChange = myDR("A04") & ""
                gGBChangeTime = myDR("A05")
                gPHChange = myDR("A07") & ""
                gPHChangeTime = myDR("A08")
                gBackCss = myDR("A15") & ""
                If Len(gBackCss) = 0 Then
                    gBackCss = "默认"
                End If

                gisAutoScreen = myDR("D22")
                gScreenHeight = myDR("D17")
                gScreenWidth = myDR("D18")
                ' A zero or negative size falls back to 1024×768; frmFgen sizes its pages from
                ' these when gisAutoScreen is 0.
                If gScreenHeight <= 0 Then gScreenHeight = 768
                If gScreenWidth <= 0 Then gScreenWidth = 1024
                gFormChangeSpeed = myDR("D20")
                ' A speed below 10 becomes 20, so 5 becomes 20 while 10 is kept.
                If gFormChangeSpeed < 10 Then gFormChangeSpeed = 20

                gGBL = myDR("A02")
                gGBW = myDR("A021")
                gGBT = myDR("A022")
                gGBH = myDR("A023")
                gQDtimes = myDR("A14")

                gMoveSleep = myDR("A10")
                gWriteSleep = myDR("A09")
                mintPass1 = myDR("A99")
                mintNet = myDR("A100")

                gBasicFen = myDR("D01")
                gCJGBisint = myDR("D12")

                gSoundSelect = gFilePath(myDR("B01") & "")
                gSoundYes = gFilePath(myDR("B02") & "")
                gSoundNo = gFilePath(myDR("B03") & "")
                gSoundStop = gFilePath(myDR("B04") & "")
                gSoundKey = gFilePath(myDR("B05") & "")
                gCJGBSound = gFilePath(myDR("B06") & "")
                gSoundLastTime = gFilePath(myDR("B07") & "")

                gMsgGG = myDR("C01") & ""
                gMsgYes = myDR("C02") & ""
                gMsgNo = myDR("C03") & ""
                gHideCJS = myDR("C04")
                gHideCJE = myDR("C05")
                gisAutoCloseMSG = myDR("D19")

                gShowTi = myDR("D03") & ""
                gisFBJF = myDR("D05")
                gSumGS = myDR("D07") & ""
                gisSumByAddfen = myDR("D06")
                gisAddScroll = myDR("D04")
                gPXLsize = myDR("D10")
                gPXDsize = myDR("D11")
                gHideBM = myDR("D13")
                gFenInType = myDR("D02") & ""
                gHideBXSlist = myDR("D14")
                gQdStartTime = myDR("D15")
                gCLSleep = 0.1
                gCLbackL = "&App&\images\back\bkleft.jpg"
                gCLbackR = "&App&\images\back\bkright.jpg"

                gPFQ01 = myDR("T01")
                gPFQ02 = myDR("T02")
                gPFQ09 = myDR("T09")

                gSMS03 = myDR("T03") & ""
                gSMS04 = myDR("T04") & ""
                gSMS05 = myDR("T05") & ""
                gSMS06 = myDR("T06") & ""

            End If
        Catch ex As Exception
            ' Any failure while reading the settings, for example a missing column, shows this
            ' message and ends the program.
            ShowMsgEIN("数据库连接错误，可能是数据库版本不对，请升级数据库。")
            End
        End Try

        '-----检查一些参数
        If gMoveSleep = 0 Then
            ' Zero delays are raised to 1.
            gMoveSleep = 1
        End If
        If gWriteSleep = 0 Then
            gWriteSleep = 1
        End If

        ' An empty flag becomes "0", and below only the first character is kept, the same rule
        ' frmFgen applies to F12.
        If Len(gShowTi) = 0 Then
            gShowTi = "0"
        End If
        If Len(gGBChange) = 0 Then
            gGBChange = "0"
        End If
        If Len(gPHChange) = 0 Then
            gPHChange = "0"
        End If
        If Len(gFenInType) = 0 Then
            gFenInType = "0"
        End If

        gShowTi = Microsoft.VisualBasic.Left(gShowTi, 1)
        gGBChange = Microsoft.VisualBasic.Left(gGBChange, 1)
        gPHChange = Microsoft.VisualBasic.Left(gPHChange, 1)
        gFenInType = Microsoft.VisualBasic.Left(gFenInType, 1)

        '-----试用版次数控制
        If mintPass > 20 Or mintPass1 > 20 Then
            ShowMsgEIN("试用次数超过了20次，程序中止，如果您觉得此系统符合您的需求，请联系购买。")
            End
        Else
            s = "update tzMsetsystem set F09=F09+1"
            UpdateData(gstrConnACCESS, s)

            s = "update tzMsysSetup set A99=A99+1"
            UpdateData(gstrConnSQL, s)
        End If


        ' The op1 choice decides which main window opens.
        If op1.Checked = True Then
            Dim objMyForm
            objMyForm = New frmMain
            objMyForm.Show()
        Else
            Dim objMyOpen
            objMyOpen = New frmMainjj
            objMyOpen.Show()
        End If

        '-----完成--释放资源
        Me.Visible = False
        Me.Finalize()

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub
    '-----登录控制
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        startRun()
    End Sub
    Private Sub cmdNO_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNO.Click
        Me.Close()
    End Sub


End Class
