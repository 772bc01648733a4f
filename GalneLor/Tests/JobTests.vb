
' Jobs of the setup and system menus on the sample activity, through each form's own handlers: 活动生成向导
' (frmCreateJS), 题库设置 (frmMsubject), 系统初始化 (frmMdataclear) and 活动初始化 (frmMnew).
Public Class JobTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit disposes the test class after each test, so the base score and the flag that
    ''' SeedActivity and the wizard test change go back to 0 before the next test runs.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        gBasicFen = 0 : gisFBJF = 0
    End Sub

    ' The dialogs the last Click opened, by type name.
    Private Shared ReadOnly Opened As New List(Of String)

    ''' <summary>
    ''' The timer ticks only while messages are pumped, which happens inside the modal loop of any
    ''' dialog that PerformClick opens. Each tick records the type names of the modal forms open at
    ''' that moment. AnswerDialogs replies Yes to the dialogs, so the click can finish. Opened is
    ''' cleared first, so it holds only this click's dialogs.
    ''' </summary>
    Private Shared Sub Click(ByVal frm As Form, ByVal name As String)
        Opened.Clear()
        Dim watch As New Timer() With {.Interval = 10}
        AddHandler watch.Tick, Sub()
                                   For Each w As Form In Application.OpenForms
                                       ' A dialog stays open across many 10 ms ticks, so the
                                       ' Contains check keeps each type name in the list once.
                                       If w.Modal AndAlso Not Opened.Contains(w.GetType().Name) Then Opened.Add(w.GetType().Name)
                                   Next
                               End Sub
        watch.Start()
        AnswerDialogs(DialogResult.Yes, Sub() CType(Ctl(frm, name), Button).PerformClick())
        watch.Stop()
    End Sub

    ''' <summary>
    ''' Runs one of the form's non-public instance methods by name with the given arguments, as the
    ''' event it handles would. This is used where setting a value by code does not raise that
    ''' event.
    ''' </summary>
    Private Shared Sub Handler(ByVal frm As Form, ByVal name As String, ByVal ParamArray args() As Object)
        frm.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, args)
    End Sub

    ' One contestant X1 scored in two projects, A 60 and B 30, with a drawn order and used questions.
    Private Shared Sub SeedActivity()
        UseFreshData()
        gUserName = "主控台" : gJoinName = gUserName : gBasicFen = 0 : gisFBJF = 0
        ' X1 starts with F08 set to 1. The reset test checks that it goes back to 0.
        Exec("INSERT INTO tzMuser (FID,F01,F02,F03,F04,F08) VALUES ('X1','X1','','1-选手','一队',1)")
        Exec("INSERT INTO tzMuser (FID,F01,F02,F03,F04) VALUES ('J1','J1','','2-评委','')")
        For Each p As Object() In New Object()() {New Object() {"A", 60}, New Object() {"B", 30}}
            ' Each project's name goes into both A01 and A02.
            Exec("INSERT INTO tzProject (A01,A02,A03) VALUES (?,?,1)", p(0), p(0))
            ' Scores 60 and 30 for X1. gSumResultData totals them to the 90 that the reset test
            ' checks first.
            Exec("INSERT INTO tzRdetail (FID,F01,F02,F04,F05,F08) VALUES ('X1',?,'','2-评委评分',?,0)", p(0), p(1))
            Exec("INSERT INTO tzRdetailz1 (FID,F01,F02,F03,F04,F07) VALUES ('J1',?,'','X1',?,'')", p(0), p(1))
            ' One used question per project (F11 1, F13 X1). These let the tests see which
            ' projects' questions are freed or deleted.
            Exec("INSERT INTO tzSubject (FID,F01,F02,F04,F11,F12,F13) VALUES (1,'题',?,'0-单选题',1,1,'X1')", p(0))
        Next
        ' A question whose F02 names no seeded project. It is the one the data clear keeps.
        Exec("INSERT INTO tzSubject (FID,F01,F02,F04,F11) VALUES (1,'运','撞大运','0-单选题',1)")
        Exec("INSERT INTO tzMsort (F01,F02,F03) VALUES ('统一排号','X1',1)")
        Exec("INSERT INTO tzMawardsetup (F01,F03) VALUES ('一等奖',1)")
        Exec("INSERT INTO tzMaward (FID,F01,F05) VALUES ('1','甲','一等奖')")
        ' A live selection and a started flag, so the tests can check that the reset clears them.
        Exec("UPDATE tzMsystem SET SelUser='X1',SelProject='A',Start='1'")
        ' Builds tzRtotal_P from the detail rows just inserted; the tests read their totals from
        ' there.
        gSumResultData()
    End Sub

    <Fact>
    Public Sub DataClearDeletesTheChosenDataSets()
        SeedActivity()
        Dim f As New frmMdataclear
        f.Show()
        ' Projects (C1) are kept; order, questions, awards, lottery list, users and scores go.
        CType(Ctl(f, "C2"), CheckBox).Checked = True
        ' Click answers Yes to the confirmation that the clear asks for.
        Click(f, "cmdOK")
        f.Close()
        ' Both seeded projects survive because C1 was left unchecked.
        Assert.Equal(2, Rows("SELECT ID FROM tzProject").Count)
        For Each t As String In New String() {"tzMsort", "tzMawardsetup", "tzMaward", "tzRdetail", "tzRdetailz1", "tzRtotal_P", "tzRtotal_O"}
            Assert.Equal(0, Rows("SELECT * FROM " & t).Count)
        Next
        ' Of the three questions only the one outside the projects remains.
        Assert.Equal("撞大运", Rows("SELECT F02 FROM tzSubject").Cast(Of DataRow)().Single()("F02"))
        ' X1 and J1 are gone, leaving only the 主控台 user row.
        Assert.Equal("主控台", Rows("SELECT F01 FROM tzMuser").Cast(Of DataRow)().Single()("F01"))
    End Sub

    <Fact>
    Public Sub ActivityResetClearsTheChosenProjectsAndTotalsAgain()
        SeedActivity()
        ' 60 + 30 from the two seeded details. The third argument is the number of decimal places
        ' the comparison uses.
        Assert.Equal(90.0, CDbl(Rows("SELECT F03 FROM tzRtotal_P WHERE F02='总成绩'")(0)(0)), 3)
        Dim f As New frmMnew
        f.Show()
        Dim cxm As CheckedListBox = Ctl(f, "CXM")
        ' Both projects A and B come up checked, so unchecking B leaves only A to reset.
        Assert.Equal(2, cxm.CheckedItems.Count)
        cxm.SetItemChecked(cxm.Items.IndexOf("B"), False)
        CType(Ctl(f, "C1"), CheckBox).Checked = True
        Click(f, "cmdOK")
        ' lstStau is appended to as the reset works, so its last entry is the outcome.
        Assert.Equal("活动初始化过程全部完成.", CType(Ctl(f, "lstStau"), ListBox).Items.Cast(Of String)().Last())
        f.Close()
        ' A's score details are removed and B's are kept.
        Assert.Equal("B", Rows("SELECT F01 FROM tzRdetail").Cast(Of DataRow)().Single()("F01"))
        Assert.Equal("B", Rows("SELECT F01 FROM tzRdetailz1").Cast(Of DataRow)().Single()("F01"))
        ' Questions of unchosen projects lose their used flag, except B's own.
        Assert.Equal(0, Rows("SELECT ID FROM tzSubject WHERE F11<>0 AND F02<>'B'").Count)
        Assert.Equal(1, Rows("SELECT ID FROM tzSubject WHERE F11=1 AND F02='B'").Count)
        ' Appending "" turns a null F05 into "", so both a null and an empty award pass.
        Assert.Equal("", Rows("SELECT F05 FROM tzMaward")(0)(0) & "")
        ' X1's F08 goes back to 0 after the reset.
        Assert.Equal(0, CInt(Rows("SELECT F08 FROM tzMuser WHERE FID='X1'")(0)(0)))
        Assert.Equal(0, Rows("SELECT ID FROM tzMsort").Count)
        ' The live selection is emptied and Start goes back to "0".
        Dim s As DataRow = Rows("SELECT SelUser,SelProject,Start FROM tzMsystem")(0)
        Assert.Equal("", s("SelUser")) : Assert.Equal("", s("SelProject")) : Assert.Equal("0", s("Start"))
        ' Re-totalled from what is left: only B's 30.
        Assert.Equal(30.0, CDbl(Rows("SELECT F03 FROM tzRtotal_P WHERE F02='总成绩' AND FID='X1'")(0)(0)), 3)
        ' No totals remain for project A.
        Assert.Equal(0, Rows("SELECT ID FROM tzRtotal_P WHERE F02='A'").Count)
        ' A step that fails, here on a locked table, is reported instead of the completion.
        Exec("CREATE TRIGGER locked BEFORE DELETE ON tzRdetail BEGIN SELECT RAISE(ABORT,'locked'); END")
        ' The trigger aborts every DELETE on tzRdetail, so this second reset, run with the form's
        ' starting choices, hits a failing step.
        f = New frmMnew
        f.Show()
        Click(f, "cmdOK")
        Assert.Equal("活动初始化过程未能全部完成.", CType(Ctl(f, "lstStau"), ListBox).Items.Cast(Of String)().Last())
        f.Close()
    End Sub

    <Fact>
    Public Sub QuestionBankAddsSavesShowsAndDeletesARecord()
        UseFreshData()
        gUserName = "主控台" : gJoinName = gUserName
        ' frmMsubject uses mMSG.SQL3, so it is loaded from tzMsetsystem before the form opens.
        mMSG.SQL3 = GetDataFromDB(gstrConnACCESS, "SELECT SQL3 FROM tzMsetsystem").Tables(0).Rows(0)(0)
        Exec("INSERT INTO tzProject (A01,A02,A03) VALUES ('1','演讲',1)")
        Dim f As New frmMsubject
        ' Showing the form raises a dialog; Yes is answered so that Show returns.
        AnswerDialogs(DialogResult.Yes, Sub() f.Show())
        ' The empty bank starts a new question.
        Dim c11 As ComboBox = Ctl(f, "C11"), c12 As ComboBox = Ctl(f, "C12")
        Assert.Equal("演讲", c11.Text)
        ' T11 becomes the question's FID, as the assertion on 7 shows.
        CType(Ctl(f, "T11"), NumericUpDown).Value = 7
        CType(Ctl(f, "T12"), TextBox).Text = "历史"
        c12.SelectedIndex = c12.Items.IndexOf("2-判断题")
        CType(Ctl(f, "T21"), TextBox).Text = "地球是圆的"
        Click(f, "cmdSave")
        Dim r As DataRow = Rows("SELECT * FROM tzSubject").Cast(Of DataRow)().Single()
        ' F05, F07 and F10 were never set by the test. They carry the form's own defaults: 显题板四,
        ' 0-文本 and 10.
        Assert.Equal(7, CInt(r("FID"))) : Assert.Equal("历史", r("F01")) : Assert.Equal("演讲", r("F02"))
        Assert.Equal("2-判断题", r("F04")) : Assert.Equal("显题板四", r("F05")) : Assert.Equal("地球是圆的", r("F06"))
        Assert.Equal("0-文本", r("F07")) : Assert.Equal(10.0, CDbl(r("F10")), 3)
        ' A second save of the same record updates it.
        CType(Ctl(f, "T12"), TextBox).Text = "地理"
        Click(f, "cmdSave")
        ' Single still passes, so the second save changed the row instead of inserting one.
        Assert.Equal("地理", Rows("SELECT F01 FROM tzSubject").Cast(Of DataRow)().Single()("F01"))
        ' A second question, then the tree shows the first again.
        Click(f, "cmdAdd")
        ' Typed, as a user does.
        CType(Ctl(f, "T11"), NumericUpDown).Controls.OfType(Of TextBox)().Single().Text = "8"
        CType(Ctl(f, "T12"), TextBox).Text = "数学"
        Click(f, "cmdSave")
        Assert.Equal(2, Rows("SELECT ID FROM tzSubject").Count)
        Dim tree As TreeView = Ctl(f, "tvwMnu")
        ' Under the tree's first node is one node per project, and under that one node per
        ' question title.
        Dim node As TreeNode = tree.Nodes(0).Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "演讲").Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "地理")
        ' Selecting the node loads that question back into the fields.
        tree.SelectedNode = node
        Assert.Equal(7D, CType(Ctl(f, "T11"), NumericUpDown).Value)
        Assert.Equal("地球是圆的", CType(Ctl(f, "T21"), TextBox).Text)
        ' Saved again, it keeps its number.
        CType(Ctl(f, "T12"), TextBox).Text = "地理二"
        Click(f, "cmdSave")
        Assert.Equal(7, CInt(Rows("SELECT FID FROM tzSubject WHERE F01='地理二'")(0)(0)))
        ' The remaining question is then shown, as the T12 check confirms.
        Click(f, "cmdDelete")
        Assert.Equal("数学", Rows("SELECT F01 FROM tzSubject").Cast(Of DataRow)().Single()("F01"))
        Assert.Equal("数学", CType(Ctl(f, "T12"), TextBox).Text)
        ' Closing asks a question, answered Yes.
        AnswerDialogs(DialogResult.Yes, Sub() f.Close())
    End Sub

    ' A file the database does not take (no SQL Server answers here) gets no id.
    <Fact>
    Public Sub AFileThatIsNotStoredGetsNoId()
        UseFreshData()
        Dim name As String = Path.Combine(gstrAppPath, "说明.txt")
        File.WriteAllText(name, "说明")
        ' gWriteFile returns an empty id when the file is not stored in the given table and
        ' column.
        Assert.Equal("", gWriteFile(name, "tzSubject", "F06"))
    End Sub

    <Fact>
    Public Sub WizardClearsSetsThemeSavesContestantsAndFinishes()
        SeedActivity()
        ' The base score that each contestant's total starts from. P1 ends with exactly 5 because
        ' step 1 clears all scores.
        gBasicFen = 5
        mMSG.SQL3 = GetDataFromDB(gstrConnACCESS, "SELECT SQL3 FROM tzMsetsystem").Tables(0).Rows(0)(0)
        ' Written as the program writes its paths, so it is found with and without MONO_IOMAP.
        Directory.CreateDirectory(gstrAppPath & "\images\back\科技")
        Dim f As New frmCreateJS
        f.Show()
        Dim css As ComboBox = Ctl(f, "cboCss")
        ' Choosing a theme and going on writes it to tzMsysSetup and repoints the boards'
        ' backgrounds to that theme's folder.
        css.SelectedIndex = css.Items.IndexOf("科技")
        Click(f, "btNext")
        Assert.Equal("科技", Rows("SELECT A15 FROM tzMsysSetup")(0)(0))
        ' The stored path keeps the &App& token and backslashes rather than the real folder.
        Assert.Equal("&App&\images\back\科技\back2.gif", Rows("SELECT F05 FROM tzForm WHERE F01='个人成绩公布板'")(0)(0))
        ' Step 1 clears the order, users and scores.
        For Each c As String In New String() {"C2", "C6", "C7"}
            CType(Ctl(f, c), CheckBox).Checked = True
        Next
        Click(f, "cmdOK1")
        Assert.Equal(0, Rows("SELECT ID FROM tzMsort").Count)
        Assert.Equal(0, Rows("SELECT ID FROM tzRdetail").Count)
        ' Step 2: two individual contestants.
        Click(f, "btNext")
        CType(Ctl(f, "op2"), RadioButton).Checked = True
        Dim g As FlexCell.Grid = Ctl(f, "Grid1")
        For Each fid As String In New String() {"P1", "P2"}
            Click(f, "btAdd")
            ' Setting the cell's Text does not raise the grid events. The form's EditRow and
            ' CellChange handlers are therefore run by hand for the new row's column 2.
            g.Cell(g.Rows - 1, 2).Text = fid
            Handler(f, "Grid1_EditRow", g, New FlexCell.Grid.EditRowEventArgs With {.Row = g.Rows - 1, .Col = 2})
            Handler(f, "Grid1_CellChange", g, New FlexCell.Grid.CellChangeEventArgs With {.Row = g.Rows - 1, .Col = 2})
        Next
        ' Saving again regenerates the boards and the order rather than adding to them.
        Click(f, "btSave")
        ' After two saves the counts below are still two per contestant, which shows that the
        ' second save rebuilt the data.
        Click(f, "btSave")
        Dim u As DataRowCollection = Rows("SELECT FID,F01,F03,F09 FROM tzMuser WHERE LEFT(F03,1)='1' ORDER BY FID")
        Assert.Equal(2, u.Count)
        ' P2, the second contestant, gets F09 "2".
        Assert.Equal("P2", u(1)("F01")) : Assert.Equal("1-选手", u(1)("F03")) : Assert.Equal("2", u(1)("F09"))
        ' One ranking-board item per contestant, each with an A01 beginning "pern-".
        Assert.Equal(2, Rows("SELECT ID FROM tzFormz1 WHERE AID='个人成绩排行榜' AND A01 LIKE 'pern-%'").Count)
        Assert.Equal(1, Rows("SELECT ID FROM tzFormz1 WHERE AID='个人成绩公布板' AND A01='P2'").Count)
        Dim order As DataRowCollection = Rows("SELECT F02,F03 FROM tzMsort WHERE F01='统一排号' ORDER BY F03")
        ' P2 is second in the drawn order, with F03 2.
        Assert.Equal(2, order.Count) : Assert.Equal("P2", order(1)("F02"))
        ' Steps 3 and 4 open the project and question dialogs; going back from the last step and on again
        ' returns to it. The project panel follows tzProject.
        Click(f, "btNext")
        ' Step 3 opened the projects dialog modally during this click.
        Assert.Contains("frmMproject", Opened)
        ' Next, back and next again. Opened is cleared by each Click, so the check below sees the
        ' final step's dialog.
        For Each b As String In New String() {"btNext", "btPre", "btNext"}
            Click(f, b)
        Next
        Assert.Contains("frmMsubject", Opened)
        ' One button on the project panel for each of the two projects in tzProject.
        Assert.Equal(2, Rows("SELECT ID FROM tzFormz1 WHERE AID='项目面板' AND A02='03-按钮'").Count)
        Assert.True(CType(Ctl(f, "btFinish"), Button).Enabled)
        Click(f, "btFinish")
        ' Finishing closes the wizard with DialogResult OK.
        Assert.Equal(DialogResult.OK, f.DialogResult)
        f.Close()
        ' Finishing clears the award in tzMaward and the live contestant in tzMsystem.
        Assert.Equal("", Rows("SELECT F05 FROM tzMaward")(0)(0) & "")
        Assert.Equal("", Rows("SELECT SelUser FROM tzMsystem")(0)(0) & "")
        Dim t As DataRowCollection = Rows("SELECT FID,F03 FROM tzRtotal_P WHERE F02='总成绩' ORDER BY FID")
        ' Only P1 and P2 are totalled because X1 was removed in step 1.
        Assert.Equal(2, t.Count) : Assert.Equal("P1", t(0)("FID")) : Assert.Equal(5.0, CDbl(t(0)("F03")), 3)
    End Sub

End Class
