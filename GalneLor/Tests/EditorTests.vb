' The editors, on the sample activity: 基础设置 (frmMsetup)'s base-score editor T41, whose Plus/Minus buttons go through
' the form's own EditorButtonClick handler, saved by 确定 into tzMsysSetup.D01; 界面设计 (frmFormdev)'s side bar,
' whose item goes through SBar_ItemClick to FormCreat, and its save into tzFormz1; the designer's settings, copy,
' paste, delete and close; its 复制 (frmMdatacopy), which copies a screen's design rows.
Public Class EditorTests

    Private Shared Function Query(ByVal sql As String, Optional ByVal conn As String = Nothing) As DataTable
        Dim ds As New DataSet
        Using cn As New OleDb.OleDbConnection(If(conn, gstrConnSQL))
            Using da As New OleDb.OleDbDataAdapter(sql, cn)
                da.Fill(ds)
            End Using
        End Using
        Return ds.Tables(0)
    End Function

    <Fact>
    Public Sub BaseScoreButtonsChangeTheValueThatOkSaves()
        UseFreshData()
        ' The login reads the settings query from DBBasic.
        mMSG.SQL1 = Query("SELECT SQL1 FROM tzMsetsystem", gstrConnACCESS).Rows(0)(0)
        Dim f As New frmMsetup
        AnswerDialogs(DialogResult.OK, Sub() f.Show())
        Dim t41 As Infragistics.Win.UltraWinEditors.UltraNumericEditor = Ctl(f, "T41")
        Dim page As TabPage = CType(t41.Parent, TabPage)
        CType(page.Parent, TabControl).SelectedTab = page
        Application.DoEvents()
        Dim start As Double = CDbl(t41.Value)
        Assert.Equal(CDbl(Query("SELECT D01 FROM tzMsysSetup").Rows(0)(0)), start)
        ' The designer adds Plus, then Minus.
        Dim buttons As List(Of Button) = t41.Controls.OfType(Of Button)().ToList()
        Assert.Equal(2, buttons.Count)
        For i As Integer = 1 To 3
            buttons(0).PerformClick()
        Next
        buttons(1).PerformClick()
        Assert.Equal(start + 2, CDbl(t41.Value))
        Assert.Equal(CStr(start + 2), t41.Text)
        ' A number typed into the 换页时间 spin box is saved too.
        CType(Ctl(f, "N11"), Control).Controls.OfType(Of TextBox)().Single().Text = "8"
        AnswerDialogs(DialogResult.OK, Sub() CType(Ctl(f, "cmdOK"), Button).PerformClick())
        f.Close()
        f.Dispose()
        Assert.Equal(start + 2, CDbl(Query("SELECT D01 FROM tzMsysSetup").Rows(0)(0)))
        Assert.Equal(8, CInt(Query("SELECT A05 FROM tzMsysSetup").Rows(0)(0)))
        Assert.Equal(start + 2, CDbl(gBasicFen))
    End Sub

    <Fact>
    Public Sub PageRowWithOnlyItsScreenPickedIsSaved()
        UseFreshData()
        mMSG.SQL1 = Query("SELECT SQL1 FROM tzMsetsystem", gstrConnACCESS).Rows(0)(0)
        Dim f As New frmMsetup
        AnswerDialogs(DialogResult.OK, Sub() f.Show())
        Dim g As FlexCell.Grid = Ctl(f, "Grid2")
        Dim page As TabPage = CType(g.Parent, TabPage)
        CType(page.Parent, TabControl).SelectedTab = page
        Application.DoEvents()
        CType(Ctl(f, "btAdd1"), Button).PerformClick()
        ' The picker's OK hands back the screen chosen in its list.
        Dim picking As New Timer() With {.Interval = 50}
        AddHandler picking.Tick, Sub()
                                     For Each d As frmGtreedata In Application.OpenForms.OfType(Of frmGtreedata)().ToArray()
                                         d.Cbo1.Text = "活动开始" : d.cmdOK.PerformClick()
                                     Next
                                 End Sub
        picking.Start()
        f.GetType().GetMethod("Grid2_ButtonClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, New Object() {g, New FlexCell.Grid.ButtonClickEventArgs With {.Row = g.Rows - 1, .Col = 2}})
        picking.Stop()
        AnswerDialogs(DialogResult.OK, Sub() CType(Ctl(f, "cmdOK"), Button).PerformClick())
        f.Close()
        f.Dispose()
        Assert.Equal(1, Query("SELECT ID FROM tzMinpage WHERE F01='活动开始'").Rows.Count)
    End Sub

    <Fact>
    Public Sub SideBarItemAddsAnElementThatSaveStores()
        UseFreshData()
        Dim f As New frmFormdev
        AnswerDialogs(DialogResult.OK, Sub() f.Show())
        Dim tree As TreeView = Ctl(f, "tvwMnu")
        Dim node As TreeNode = tree.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "活动开始")
        tree.SelectedNode = node
        Dim before As Integer = Query("SELECT * FROM tzFormz1 WHERE AID='活动开始'").Rows.Count
        ' The side bar sits on the second tab of the left-hand tab strip.
        Dim strip As DevComponents.DotNetBar.TabControl = Ctl(f, "Tableft")
        strip.SelectedTabIndex = 1
        Application.DoEvents()
        Dim sbar As Control = Ctl(f, "SBar")
        Assert.True(sbar.Visible)
        Dim pform As Control = Ctl(f, "PForm")
        Dim item As Button = sbar.Controls.OfType(Of Button)().First(Function(b) b.Text = "图片")
        AnswerDialogs(DialogResult.OK, Sub() item.PerformClick())
        Dim pic As Infragistics.Win.UltraWinEditors.UltraPictureBox = pform.Controls.OfType(Of Infragistics.Win.UltraWinEditors.UltraPictureBox)().Single()
        Assert.Equal("05-图片", pic.Tag)
        Dim save As MenuItem = CType(f.GetType().GetField("_mnudsave", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f), MenuItem)
        AnswerDialogs(DialogResult.OK, Sub() save.PerformClick())
        Dim rows As DataTable = Query("SELECT A01, A02 FROM tzFormz1 WHERE AID='活动开始'")
        Assert.Equal(before + 1, rows.Rows.Count)
        Assert.Contains(rows.Rows.Cast(Of DataRow)(), Function(r) r("A01") = pic.Name AndAlso r("A02") = "05-图片")
        ' Dragged and resized on the canvas: a click selects it, and its MouseUp writes the new place into the
        ' property grid, which 保存 stores. The other elements keep theirs.
        Dim others As Func(Of String) = Function() String.Join(";", Query("SELECT A01, W01, W02, W03, W04 FROM tzFormz1 WHERE AID='活动开始' AND A01<>'" & pic.Name & "' ORDER BY A01").Rows.Cast(Of DataRow)().Select(Function(r) String.Join(",", r.ItemArray)))
        Dim kept As String = others()
        Dim raise = Sub(handler As String, args As EventArgs) GetType(Control).GetMethod(handler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(pic, {args})
        Dim mouse As New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)
        raise("OnMouseDown", mouse) : raise("OnClick", EventArgs.Empty)
        pic.Bounds = New Rectangle(pic.Left + 100, pic.Top + 50, pic.Width + 40, pic.Height + 20)
        raise("OnMouseUp", mouse)
        AnswerDialogs(DialogResult.OK, Sub() save.PerformClick())
        f.Close()
        f.Dispose()
        Dim placed As DataRow = Query("SELECT W01, W02, W03, W04 FROM tzFormz1 WHERE AID='活动开始' AND A01='" & pic.Name & "'").Rows(0)
        Assert.Equal({pic.Top, pic.Left, pic.Width, pic.Height}, placed.ItemArray.Select(Function(v) CInt(v)).ToArray())
        Assert.Equal(kept, others())
    End Sub

    ' 界面设计 on a screen of the tree (a top node or its child), its side bar shown.
    Private Shared Function OpenDesigner(ByVal screen As String) As frmFormdev
        Dim f As New frmFormdev
        AnswerDialogs(DialogResult.OK, Sub() f.Show())
        SelectScreen(f, screen)
        CType(Ctl(f, "Tableft"), DevComponents.DotNetBar.TabControl).SelectedTabIndex = 1
        Application.DoEvents()
        Return f
    End Function

    Private Shared Sub SelectScreen(ByVal f As frmFormdev, ByVal screen As String)
        Dim tree As TreeView = Ctl(f, "tvwMnu")
        tree.SelectedNode = tree.Nodes.Cast(Of TreeNode)().SelectMany(Function(n) {n}.Concat(n.Nodes.Cast(Of TreeNode)())).First(Function(n) n.Text = screen)
    End Sub

    Private Shared Sub AddElement(ByVal f As frmFormdev, ByVal text As String)
        Dim item As Button = CType(Ctl(f, "SBar"), Control).Controls.OfType(Of Button)().First(Function(b) b.Text = text)
        AnswerDialogs(DialogResult.OK, Sub() item.PerformClick())
    End Sub

    Private Shared Function MenuOf(ByVal f As frmFormdev, ByVal name As String) As MenuItem
        Return CType(f.GetType().GetField("_" & name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), MenuItem)
    End Function

    <Fact>
    Public Sub SettingsChosenInTheDesignerComeBackOnTheRebuiltScreen()
        UseFreshData()
        Dim f As frmFormdev = OpenDesigner("活动开始")
        AddElement(f, "线条") : AddElement(f, "文本框")
        ' A drop-down of the property sheet lists its own row's choices only, however often it opens.
        Dim g1 As FlexCell.Grid = Ctl(f, "Grid1")
        Dim drop = Sub(r As Integer) f.GetType().GetMethod("Grid1_ComboDropDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, New Object() {g1, New FlexCell.Grid.ComboDropDownEventArgs With {.Row = r, .Col = 3}})
        drop(6) : drop(20) : drop(20)
        Dim scroll As String() = g1.ComboBox(0).Items.Cast(Of Object)().Select(Function(o) CStr(o)).ToArray()
        Assert.Equal(4, scroll.Length)
        ' The text box, added last, is selected: 水平滚动 is picked for it, and the font dialog's bold and
        ' underline flags are set on its row.
        g1.Cell(20, 3).Text = scroll.Single(Function(t) t.EndsWith("-水平滚动"))
        Dim g2 As FlexCell.Grid = Ctl(f, "Grid2")
        Dim row As Integer = Enumerable.Range(1, g2.Rows - 1).Single(Function(r) g2.Cell(r, 4).Text = "02-文本框")
        g2.Cell(row, 12).Text = "1" : g2.Cell(row, 14).Text = "1"
        AnswerDialogs(DialogResult.OK, Sub() MenuOf(f, "mnudsave").PerformClick())
        Dim pform As Control = Ctl(f, "PForm")
        Dim box As TextBox = pform.Controls.OfType(Of TextBox)().Single()
        Dim line As Label = pform.Controls.OfType(Of Label)().Single(Function(l) CStr(l.Tag) = "04-线条")
        f.Close()
        f.Dispose()
        Assert.Equal(ScrollBars.Horizontal, box.ScrollBars)
        Assert.True(box.Font.Bold AndAlso box.Font.Underline)
        Assert.Equal(Color.Black.ToArgb(), line.BackColor.ToArgb())
    End Sub

    <Fact>
    Public Sub PasteDeleteAndCloseActOnTheRightElements()
        UseFreshData()
        Dim f As frmFormdev = OpenDesigner("项目面板")
        Dim pform As Control = Ctl(f, "PForm")
        Dim g2 As FlexCell.Grid = Ctl(f, "Grid2")
        Dim count As Func(Of String, Integer) = Function(screen) Query("SELECT ID FROM tzFormz1 WHERE AID='" & screen & "'").Rows.Count
        Dim pick = Sub(name As String) GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(pform.Controls(name), {EventArgs.Empty})
        ' The title is copied; 个人成绩公布板, with a title of its own, gets no paste, and 项目面板 gets it after
        ' the reloads.
        pick("title")
        MenuOf(f, "mnuCopy").PerformClick()
        SelectScreen(f, "个人成绩公布板")
        AnswerDialogs(DialogResult.OK, Sub() MenuOf(f, "mnuPase").PerformClick())
        Assert.Equal(1, count("个人成绩公布板"))
        SelectScreen(f, "项目面板")
        AnswerDialogs(DialogResult.OK, Sub() MenuOf(f, "mnuPase").PerformClick())
        Assert.Equal(2, count("项目面板"))
        ' The title deleted, then 删除 again: the copy keeps its row.
        pick("title")
        AnswerDialogs(DialogResult.Yes, Sub() MenuOf(f, "mnuddelete").PerformClick())
        AnswerDialogs(DialogResult.Yes, Sub() MenuOf(f, "mnuddelete").PerformClick())
        Assert.Equal(2, g2.Rows)
        ' A label added and the window closed: No to giving up the change saves it.
        AddElement(f, "标签")
        AnswerDialogs(DialogResult.No, Sub() f.Close())
        f.Dispose()
        Assert.Equal(2, count("项目面板"))
    End Sub

    <Fact>
    Public Sub CopyScreenCopiesTheDesignAndReportsAFailedCopy()
        UseFreshData()
        gUserName = "主控台" : gJoinName = gUserName
        Dim copy = Function(source As String, target As String) As DialogResult
                       Dim f As New frmMdatacopy
                       f.Show()
                       CType(Ctl(f, "CB1"), ComboBox).SelectedItem = source
                       Ctl(f, "CB2").Text = target
                       AnswerDialogs(DialogResult.Yes, Sub() CType(Ctl(f, "cmdOK"), Button).PerformClick())
                       Dim result As DialogResult = f.DialogResult
                       f.Close()
                       Return result
                   End Function
        Dim design = Function(screen As String) Query("SELECT ID FROM tzFormz1 WHERE AID='" & screen & "'").Rows.Count
        Assert.Equal(DialogResult.OK, copy("项目面板", "项目面板二"))
        Assert.Equal(1, design("项目面板二"))
        ' Onto itself, the design is kept.
        copy("个人成绩公布板", "个人成绩公布板")
        Assert.Equal(1, design("个人成绩公布板"))
        ' On a locked table, a target whose old design cannot be deleted gets no second copy, and a new screen
        ' whose design cannot be written is not reported as copied.
        Exec("CREATE TRIGGER locked BEFORE DELETE ON tzFormz1 BEGIN SELECT RAISE(ABORT,'locked'); END")
        copy("项目面板", "团体成绩公布板")
        Assert.Equal(1, design("团体成绩公布板"))
        Exec("CREATE TRIGGER locked2 BEFORE INSERT ON tzFormz1 BEGIN SELECT RAISE(ABORT,'locked'); END")
        Assert.NotEqual(DialogResult.OK, copy("项目面板", "项目面板三"))
    End Sub

End Class
