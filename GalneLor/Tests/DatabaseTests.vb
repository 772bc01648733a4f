
' The databases: the login of frmMFirst on the shipped databases, the Jet SQL the code sends, and the
' Excel import of frmMindata, all through the Jet stand-in.
Public Class DatabaseTests

    Private Class Refused
        Inherits Exception
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    Private Shared Function Member(ByVal obj As Object, ByVal name As String) As Object
        Return obj.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(obj, Nothing)
    End Function

    Private Shared Function OpenedForm(ByVal typeName As String) As Form
        Return Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = typeName)
    End Function

    ' Logs in to 示例活动 with frmMFirst's own OK button. The trial notice is answered; any other message (a
    ' refusal) stops the login there, before the program's End would close the process. Returns that message's
    ' text, or Nothing when logged in.
    Private Shared Function Login(ByVal password As String) As String
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()  ' forms left by earlier tests
            f.Dispose()
        Next
        Dim first As New frmMFirst()
        Dim failed As Exception = Nothing
        Dim onError As Threading.ThreadExceptionEventHandler = Sub(o, e) If failed Is Nothing Then failed = e.Exception
        Dim answering As New Timer() With {.Interval = 50}
        AddHandler answering.Tick, Sub()
                                       For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal AndAlso x.Visible).ToArray()
                                           Dim message As String = If(MessageText(f), f.Text)
                                           If Not message.StartsWith("试用版只能使用20次") Then Throw New Refused(message)
                                           f.DialogResult = DialogResult.OK
                                       Next
                                   End Sub
        Dim stopped As String = Nothing
        ' Mono hands an exception of Load to Application.ThreadException, else it exits the application (whose
        ' closing question would then wait for an answer); it is caught here and fails the test.
        AddHandler Application.ThreadException, onError
        Try
            first.Show()
            If failed IsNot Nothing Then Throw New InvalidOperationException("frmMFirst did not load (MONO_IOMAP=all?)", failed)
            Member(first, "txtUser").Text = "示例活动"
            Member(first, "txtPassword").Text = password
            answering.Start()
            CType(Member(first, "cmdOK"), Button).PerformClick()
        Catch ex As Refused
            stopped = ex.Message
        Finally
            RemoveHandler Application.ThreadException, onError
            answering.Dispose()
        End Try
        ' The stopped message box is closed; Mono's modal loop it leaves unfinished is run out by one more box.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If f.Modal Then f.Dispose() Else f.Enabled = True
        Next
        If stopped IsNot Nothing Then AnswerDialogs(DialogResult.OK, Sub() MessageBox.Show(""))
        first.Dispose()
        Return stopped
    End Function

    Private Shared Sub AssertCounters(ByVal expected As Integer)
        Assert.Equal(expected, CInt(ReadDataOne(gstrConnACCESS, "SELECT F09 FROM tzMsetsystem")))
        Assert.Equal(expected, CInt(ReadDataOne(gstrConnSQL, "SELECT A99 FROM tzMsysSetup")))
    End Sub

    <Fact>
    Public Sub LoginReadsTheSettingsCountsTheTrialAndStopsPast20()
        UseFreshData()
        UpdateData(gstrConnSQL, "UPDATE tzMsysSetup SET A05=7,D18=1280,A15='科技',D02='1-卡片式',A99=20")
        UpdateData(gstrConnACCESS, "UPDATE tzMsetsystem SET F09=20")

        Assert.Null(Login(""))
        Assert.Equal(7, gGBChangeTime)
        Assert.Equal(1280, gScreenWidth)
        Assert.Equal("科技", gBackCss)
        Assert.Equal("1", gFenInType)
        Assert.Equal("0", gUserID)
        AssertCounters(21)
        Dim main As Form = OpenedForm("frmMain")
        Assert.NotNull(main)
        Dim items = CType(Member(main, "mnuRun1"), MenuItem).MenuItems.Cast(Of MenuItem)().Select(Function(m) m.Text)
        Assert.Equal({"活动规则", "排号抽签"}, items.ToArray())
        main.Dispose()

        Assert.StartsWith("试用次数超过了20次", Login(""))
        Assert.Null(OpenedForm("frmMain"))
        AssertCounters(21)

        UpdateData(gstrConnACCESS, "UPDATE tzMsetsystem SET F09=0")
        Assert.StartsWith("试用次数超过了20次", Login(""))
        Assert.Null(OpenedForm("frmMain"))
        Assert.Equal(0, CInt(ReadDataOne(gstrConnACCESS, "SELECT F09 FROM tzMsetsystem")))
    End Sub

    <Fact>
    Public Sub LoginScreenInEnglishKeepsItsTexts()
        UseFreshData()
        UpdateData(gstrConnACCESS, "UPDATE tzMsetsystem SET F07=2")
        Dim first As New frmMFirst()
        first.Show()
        Dim ok As String = CType(Member(first, "cmdOK"), Button).Text
        first.Dispose()
        gLanguageID = 0
        Assert.Equal("确定(&O)", ok)
    End Sub

    <Fact>
    Public Sub WrongPasswordIsRefused()
        UseFreshData()
        Assert.Equal("密码输入错误。", Login("x"))
        Assert.Null(OpenedForm("frmMain"))
        AssertCounters(0)
    End Sub

    <Fact>
    Public Sub JetSqlOfTheCodeRuns()
        UseFreshData()
        ' gCopyTable and gCopyTableZ insert with ? parameters.
        Assert.True(gCopyTable("tzForm", "F01", "活动规则", "活动规则二"))
        Assert.Equal("活动开始", ReadDataOne(gstrConnSQL, "SELECT FUP FROM tzForm WHERE F01='活动规则二'"))
        gCopyTableZ("tzFormz1", "AID", "项目面板", "项目面板二")
        Assert.Equal("项目面板", ReadDataOne(gstrConnSQL, "SELECT A03 FROM tzFormz1 WHERE AID='项目面板二' AND A01='title'"))
        ' LEFT(F04,1) picks the individual award.
        UpdateData(gstrConnSQL, "INSERT INTO tzMawardsetup (F01,F02,F03,F04,F05) VALUES ('一等奖','奖杯',1,'2-个人成绩',1)")
        UpdateData(gstrConnSQL, "INSERT INTO tzRtotal_P (FID,F02,F04) VALUES ('张三','总成绩',1)")
        UpdateData(gstrConnSQL, "INSERT INTO tzRtotal_P (FID,F02,F04) VALUES ('李四','总成绩',2)")
        Assert.Equal(vbCrLf & "一等奖: " & vbCrLf & "张三  奖杯", GetAwardTextP())
        ' [bracket] names.
        UpdateData(gstrConnSQL, "INSERT INTO tzMaward (F01,F02) VALUES ('王五','一中')")
        Dim tree As New TreeView()
        gInTreefl1(tree, "全部", "F02", "tzMaward", "")
        Assert.Equal("一中", tree.Nodes(0).Nodes(0).Text)
        ' A query that fails leaves the root alone, and says so.
        Dim shown As List(Of String) = AnswerFile(Nothing, Sub() gInTreefl1(tree, "全部", "F02", "tzNoSuchTable", ""))
        Assert.Empty(tree.Nodes(0).Nodes)
        Assert.Equal({"系统运行时发现错误，原因不明，请与管理员联系解决。"}, shown.ToArray())
    End Sub

    <Fact>
    Public Sub ExcelImportBringsRowsIntoTheDrawList()
        UseFreshData()
        Dim write = Function(name As String, rows()() As Object) As String
                        Dim book As New HSSFWorkbook()
                        Dim sheet = book.CreateSheet("Sheet1")
                        For r As Integer = 0 To rows.Length - 1
                            Dim row = sheet.CreateRow(r)
                            For c As Integer = 0 To rows(r).Length - 1
                                If TypeOf rows(r)(c) Is Double Then row.CreateCell(c).SetCellValue(CDbl(rows(r)(c))) Else row.CreateCell(c).SetCellValue(CStr(rows(r)(c)))
                            Next
                        Next
                        Using f As New FileStream(Path.Combine(gstrAppPath, name), FileMode.Create)
                            book.Write(f)
                        End Using
                        Return Path.Combine(gstrAppPath, name)
                    End Function
        Dim other As String = write("other.xls", {New Object() {"证件号", "姓名", "家庭地址", "备注"}, New Object() {"B001", "王五", "东街", "无"}})
        Dim xls As String = write("list.xls", {New Object() {"证件号", "姓名", "单位名称", "电话号码"},
                                               New Object() {"A001", "张三", "一中", 13800000001.0}, New Object() {"", "无号", "二中", 1.0},
                                               New Object() {"A002", "李四", "二中", 13800000002.0}})

        frmMindata.mTableName = "tzMaward"
        Dim frm As New frmMindata()
        frm.Show()
        Dim pick = Sub(file As String) AnswerFile(file, Sub() CType(Member(frm, "TF1"), Control).Controls.OfType(Of Button)().Single().PerformClick())
        Dim importAll = Function() AnswerFile(Nothing, Sub() CType(Member(frm, "cmdOK"), Button).PerformClick())
        ' 备注 has no field in the draw list, so no row goes in, and the message says so.
        pick(other)
        CType(Member(frm, "bt1"), Button).PerformClick()
        Assert.Equal({"成功导出 0 行数据至目标表中。"}, importAll())
        ' Another file drops the fields picked from the first; adding all twice picks each field once.
        pick(xls)
        CType(Member(frm, "bt1"), Button).PerformClick()
        CType(Member(frm, "bt1"), Button).PerformClick()
        Assert.Equal({"成功导出 2 行数据至目标表中。"}, importAll())
        frm.Dispose()

        Dim t As DataTable = GetDataFromDB(gstrConnSQL, "SELECT FID,F01,F02,F04,F03 FROM tzMaward ORDER BY ID").Tables(0)
        Assert.Equal(2, t.Rows.Count)
        Assert.Equal(New Object() {"A001", "张三", "一中", "13800000001", ""}, t.Rows(0).ItemArray)
        Assert.Equal(New Object() {"A002", "李四", "二中", "13800000002", ""}, t.Rows(1).ItemArray)
    End Sub

End Class
