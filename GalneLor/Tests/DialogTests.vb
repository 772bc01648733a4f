' The dialogs, each through its own buttons on the sample activity: 选手/评委设置 (frmMuser),
' 活动项目 (frmMproject), 界面属性 (frmFormset) and 创建选题板界面 (frmFormcreate).
Public Class DialogTests

    ''' <summary>
    ''' Presses a button found by its control name, with dialogs raised during the press answered
    ''' OK, so a confirmation or notice box cannot hold the test up.
    ''' </summary>
    Private Shared Sub Click(ByVal frm As Form, ByVal name As String)
        AnswerDialogs(DialogResult.OK, Sub() CType(Ctl(frm, name), Button).PerformClick())
    End Sub

    <Fact>
    Public Sub UserDialogSavesAContestantAndAJudge()
        UseFreshData()
        Dim f As New frmMuser
        f.Show()
        Dim grid As Object = Ctl(f, "Grid1")
        ' The two cmdAdd clicks append rows at indexes first and first + 1. For example, a grid
        ' with Rows = 4 gets its new rows at 4 and 5.
        Dim first As Integer = grid.Rows
        Click(f, "cmdAdd")
        Click(f, "cmdAdd")
        ' Column 4 of the contestant row stays blank, yet F03 is expected to be "1-选手" below, so
        ' the save fills that type in itself.
        grid.Cell(first, 2).Text = "X01" : grid.Cell(first, 3).Text = "张三" : grid.Cell(first, 5).Text = "一队"
        grid.Cell(first + 1, 2).Text = "J01" : grid.Cell(first + 1, 3).Text = "李评委" : grid.Cell(first + 1, 4).Text = "2-评委"
        grid.Cell(first + 1, 8).Text = "7"
        Click(f, "cmdSave")
        f.Close()
        ' ORDER BY FID puts J01 before X01, so r(0) is the judge and r(1) the contestant.
        Dim r As DataRowCollection = Rows("SELECT FID,F01,F03,F04,F09 FROM tzMuser WHERE FID IN ('X01','J01') ORDER BY FID")
        Assert.Equal(2, r.Count)
        ' Appending "" compares F09 as text, whatever type the column returns.
        Assert.Equal("李评委", r(0)("F01")) : Assert.Equal("2-评委", r(0)("F03")) : Assert.Equal("7", r(0)("F09") & "")
        Assert.Equal("张三", r(1)("F01")) : Assert.Equal("1-选手", r(1)("F03")) : Assert.Equal("一队", r(1)("F04"))
        ' Reopened, the list shows both and not the operator.
        f = New frmMuser
        f.Show()
        grid = Ctl(f, "Grid1")
        Dim names As New List(Of String)
        ' Row 0 is skipped, as in every grid read here, and column 3 holds the name.
        For i As Integer = 1 To grid.Rows - 1
            names.Add(grid.Cell(i, 3).Text)
        Next
        f.Close()
        Assert.Contains("张三", names) : Assert.Contains("李评委", names) : Assert.DoesNotContain("主控台", names)
    End Sub

    <Fact>
    Public Sub ProjectDialogAddsSavesAndMakesTheScreen()
        UseFreshData()
        gSystemVer = 2
        Dim f As New frmMproject
        AnswerDialogs(DialogResult.OK, Sub() f.Show())
        Click(f, "cmdAdd")
        Ctl(f, "T12").Text = "测试项目"
        Ctl(f, "C31").Text = "2-电脑随机跳动题号选题(0-单个题目)"
        ' A count of 3 here is what leads to the three tzSubject rows checked at the end.
        Ctl(f, "T13").Value = 3
        Click(f, "cmdOK")
        ' Declining to make the contestants' list again keeps it, and the grid draws again.
        UpdateData(gstrConnSQL, "INSERT INTO tzMuser (FID,F01,F03) VALUES ('X01','张三','1-选手')")
        Dim g As FlexCell.Grid = Ctl(f, "Grid2")
        ' The grid's tab is brought to the front first, so btAll runs against the page it belongs
        ' to.
        CType(Ctl(f, "TabControl1"), TabControl).SelectedTab = g.Parent
        Click(f, "btAll")
        AnswerDialogs(DialogResult.No, Sub() CType(Ctl(f, "btAll"), Button).PerformClick())
        ' After the No, the grid still has its two rows and AutoRedraw is on again, so the refusal
        ' leaves no drawing suspended.
        Assert.Equal(2, g.Rows) : Assert.True(g.AutoRedraw)
        f.Close()
        Dim p As DataRowCollection = Rows("SELECT A04,C01 FROM tzProject WHERE A02='测试项目'")
        Assert.Equal(1, p.Count)
        ' No scoring mode was picked, so this is the value the dialog saves by default.
        Assert.Equal("1-主持人打分", p(0)("A04"))
        Dim s As DataRowCollection = Rows("SELECT FUP,FTY FROM tzForm WHERE F01='测试项目'")
        Assert.Equal(1, s.Count)
        Assert.Equal("活动项目", s(0)("FUP")) : Assert.Equal("05-随机抽题", s(0)("FTY"))
        Assert.Equal(3, Rows("SELECT ID FROM tzSubject WHERE F02='测试项目'").Count)
    End Sub

    <Fact>
    Public Sub ProjectDialogSavesTheFirstProjectAndDeletesItWithItsElements()
        UseFreshData()
        ' The login reads the project list query from DBBasic.
        mMSG.SQL2 = GetDataFromDB(gstrConnACCESS, "SELECT SQL2 FROM tzMsetsystem").Tables(0).Rows(0)(0)
        Dim f As New frmMproject
        AnswerDialogs(DialogResult.OK, Sub() f.Show())
        ' On the empty list a project is added by itself; it saves the order it shows.
        Dim name As String = Ctl(f, "T12").Text
        Assert.Equal("2", Ctl(f, "N11").Text)
        Click(f, "cmdOK")
        ' The order saved in A03 must match the 2 that N11 showed before OK.
        Assert.Equal(2, CInt(Rows("SELECT A03 FROM tzProject")(0)(0)))
        ' A design row is filed under the new project's name, so the delete has an element that
        ' must go with it.
        UpdateData(gstrConnSQL, "INSERT INTO tzFormz1 (AID,A01,A02) VALUES ('" & name & "','title','01-标签')")
        AnswerDialogs(DialogResult.Yes, Sub() CType(Ctl(f, "cmdDelete"), Button).PerformClick())
        f.Close()
        Assert.Equal(0, Rows("SELECT ID FROM tzFormz1 WHERE AID='" & name & "'").Count)
    End Sub

    <Fact>
    Public Sub ScreenDialogAddsAScreenUnderItsParentAndRenamesIt()
        UseFreshData()
        Dim before As Integer = Rows("SELECT ID FROM tzForm WHERE FUP='中途休息'").Count
        ' mstrFID is shared and read by the new form, so it is set before construction: empty
        ' opens a new screen, a name opens that screen.
        frmFormset.mstrFID = ""
        Dim f As New frmFormset
        ' The parent is chosen before Show, and C11 must still hold it after loading.
        Ctl(f, "C11").Text = "中途休息"
        f.Show()
        Ctl(f, "T11").Text = "茶歇"
        Click(f, "cmdOK")
        Assert.Equal(DialogResult.OK, f.DialogResult)
        f.Close()
        Dim r As DataRowCollection = Rows("SELECT FUP,F02,F08 FROM tzForm WHERE F01='茶歇'")
        Assert.Equal(1, r.Count)
        ' The new screen is numbered after the parent's existing children. For example, with 2
        ' already under 中途休息, F02 is 3.
        Assert.Equal("中途休息", r(0)("FUP")) : Assert.Equal(before + 1, CInt(r(0)("F02")))
        ' Renamed, the screen keeps its elements.
        UpdateData(gstrConnSQL, "INSERT INTO tzFormz1 (AID,A01,A02) VALUES ('茶歇','title','01-标签')")
        frmFormset.mstrFID = "茶歇"
        f = New frmFormset
        f.Show()
        Assert.Equal("中途休息", Ctl(f, "C11").Text)
        Ctl(f, "T11").Text = "茶歇时间"
        Click(f, "cmdOK")
        f.Close()
        ' The rename must move both the tzForm row and its tzFormz1 elements to the new name,
        ' leaving nothing under the old one.
        Assert.Equal(0, Rows("SELECT ID FROM tzForm WHERE F01='茶歇'").Count)
        Assert.Equal(1, Rows("SELECT ID FROM tzForm WHERE F01='茶歇时间' AND FUP='中途休息'").Count)
        Assert.Equal(1, Rows("SELECT ID FROM tzFormz1 WHERE AID='茶歇时间'").Count)
    End Sub

    <Fact>
    Public Sub ListHelperWithNothingSelectedLeavesTheList()
        Dim lst As New ListBox()
        lst.Items.AddRange(New Object() {"a", "b"})
        ' With no item selected, both "dn" and "del" must leave the items as they are.
        gMoveList(lst, "dn")
        gMoveList(lst, "del")
        Assert.Equal(New Object() {"a", "b"}, lst.Items.Cast(Of Object)().ToArray())
        lst.SelectedIndex = 0
        ' With index 0 selected, "dn" swaps it with the item below.
        gMoveList(lst, "dn")
        Assert.Equal(New Object() {"b", "a"}, lst.Items.Cast(Of Object)().ToArray())
    End Sub

    <Fact>
    Public Sub GetDateCountsFromTheMonthBefore()
        ' The result is one month back plus the day count. 2/10 + 3 gives 1/10 + 3 = 1/13, and
        ' 1/5/2024 crosses into 2023.
        Assert.Equal(#2/15/2024#, GetDate(#3/15/2024#, 0))
        Assert.Equal(#1/13/2024#, GetDate(#2/10/2024#, 3))
        Assert.Equal(#12/5/2023#, GetDate(#1/5/2024#, 0))
    End Sub

    <Fact>
    Public Sub BoardDialogMakesAButtonPerQuestion()
        UseFreshData()
        ' The project's A03 is 4, matching the four subjects Q1 to Q4 inserted next.
        UpdateData(gstrConnSQL, "INSERT INTO tzProject (A01,A02,A03) VALUES ('','知识问答',4)")
        For i As Integer = 1 To 4
            UpdateData(gstrConnSQL, "INSERT INTO tzSubject (FID,F02,F03) VALUES (" & i & ",'知识问答','Q" & i & "')")
        Next
        frmFormcreate.mProject = "知识问答"
        frmFormcreate.misGroupt = 0
        Dim f As New frmFormcreate
        f.Show()
        Click(f, "cmdOK")
        f.Close()
        Dim s As DataRowCollection = Rows("SELECT FUP,FTY,F02 FROM tzForm WHERE F01='知识问答'")
        Assert.Equal(1, s.Count)
        Assert.Equal("04-选题板", s(0)("FTY")) : Assert.Equal(4, CInt(s(0)("F02")))
        Dim b As DataRowCollection = Rows("SELECT A03 FROM tzFormz1 WHERE AID='知识问答' AND A02='03-按钮' ORDER BY ID")
        ' There is one 03-按钮 element per question, in the subjects' insert order.
        Assert.Equal(New String() {"Q1", "Q2", "Q3", "Q4"}, b.Cast(Of DataRow)().Select(Function(x) CStr(x(0))).ToArray())
    End Sub

End Class
