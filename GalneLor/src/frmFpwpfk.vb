''' <summary>
''' Builds a judging screen from layout rows in tzForm and tzFormz1, and uses it either to enter
''' each judge's card score for the current contestant (mTiXS) or to view the stored scores. A text
''' box is created for each layout row whose name starts with "eva", and its Tag carries that
''' judge's ID. Saving upserts those scores into tzRdetailz1, optionally marks the highest and
''' lowest rows in F07, then writes their sum (or average) to tzRdetail F05/F08, which LoadGrid and
''' ShowFen read back. The shared fields are read by Load, so the caller sets them before showing
''' the form. LoadGrid appends "-G" or "-D" to marked Tags and Timer2 flashes those boxes; LoadGrid3
''' strips the suffix again before any Tag is used as a judge ID.
''' </summary>
Public Class frmFpwpfk
    ''' <summary>
    ''' Besides being set by the caller, SaveFen switches this to 1 after saving so that LoadGrid
    ''' re-reads and colours the stored scores.
    ''' </summary>
    Public Shared mViewType As Integer '如果是“0”表示录分；如果是“1”表示查看

    '控制最高分/最低分的去除
    Public Shared mPdelMax As Integer
    ''' <summary>
    ''' When 1, the lowest row gets F07 "1-最低分" and is excluded the same way as the highest.
    ''' </summary>
    Public Shared mPdelMin As Integer

    '===========打新纪录控制=================================
    Public Shared mIndex As Integer '录入排序
    ''' <summary>
    ''' Tick countdown for the Timer2 flash; VGDfen starts it at 10 and Timer2 decrements it until
    ''' it reaches 0.
    ''' </summary>
    Public Shared mChange As Integer
#Region "全局控制变量"
    '变量定义
    Public Shared mFormID As String
    ''' <summary>
    ''' Together with mTiLabel and mTiXS this filters every tzRdetailz1 query (F01, F02, F03) and,
    ''' with FID = contestant, the tzRdetail total row.
    ''' </summary>
    Public Shared mProject As String '项目
    Public Shared mTiLabel As String '题类
    ''' <summary>
    ''' The current contestant; OpenFormClick replaces it with the text of the clicked popup menu
    ''' item.
    ''' </summary>
    Public Shared mTiXS As String '题项
    ''' <summary>
    ''' Text placed into the layout label named "title".
    ''' </summary>
    Public Shared mTitle As String ' “标题”栏处理过滤
    ''' <summary>
    ''' "1" makes SaveFen divide the sum by the number of unmarked rows; any other value stores the
    ''' plain sum.
    ''' </summary>
    Public Shared mPhzType As String ' “1“代表平均，”空“代表累加

    '=============================
    '造型变量
    Public Shared mVGD As String '改变的方式
    Public Shared mBZFen As Single
