
' Opening the display screens: OpenForm and its family in mGen.OpenForm.vb, reached from frmMain's menus and
' keys and from the page keys of the display forms, on the shipped sample activity.
Public Class OpenFormTests

    ' Adds rows to the sample activity with parameters, as a user's earlier work would have left them.
    Private Shared Sub Exec(ByVal sql As String, ByVal ParamArray values() As Object)
        ' Each call opens and disposes its own connection to the activity database.
        Using cn As New SqliteConnection("Data Source=" & Path.Combine(gstrAppPath, "data", gDatabase))
            cn.Open()
            Using cm As New SqliteCommand(sql, cn)
                For i As Integer = 0 To values.Length - 1
                    ' Values bind to @p0, @p1 and so on in the order given, so the SQL must name
                    ' its parameters that way.
                    cm.Parameters.AddWithValue("@p" & i, values(i))
                Next
                cm.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Private Shared Sub AddScreen(ByVal name As String, ByVal up As String, ByVal fty As String, ByVal index As Integer, Optional ByVal f03 As String = "", Optional ByVal hidden As Integer = 0, Optional ByVal f04 As String = "", Optional ByVal f09 As Integer = 0)
        ' The row's columns are: F01 name, FUP parent, FTY type, F02 order among siblings, F03
        ' kind, F04 colour, F08 hidden flag (1 hides it) and F09 open effect. F07 is fixed at 1;
        ' the other columns get blanks or zeros.
        Exec("INSERT INTO tzForm (F01,FUP,FTY,F02,F03,F04,F05,F06,F07,F08,F09,F10,F11,F12,F13,F14,LEuser,LEtime) VALUES (@p0,@p1,@p2,@p3,@p4,@p5,'','',1,@p6,@p7,0,0,'',0,0,'test','')", name, up, fty, index, f03, f04, hidden, f09)
    End Sub

    Private Shared Function DisplayForms() As List(Of Form)
        ' Display screens are recognised by their form type name starting with frmF.
        Return Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name.StartsWith("frmF")).ToList()
    End Function

    ' Runs action and returns the display forms it left open that were not open before.
    Private Shared Function Opened(ByVal action As Action) As List(Of Form)
        ' The open forms are captured before the action runs, and pending messages are pumped
        ' after it. The result is only the display forms the action added.
        Dim before As List(Of Form) = DisplayForms()
        action()
        Application.DoEvents()
        Return DisplayForms().Where(Function(f) Not before.Contains(f)).ToList()
    End Function

    Private Shared Function OpenOne(ByVal key As String) As Form
        Dim forms As List(Of Form) = Opened(Sub() OpenForm(key))
        ' Fails unless the key opened exactly one new display form.
        Assert.Equal(1, forms.Count)
        Return forms(0)
    End Function

    Private Shared Sub CloseAll()
        ' Closing one display form can open another, as closing a project introduction does. Five
        ' passes also close those.
        For n As Integer = 1 To 5
            For Each f As Form In DisplayForms()
                f.Close()
                f.Dispose()
            Next
            Application.DoEvents()
        Next
    End Sub

    Private Shared Sub PressKey(ByVal frm As Form, ByVal key As Keys)
        ' The form's key handler is called directly with the key and an empty message, as if the
        ' key were pressed.
        Dim m As MethodInfo = frm.GetType().GetMethod("ProcessCmdKey", BindingFlags.Instance Or BindingFlags.NonPublic)
        m.Invoke(frm, New Object() {New Message(), key})
    End Sub

    Private Shared Function SharedID(ByVal t As Type) As String
        ' mFormID is a shared field on each display form type, so it is read without an instance.
        ' It holds the key that type last opened.
        Return CStr(t.GetField("mFormID").GetValue(Nothing))
    End Function

    <Fact>
    Public Sub OpenForm_OpensTheFormOfEachScreenType()
        UseFreshData()
        AddScreen("测试视频", "测试类型", "01-普通", 1, "3-视频")
        AddScreen("测试出场牌", "测试类型", "18-出场牌", 2, "1-图片")
        AddScreen("测试介绍", "测试类型", "14-活动项目介绍", 3)
        AddScreen("测试普通", "测试类型", "01-普通", 4, "1-图片")
        Try
            ' Pairs of screen key and expected form type. 排号抽签, 评委打分卡片录入 and 活动开始 come from the
            ' sample activity.
            For Each pair In New Object()() {
                    New Object() {"测试视频", "frmFtv"}, New Object() {"测试出场牌", "frmFpxin"},
                    New Object() {"测试介绍", "frmFjxjs"}, New Object() {"排号抽签", "frmFcc"},
                    New Object() {"评委打分卡片录入", "frmFpwpfk"}, New Object() {"测试普通", "frmFgen"},
                    New Object() {"活动开始", "frmFgen"}}
                Dim f As Form = OpenOne(CStr(pair(0)))
                Assert.Equal(CStr(pair(1)), f.GetType().Name)
                Assert.Equal(CStr(pair(0)), SharedID(f.GetType()))
                Assert.True(f.Visible)
                ' Display screens open modeless, so OpenForm returns while they stay open.
                Assert.False(f.Modal)
                CloseAll()
            Next
            ' No screen of that name, and no name: nothing opens.
            Assert.Empty(Opened(Sub() OpenForm("没有这个界面")))
            Assert.Empty(Opened(Sub() OpenForm("")))
        Finally
            CloseAll()
        End Try
    End Sub

    ' F04..F07 are bold, italic, underline, strikeout; an entrance card's labels show their text in that style.
    <Fact>
    Public Sub EntranceCard_LabelsTakeTheirTextAndFontFlags()
        UseFreshData()
        AddScreen("测试出场牌", "测试类型", "18-出场牌", 1, "1-图片")
        ' A01 names the label control and A03 is its text. F05 and F07 set here give italic and
        ' strikeout.
        Exec("INSERT INTO tzFormz1 (AID,A01,A02,A03,F01,F02,F04,F05,F06,F07,W03,W04) VALUES ('测试出场牌','斜删','01-标签','选手介绍','宋体',20,0,1,0,1,200,40)")
        ' F04 and F06 set here give bold and underline.
        Exec("INSERT INTO tzFormz1 (AID,A01,A02,A03,F01,F02,F04,F05,F06,F07,W03,W04) VALUES ('测试出场牌','粗下','01-标签','评委介绍','宋体',20,1,0,1,0,200,40)")
        Try
            Dim f As Form = OpenOne("测试出场牌")
            Dim label As Func(Of String, Control) = Function(n) CType(Ctl(f, n), Control)
            Assert.Equal(FontStyle.Italic Or FontStyle.Strikeout, label("斜删").Font.Style)
            Assert.Equal(FontStyle.Bold Or FontStyle.Underline, label("粗下").Font.Style)
            Assert.Equal("选手介绍", label("斜删").Text)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub JudgesCard_TakesTheLiveSelectionOfTzMsystem()
        UseFreshData()
        Exec("INSERT INTO tzProject (A01,A02,A03,A04,A09) VALUES ('','测评项目',-100,'2-评委打分(0-手工写分)',0)")
        Exec("INSERT INTO tzMsort (F01,F02,F03) VALUES ('测评项目','C01',1)")
        Exec("INSERT INTO tzSubject (FID,F02,F03) VALUES (1,'测评项目','测评题一')")
        Exec("INSERT INTO tzMuser (FID,F01,F02,F03) VALUES ('C01','选手一','','1-选手')")
        Try
            ' With nothing selected, the first judged project, its first question and its first contestant.
            Exec("UPDATE tzMsystem SET SelProject='',SelTi='',SelUser=''")
            OpenOne("评委打分卡片录入")
            Assert.Equal("测评项目", frmFpwpfk.mProject)
            Assert.Equal("测评题一", frmFpwpfk.mTiLabel)
            Assert.Equal("C01", frmFpwpfk.mTiXS)
            Assert.Equal(0, frmFpwpfk.mViewType)
            CloseAll()
            ' The live selection wins.
            Exec("UPDATE tzMsystem SET SelProject=@p0,SelTi=@p1,SelUser=@p2", "项目X", "题X", "C09")
            OpenOne("评委打分卡片录入")
            Assert.Equal("项目X", frmFpwpfk.mProject)
            Assert.Equal("题X", frmFpwpfk.mTiLabel)
            Assert.Equal("C09", frmFpwpfk.mTiXS)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub GetXxxForm_WalkTheVisibleSiblingsInOrder()
        UseFreshData()
        ' Indexes 1, 2 (hidden), 3 and 5. The second argument of the Get functions is the current
        ' index.
        AddScreen("页甲", "测试翻页", "01-普通", 1)
        AddScreen("页隐", "测试翻页", "01-普通", 2, "", 1)
        AddScreen("页乙", "测试翻页", "01-普通", 3)
        AddScreen("页丙", "测试翻页", "01-普通", 5)
        Assert.Equal("页甲", GetFirstForm("测试翻页", 3))
        Assert.Equal("页丙", GetLastForm("测试翻页", 3))
        ' From 1 the next visible is 页乙 at 3, because the hidden 页隐 at 2 is skipped. From 5 it
        ' wraps round to 页甲, and GetPreForm from 1 wraps to 页丙.
        Assert.Equal("页乙", GetNextForm("测试翻页", 1))
        Assert.Equal("页丙", GetNextForm("测试翻页", 3))
        Assert.Equal("页甲", GetNextForm("测试翻页", 5))
        Assert.Equal("页甲", GetPreForm("测试翻页", 3))
        Assert.Equal("页乙", GetPreForm("测试翻页", 5))
        Assert.Equal("页丙", GetPreForm("测试翻页", 1))
        ' An unknown parent gives an empty name.
        Assert.Equal("", GetNextForm("没有这个上级", 1))
        Try
            ' frmFgen's page keys go through them: Down opens the next sibling and closes this page.
            Dim f As Form = OpenOne("页甲")
            Dim moved As List(Of Form) = Opened(Sub() PressKey(f, Keys.Down))
            Assert.Single(moved)
            Assert.Equal("页乙", frmFgen.mFormID)
            Assert.False(DisplayForms().Contains(f))
            ' End jumps from 页乙 to the last visible sibling 页丙.
            moved = Opened(Sub() PressKey(moved(0), Keys.End))
            Assert.Single(moved)
            Assert.Equal("页丙", frmFgen.mFormID)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub MainConsole_MenusAndKeysOpenTheirScreens()
        UseFreshData()
        ' Index 99 makes it a child of 活动项目, so the menu built below lists it.
        AddScreen("测试子界面", "活动项目", "05-随机抽题", 99, "1-图片")
        Dim main As New frmMain
        Try
            Dim root As New MenuItem("活动项目")
            ' CreateMenu fills the given root item with one entry per screen under 活动项目.
            main.CreateMenu(root)
            Dim item As MenuItem = root.MenuItems.Cast(Of MenuItem)().First(Function(m) m.Text = "测试子界面")
            Dim forms As List(Of Form) = Opened(Sub() item.PerformClick())
            Assert.Single(forms)
            Assert.Equal("测试子界面", frmFgen.mFormID)
            CloseAll()
            ' Each key of the main console paired with the screen it opens.
            For Each pair In New Object()() {
                    New Object() {Keys.F2, "活动项目"}, New Object() {Keys.F4, "成绩公布板"}, New Object() {Keys.F5, "成绩排行榜"},
                    New Object() {Keys.F6, "中途休息"}, New Object() {Keys.F7, "广告宣传"}, New Object() {Keys.F8, "颁奖典礼"},
                    New Object() {Keys.F9, "娱乐节目"}, New Object() {Keys.Home, "活动开始"}, New Object() {Keys.End, "活动结束"}}
                forms = Opened(Sub() PressKey(main, CType(pair(0), Keys)))
                Assert.Single(forms)
                Assert.Equal(CStr(pair(1)), SharedID(forms(0).GetType()))
                CloseAll()
            Next
        Finally
            CloseAll()
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ClosingAProjectIntroduction_OpensTheProjectScreen()
        UseFreshData()
        AddScreen("测试项目介绍", "测试介绍", "14-活动项目介绍", 1)
        AddScreen("介绍项目", "活动项目", "05-随机抽题", 98, "1-图片")
        ' A10 links the project to the introduction screen. Opening the introduction selects the
        ' project, and closing it opens the project's own screen.
        Exec("INSERT INTO tzProject (A01,A02,A03,A04,A09,A10,A11) VALUES ('','介绍项目',1,'1-主持人打分',0,'测试项目介绍','')")
        Try
            Dim intro As Form = OpenOne("测试项目介绍")
            Assert.Equal("介绍项目", CStr(ReadDataOne(gstrConnSQL, "select SelProject from tzMsystem")))
            Dim forms As List(Of Form) = Opened(Sub() intro.Close())
            Assert.Single(forms)
            Assert.IsType(Of frmFgen)(forms(0))
            Assert.Equal("介绍项目", frmFgen.mFormID)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub DrawOrder_OpenedByOpenForm_WritesTzMsort()
        UseFreshData()
        ' Only D01 and D02 remain to be drawn. F08 0 marks them as not yet drawn.
        Exec("DELETE FROM tzMuser WHERE substr(F03,1,1)='1'")
        Exec("INSERT INTO tzMuser (FID,F01,F02,F03,F08) VALUES ('D01','甲','','1-选手',0)")
        Exec("INSERT INTO tzMuser (FID,F01,F02,F03,F08) VALUES ('D02','乙','','1-选手',0)")
        ' A03 of -100, -90 and -80 orders the three projects. B01 decides whether a project is
        ' listed for drawing.
        Exec("INSERT INTO tzProject (A01,A02,A03,A04,A09,B01) VALUES ('','抽签项目',-100,'1-主持人打分',0,'0-指定答题')")
        ' A buzzer project, not listed for drawing, between two listed ones.
        Exec("INSERT INTO tzProject (A01,A02,A03,A04,A09,B01) VALUES ('','抢答项目',-90,'1-主持人打分',0,'1-抢答题')")
        Exec("INSERT INTO tzProject (A01,A02,A03,A04,A09,B01) VALUES ('','抽签项目二',-80,'1-主持人打分',0,'0-指定答题')")
        Try
            Dim f As Form = OpenOne("排号抽签")
            Assert.IsType(Of frmFcc)(f)
            Dim project = Function() f.Controls.Find("lblProject", True)(0).Text
            PressKey(f, Keys.Enter)                ' shows the first project
            Assert.Equal("抽签项目", project())
            PressKey(f, Keys.Enter)                ' starts the numbers running
            ' One tick is run by hand so that a number is showing when the next Enter stops it.
            f.GetType().GetMethod("Timer1_Tick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, New Object() {Nothing, EventArgs.Empty})
            PressKey(f, Keys.Enter)                ' stops on the number shown
            ' The drawn contestant is written as number 1 of the project and has F08 set to 1.
            Dim drawn As String = CStr(ReadDataOne(gstrConnSQL, "select F02 from tzMsort where F01='抽签项目' and F03=1"))
            Assert.Contains(drawn, New String() {"D01", "D02"})
            Assert.Equal(1, CInt(ReadDataOne(gstrConnSQL, "select F08 from tzMuser where FID='" & drawn & "'")))
            ' PageDown and PageUp move among the listed projects only; back on the first, the one drawn stays out of its pool.
            PressKey(f, Keys.PageDown)
            Assert.Equal("抽签项目二", project())
            PressKey(f, Keys.PageUp)
            Assert.Equal("抽签项目", project())
            ' Going back to the first project leaves the drawn contestant's F08 at 1.
            Assert.Equal(1, CInt(ReadDataOne(gstrConnSQL, "select F08 from tzMuser where FID='" & drawn & "'")))
        Finally
            CloseAll()
        End Try
    End Sub

    ' A timed page turn (F12 "1", F13 seconds) on a page with a closing effect: once the page turns, its timer stops.
    <Fact>
    Public Sub TimedPageTurn_StopsItsTimerOnceThePageCloses()
        UseFreshData()
        AddScreen("翻页甲", "测试自动翻页", "01-普通", 1, "1-图片")
        AddScreen("翻页乙", "测试自动翻页", "01-普通", 2, "1-图片")
        AddScreen("翻页介绍", "测试介绍", "14-活动项目介绍", 1)
        ' F13 of 0 seconds lets a single Timer2 tick turn the page at once.
        Exec("UPDATE tzForm SET F10=1,F12='1-自动翻页',F13=0 WHERE F01 IN ('翻页甲','翻页介绍')")
        Try
            For Each key As String In New String() {"翻页甲", "翻页介绍"}
                Dim f As Form = OpenOne(key)
                ' The tick is run directly. 翻页甲 turns to its sibling 翻页乙, while 翻页介绍 opens no new
                ' display form.
                Dim turn As List(Of Form) = Opened(Sub() f.GetType().GetMethod("Timer2_Tick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, New Object() {Nothing, EventArgs.Empty}))
                Assert.Equal(If(key = "翻页甲", 1, 0), turn.Count)
                ' The timer is read through the form's non-public Timer2 property.
                Assert.False(CType(f.GetType().GetProperty("Timer2", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), Timer).Enabled)
                CloseAll()
            Next
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub StoredColours_AreParsed()
        ' The four functions each take one part of an "A,R,G,B" string.
        Assert.Equal(New Integer() {255, 10, 20, 30}, New Integer() {gColorA("255,10,20,30"), gColorR("255,10,20,30"), gColorG("255,10,20,30"), gColorB("255,10,20,30")})
        Assert.Equal(0, gColorA("0,23,56,78"))
        Assert.Equal(78, gColorB("0,23,56,78"))
        ' Hex2 returns "A,R,G,B". Such a string passes unchanged, eight hex digits are read as
        ' alpha then red, green and blue, six digits after # get alpha 255, a colour name is
        ' looked up, and empty stays empty.
        Assert.Equal("255,255,0,0", Hex2("255,255,0,0"))
        Assert.Equal("255,128,128,128", Hex2("ff808080"))
        Assert.Equal("255,0,255,0", Hex2("#00FF00"))
        Assert.Equal("255,255,0,0", Hex2("Red"))
        Assert.Equal("", Hex2(""))
        UseFreshData()
        ' The colour string in F04 becomes the screen's BackColor.
        AddScreen("测试颜色", "测试颜色上级", "01-普通", 1, "1-图片", 0, "255,10,20,30")
        Try
            Dim f As Form = OpenOne("测试颜色")
            Assert.Equal(Color.FromArgb(255, 10, 20, 30).ToArgb(), f.BackColor.ToArgb())
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub OpenEffect_FadesTheScreenIn()
        UseFreshData()
        ' Step size for the open and close effects, which keeps each loop below ten steps.
        gFormChangeSpeed = 50
        ' Maximized, an even (size) effect fades too, though Mono reports the screen Normal on some steps.
        gisAutoScreen = 1
        ' Effect 2 is the even (size) effect.
        AddScreen("测试效果", "测试效果上级", "01-普通", 1, "1-图片", 0, "", 2)
        Try
            Dim f As Form = OpenOne("测试效果")
            ' The height is taken now to show that the effect does not resize a maximized screen.
            Dim h As Integer = f.Height
            Assert.True(f.Opacity < 1)
            Dim steps As Integer = 1
            ' OpenFormStart returns 1 while the effect still has steps to go, and the form starts
            ' below full opacity.
            Do While OpenFormStart(f, 2) = 1
                Application.DoEvents()
                steps += 1
                Assert.True(steps < 10)
            Loop
            Assert.Equal(1.0, f.Opacity)
            Assert.Equal(h, f.Height)
            ' OpenFormEnd with effect 1 fades the form out to opacity 0. The step count carries on
            ' from the opening loop, hence the bound of 20.
            Do While OpenFormEnd(f, 1) = 1
                steps += 1
                Assert.True(steps < 20)
            Loop
            Assert.Equal(0.0, f.Opacity)
        Finally
            CloseAll()
        End Try
    End Sub

End Class
