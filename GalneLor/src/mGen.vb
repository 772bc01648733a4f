' Shared globals and helpers for a Windows Forms program: start-up, settings, message boxes,
' machine identifiers, OleDb data access and Chinese script conversion. Login, connection and
' display settings live in public module fields that other code fills and reads. Data access runs
' through GetDataFromDB and a family of reader helpers. Each one opens a new OleDbConnection but
' stores it, along with the adapter, reader and data set, in shared globals, so every call
' replaces what the previous call left there. The single-value readers first count rows with
' ReadDataCount and then run the query again. The copy routines build positional INSERT statements
' from existing rows and pass them to ExecuteInsert.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports OleDb
Imports System.Management
Imports System.Net
Partial Module mGen
    '名号
    Public gGalneLorURL As String = "http://www.rms-vendor.example/rms/index.htm"
    '系统路径
    Public gstrAppPath As String = System.Windows.Forms.Application.StartupPath

    '定义Access数据库测试
    Public gFindSQL As String
    Public gQuerySQL As String
    ''' <summary>
    ''' Connection strings for the Access and SQL back ends. ReadIDLastE, gCopyTable and gCopyTableZ
    ''' always use gstrConnSQL, whatever gSystemVer says.
    ''' </summary>
    Public gstrConnACCESS As String
    Public gstrConnSQL As String
    '参数
    Public gLanguageID As Integer   '语言--0-简体,1-繁体,2-英文
    Public gLoginName As String
    Public gLoginPass As String
    Public gDatabase As String
    Public gServerName As String
    Public gSystemVer As Integer    '系统版本SQL=0;Access=1
    ''' <summary>
    ''' ReadIDLastE matches LEuser against gUserName, while the copy routines stamp LEuser with
    ''' gJoinName. A copied row is therefore found by ReadIDLastE only when the two hold the same
    ''' text.
    ''' </summary>
    Public gUserName As String
    Public gJoinName As String
    Public gUserPass As String
    Public gUserID As String
    Public gUserDept As String
    Public gUserType As String
    Public gMyFileFolder As String
    ''' <summary>
    ''' Shared by every data helper below. Each helper assigns new objects here, so a reference kept
    ''' from an earlier call is not the one the globals hold after a later call.
    ''' </summary>
    Public gDataAdapter As OleDbDataAdapter
    Public gDataConnection As OleDbConnection
    Public gDataReader As OleDbDataReader
    Public gDataSet As DataSet
    Public gLanDataTable As DataTable
    '==============================================
    '=============参数============================
    Public gGBChange As String  '轮换时间
    Public gGBChangeTime As Integer '轮换设置时间
    Public gPHChange As String  '轮换时间
    Public gPHChangeTime As Integer '轮换设置时间
    Public gBasicFen As Single '基本等级分
    Public gWriteSleep As Single '打字速度
    Public gMoveSleep As Single '移动光标速度
    Public gSoundSelect As String
    Public gSoundYes As String
    Public gSoundNo As String
    Public gSoundStop As String
    Public gSoundKey As String
    Public gSoundLastTime As String
    Public gCJGBSound As String
    Public gCJGBisint As Integer
    Public gFenInType As String
    Public gisAutoCloseMSG As Integer  '是否自动批量关闭消息=0
    Public gBackCss As String '风格
    Public gScreenHeight As Integer
    Public gScreenWidth As Integer
    Public gisAutoScreen As Integer

    Public gintX As Integer
    Public gintY As Integer
    Public gintWidth As Integer
    Public gintHeight As Integer

    Public gFormChangeSpeed As Integer '窗体打开速度

    '=============普通面板==============
    Public gQDtimes As Integer  '前导时间
    '===================================
    '==========消息预设内容==============
    Public gMsgGG As String '广告
    Public gMsgYes As String '赞扬
    Public gMsgNo As String '批评
    Public gSumGS As String '汇总公式
    Public gisFBJF As Integer '星级仅蹦加分抖动，由1000升引起
    Public gisSumByAddfen As Integer '星级仅按由1000升汇总抖动
    Public gQdStartTime As Integer
    Public gisAddScroll As Integer
    Public gPXLsize As Integer
    Public gPXDsize As Integer
    '==========形体参数==============
    Public gShowTi As String
    Public gHideBM As Integer
    Public gHideBXSlist As Integer
    Public gDelMaxMinNum As Integer
    '==========时段参数==============
    Public gQdqClass As Integer
    Public gSMS03 As String
    Public gSMS04 As String
    Public gSMS05 As String
    Public gSMS06 As String
    '=============排名设置==========
    Public gPFQ01, gPFQ02, gPFQ09 As Integer
    Public gHideCJS, gHideCJE As Integer
    Public gCLSleep As Single
    Public gCLbackL, gCLbackR As String
    Public gGBT, gGBL, gGBW, gGBH As Integer
    '系统入口
    <STAThread()> _
    Public Sub Main()
     On Error Resume Next
        ' Runs the message loop with frmMFirst as the main form. The program stays alive until
        ' that form closes.
        System.Windows.Forms.Application.Run(New frmMFirst())
    End Sub
    '公用函数
    Public Function GetIpAddress(ByVal hostString As String) As String
     ' If the lookup fails, myHostInfo stays Nothing and the failing Return is skipped, so the
     ' caller gets Nothing instead of an exception.
     On Error Resume Next
        Dim myHostInfo As IPHostEntry = Dns.GetHostByName(hostString)
        ' Only the first resolved address is returned, whichever address family it belongs to.
        Return (myHostInfo.AddressList(0).ToString())
    End Function
    '获取序列号
    Public Function GetCRMSID() As String
        ' Reads ProcessorId from the first Win32_Processor instance only. If no instance exists,
        ' the loop never runs and the result is Nothing. Any WMI failure gives an empty string
        ' instead.
        Try
            Dim mc As New ManagementClass("Win32_Processor")
            Dim moc As ManagementObjectCollection = mc.GetInstances()
            Dim mo As ManagementObject
            For Each mo In moc
                GetCRMSID = mo.Properties("ProcessorId").Value.ToString()
                Exit Function
            Next
        Catch ex As Exception
            GetCRMSID = ""
        End Try

    End Function
    '获取序列号
    Public Function GetHRMSID() As String
        Try
            Dim objhd As ManagementObject
            Dim objhdQuery As New ManagementObjectSearcher("SELECT * FROM Win32_PhysicalMedia")
            Dim objhdQueryCollection As ManagementObjectCollection = objhdQuery.Get
            ' Returns the trimmed serial number of the first Win32_PhysicalMedia entry. If there
            ' are no entries, the result is Nothing. A failed query, or a Nothing SerialNumber
            ' that breaks ToString, gives an empty string.
            For Each objhd In objhdQueryCollection
                GetHRMSID = objhd("SerialNumber").ToString.Trim
                Exit Function
            Next
        Catch ex As Exception
            GetHRMSID = ""
        End Try

    End Function
    Public Function GetHRMSID2(ByVal sDrv As String) As Long
     On Error Resume Next
        Dim s As String
        Dim N As String
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim k As Integer = 0
        ' sDrv is a bare drive letter, so "C" becomes the root path "C:\". The result is whatever
        ' number the call leaves in k, the fourth argument, and stays 0 if it writes nothing
        ' there.
        Call mAPI.GetVolumeInformation(sDrv & ":\", s, 256, k, j, i, N, 256)
        Return k
    End Function
    '获取电脑名称
    Public Function GetComName() As String
     On Error Resume Next
        Dim strInfo As String
        Dim i As Integer '返回值,长度
        Dim x As Integer '截取字符的位置
        i = 256
        ' A 256-character buffer of NUL characters is filled by the API. Its length, i, is passed
        ' in as the capacity.
        strInfo = New String(VB.Chr(0), i)
        If mAPI.GetComputerName(strInfo, i) = 0 Then
            GetComName = ""
            Exit Function
        End If
        ' The name ends at the first NUL. For example, "PC01" followed by NULs gives x = 5 and
        ' Left(…, 4) = "PC01".
        x = InStr(strInfo, VB.Chr(0))
        GetComName = Left(strInfo, x - 1)
    End Function
    '显示消息
    Public Sub ShowMsgIN(ByVal rsMsg As String)
        ' MSG10 and MSG11 supply the dialog titles. Every message box here ends by calling MsgBar,
        ' so a wait cursor left by the caller is cleared.
        MsgBox(rsMsg, vbInformation, MSG10)
        MsgBar()
    End Sub
    Public Sub ShowMsgEIN(ByVal rsMsg As String)
        MsgBox(rsMsg, vbExclamation, MSG10)
        MsgBar()
    End Sub
    '显示
    Public Sub ShowMsgGIN(ByVal rsMsg As String)
        ' The form is disposed right after ShowDialog returns, so its controls cannot be read once
        ' this method ends.
        Dim objfrm As New frmMsgBox
        objfrm.lblMsg.Text = rsMsg
        objfrm.ShowDialog()
        objfrm.Dispose()
    End Sub
    '显示对话
    Public Function ShowMsgQ(ByVal rsMsg As String) As Boolean
        ' vbDefaultButton2 makes "No" the default, so pressing Enter answers False.
        If MsgBox(rsMsg, vbQuestion + vbDefaultButton2 + vbYesNo, MSG11) = vbYes Then
            ShowMsgQ = True
        Else
            ShowMsgQ = False
        End If
    End Function
    '消息处理，参考状态条
    Public Sub MsgBar(Optional ByVal rsMsg As String = Nothing, Optional ByVal rPauseFlag As Boolean = False)
        ' Resets the mouse cursor to the default arrow. The copy routines and message helpers rely
        ' on this after setting a wait cursor.
        System.Windows.Forms.Cursor.Current = Cursors.Default '指针默认时的形状

    End Sub
    Public Sub ShowError()
        Call ShowMsgEIN("系统运行时发现错误，原因不明，请与管理员联系解决。")
    End Sub
    Public Sub ShowErrorNo()
        Call ShowMsgEIN("系统运行时发现错误，原因不明，请与管理员联系解决。")
        End
    End Sub
    '加载格式用
    Public Sub ReadFHToDB(ByVal lst As ComboBox)
        With lst
            ' Comparison operators are added in a fixed order. Callers that read the selected
            ' index rather than the text depend on this order.
            .Items.Clear()
            .Items.Add("=")
            .Items.Add("<=")
            .Items.Add(">=")
            .Items.Add("<")
            .Items.Add(">")
            .Items.Add("<>")
            .Items.Add("LIKE")
            .Items.Add("IN")
        End With
    End Sub
    '返回DataSet 通用
    Public Function GetDataFromDB(ByVal strConnect As String, ByVal sqlstr As String) As DataSet
        Try
            ' A new connection is created on each call. Fill opens and closes it by itself when it
            ' starts closed, so the explicit Close only matters if it was left open.
            gDataConnection = New OleDbConnection
            gDataConnection.ConnectionString = strConnect
            gDataAdapter = New OleDbDataAdapter(sqlstr, gDataConnection)
            ' Returns the global gDataSet itself. The next call assigns a new DataSet to the
            ' global, so earlier results stay with their callers. Any failure in building or
            ' filling returns Nothing.
            gDataSet = New DataSet
            gDataSet.Clear()
            gDataAdapter.Fill(gDataSet)
            gDataConnection.Close()
            If Not gDataSet Is Nothing Then
                Return gDataSet
            End If
        Catch
            Return Nothing
        End Try
    End Function
    '加载模式用
    Public Sub ReadToCheckBox(ByVal strConnect As String, ByVal sqlstr As String, ByVal lst As CheckedListBox)
     On Error Resume Next
        ' Fills the list with the first column of each row. Because of Resume Next, the list is
        ' still cleared when opening the connection or running the query fails.
        gDataConnection = New OleDbConnection
        gDataConnection.ConnectionString = strConnect
        Dim _Command As New OleDbCommand(sqlstr, gDataConnection)
        gDataConnection.Open()
        gDataReader = _Command.ExecuteReader()
        lst.Items.Clear()
        Do While gDataReader.Read
            lst.Items.Add(gDataReader(0))
        Loop
        gDataConnection.Close()
    End Sub
    '主要是加载部门303、知乎＝304
    Public Sub ReadDataFromDB(ByVal strConnect As String, ByVal sqlstr As String, ByVal lst As ListBox)
     On Error Resume Next
        ' Same pattern as ReadToCheckBox, but for a ListBox. Only column 0 of each row is used,
        ' whatever the query selects.
        gDataConnection = New OleDbConnection
        gDataConnection.ConnectionString = strConnect
        Dim _Command As New OleDbCommand(sqlstr, gDataConnection)
        gDataConnection.Open()
        gDataReader = _Command.ExecuteReader()
        lst.Items.Clear()
        Do While gDataReader.Read
            lst.Items.Add(gDataReader(0))
        Loop
        gDataConnection.Close()
    End Sub
    '主要是加载人员选择框703、陪同人员＝704
    Public Sub ReadDataFromDBN(ByVal strConnect As String, ByVal sqlstr As String, ByVal lst As ListBox)
     On Error Resume Next
        ' Identical in behaviour to ReadDataFromDB. It exists only so callers can be told apart.
        gDataConnection = New OleDbConnection
        gDataConnection.ConnectionString = strConnect
        Dim _Command As New OleDbCommand(sqlstr, gDataConnection)
        gDataConnection.Open()
        gDataReader = _Command.ExecuteReader()
        lst.Items.Clear()
        Do While gDataReader.Read
            lst.Items.Add(gDataReader(0))
        Loop
        gDataConnection.Close()
    End Sub
    '-----请选择----
    Public Sub ReadDataFromDBS(ByVal strConnect As String, ByVal sqlstr As String, ByVal lst As ListBox)
     On Error Resume Next
        gDataConnection = New OleDbConnection
        gDataConnection.ConnectionString = strConnect
        Dim _Command As New OleDbCommand(sqlstr, gDataConnection)
        gDataConnection.Open()
        gDataReader = _Command.ExecuteReader()
        lst.Items.Clear()
        ' The "--MSG4--" prompt sits at index 0, so the query's rows start at index 1. Callers
        ' must subtract one to map a selection back to a row.
        lst.Items.Add("--" & MSG4 & "--")
        Do While gDataReader.Read
            lst.Items.Add(gDataReader(0))
        Loop
        gDataConnection.Close()
    End Sub
    '-----请选择----
    Public Sub ReadDataFromCBS(ByVal strConnect As String, ByVal sqlstr As String, ByVal lst As ComboBox)
     On Error Resume Next
        gDataConnection = New OleDbConnection
        gDataConnection.ConnectionString = strConnect
        Dim _Command As New OleDbCommand(sqlstr, gDataConnection)
        gDataConnection.Open()
        gDataReader = _Command.ExecuteReader()
        lst.Items.Clear()
        ' Same leading prompt as ReadDataFromDBS, but for a ComboBox, so real items again begin at
        ' index 1.
        lst.Items.Add("--" & MSG4 & "--")
        Do While gDataReader.Read
            lst.Items.Add(gDataReader(0))
        Loop
        gDataConnection.Close()
    End Sub
    '机构、公司500、409、408、知识产权仲裁庭＝301
    Public Sub ReadDataFromDBC(ByVal strConnect As String, ByVal sqlstr As String, ByVal lst As ComboBox)
     On Error Resume Next
        ' Plain ComboBox fill without a leading prompt. The item at index 0 is the first query
        ' row.
        gDataConnection = New OleDbConnection
        gDataConnection.ConnectionString = strConnect
        Dim _Command As New OleDbCommand(sqlstr, gDataConnection)
        gDataConnection.Open()
        gDataReader = _Command.ExecuteReader()
        lst.Items.Clear()
        Do While gDataReader.Read
            lst.Items.Add(gDataReader(0))
        Loop
        gDataConnection.Close()
    End Sub
    '主要是加载项目技术类包含国标分类
    Public Sub RDataFromDBChaveF(ByVal strConnect As String, ByVal sqlstr As String, ByVal lst As ComboBox, ByVal strFirst1 As String, ByVal strFirst2 As String)
     On Error Resume Next
        gDataConnection = New OleDbConnection
        gDataConnection.ConnectionString = strConnect
        Dim _Command As New OleDbCommand(sqlstr, gDataConnection)
        gDataConnection.Open()
        gDataReader = _Command.ExecuteReader()
        lst.Items.Clear()
        ' Up to two fixed entries go ahead of the query rows. An empty string skips its entry, so
        ' with strFirst1 = "" and strFirst2 = "All" the query rows start at index 1.
        If Len(strFirst1) > 0 Then
            lst.Items.Add(strFirst1)
        End If
        If Len(strFirst2) > 0 Then
            lst.Items.Add(strFirst2)
        End If
        Do While gDataReader.Read
            lst.Items.Add(gDataReader(0))
        Loop
        gDataConnection.Close()
    End Sub


    '加载flexcell控件
    Public Sub ReadDataFromDBF(ByVal strConnect As String, ByVal sqlstr As String, ByVal lst As FlexCell.Grid, ByVal n As Short, ByVal strFirst1 As String, ByVal strFirst2 As String)
     On Error Resume Next
        gDataConnection = New OleDbConnection
        gDataConnection.ConnectionString = strConnect
        Dim _Command As New OleDbCommand(sqlstr, gDataConnection)
        gDataConnection.Open()
        gDataReader = _Command.ExecuteReader()
        ' n selects which of the grid's combo lists to fill. Fixed entries are added the same way
        ' as in RDataFromDBChaveF.
        lst.ComboBox(n).Items.Clear()
        If Len(strFirst1) > 0 Then
            lst.ComboBox(n).Items.Add(strFirst1)
        End If
        If Len(strFirst2) > 0 Then
            lst.ComboBox(n).Items.Add(strFirst2)
        End If
        Do While gDataReader.Read
            lst.ComboBox(n).Items.Add(gDataReader(0))
        Loop
        ' Limits the drop-down to eight visible rows. Longer lists scroll.
        lst.ComboBox(n).ListRows = 8
        gDataConnection.Close()
    End Sub
    '返回Object
    Public Function ReadDataOneF(ByVal strConnect As String, ByVal sqlstr As String, ByVal intF As Integer) As Object
        Try
            ' The query runs twice: once in full to count its rows, then again through a reader.
            ' Zero rows, or a count that failed, returns Nothing before the second run.
            If ReadDataCount(strConnect, sqlstr) = 0 Then Return Nothing
            gDataConnection = New OleDbConnection
            gDataConnection.ConnectionString = strConnect
            Dim _Command As New OleDbCommand(sqlstr, gDataConnection)
            gDataConnection.Open()
            gDataReader = _Command.ExecuteReader()
            Do While gDataReader.Read
                ' Only the first row is read. intF is a zero-based column index, and a DBNull
                ' there is returned as DBNull.
                ReadDataOneF = gDataReader(intF)
                Exit Do
            Loop
            gDataConnection.Close()
        Catch
            ' On an exception this returns the enum member VariantType.Null, which differs from
            ' the Nothing returned for zero rows.
            Return VariantType.Null
        End Try
    End Function

    '返回Object
    Public Function ReadDataOneNUM(ByVal strConnect As String, ByVal sqlstr As String) As Object
        Try
            ' Numeric variant of ReadDataOne: an empty result or any exception gives 0, so callers
            ' can do arithmetic on the result without a Nothing check.
            If ReadDataCount(strConnect, sqlstr) = 0 Then Return 0
            gDataConnection = New OleDbConnection
            gDataConnection.ConnectionString = strConnect
            Dim _Command As New OleDbCommand(sqlstr, gDataConnection)
            gDataConnection.Open()
            gDataReader = _Command.ExecuteReader()
            Do While gDataReader.Read
                ReadDataOneNUM = gDataReader(0)
                Exit Do
            Loop
            gDataConnection.Close()
        Catch
            Return 0
        End Try
    End Function
    '返回Object
    Public Function ReadDataOne(ByVal strConnect As String, ByVal sqlstr As String) As Object
        Try
            ' Same as ReadDataOneF with the column fixed at index 0, including the double query
            ' and the two different empty results.
            If ReadDataCount(strConnect, sqlstr) = 0 Then Return Nothing
            gDataConnection = New OleDbConnection
            gDataConnection.ConnectionString = strConnect
            Dim _Command As New OleDbCommand(sqlstr, gDataConnection)
            gDataConnection.Open()
            gDataReader = _Command.ExecuteReader()
            Do While gDataReader.Read
                ReadDataOne = gDataReader(0)
                Exit Do
            Loop
            gDataConnection.Close()
        Catch
            Return VariantType.Null
        End Try
    End Function
    '创建实体时读取实体大ID
    Public Function ReadIDLastE(ByVal strTN As String) As Long
        Dim strSQL As String
        Try
            ' Newest-first ordering makes the first row the highest ID entered by the current
            ' user. For example, rows with IDs 5, 9 and 7 give 9. Single quotes in the user name
            ' are doubled so the literal stays intact.
            strSQL = "select ID from " & strTN & " where LEuser='" & Replace(gUserName, "'", "''") & "' ORDER BY ID DESC"
            ' Under Option Strict Off the Object result is converted to Long, so the Nothing
            ' returned for no rows becomes 0.
            ReadIDLastE = ReadDataOne(gstrConnSQL, strSQL)
        Catch ex As Exception
            Return 0
        End Try
    End Function
    '返回记录数
    Public Function ReadDataCount(ByVal strConnect As String, ByVal sqlstr As String) As Integer
        Dim ds As New DataSet
        Try
            ds.Clear()
            ' The full result set is loaded just to count it, so the cost grows with the number of
            ' rows the query returns.
            ds = GetDataFromDB(strConnect, sqlstr)
            ' A failed query is reported as 0, the same as an empty result.
            ReadDataCount = ds.Tables(0).Rows.Count
        Catch ex As Exception
            ReadDataCount = 0
        End Try
    End Function
    '执行指令
    Function UpdateData(ByVal strConnect As String, ByVal sqlstr As String) As Boolean
        ' The connection is opened before the Try block, so a failure to connect reaches the
        ' caller as an exception rather than False. The Finally block closes the connection on
        ' every path once it is open.
        Dim cn As New OleDbConnection(strConnect)
        Dim cm As New OleDbCommand()
        cm.Connection = cn
        cn.Open()
        Try
            cm.CommandType = CommandType.Text
            cm.CommandText = sqlstr
            cm.ExecuteNonQuery()
            Return True
        Catch
            Return False
        Finally
            cn.Close()
        End Try
    End Function
    '单条记录复制
    Function gCopyTable(ByVal strTN As String, ByVal strFM As String, ByVal strFID As String, ByVal strNewFID As String) As Boolean
     On Error Resume Next
        Dim intI, intC As Int16
        Dim ds As New DataSet
        Dim dr As DataRow
        Dim strFieldName, strFieldValue As String
        Dim strFieldN As String = ""
        Dim strFieldV As String = ""
        Dim strSQL As String
        strSQL = ""
        Dim strSQLF As String = ""
        '开始处理单据
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor '指针默认时的形状
        ' Only the first matching row is copied. If nothing matches, the function returns False,
        ' the default for Boolean.
        ds = GetDataFromDB(gstrConnSQL, "SELECT * FROM " & strTN & " WHERE " & strFM & "='" & Replace(strFID, "'", "''") & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            Dim objValues As System.Collections.ArrayList = New System.Collections.ArrayList
            dr = ds.Tables(0).Rows(0)
            ' The loop starts at column 1, so column 0 is never copied. The "ID" case also covers
            ' an ID column in any other position.
            For intI = 1 To ds.Tables(0).Columns.Count - 1
                strFieldName = ds.Tables(0).Columns(intI).Caption
                Select Case strFieldName
                    Case "ID"
                        Continue For
                    ' The key column strFM gets strNewFID, which links the copy to its new parent
                    ' value.
                    Case strFM
                        strSQLF = strNewFID
                        objValues.Add(strSQLF)
                        strFieldV = strFieldV & "?,"
                    ' These columns are copied with their raw values, DBNull included, keeping
                    ' their types. The fallback branch below turns other values into text.
                    Case "F02", "F07", "F08", "F09", "F10", "F11"
                        objValues.Add(dr(intI))
                        strFieldV = strFieldV & "?,"
                    Case "LEuser"
                        strSQLF = gJoinName
                        objValues.Add(strSQLF)
                        strFieldV = strFieldV & "?,"
                    Case "LEtime"
                        ' Assigning Now to a String means the time is sent as text in the current
                        ' culture's date format.
                        strSQLF = Now
                        objValues.Add(strSQLF)
                        strFieldV = strFieldV & "?,"
                    Case Else
                        ' Null columns in the fallback branch are left out of both lists, so the
                        ' database default applies to them. The field name is added only after the
                        ' Select, so skipped columns never get a name.
                        If dr(intI) Is DBNull.Value Then Continue For
                        strSQLF = dr(intI) & ""
                        objValues.Add(strSQLF)
                        strFieldV = strFieldV & "?,"
                End Select
                strFieldN = strFieldN & strFieldName & ","
            Next
            ' Drops the trailing comma from each list. For example, a table with ID, F01 as strFM,
            ' F02, a null Memo and LEuser gives "INSERT INTO T (F01,F02,LEuser) VALUES (?,?,?)".
            strFieldN = Mid(strFieldN, 1, Len(strFieldN) - 1)
            strFieldV = Mid(strFieldV, 1, Len(strFieldV) - 1)
            strSQL = "INSERT INTO " & strTN & " (" & strFieldN & ") VALUES (" & strFieldV & ")"
            ' The placeholders, objValues and field names were all appended in the same loop, so
            ' the three stay in step by position.
            If ExecuteInsert(gstrConnSQL, strSQL, objValues) Then
                gCopyTable = True
            Else
                gCopyTable = False
            End If
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default '指针默认时的形状
    End Function
    '单条记录复制(附表)
    Sub gCopyTableZ(ByVal strTN As String, ByVal strFM As String, ByVal strFID As String, ByVal strNewFID As String)
     On Error Resume Next
        Dim intI, intC As Int16
        Dim ds As New DataSet
        Dim dr As DataRow
        Dim strFieldName, strFieldValue As String
        Dim strFieldN As String = ""
        Dim strFieldV As String = ""
        Dim strSQL As String
        strSQL = ""
        Dim strSQLF As String = ""
        '开始处理单据
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor '指针默认时的形状
        ' Copies every row that matches strFID, for child tables where many rows share one parent
        ' key.
        ds = GetDataFromDB(gstrConnSQL, "SELECT * FROM " & strTN & " WHERE " & strFM & "='" & Replace(strFID, "'", "''") & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            For Each dr In ds.Tables(0).Rows
                ' Buffers are reset for each row. Otherwise the field and placeholder lists would
                ' keep growing from the previous row.
                Dim objValues As System.Collections.ArrayList = New System.Collections.ArrayList
                strFieldN = ""
                strFieldV = ""
                strSQL = ""
                For intI = 1 To ds.Tables(0).Columns.Count - 1
                    strFieldName = ds.Tables(0).Columns(intI).Caption
                    Select Case strFieldName
                        Case "ID"
                            Continue For
                        Case strFM
                            strSQLF = strNewFID
                            objValues.Add(strSQLF)
                            strFieldV = strFieldV & "?,"
                        ' Another set of columns is copied raw here than in gCopyTable. Everything
                        ' else follows the same rules.
                        Case "F02", "F04", "F05", "F06", "F07", "P05", "W01", "W02", "W03", "W04"
                            objValues.Add(dr(intI))
                            strFieldV = strFieldV & "?,"
                        Case "LEuser"
                            strSQLF = gJoinName
                            objValues.Add(strSQLF)
                            strFieldV = strFieldV & "?,"
                        Case "LEtime"
                            strSQLF = Now
                            objValues.Add(strSQLF)
                            strFieldV = strFieldV & "?,"
                        Case Else
                            If dr(intI) Is DBNull.Value Then Continue For
                            strSQLF = dr(intI) & ""
                            objValues.Add(strSQLF)
                            strFieldV = strFieldV & "?,"
                    End Select
                    strFieldN = strFieldN & strFieldName & ","
                Next
                strFieldN = Mid(strFieldN, 1, Len(strFieldN) - 1)
                strFieldV = Mid(strFieldV, 1, Len(strFieldV) - 1)
                strSQL = "INSERT INTO " & strTN & " (" & strFieldN & ") VALUES (" & strFieldV & ")"
                ' The result of each insert is ignored, so one failed row does not stop the rest
                ' from being copied.
                Call ExecuteInsert(gstrConnSQL, strSQL, objValues)
            Next dr
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default '指针默认时的形状
    End Sub
    '带参数执行插入
    Private Function ExecuteInsert(ByVal strConnect As String, ByVal sqlstr As String, ByVal objValues As System.Collections.ArrayList) As Boolean
        Dim cn As New OleDbConnection(strConnect)
        Dim cm As New OleDbCommand(sqlstr, cn)
        Dim intP As Integer
        cm.CommandType = CommandType.Text
        For intP = 0 To objValues.Count - 1
            ' OleDb binds "?" placeholders by position and ignores the "@pN" names, so parameter
            ' order must match the column order in sqlstr.
            cm.Parameters.Add(New OleDbParameter("@p" & intP, objValues(intP)))
        Next
        ' Opening happens outside Try, as in UpdateData, so a connection failure propagates to the
        ' caller instead of returning False.
        cn.Open()
        Try
            cm.ExecuteNonQuery()
            Return True
        Catch
            Return False
        Finally
            cn.Close()
        End Try
    End Function
    '5.0.0.0
    '取语言
    '==========================================================================
    Public Function GetLanguage(ByVal strChr As String) As String
        ' English (2) keeps the text as it is. Empty input and any gLanguageID other than 0, 1 or 2
        ' give Nothing rather than the input text.
        If Len(strChr) > 0 Then
            ' Where StrConv cannot convert Chinese (it throws under Mono), the text stays as it is.
            On Error Resume Next
            ' gLanguageID picks the target script. Case 0 turns traditional characters into
            ' simplified ones, and case 1 does the reverse.
            Select Case gLanguageID
                Case 0 '"简体"
                    GetLanguage = strChr
                    GetLanguage = StrConv(strChr, VbStrConv.SimplifiedChinese)
                Case 1 '"繁体"
                    GetLanguage = strChr
                    GetLanguage = StrConv(strChr, VbStrConv.TraditionalChinese)
                Case 2 '"英文"
                    GetLanguage = strChr
            End Select
        End If
    End Function
    '用于对比查询不同语言转换
    '==============================================================================
    Public Function GetLanSimp(ByVal strChr As String) As String
        ' Always converts to simplified, whatever gLanguageID says, so text from either script
        ' compares equal. Empty input returns Nothing.
        If Len(strChr) > 0 Then
            GetLanSimp = StrConv(strChr, VbStrConv.SimplifiedChinese)
        End If
    End Function
End Module