#End Region
    ''' <summary>
    ''' Read from tzForm FUP in LoadForm.
    ''' </summary>
    Private mFormUPID As String
    ''' <summary>
    ''' First character of tzForm F03 picks the background handling; an empty value makes LoadForm
    ''' stop before any control is created.
    ''' </summary>
    Private mFileType As String

    ''' <summary>
    ''' Raw tzProject.A04 text for the project; the character after its first "(" becomes mPFType.
    ''' </summary>
    Private mPjfType As String '评委打分类型
    ''' <summary>
    ''' Defaults to "0" when A04 has no "("; SaveFen writes box values only for "0", and "2" starts
    ''' the AxTallaRia1 controller and enables KeyVote.
    ''' </summary>
    Private mPFType As String '0=评委打卡片分数;1=电子屏打分;2=迅波颁奖系统

    ''' <summary>
    ''' Entry effect code from tzForm F09; nonzero starts TimerStart in LoadForm.
    ''' </summary>
    Private mintJIN As Integer
    ''' <summary>
    ''' Exit effect code from tzForm F10; zero makes closeForm close at once.
    ''' </summary>
    Private mintJOUT As Integer
    ''' <summary>
    ''' 1 while the entry effect is still running; TimerStart keeps ticking while it stays 1.
    ''' </summary>
    Private misStart As Integer
    ''' <summary>
    ''' 1 while the exit effect is running; TimerEnd closes the form once it changes.
    ''' </summary>
    Private misEnd As Integer
    Private mFormIndex As Integer

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Order matters here: mPFType is derived first, LoadForm creates the eva boxes, the highest
    ''' and lowest marks are refreshed when viewing, and only then does LoadGrid fill the boxes; the
    ''' contestant popup menu is built last.
    ''' </summary>
    Private Sub frmFpwpfk_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any failing step, such as a query error, is skipped and the rest of Load still runs.
        On Error Resume Next
        '====读取屏幕的参数设置
        Me.Left = 0
        Me.Top = 0
        ' gisAutoScreen 0 applies the configured screen size; any other value maximizes the
        ' window.
        If mGen.gisAutoScreen = 0 Then
            Me.Height = mGen.gScreenHeight
            Me.Width = mGen.gScreenWidth
        Else
            Me.WindowState = FormWindowState.Maximized
        End If
        mWeb.Visible = False
        mFlash.Visible = False
        lblFen.Visible = False
        ' Alpha 100 gives a semi-transparent red behind the summary label.
        lblFen.BackColor = Color.FromArgb(100, 225, 0, 0)
        mIndex = 0
        mFormID = "评委打分卡片录入"
        '加载语言功能
        mGen.gSetLanguageM(Me.conMnu)
        mPjfType = mGen.ReadDataOne(mGen.gstrConnSQL, "select A04 from tzProject where A02='" & mProject & "'")
        Dim intA04 As Integer
        ' InStr is 1-based, and Mid takes the single character after "("; for example "card(2)"
        ' yields "2", and a multi-digit code keeps only its first digit.
        intA04 = InStr(mPjfType, "(")
        If (intA04 > 0) Then
            mPFType = Mid(mPjfType, intA04 + 1, 1)
        Else
            mPFType = "0"
        End If
        If mPFType = "2" Then
            '控制器设置
            Dim sngFmax As Double
            Dim sngFmin As Double
            ' F101 and F10 of the subject become the lower and upper score bounds sent to
            ' VoteMode; for example 0 and 10 give the text "1,0,10,2".
            sngFmin = mGen.ReadDataOne(mGen.gstrConnSQL, "select F101 from tzSubject where F03='" & mTiLabel & "'")
            sngFmax = mGen.ReadDataOne(mGen.gstrConnSQL, "select F10 from tzSubject where F03='" & mTiLabel & "'")
            Me.AxTallaRia1.License("YOUR_TALLARIA_LICENSE_KEY")
            ' The port name is "COM" plus the trimmed gPFQ01; a value of "3" connects to "COM3".
            Me.AxTallaRia1.BaseConnect("COM" & Trim(mGen.gPFQ01), "1")
            Me.AxTallaRia1.VoteNew()
            Me.AxTallaRia1.VoteMode(6, "1," & sngFmin & "," & sngFmax & ",2")
            Me.AxTallaRia1.VoteStart()
            '===============================================================================
        End If
        ' LoadForm must come before LoadGrid because LoadGrid only works on eva controls that
        ' already exist on the form.
        Call LoadForm()
        Dim strSQL As String
        Dim ds As New DataSet
        Dim dr As DataRow
        Dim strFID As String '评委编号
        Dim lngMaxID As Long
        Dim lngMinID As Long
        Dim lngCount1 As Long
        '==============================================
        '加载已经打过的分数
        If mViewType = 1 Then
            '查看时需要加载了
            '增加对“最高分，最低分处理”
            If mPdelMax = 1 Or mPdelMin = 1 Then
                ' All old marks are cleared first, so a row marked before does not stay excluded
                ' after the scores change.
                mGen.UpdateData(mGen.gstrConnSQL, "UPDATE tzRdetailz1 SET F07='' where F01='" & mProject & "' and F02='" & mTiLabel & "' and F03='" & mTiXS & "'")
                ' Ordering by F04 ascending puts the lowest score in the first row and the highest
                ' in the last; among equal scores the database's row order decides which one is
                ' marked.
                strSQL = "select ID,F04 from tzRdetailz1 where F01='" & mProject & "' and F02='" & mTiLabel & "' and F03='" & mTiXS & "' order by F04"
                ds = mGen.GetDataFromDB(mGen.gstrConnSQL, strSQL)
                lngCount1 = ds.Tables(0).Rows.Count
                ' At least three scores are needed, so dropping both ends still leaves one; for
                ' example 6, 8, 10 marks the rows holding 6 and 10, while two scores mark nothing.
                If lngCount1 > 2 Then
                    lngMinID = ds.Tables(0).Rows(0).Item("ID")
                    lngMaxID = ds.Tables(0).Rows(lngCount1 - 1).Item("ID")
                    If mPdelMax = 1 Then
                        '更新成最高分
                        mGen.UpdateData(mGen.gstrConnSQL, "UPDATE tzRdetailz1 SET F07='0-最高分' where ID=" & lngMaxID)
                    End If
                    If mPdelMin = 1 Then
                        '更新成最低分
                        mGen.UpdateData(mGen.gstrConnSQL, "UPDATE tzRdetailz1 SET F07='1-最低分' where ID=" & lngMinID)
                    End If
                End If
            End If
        End If
        '=========================
        LoadGrid(mTiXS)
        '==============加载弹出列表==========
        strSQL = "SELECT FID FROM tzMuser where LEFT(F03,1)='1'"
        ds = mGen.GetDataFromDB(mGen.gstrConnSQL, strSQL)
        If ds.Tables(0).Rows.Count > 0 Then
            For Each dr In ds.Tables(0).Rows
                strFID = dr("FID") & ""
                If Len(strFID) > 0 Then
                    Dim mnuSubF1 As New MenuItem
                    Me.mnuXS.MenuItems.Add(mnuSubF1)
                    mnuSubF1.Text = strFID
                    AddHandler mnuSubF1.Click, AddressOf OpenFormClick
                End If
            Next
        End If
        '================================================
        mGen.MsgBar(Nothing, False)
    End Sub
    ''' <summary>
    ''' LoadGrid3 runs first because LoadGrid uses each box's Tag as a plain judge ID, and a "-G" or
    ''' "-D" left from the last load would make its query find nothing.
    ''' </summary>
    Private Sub OpenFormClick(ByVal sender As Object, ByVal e As System.EventArgs)
        '切换选手
        mTiXS = sender.text
        LoadGrid3()
        Call LoadGrid(mTiXS)
    End Sub
    ''' <summary>
    ''' Resets every eva box to 0; in view mode it loads that judge's F04 score, colours marked
    ''' boxes red or blue, and appends "-G" or "-D" to their Tags. It then shows the dropped scores
    ''' and the tzRdetail F08 total in lblFen.
    ''' </summary>
    Private Sub LoadGrid(ByVal strXS As String)
        On Error Resume Next

        Me.lblXS.Text = strXS

        Dim ctl As Control '控制对象
        Dim strTag As String
        Dim ds As New DataSet
        Dim dr As DataRow
        Dim strFID As String
        Dim strF07 As String

        Dim sngFen As Single
        Dim strSQL As String
        Dim msg As String

        '初始加载是将所有的试题一次性加载完成
        For Each ctl In Me.Controls
            '分析名称判断
            strTag = ctl.Name
            ' The length test skips a control named exactly "eva"; only longer names with that
            ' prefix count as score boxes.
            If Len(strTag) > 3 Then
                If Strings.Left(strTag, 3) = "eva" Then
                    '查看时才加载
                    If mViewType = 1 Then
                        ' The Tag holds the judge ID given by A03 in LoadForm, and is read before
                        ' any suffix is added in this pass.
                        strFID = ctl.Tag '唯一编号
                        ctl.Text = 0
                        ' Default yellow-on-red colours; marked boxes are recoloured below.
                        ctl.BackColor = Color.Yellow
                        ctl.ForeColor = Color.Red
                        strSQL = "select F04,F07 from tzRdetailz1 where FID='" & strFID & "' AND F01='" & mProject & "' AND F02='" & mTiLabel & "' AND F03='" & strXS & "'"
                        ds = mGen.GetDataFromDB(mGen.gstrConnSQL, strSQL)
                        If ds.Tables(0).Rows.Count > 0 Then
                            '多条处理
                            dr = ds.Tables(0).Rows(0)
                            ctl.Text = dr.Item("F04")
                            ctl.Refresh()
                            strF07 = dr.Item("F07") & ""
                            If mPdelMax = 1 Then
                                If Len(strF07) > 0 Then
                                    If Strings.Left(strF07, 1) = "0" Then
                                        '最高分显示
                                        ctl.BackColor = Color.Red
                                        ctl.ForeColor = Color.Yellow
                                        ' For example Tag "P01" becomes "P01-G", which Timer2
                                        ' matches on its last letter and getpinwei cuts back to
                                        ' "P01".
                                        ctl.Tag = ctl.Tag + "-G"
                                        msg = msg & "去掉最高分:" & ctl.Text & "；"
                                    End If
                                End If
                            End If
                            '处理最低分
                            If mPdelMin = 1 Then
                                If Len(strF07) > 0 Then
                                    If Strings.Left(strF07, 1) = "1" Then
                                        '最低分显示
                                        ctl.BackColor = Color.Blue
                                        ctl.ForeColor = Color.Yellow
                                        ' F07 holds one mark per row, so a box gets either "-G" or
                                        ' "-D", never both.
                                        ctl.Tag = ctl.Tag + "-D"
                                        msg = msg & "去掉最低分:" & ctl.Text & "；"
                                    End If
                                End If
                            End If
                        End If
                        '==================
                    Else
                        ' In entry mode the boxes simply start empty-valued at 0 for the next
                        ' input.
                        ctl.Text = 0
                    End If
                End If
            End If
        Next
        '=======================================================================
        ' 去掉最高分（tzRdeatail.F07="0-最高分"）
        ' 去掉最低分（tzRdeatail.F07="1-最低分"）
        ' 去掉最高分和最低分（tzRdeatail.F07="0-最高分"/"1-最低分"）
        '
        '=======================================================================
        '先处理最后分数tzRdetail.F05('增加对人数平均处理)
        If mViewType = 1 Then
            ' F08 is the total SaveFen stored; with no tzRdetail row the value read is not a
            ' stored score.
            strSQL = "select F08 from tzRdetail where F01='" & mProject & "' and F02='" & mTiLabel & "'and FID='" & strXS & "'"
            sngFen = mGen.ReadDataOne(mGen.gstrConnSQL, strSQL)
            ' The message builds up as, for example, "去掉最高分:10；去掉最低分:6；最后得分是:8" for scores 6, 8,
            ' 10 with both ends dropped.
            msg = msg & "最后得分是:" & CStr(sngFen)

            '显示汇总分
            lblFen.Visible = True
            lblFen.Text = msg
        End If

    End Sub
    ''' <summary>
    ''' Reads the tzForm row for background, sound and effect settings, then creates one control per
    ''' tzFormz1 row, sets its position, font and colours, and finally starts the entry effect.
    ''' </summary>
    Private Sub LoadForm()
        On Error Resume Next

        Dim intTop, intLeft As Integer
        Dim intWidth As Integer '宽度
        Dim intHeight As Integer '高度

        Me.misStart = 0
        Me.misEnd = 0

        Dim dr As DataRow
        Dim mySQL As String
        Dim ds As New DataSet

        mySQL = "select * from tzForm WHERE F01='" & mFormID & "'"
        ds = mGen.GetDataFromDB(mGen.gstrConnSQL, mySQL)
        If ds.Tables(0).Rows.Count > 0 Then
            dr = ds.Tables(0).Rows(0)
            ' Columns F02 to F10 of tzForm give the index, background type, background colour,
            ' picture file, sound file, play count and the entry and exit effect codes.
            mFormIndex = dr("F02")
            mFileType = dr("F03") & ""
            mFormUPID = dr("FUP") & ""
            Dim mBack As String
            Dim strFilePic As String 'set mPlayer.FileName=strFilePic
            Dim intPlayCount As Integer
            Dim strFileBack As String
            mBack = dr("F04") & ""
            strFilePic = dr("F05") & ""
            strFileBack = dr("F06") & ""
            intPlayCount = dr("F07")
            mintJIN = dr("F09")
            mintJOUT = dr("F10")
            ' A play count below 1 is raised to 1 so the background sound plays at least once.
            If intPlayCount < 1 Then intPlayCount = 1
            strFileBack = mGen.gFilePath(strFileBack)
            strFilePic = mGen.gFilePath(strFilePic)
            '第一部分初始加载
            If Len(mBack) > 0 Then
                '设置背景颜色
                Me.BackColor = Color.FromArgb(mGen.gColorA(mBack), mGen.gColorR(mBack), mGen.gColorG(mBack), mGen.gColorB(mBack))
            End If
            ' The background sound is set only when the resolved file exists; a missing file
            ' leaves mPlayer unchanged.
            If System.IO.File.Exists(strFileBack) Then
                mPlayer.FileName = strFileBack
                mPlayer.PlayCount = intPlayCount
            End If
            ' An empty F03 exits here, before the tzFormz1 loop, so no layout controls or eva
            ' boxes are created and the entry effect is not started.
            If Len(mFileType) = 0 Then Exit Sub
            ' Only type "1" acts, loading the picture file as the form background; the other
            ' listed cases do nothing.
            Select Case Strings.Left(mFileType, 1)
                Case "1" '1=图片
                    '背景设置
                    If System.IO.File.Exists(strFilePic) Then
                        Me.BackgroundImage = Image.FromFile(strFilePic)
                    End If
                Case "2" '数据表
                Case "3"
                Case "4"
                Case "5"
                Case "6"
            End Select
        End If

        ' Each tzFormz1 row for this form describes one control: A01 is its name, A02 its type,
        ' A03 its value, and W01 to W04 its top, left, width and height.
        mySQL = "select * from tzFormz1 WHERE AID='" & mFormID & "'"
        ds = mGen.GetDataFromDB(mGen.gstrConnSQL, mySQL)

        If ds.Tables(0).Rows.Count > 0 Then
            '加载初始表单数据
            Dim tText As String
            For Each dr In ds.Tables(0).Rows
                Dim strCTRLID As String
                Dim strCTRLTYPE As String
                Dim mValue As String

                strCTRLID = dr("A01") & ""
                strCTRLTYPE = dr("A02") & ""
                mValue = dr("A03") & ""
                '位置设置
                intTop = dr("W01")
                intLeft = dr("W02")
                intWidth = dr("W03")
                intHeight = dr("W04")
                ' Rows whose type code is shorter than two characters produce no control.
                If Len(strCTRLTYPE) >= 2 Then
                    ' Each type branch replaces ctl; types without a branch, such as "07", "09"
                    ' and "10", add this bare Control, which is then hidden further down.
                    Dim ctl As New Control
                    Select Case Strings.Left(strCTRLTYPE, 2)
                        Case "01", "03", "04" '标签,"03"=心跳时间教师授课过程对应的"下课"--标志  '"04"=111设置动态显示值
                            Dim lbl As New Label
                            ctl = lbl
                            With lbl
                                .Name = strCTRLID
                                If Strings.Left(strCTRLTYPE, 2) = "11" Then
                                    lbl.Cursor = Cursors.Hand
                                    lbl.Tag = dr("A04") & ""
                                    AddHandler lbl.Click, AddressOf mGen.OpenClick
                                Else
                                    .Tag = strCTRLTYPE
                                End If
                                ' Only names of four or more characters are tested for "title" and
                                ' the "eva" prefix; shorter names just show A03.
                                If Len(strCTRLID) >= 4 Then
                                    If strCTRLID = "title" Then
                                        .Text = mTitle
                                    ElseIf Strings.Left(strCTRLID, 3) = "eva" Then
                                        ' An eva row becomes a TextBox instead of a Label: it
                                        ' starts at 0, keeps the judge ID from A03 in its Tag, is
                                        ' checked by TextBoxLeave, and gets the next tab position.
                                        Dim mT1 As New TextBox
                                        ctl = mT1
                                        With mT1
                                            .Name = strCTRLID
                                            .Text = 0
                                            .Tag = mValue
                                            .TextAlign = HorizontalAlignment.Center
                                            .BorderStyle = BorderStyle.FixedSingle
                                            AddHandler .Leave, AddressOf TextBoxLeave
                                            .TabIndex = mIndex
                                            mIndex = mIndex + 1
                                        End With
                                        ' Jumps straight to adding the control, so the label
                                        ' alignment below is not applied to the score box.
                                        GoTo 20
                                    Else
                                        .Text = mValue
                                    End If
                                Else
                                    .Text = mValue
                                End If

                                '标签：字体，颜色，背景色，是否浮动提示
                                Dim strF08 As String
                                Dim strF09 As String
                                strF08 = dr("F08") & ""
                                strF09 = dr("F09") & ""
                                ' Both codes need at least two characters, and only the first of
                                ' each counts: F08 0/1/2 picks left, centre or right, and F09
                                ' 0/1/2 picks top, middle or bottom; "1…" with "1…" gives
                                ' MiddleCenter.
                                If Len(strF08) > 1 And Len(strF09) > 1 Then
                                    Select Case Strings.Left(strF08, 1)
                                        Case "0"
                                            Select Case Strings.Left(strF09, 1)
                                                Case "0"
                                                    lbl.TextAlign = ContentAlignment.TopLeft
                                                Case "1"
                                                    lbl.TextAlign = ContentAlignment.MiddleLeft
                                                Case "2"
                                                    lbl.TextAlign = ContentAlignment.BottomLeft
                                            End Select
                                        Case "1"
                                            Select Case Strings.Left(strF09, 1)
                                                Case "0"
                                                    lbl.TextAlign = ContentAlignment.TopCenter
                                                Case "1"
                                                    lbl.TextAlign = ContentAlignment.MiddleCenter
                                                Case "2"
                                                    lbl.TextAlign = ContentAlignment.BottomCenter
                                            End Select
                                        Case "2"
                                            Select Case Strings.Left(strF09, 1)
                                                Case "0"
                                                    lbl.TextAlign = ContentAlignment.TopRight
                                                Case "1"
                                                    lbl.TextAlign = ContentAlignment.MiddleRight
                                                Case "2"
                                                    lbl.TextAlign = ContentAlignment.BottomRight
                                            End Select
                                    End Select
                                End If
                            End With
                        ' Multiline text box: the first character of F08 sets the alignment, and
                        ' the first character of P07 sets vertical, horizontal or both scroll
                        ' bars.
                        Case "02" '文本框
                            Dim mT1 As New TextBox
                            ctl = mT1
                            With mT1
                                .Name = strCTRLID
                                .Text = mValue
                                .Tag = strCTRLTYPE
                                .Multiline = True

                                tText = dr("F08") & ""
                                If Len(tText) > 1 Then
                                    Select Case Strings.Left(tText, 1)
                                        Case "0"
                                            mT1.TextAlign = HorizontalAlignment.Left
                                        Case "1"
                                            mT1.TextAlign = HorizontalAlignment.Center
                                        Case "2"
                                            mT1.TextAlign = HorizontalAlignment.Right
                                    End Select
                                End If

                                tText = dr("P07") & ""
                                If Len(tText) > 1 Then
                                    Select Case Strings.Left(tText, 1)
                                        Case "1"
                                            mT1.ScrollBars = ScrollBars.Vertical
                                        Case "2"
                                            mT1.ScrollBars = ScrollBars.Horizontal
                                        Case "3"
                                            mT1.ScrollBars = ScrollBars.Both
                                    End Select
                                End If
                            End With

                        ' P01 names the picture file; the Disposed handler disposes the loaded
                        ' image together with the control, releasing the file that Image.FromFile
                        ' keeps open.
                        Case "05" '简单图片控件
                            Dim up As New Infragistics.Win.UltraWinEditors.UltraPictureBox
                            ctl = up
                            With up
                                .Name = strCTRLID
                                .Text = mValue
                                .Tag = strCTRLTYPE
                                tText = dr("P01") & ""
                                If Len(tText) > 0 Then
                                    .Image = Image.FromFile(mGen.gFilePath(tText))
                                    AddHandler .Disposed, Sub(s, ev) If Not s.Image Is Nothing Then s.Image.Dispose()
                                End If
                                .DrawBorderShadow = dr("P05")
                            End With
                    End Select
