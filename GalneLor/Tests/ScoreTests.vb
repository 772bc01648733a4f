
' Scores, on the sample activity: 分数处理 (gSumResultData with and without the D07 formula, a bad formula,
' the ranking shown by 分数查询), 分数修改 (frmMeditfen), the card-mode 提交分数 and 指定选手 of frmFpwpfk with its 选手得分
' box (frmGBMsgBox), the individual award text of 颁奖典礼 (GetAwardTextPn), and the help (gOpenHelp).
Public Class ScoreTests
    Implements IDisposable

    ' The scoring globals and the scoring screen's settings go back to the sample activity's after each test.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' SeedScores sets gisFBJF to 1 and the tests change gBasicFen and gSumGS, so these globals
        ' go back to zero and empty here, and the next test starts from plain totals with no
        ' teams.
        gBasicFen = 0 : gisFBJF = 0 : gSumGS = "" : gisSumByAddfen = 0
        ' These are shared settings on frmFpwpfk that the card test sets before opening the form.
        ' Left as they were, they would drop scores in any later test that opens the same screen.
        frmFpwpfk.mViewType = 0 : frmFpwpfk.mPdelMax = 0 : frmFpwpfk.mPdelMin = 0 : frmFpwpfk.mPhzType = ""
    End Sub

    ' Total (总成绩) row of a contestant: score, position F04, dense rank F06.
    Private Shared Function Total(ByVal fid As String) As DataRow
        ' Each contestant has exactly one 总成绩 row. F03 is the score, F04 the position, F06 the
        ' rank and F01 the team.
        Dim r As DataRowCollection = Rows("SELECT F03,F04,F06,F01 FROM tzRtotal_P WHERE F02='总成绩' AND FID='" & fid & "'")
        Assert.Equal(1, r.Count)
        Return r(0)
    End Function

    ' Three contestants in two teams, two projects: X1 80 (50+30) and 70, X2 90 and 90, X3 60 and 90.
    Private Shared Sub SeedScores()
        UseFreshData()
        ' Emptying the detail, total, project and award tables leaves only the rows seeded below.
        For Each t As String In New String() {"tzRdetail", "tzRdetailz1", "tzRtotal_P", "tzRtotal_O", "tzProject", "tzMawardsetup"}
            Exec("DELETE FROM " & t)
        Next
        ' This removes the sample activity's users whose F03 starts with 1 or 2, which are the
        ' contestants (1-选手) and judges (2-评委). Only X1 to X3 are left, plus the judges the card
        ' test adds.
        Exec("DELETE FROM tzMuser WHERE LEFT(F03,1) IN ('1','2')")
        ' gisFBJF = 1 makes team totals count, and it is also what makes 分数查询 show its second
        ' grid.
        gJoinName = "主控台" : gBasicFen = 0 : gisFBJF = 1 : gSumGS = "" : gisSumByAddfen = 0
        For Each u As String() In New String()() {New String() {"X1", "一队"}, New String() {"X2", "二队"}, New String() {"X3", "一队"}}
            Exec("INSERT INTO tzMuser (FID,F01,F02,F03,F04) VALUES (?,?,?,?,?)", u(0), "选手" & u(0), "", "1-选手", u(1))
        Next
        Exec("INSERT INTO tzProject (A01,A02,A03,A04) VALUES (?,?,?,?)", "1", "演讲", 1, "2-评委打分(0-手工写分)")
        Exec("INSERT INTO tzProject (A01,A02,A03,A04) VALUES (?,?,?,?)", "2", "答题", 2, "1-主持人打分")
        For Each s As Object() In New Object()() {New Object() {"X1", "演讲", 50}, New Object() {"X1", "演讲", 30}, New Object() {"X1", "答题", 70},
                                                 New Object() {"X2", "演讲", 90}, New Object() {"X2", "答题", 90},
                                                 New Object() {"X3", "演讲", 60}, New Object() {"X3", "答题", 90}}
            ' X1 has two 演讲 rows, 50 and 30, so its 演讲 score is their sum, 80.
            Exec("INSERT INTO tzRdetail (FID,F01,F02,F04,F05,F08) VALUES (?,?,?,?,?,?)", s(0), s(1), "", "2-评委评分", s(2), 0)
        Next
    End Sub

    <Fact>
    Public Sub TotalsAndRanksPlainAndByFormulaAndShowsThem()
        SeedScores()
        gSumResultData()
        ' X2 scores 90+90 = 180, ranked 1. X1 scores 80+70 = 150 and X3 scores 60+90 = 150, so
        ' they tie at rank 2 under dense ranking.
        Assert.Equal(180.0, CDbl(Total("X2")("F03")), 3) : Assert.Equal(1, CInt(Total("X2")("F06")))
        Assert.Equal(150.0, CDbl(Total("X1")("F03")), 3) : Assert.Equal(2, CInt(Total("X1")("F06")))
        Assert.Equal(2, CInt(Total("X3")("F06")))
        ' Positions stay distinct on a tie: X1 and X3 take 2 and 3 in some order, so the two add
        ' up to 5.
        Assert.Equal(5, CInt(Total("X1")("F04")) + CInt(Total("X3")("F04")))
        Assert.Equal("一队", Total("X1")("F01"))
        Dim p As DataRowCollection = Rows("SELECT FID,F03,F06 FROM tzRtotal_P WHERE F02='演讲' ORDER BY F06")
        ' In 演讲 alone the order is X2 90, X1 80, X3 60, so X3 is third.
        Assert.Equal("X2", p(0)("FID")) : Assert.Equal("X1", p(1)("FID")) : Assert.Equal(80.0, CDbl(p(1)("F03")), 3) : Assert.Equal(3, CInt(p(2)("F06")))
        ' Teams scored apart: 一队 300, 二队 180.
        Dim o As DataRowCollection = Rows("SELECT F01,F03,F06 FROM tzRtotal_O WHERE F02='总成绩' ORDER BY F06")
        Assert.Equal(2, o.Count)
        ' 一队 is X1 150 + X3 150 = 300, which ranks above 二队, made up of X2 alone at 180.
        Assert.Equal("一队", o(0)("F01")) : Assert.Equal(300.0, CDbl(o(0)("F03")), 3) : Assert.Equal("二队", o(1)("F01"))

        ' 分数查询 lists the totals with their ranks, and the teams.
        Dim f As New frmFenbrowse
        f.Show()
        Dim g As Object = Ctl(f, "Grid1")
        Dim found As Boolean = False
        ' Row 0 is the header. Column 2 is the number (FID), 4 the category, 5 the score and 7 the
        ' rank.
        For i As Integer = 1 To g.Rows - 1
            If g.Cell(i, 2).Text = "X2" And g.Cell(i, 4).Text = "总成绩" Then
                Assert.Equal(180.0, CDbl(g.Cell(i, 5).Text), 3) : Assert.Equal("1", g.Cell(i, 7).Text) : found = True
            End If
        Next
        Assert.True(found)
        ' The category list opens on 总成绩 when the totals contain that category.
        Assert.Equal("总成绩", CType(Ctl(f, "C11"), ComboBox).Text)
        Dim g2 As Object = Ctl(f, "Grid2")
        Assert.True(CType(g2, Control).Visible)
        ' Grid2 holds one header row plus one row per team total, and it is visible only because
        ' gisFBJF is 1.
        Assert.Equal(1 + Rows("SELECT ID FROM tzRtotal_O").Count, CInt(g2.Rows))
        f.Close()

        ' With the formula 演讲*0.6+答题*0.4 the totals become X1 76, X2 90, X3 72.
        gSumGS = "演讲*0.6+答题*0.4"
        gSumResultData()
        ' 80*0.6+70*0.4 = 48+28 = 76. X2 gets 54+36 = 90 and X3 gets 36+36 = 72, so the tie is
        ' gone and the positions run 1 to 3 by score.
        Assert.Equal(76.0, CDbl(Total("X1")("F03")), 3)
        Assert.Equal(90.0, CDbl(Total("X2")("F03")), 3)
        Assert.Equal(72.0, CDbl(Total("X3")("F03")), 3)
        Assert.Equal(1, CInt(Total("X2")("F04"))) : Assert.Equal(2, CInt(Total("X1")("F04"))) : Assert.Equal(3, CInt(Total("X3")("F04")))
        Assert.Equal(3, CInt(Total("X3")("F06")))
    End Sub

    <Fact>
    Public Sub BadFormulaTakesItsErrorBranch()
        SeedScores()
        gBasicFen = 10
        ' The opening parenthesis is never closed, so the parser throws once the project names are
        ' replaced.
        gSumGS = "(演讲+答题"
        Dim warned As Boolean = False
        ' This is a Windows Forms timer. Its ticks run on this thread inside the warning box's
        ' message loop, so it can see the modal form before AnswerDialogs closes it with OK.
        Dim watch As New Timer()
        watch.Interval = 10
        AddHandler watch.Tick, Sub()
                                   For Each w As Form In Application.OpenForms
                                       If w.Modal Then warned = True
                                   Next
                               End Sub
        watch.Start()
        AnswerDialogs(DialogResult.OK, Sub() gSumResultData())
        watch.Stop()
        Assert.True(warned)
        ' The error branch counts 0, then adds the base score.
        For Each x As String In New String() {"X1", "X2", "X3"}
            ' Every contestant gets 0 from the failed formula plus the base score of 10.
            Assert.Equal(10.0, CDbl(Total(x)("F03")), 3)
        Next
    End Sub

    <Fact>
    Public Sub BonusOfMeditfenCountsInTheNextTotal()
        SeedScores()
        gSumResultData()
        Assert.Equal(150.0, CDbl(Total("X1")("F03")), 3)
        Dim f As New frmMeditfen
        f.Show()
        Dim c11 As ComboBox = Ctl(f, "C11")
        Dim c12 As ComboBox = Ctl(f, "C12")
        ' The boxes are set by their index of the item text. The assert on the next line checks
        ' that project and contestant were both found.
        c11.SelectedIndex = c11.Items.IndexOf("演讲")
        c12.SelectedIndex = c12.Items.IndexOf("X1")
        Assert.Equal("演讲", c11.Text) : Assert.Equal("X1", c12.Text)
        CType(Ctl(f, "N11"), TextBox).Text = "5"
        ' Yes answers the confirmation that saving the bonus asks for.
        AnswerDialogs(DialogResult.Yes, Sub() CType(Ctl(f, "cmdOK"), Button).PerformClick())
        f.Close()
        ' The bonus is stored as its own detail row of type 3-额外加分 under the chosen project.
        Dim b As DataRowCollection = Rows("SELECT F05 FROM tzRdetail WHERE FID='X1' AND F01='演讲' AND F04='3-额外加分'")
        Assert.Equal(1, b.Count) : Assert.Equal(5.0, CDbl(b(0)("F05")), 3)
        gSumResultData()
        ' 150 + 5 = 155 lifts X1 above X3, which stays at 150. X1 keeps position and rank 2, while
        ' X3 drops to rank 3.
        Assert.Equal(155.0, CDbl(Total("X1")("F03")), 3)
        Assert.Equal(2, CInt(Total("X1")("F04"))) : Assert.Equal(2, CInt(Total("X1")("F06")))
        Assert.Equal(3, CInt(Total("X3")("F06")))
    End Sub

    <Fact>
    Public Sub CardSubmitDropsHighestAndLowestAndWritesTheFinalScore()
        SeedScores()
        Dim marks() As String = {"80", "90", "70", "60", "95"}
        For i As Integer = 1 To 5
            ' There are five judges J1 to J5, each with a label card eva1 to eva5 on the
            ' card-entry screen, laid out across the form.
            Exec("INSERT INTO tzMuser (FID,F01,F02,F03,F04) VALUES (?,?,?,?,?)", "J" & i, "评委" & i, "", "2-评委", "")
            Exec("INSERT INTO tzFormz1 (AID,A01,A02,A03,F01,F02,W01,W02,W03,W04) VALUES (?,?,?,?,?,?,?,?,?,?)",
                 "评委打分卡片录入", "eva" & i, "01-标签", "J" & i, "宋体", 12, 100, 80 * i, 60, 30)
        Next
        ' F04..F07 are bold, italic, underline, strikeout: card 1 bold and underlined, card 2 italic and struck out.
        Exec("UPDATE tzFormz1 SET F04=1,F06=1 WHERE A01='eva1'")
        Exec("UPDATE tzFormz1 SET F05=1,F07=1 WHERE A01='eva2'")
        frmFpwpfk.mProject = "演讲" : frmFpwpfk.mTiLabel = "第1题" : frmFpwpfk.mTiXS = "X1"
        ' mPdelMax = 1 and mPdelMin = 1 drop one highest and one lowest mark before averaging.
        frmFpwpfk.mViewType = 0 : frmFpwpfk.mPdelMax = 1 : frmFpwpfk.mPdelMin = 1 : frmFpwpfk.mPhzType = "1"
        Dim f As New frmFpwpfk
        ' Opening the form may show a message, which is answered with OK.
        AnswerDialogs(DialogResult.OK, Sub() f.Show())
        Assert.Equal(FontStyle.Bold Or FontStyle.Underline, CType(Ctl(f, "eva1"), Control).Font.Style)
        Assert.Equal(FontStyle.Italic Or FontStyle.Strikeout, CType(Ctl(f, "eva2"), Control).Font.Style)
        For i As Integer = 1 To 5
            Ctl(f, "eva" & i).Text = marks(i - 1)
        Next
        ' The menu items are read through reflection with both public and non-public flags, so the
        ' test can click them like a user.
        Dim menu As Func(Of String, MenuItem) = Function(n) CType(f.GetType().GetProperty(n, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(f, Nothing), MenuItem)
        Assert.Equal("提交分数", menu("mnuAdd").Text)
        AnswerDialogs(DialogResult.OK, Sub() menu("mnuAdd").PerformClick())

        Dim z As DataRowCollection = Rows("SELECT FID,F04,F07 FROM tzRdetailz1 WHERE F01='演讲' AND F02='第1题' AND F03='X1' ORDER BY FID")
        Assert.Equal(5, z.Count)
        ' Rows are ordered by judge. J4's 60 is marked lowest and J5's 95 highest, while J1's 80
        ' stays unmarked.
        Assert.Equal("1-最低分", z(3)("F07")) : Assert.Equal("0-最高分", z(4)("F07"))
        Assert.Equal("", z(0)("F07") & "") : Assert.Equal(90.0, CDbl(z(1)("F04")), 3)
        ' Average of 80, 90 and 70.
        Dim d As DataRowCollection = Rows("SELECT F04,F05,F08 FROM tzRdetail WHERE FID='X1' AND F01='演讲' AND F02='第1题'")
        Assert.Equal(1, d.Count)
        ' (80+90+70)/3 = 80 becomes both the score and F08 of one judges' row for question 第1题.
        Assert.Equal("2-评委评分", d(0)("F04")) : Assert.Equal(80.0, CDbl(d(0)("F05")), 3) : Assert.Equal(80.0, CDbl(d(0)("F08")), 3)

        ' 指定选手: X2, then X1 again shows X1's cards with the dropped ones marked.
        For Each xs As String In New String() {"X2", "X1"}
            ' Choosing another contestant and then X1 again reloads X1's saved cards rather than
            ' leaving the typed text in place.
            menu("mnuXS").MenuItems.Cast(Of MenuItem)().First(Function(m) m.Text = xs).PerformClick()
        Next
        For i As Integer = 1 To 5
            Assert.Equal(marks(i - 1), Ctl(f, "eva" & i).Text)
        Next
        ' Reloaded cards show dropped marks by colour: blue for the lowest and red for the
        ' highest.
        Assert.Equal(Color.Blue, Ctl(f, "eva4").BackColor) : Assert.Equal(Color.Red, Ctl(f, "eva5").BackColor)
        Assert.Equal("去掉最低分:60；去掉最高分:95；最后得分是:80", Ctl(f, "lblFen").Text)

        ' 打开成绩公布板 (F5) shows the contestant, the dropped scores and the final score.
        Dim shown As New List(Of String)
        Dim watch As New Timer()
        watch.Interval = 20
        AddHandler watch.Tick, Sub()
                                   For Each w As Form In Application.OpenForms
                                       ' The count guard reads the labels once, and only from the
                                       ' first scoreboard box. Setting DialogResult then closes
                                       ' it, so the click on mnuBord returns.
                                       If TypeOf w Is frmGBMsgBox AndAlso shown.Count = 0 Then
                                           For Each n As String In New String() {"lblXS", "lblRAll", "lblRLast"}
                                               shown.Add(Ctl(w, n).Text)
                                           Next
                                           w.DialogResult = DialogResult.OK
                                       End If
                                   Next
                               End Sub
        watch.Start()
        menu("mnuBord").PerformClick()
        watch.Stop()
        f.Close()
        Assert.Equal(3, shown.Count)
        Assert.Contains("X1", shown(0))
        Assert.Contains("去掉最高分:95", shown(1)) : Assert.Contains("去掉最低分:60", shown(1))
        Assert.Equal("80", shown(2))
    End Sub

    <Fact>
    Public Sub AwardLabelTakesTheContestantsAtItsPositions()
        SeedScores()
        gSumResultData()
        ' The first award covers position 1 and the second covers positions 2 and 3, both on
        ' 2-个人成绩.
        Exec("INSERT INTO tzMawardsetup (F01,F02,F03,F04,F05,F07) VALUES (?,?,?,?,?,?)", "一等奖", "奖金500元", 1, "2-个人成绩", 1, "1")
        Exec("INSERT INTO tzMawardsetup (F01,F02,F03,F04,F05,F07) VALUES (?,?,?,?,?,?)", "二等奖", "奖金200元", 2, "2-个人成绩", 2, "2,3")
        Dim first As String = GetAwardTextPn(1)
        Assert.Contains("一等奖", first) : Assert.Contains("X2", first) : Assert.Contains("奖金500元", first)
        ' X2 is first on 180, so the first award text names X2 and not X1.
        Assert.DoesNotContain("X1", first)
        Dim second As String = GetAwardTextPn(2)
        Assert.Contains("X1", second) : Assert.Contains("X3", second) : Assert.DoesNotContain("X2", second)
        ' After both award texts are built, the test expects F05 = 1 on all three contestants'
        ' total rows.
        Assert.Equal(3, Rows("SELECT ID FROM tzRtotal_P WHERE F02='总成绩' AND F05=1").Count)
    End Sub

    <Fact>
    Public Sub HelpOpensAtItsTopic()
        ' This points gstrAppPath at the test output folder, replacing any temporary folder an
        ' earlier test's UseFreshData left in it.
        gstrAppPath = AppDomain.CurrentDomain.BaseDirectory
        gOpenHelp(2)
        Dim frm As Form = Application.OpenForms.Cast(Of Form)().Last(Function(f) f.Text = "帮助文档")
        Dim txt As TextBox = CType(frm.Controls(0), TextBox)
        ' The help text opens with its caret at topic 2, so the text from the selection start
        ' onward begins with that topic's heading.
        Assert.StartsWith("【活动项目】", txt.Text.Substring(txt.SelectionStart))
        frm.Close()
    End Sub

End Class