20:
                    ' Label 20 is where the eva branch rejoins, so every created control is added
                    ' and gets its font and colours below.
                    Me.Controls.Add(ctl)

                    '字体
                    Dim strFonttype As String
                    Dim intSize As Integer '字号
                    Dim intBold As Integer 'B字体-类型
                    Dim intUnder As Integer 'U字体-类型
                    Dim intItalic As Integer 'I字体-类型
                    Dim intDelete As Integer 'D字体-类型
                    strFonttype = dr("F01") & ""
                    ' Val turns an empty column into 0, so missing style flags mean "off"; a size
                    ' of 0 makes the Font constructor fail, and that row's remaining steps are
                    ' skipped.
                    intSize = Val(dr("F02") & "")
                    intBold = Val(dr("F04") & "")
                    intItalic = Val(dr("F05") & "")
                    intUnder = Val(dr("F06") & "")
                    intDelete = Val(dr("F07") & "")
                    ' Listed combinations map directly; any other mix falls to the last branch,
                    ' which ORs the styles whose flag is 1, so bold 1, italic 0, underline 1 gives
                    ' Bold Or Underline.
                    If intBold = 0 And intItalic = 0 And intUnder = 0 And intDelete = 0 Then
                        ctl.Font = New Font(strFonttype, intSize)
                    ElseIf intBold = 1 And intItalic = 0 And intUnder = 0 And intDelete = 0 Then
                        ctl.Font = New Font(strFonttype, intSize, FontStyle.Bold)
                    ElseIf intBold = 1 And intItalic = 1 And intUnder = 0 And intDelete = 0 Then
                        ctl.Font = New Font(strFonttype, intSize, FontStyle.Bold Or FontStyle.Italic)
                    ElseIf intBold = 1 And intItalic = 1 And intUnder = 1 And intDelete = 0 Then
                        ctl.Font = New Font(strFonttype, intSize, FontStyle.Bold Or FontStyle.Underline Or FontStyle.Italic)
                    ElseIf intBold = 1 And intItalic = 1 And intUnder = 1 And intDelete = 1 Then
                        ctl.Font = New Font(strFonttype, intSize, FontStyle.Bold Or FontStyle.Underline Or FontStyle.Italic Or FontStyle.Strikeout)
                    ElseIf intBold = 0 And intItalic = 1 And intUnder = 0 And intDelete = 0 Then '-001
                        ctl.Font = New Font(strFonttype, intSize, FontStyle.Italic)
                    ElseIf intBold = 0 And intItalic = 1 And intUnder = 1 And intDelete = 0 Then '-011
                        ctl.Font = New Font(strFonttype, intSize, FontStyle.Underline Or FontStyle.Italic)
                    ElseIf intBold = 0 And intItalic = 1 And intUnder = 0 And intDelete = 1 Then '-101
                        ctl.Font = New Font(strFonttype, intSize, FontStyle.Italic Or FontStyle.Strikeout)
                    ElseIf intBold = 0 And intItalic = 0 And intUnder = 1 And intDelete = 0 Then '-010
                        ctl.Font = New Font(strFonttype, intSize, FontStyle.Underline)
                    ElseIf intBold = 0 And intItalic = 0 And intUnder = 1 And intDelete = 1 Then '-110
                        ctl.Font = New Font(strFonttype, intSize, FontStyle.Underline Or FontStyle.Strikeout)
                    ElseIf intBold = 0 And intItalic = 0 And intUnder = 0 And intDelete = 1 Then '-100
                        ctl.Font = New Font(strFonttype, intSize, FontStyle.Strikeout)
                    Else
                        ctl.Font = New Font(strFonttype, intSize, CType(IIf(intBold = 1, FontStyle.Bold, 0) Or IIf(intItalic = 1, FontStyle.Italic, 0) Or IIf(intUnder = 1, FontStyle.Underline, 0) Or IIf(intDelete = 1, FontStyle.Strikeout, 0), FontStyle))
                    End If
                    '文字颜色
                    Dim strColor1 As String
                    ' F03 is a colour text split by gColorA, gColorR, gColorG and gColorB into the
                    ' ARGB parts for the text colour.
                    strColor1 = dr("F03") & ""
                    If Len(strColor1) > 0 Then
                        ctl.ForeColor = Color.FromArgb(mGen.gColorA(strColor1), mGen.gColorR(strColor1), mGen.gColorG(strColor1), mGen.gColorB(strColor1))
                    End If
                    '初始化
                    '背景色类型="0"代表透明；"1"=代表不透明
                    '背景色
                    strColor1 = dr("P06") & ""
                    ' In P06 an alpha of 0 means transparent; type "02" text boxes are excluded
                    ' from that and keep their default background.
                    If Len(strColor1) > 0 Then
                        If mGen.gColorA(strColor1) = 0 Then
                            If Strings.Left(strCTRLTYPE, 2) <> "02" Then
                                ctl.BackColor = Color.Transparent
                            End If
                        Else
                            ctl.BackColor = Color.FromArgb(mGen.gColorA(strColor1), mGen.gColorR(strColor1), mGen.gColorG(strColor1), mGen.gColorB(strColor1))
                        End If
                    End If
                    '显示方式
                    Select Case Strings.Left(strCTRLTYPE, 2)
                        Case "07" '网页
                            ctl.Visible = False
                            Dim strFile As String
                            strFile = mGen.gFilePath(dr("A04") & "")
                            If Len(strFile) > 0 Then
                                With mWeb
                                    .Visible = True
                                    .Navigate(strFile)
                                    .Top = intTop
                                    .Left = intLeft
                                    .Width = intWidth
                                    .Height = intHeight
                                End With
                            End If
                        Case "09" '播放器
                            ctl.Visible = False
                            Dim strFile1 As String
                            strFile1 = mGen.gFilePath(dr("A04") & "")
                            If Len(strFile1) > 0 Then
                                With mPlayer
                                    .Visible = True
                                    .FileName = strFile1
                                    .Top = intTop
                                    .Left = intLeft
                                    .Width = intWidth
                                    .Height = intHeight
                                End With
                            End If
                        Case "10" 'FLASH
                            ctl.Visible = False
                            Dim strFile2 As String
                            strFile2 = mGen.gFilePath(dr("A04") & "")
                            If Len(strFile2) > 0 Then
                                With mFlash
                                    .Visible = True
                                    .Movie = strFile2
                                    .Playing = True
                                    .Top = intTop
                                    .Left = intLeft
                                    .Width = intWidth
                                    .Height = intHeight
                                End With
                            End If
                        Case Else
                            ctl.Top = intTop
                            ctl.Left = intLeft
                            ctl.Width = intWidth
                            ctl.Height = intHeight
                    End Select
                End If
            Next '操作对象中的每一行 end
        End If
        ' A nonzero entry effect starts TimerStart at a 1 ms interval; OpenFormInt is called
        ' whatever the effect code is.
        If Not mintJIN = 0 Then
            Me.misStart = 1
            Me.TimerStart.Enabled = True
            Me.TimerStart.Interval = 1
        End If
        mGen.OpenFormInt(Me, mintJIN)
    End Sub
    ''' <summary>
    ''' With no exit effect the form closes at once; otherwise the entry timer is stopped and
    ''' TimerEnd runs the exit effect and closes the form when it ends.
    ''' </summary>
    Private Sub closeForm()
        If mintJOUT = 0 Then
            Me.Close()
        Else
            mGen.CloseFormInt(mintJOUT)
            Me.misEnd = 1
            Me.TimerStart.Enabled = False
            Me.TimerEnd.Enabled = True
            Me.TimerEnd.Interval = 1
        End If
    End Sub
    ''' <summary>
    ''' Keeps calling OpenFormStart while it returns 1, and turns itself off on the first tick after
    ''' it returns anything else.
    ''' </summary>
    Private Sub TimerStart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerStart.Tick
        If Me.misStart = 1 Then
            Me.misStart = mGen.OpenFormStart(Me, mintJIN)
        Else
            Me.TimerStart.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for the exit effect; the form closes only after OpenFormEnd has returned
    ''' something other than 1.
    ''' </summary>
    Private Sub TimerEnd_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerEnd.Tick
        If Me.misEnd = 1 Then
            Me.misEnd = mGen.OpenFormEnd(Me, mintJOUT)
        Else
            Me.TimerEnd.Enabled = False
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' An empty box is accepted; non-numeric text shows MSG12 and puts focus back on the box so the
    ''' operator must correct it.
    ''' </summary>
    Private Sub TextBoxLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        If Not (IsNumeric(sender.Text) = True) And Len(sender.Text) > 0 Then
            mGen.ShowMsgEIN(mMSG.MSG12)
            sender.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Returns the text before the first "-", so "P01-G" gives "P01"; text without "-" is returned
    ''' unchanged, and an ID containing "-" is cut at that dash as well.
    ''' </summary>
    Public Function getpinwei(ByVal strPWGD As String) As String
        Dim intPos As Integer
        '"如果有"-"符号则使用”-“符号
        intPos = InStr(strPWGD, "-")
        If InStr(strPWGD, "-") > 0 Then
            strPWGD = Strings.Left(strPWGD, intPos - 1)
        End If
        Return strPWGD
    End Function
    ''' <summary>
    ''' Strips the highest and lowest suffixes from every eva Tag and restores the default colours;
    ''' it must run before any code reads a Tag as a judge ID.
    ''' </summary>
    Private Sub LoadGrid3()
        On Error Resume Next

        Dim ctl As Control '控制对象
        Dim strTag As String
        For Each ctl In Me.Controls
            '分析名称判断
            strTag = ctl.Name
            If Len(strTag) > 3 Then
                If Strings.Left(strTag, 3) = "eva" Then
                    ctl.Tag = getpinwei(ctl.Tag)
                    ctl.BackColor = Color.Yellow
                    ctl.ForeColor = Color.Red
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Stores the box scores, re-marks the highest and lowest rows, recomputes the contestant's sum
    ''' or average into tzRdetail, and then redisplays in view mode.
    ''' </summary>
    Private Sub SaveFen()
        Dim ctl As Control '控制对象
        Dim strTag As String
        Dim s_Value As Single
        Dim id_Value As String
        Dim strSQL As String
        Dim ds As New DataSet
        Dim dr As DataRow
        Dim lngMinID, lngMaxID As Long
        Dim nums As Integer
        Dim tFen As Single
        Cursor.Current = Cursors.WaitCursor
        LoadGrid3()
        ' Only card-entry mode "0" writes the boxes; other modes skip to recomputing marks and
        ' totals from rows already in tzRdetailz1, such as those written by KeyVote.
        If mPFType = "0" Then
            '计算
            For Each ctl In Me.Controls
                '分析名称判断
                strTag = ctl.Name
                If Len(strTag) > 3 AndAlso Strings.Left(strTag, 3) = "eva" Then
                    id_Value = ctl.Tag '唯一编号
                    ' A box showing exactly "0" or non-numeric text is skipped, so its judge's
                    ' earlier stored row, if any, stays as it was.
                    If IsNumeric(ctl.Text) = True And ctl.Text <> "0" Then
                        s_Value = CSng(ctl.Text)
                        '没有就插入记录，存在就更新记录
                        strSQL = "select ID from tzRdetailz1 where FID='" & id_Value & "' and F01='" & mProject & "' and F02='" & mTiLabel & "' and F03='" & mTiXS & "'"
                        ' One row per judge, project, subject and contestant: an insert if none
                        ' exists, otherwise an update of the score and the entry user and time.
                        If mGen.ReadDataCount(mGen.gstrConnSQL, strSQL) = 0 Then
                            '没有---插入
                            strSQL = "insert into tzRdetailz1 (FID,F01,F02,F03,F04,LEuser,LEtime) values ('" & id_Value & "','" & mProject & "','" & mTiLabel & "','" & mTiXS & "'," & s_Value & ",'" & mGen.gJoinName & "','" & Now & "')"
                        Else
                            '有了--更新
                            strSQL = "UPDATE tzRdetailz1 SET F04=" & s_Value & ",LEuser='" & mGen.gJoinName & "',LEtime='" & Now & "' where FID='" & id_Value & "' and F01='" & mProject & "' and F02='" & mTiLabel & "' and F03='" & mTiXS & "'"
                        End If
                        mGen.UpdateData(mGen.gstrConnSQL, strSQL)
                    End If
                End If
            Next
        End If
        ' Setting F07 to '' on every row matters for the sum below: rows with a null F07 would
        ' fail the NOT IN test and be left out of both the sum and the count.
        mGen.UpdateData(mGen.gstrConnSQL, "UPDATE tzRdetailz1 SET F07='' where F01='" & mProject & "' and F02='" & mTiLabel & "' and F03='" & mTiXS & "'")
        '=============================================================================================================
        If mPdelMax = 1 Or mPdelMin = 1 Then
            mGen.UpdateData(mGen.gstrConnSQL, "UPDATE tzRdetailz1 SET F07='' where F01='" & mProject & "' and F02='" & mTiLabel & "' and F03='" & mTiXS & "'")
            strSQL = "select ID,F04 from tzRdetailz1 where F01='" & mProject & "' and F02='" & mTiLabel & "' and F03='" & mTiXS & "' order by F04"
            ds = mGen.GetDataFromDB(mGen.gstrConnSQL, strSQL)
            nums = ds.Tables(0).Rows.Count
            ' Same three-score minimum as in Load; with fewer rows nothing is dropped.
            If nums > 2 Then
                lngMinID = ds.Tables(0).Rows(0).Item("ID")
                lngMaxID = ds.Tables(0).Rows(nums - 1).Item("ID")
                If mPdelMax = 1 Then
                    '更新成最高分
                    mGen.UpdateData(mGen.gstrConnSQL, "UPDATE tzRdetailz1 SET F07='0-最高分' where ID=" & lngMaxID)
                End If
                If mPdelMin = 1 Then
                    '更新成最低分
                    mGen.UpdateData(mGen.gstrConnSQL, "UPDATE tzRdetailz1 SET F07='1-最低分' where ID=" & lngMinID)
                End If
            End If
        End If
        '=============================================================================================================
        '计算平均分，或者累加分
        strSQL = "select SUM(F04) AS F04 from tzRdetailz1 where F01='" & mProject & "' and F02='" & mTiLabel & "' and F03='" & mTiXS & "' and F07 NOT IN ('0-最高分','1-最低分')"
        ds = mGen.GetDataFromDB(mGen.gstrConnSQL, strSQL)
        If ds.Tables(0).Rows.Count > 0 Then
            dr = ds.Tables(0).Rows(0)
            tFen = dr.Item(0)
            ' For example scores 6, 8, 10 with both ends dropped: the sum is 8, the count is 1,
            ' and the average is 8; a count of 0 is raised to 1 to avoid dividing by zero.
            If mPhzType = "1" Then
                nums = mGen.ReadDataCount(mGen.gstrConnSQL, "select ID from tzRdetailz1 where F01='" & mProject & "' and F02='" & mTiLabel & "' and F03='" & mTiXS & "' and F07 not in ('0-最高分','1-最低分')")
                If nums <= 0 Then
                    nums = 1
                End If
                tFen = tFen / nums
            End If
            '总分（或平均分）
            strSQL = "select ID from tzRdetail where FID='" & mTiXS & "' and F01='" & mProject & "' and F02='" & mTiLabel & "'"
            If mGen.ReadDataCount(mGen.gstrConnSQL, strSQL) = 0 Then
                strSQL = "insert into tzRdetail (FID,F01,F02,F04,F05,F08,LEuser,LEtime) values ('" _
                & mTiXS & "','" & mProject & "','" & mTiLabel & "','2-评委评分'," & tFen & "," & tFen & ",'" & mGen.gJoinName & "','" & Now & "')"
            Else
                '更新总分
                strSQL = "UPDATE tzRdetail SET F05=" & tFen & ",F08=" & tFen & ",LEuser='" & mGen.gJoinName & "',LEtime='" & Now & "' where FID='" & mTiXS & "' and F01='" & mProject & "' and F02='" & mTiLabel & "'"
            End If
            mGen.UpdateData(mGen.gstrConnSQL, strSQL)
        End If
        ' A nonzero gisSumByAddfen triggers gSumResultData after each save.
        If mGen.gisSumByAddfen <> 0 Then
            mGen.gSumResultData()
        End If
        mGen.MsgBar(Nothing, False)
        '加载显示分数
        mViewType = 1
        LoadGrid(mTiXS)
    End Sub
    ''' <summary>
    ''' Runs only when the contestant has a tzRdetail total; it lists the dropped high and low
    ''' scores and the F08 total in a frmGBMsgBox dialog.
    ''' </summary>
    Private Sub ShowFen(ByVal strXS As String)
        Dim strSQL As String
        Dim sngTotal As Single '总分
        Dim sngDropped As Single '每个人的分数
        Dim ds As New DataSet
        Dim msg As String
        strSQL = "select ID from tzRdetail where F01='" & mProject & "' and F02='" & mTiLabel & "'and FID='" & strXS & "'"
        If mGen.ReadDataCount(mGen.gstrConnSQL, strSQL) > 0 Then
            Cursor.Current = Cursors.WaitCursor
            strSQL = "select ID from tzRdetailz1 where F01='" & mProject & "' and F02='" & mTiLabel & "'and F03='" & strXS & "'"
            If mGen.ReadDataCount(mGen.gstrConnSQL, strSQL) > 0 Then
                strSQL = "select F04 from tzRdetailz1 where F01='" & mProject & "' and F02='" & mTiLabel & "'and F03='" & strXS & "' AND LEFT(F07,1)='0'"
                sngDropped = mGen.ReadDataOne(mGen.gstrConnSQL, strSQL)
                ' A dropped score of 0 or below is not listed, and neither is a missing one, which
                ' the read returns as 0.
                If sngDropped > 0 Then
                    msg = msg & vbCrLf & "去掉最高分:" & CStr(sngDropped)
                End If
                strSQL = "select F04 from tzRdetailz1 where F01='" & mProject & "' and F02='" & mTiLabel & "'and F03='" & strXS & "' AND LEFT(F07,1)='1'"
                sngDropped = mGen.ReadDataOne(mGen.gstrConnSQL, strSQL)
                If sngDropped > 0 Then
                    msg = msg & vbCrLf & "去掉最低分:" & CStr(sngDropped)
                End If
            End If
            strSQL = "select F08 from tzRdetail where F01='" & mProject & "' and F02='" & mTiLabel & "'and FID='" & strXS & "'"
            sngTotal = mGen.ReadDataOne(mGen.gstrConnSQL, strSQL)
            msg = msg & vbCrLf & "最后得分是:" & CStr(sngTotal)
            Dim oDlg As New frmGBMsgBox
            ' The dialog's values are passed through shared fields on frmGBMsgBox, set before
            ' ShowDialog.
            frmGBMsgBox.mstrXS = strXS
            frmGBMsgBox.mstrRAll = msg '各项的得分
            frmGBMsgBox.mstrRLast = CStr(sngTotal) '最后需要显示的数值（注意：无论用什么方式计算的分数，最后都需要转存到这个字段中）
            oDlg.ShowDialog()
            oDlg.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Starts a ten-tick flash of the box marked "G" (highest) or "D" (lowest).
    ''' </summary>
    Private Sub VGDfen(ByVal strGD As String)
        mChange = 10
        mVGD = strGD
        Timer2.Enabled = True
    End Sub
    ''' <summary>
    ''' MergeOrder of the clicked menu item selects the action: 1 save, 2 flash highest, 3 flash
    ''' lowest, 4 show scores, 5 close.
    ''' </summary>
    Private Sub RightGClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClose.Click, mnuAdd.Click, mnuDG.Click, mnuDD.Click, mnuBord.Click
        On Error Resume Next
        Select Case sender.mergeorder
            Case 1
                SaveFen()
            Case 2
                VGDfen("G")
            Case 3
                VGDfen("D")
            Case 4
                ShowFen(mTiXS)
            Case 5
                closeForm()
        End Select
    End Sub
    ''' <summary>
    ''' F2 or Enter saves, F3 and F4 flash, F5 shows and Escape closes; the function returns the
    ''' default False, so each key is still processed normally afterward.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        On Error Resume Next
        Select Case keyData
            Case Keys.F2, Keys.Enter
                SaveFen()
            Case Keys.F3
                VGDfen("G")
            Case Keys.F4
                VGDfen("D")
            Case Keys.F5
                ShowFen(mTiXS)
            Case Keys.Escape
                closeForm()
        End Select
    End Function
    ''' <summary>
    ''' Uses the first control whose Tag ends with mVGD; even counts from 10 down to 2 show yellow
    ''' on red (blue for "D"), odd counts red on yellow, and at 0 it keeps the marked colours and
    ''' stops.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Dim ctl As Control '控制对象
        Dim strTag As String
        For Each ctl In Me.Controls
            strTag = ctl.Tag
            If Len(strTag) > 0 Then
                strTag = Strings.Right(strTag, 1)
                If strTag = mVGD Then
                    If mVGD = "G" Then
                        If mChange > 0 Then
                            Select Case mChange
                                Case 1, 3, 5, 7, 9
                                    ctl.ForeColor = Color.Red
                                    ctl.BackColor = Color.Yellow
                                Case 0, 2, 4, 6, 8, 10
                                    ctl.ForeColor = Color.Yellow
                                    ctl.BackColor = Color.Red
                            End Select
                            mChange = mChange - 1
                        Else
                            ctl.ForeColor = Color.Yellow
                            ctl.BackColor = Color.Red
                            Timer2.Enabled = False
                        End If
                    ElseIf mVGD = "D" Then
                        If mChange > 0 Then
                            Select Case mChange
                                Case 1, 3, 5, 7, 9
                                    ctl.ForeColor = Color.Red
                                    ctl.BackColor = Color.Yellow
                                Case 0, 2, 4, 6, 8, 10
                                    ctl.ForeColor = Color.Yellow
                                    ctl.BackColor = Color.Blue
                            End Select
                            mChange = mChange - 1
                        Else
                            ctl.ForeColor = Color.Yellow
                            ctl.BackColor = Color.Blue
                            Timer2.Enabled = False
                        End If
                    End If
                    ' Exit For stops after the first matching control, so one box flashes per
                    ' tick.
                    Exit For
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' In controller mode "2", each keypad vote's e.iD is matched to a judge through tzMuser F09,
    ''' and the numeric sInfo becomes that judge's F04 score; totals are not recomputed here but in
    ''' SaveFen.
    ''' </summary>
    Private Sub AxTallaRia1_KeyVote(ByVal sender As System.Object, ByVal e As AxJalveVio.__TallaRia_KeyVoteEvent) Handles AxTallaRia1.KeyVote
        On Error Resume Next
        If mPFType <> "2" Then
            Exit Sub
        End If
        '系统表结构
        Dim strAID As String '顺序号
        Dim strFen As String '分数
        Dim ID_Value As String
        Dim strSQL As String
        '找到投票ID和按钮--平均得分
        strAID = Trim(CStr(e.iD)) '员工ID，不要使用员工的编号
        strFen = Trim(e.sInfo) '接受的分数
        ' Non-numeric input is dropped, so only a number is written into the SQL value.
        If Not IsNumeric(strFen) Then Exit Sub

        ' Only users whose F03 starts with "2" are matched; if none match, the row is written with
        ' the FID value returned for no match.
        ID_Value = mGen.ReadDataOne(mGen.gstrConnSQL, "select FID from tzMuser where LEFT(F03,1)='2' and F09='" & strAID & "'")
        strSQL = "select ID from tzRdetailz1 where FID='" & ID_Value & "' and F01='" & mProject & "' and F02='" & mTiLabel & "' and F03='" & mTiXS & "'"
        If mGen.ReadDataCount(mGen.gstrConnSQL, strSQL) = 0 Then
            strSQL = "insert into tzRdetailz1 (FID,F01,F02,F03,F04,LEuser,LEtime) values ('" & ID_Value & "','" & mProject & "','" & mTiLabel & "','" & mTiXS & "'," & strFen & ",'" & mGen.gJoinName & "','" & Now & "')"
        Else
            strSQL = "UPDATE tzRdetailz1 SET F04=" & strFen & " where FID='" & ID_Value & "' and F01='" & mProject & "' and F02='" & mTiLabel & "' and F03='" & mTiXS & "'"
        End If
        mGen.UpdateData(mGen.gstrConnSQL, strSQL)
    End Sub
End Class
