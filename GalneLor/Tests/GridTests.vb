' The FlexCell grid stand-in at work in 抽奖名单管理 (frmMcj): rows typed in as a user does, saved by gSaveEditGrid,
' deleted, and read back by gLoadTGrid; letters typed on a cell go into it, not to the buttons' shortcuts; the list
' exported by gOutGridToExcel and read back as Excel, and by gOutGridToHTML as HTML (a save gSaveGrid cannot write, or
' a cancelled HTML export, reports no success); and printed by gGridPrint, after a
' gGridPV preview, on the PDF printer (CUPS with cups-pdf, as the README and .ci/run set it up).

Public Class GridTests

    ' A key pressed on a control, as the keyboard would deliver it.
    Private Shared Sub Press(ByVal c As Control, ByVal key As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {New KeyEventArgs(key)})
    End Sub

    ' F2 opens the active cell's editor; the text is typed and Enter puts it in the cell.
    Private Shared Sub Type(ByVal g As FlexCell.Grid, ByVal text As String)
        Press(g, Keys.F2)
        Dim box As TextBox = g.Controls.OfType(Of TextBox)().Single(Function(t) t.Visible)
        box.Text = text
        Press(box, Keys.Enter)
    End Sub

    Private Shared Sub Answer(ByVal answer As DialogResult, ByVal frm As Form, ByVal button As String)
        AnswerDialogs(answer, Sub() CType(Ctl(frm, button), Button).PerformClick())
    End Sub

    Private Shared Function Shown(ByVal g As FlexCell.Grid) As List(Of String)
        Dim rows As New List(Of String)
        For r As Integer = 1 To g.Rows - 1
            rows.Add(g.Cell(r, 2).Text & "|" & g.Cell(r, 3).Text & "|" & g.Cell(r, 4).Text)
        Next
        Return rows
    End Function

    <Fact>
    Public Sub AwardListAddsEditsDeletesSavesAndReloads()
        UseFreshData()
        ' Logged in as the console: saved rows carry gJoinName, and their IDs are looked up by gUserName.
        gUserName = "主控台" : gJoinName = gUserName
        Dim f As New frmMcj
        f.Show()
        Dim g As FlexCell.Grid = Ctl(f, "Grid1")
        Assert.Equal(1, g.Rows)
        For i As Integer = 1 To 3
            Answer(DialogResult.OK, f, "cmdAdd")
            Type(g, "A0" & i) : Press(g, Keys.Right)
            Type(g, "名" & i) : Press(g, Keys.Right)
            Type(g, "一厂")
        Next
        Answer(DialogResult.OK, f, "cmdSave")
        Dim saved As DataRowCollection = GetDataFromDB(gstrConnSQL, "SELECT ID,FID,F01,F02 FROM tzMaward ORDER BY ID").Tables(0).Rows
        Assert.Equal(3, saved.Count)
        Assert.Equal("名2", saved(1)("F01")) : Assert.Equal("一厂", saved(2)("F02"))
        Assert.Equal(CStr(saved(0)("ID")), g.Cell(1, 1).Text)
        ' The third row's name changes; the first row is deleted.
        Press(g, Keys.Left) : Type(g, "改名")
        Press(g, Keys.Up) : Press(g, Keys.Up)
        Answer(DialogResult.Yes, f, "cmdDelete")
        Assert.Equal(3, g.Rows)
        Answer(DialogResult.OK, f, "cmdSave")
        f.Close()
        f = New frmMcj
        f.Show()
        Assert.Equal(New List(Of String) From {"A02|名2|一厂", "A03|改名|一厂"}, Shown(Ctl(f, "Grid1")))
        f.Close()
    End Sub

    <Fact>
    Public Sub AwardListTakesLettersTypedOnACell()
        UseFreshData()
        Dim f As New frmMcj
        f.Show()
        Dim g As FlexCell.Grid = Ctl(f, "Grid1")
        Answer(DialogResult.OK, f, "cmdAdd")
        g.Focus()
        ' Each letter is sent as the message loop sends it: to the focused control if it takes letters, else to the
        ' form's shortcuts 添加(&A), 删除(&D), 保存(&S), 关闭(&C).
        AnswerDialogs(DialogResult.No, Sub()
                                           For Each ch As Char In "Adsc01"
                                               Dim c As Control = f.ActiveControl, m As Message = Message.Create(c.Handle, &H102, New IntPtr(AscW(ch)), IntPtr.Zero)
                                               If Not c.PreProcessMessage(m) Then GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {m})
                                           Next
                                       End Sub)
        Press(f.ActiveControl, Keys.Enter)
        Assert.Equal(2, g.Rows) : Assert.Equal("Adsc01", g.Cell(1, 2).Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub AwardListExportsToExcel()
        UseFreshData()
        UpdateData(gstrConnSQL, "INSERT INTO tzMaward (FID,F01,F02) VALUES ('B1','王五','二厂')")
        UpdateData(gstrConnSQL, "INSERT INTO tzMaward (FID,F01,F02) VALUES ('B2','赵六','三厂')")
        Dim f As New frmMcj
        f.Show()
        Dim xls As String = Path.Combine(gstrAppPath, "data", "Grid1.xls")
        Assert.Equal({"成功导出成EXCEL文件。"}, AnswerFile(xls, Sub() gOutGridToExcel(Ctl(f, "Grid1"))))
        ' gSaveGrid: a name the grid cannot be saved under (a folder's) is reported as failed, and no file name is returned.
        Directory.CreateDirectory(Path.Combine(gstrAppPath, "data", "list.flx"))
        Dim saved As String = "?"
        Assert.Equal({"数据保存失败。"}, AnswerFile(Path.Combine(gstrAppPath, "data", "list"), Sub() saved = gSaveGrid(Ctl(f, "Grid1"))))
        Assert.Null(saved)
        f.Close()
        Assert.True(File.Exists(xls))
        Dim back As DataTable = GetDataFromDB("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & xls & ";Extended Properties=Excel 8.0;", "select * from [Sheet1$]").Tables(0)
        Assert.Equal(2, back.Rows.Count)
        Assert.Equal("王五", back.Rows(0)("姓名")) : Assert.Equal("三厂", back.Rows(1)("单位"))
        Assert.Equal("B2", back.Rows(1)("证件号"))
    End Sub

    <Fact>
    Public Sub AwardListExportsToHtml()
        UseFreshData()
        UpdateData(gstrConnSQL, "INSERT INTO tzMaward (FID,F01,F02) VALUES ('C1','A&B <C>','""一厂""')")
        Dim f As New frmMcj
        f.Show()
        Dim htm As String = Path.Combine(gstrAppPath, "data", "list.htm")
        Assert.Equal({"成功导出成HTML文件。"}, AnswerFile(htm, Sub() gOutGridToHTML(Ctl(f, "Grid1"))))
        ' Cancelling the save dialog exports nothing and says nothing.
        Assert.Empty(AnswerFile(Nothing, Sub() gOutGridToHTML(Ctl(f, "Grid1"))))
        f.Close()
        Assert.Contains("<tr><td>C1</td><td>A&amp;B &lt;C&gt;</td><td>&quot;一厂&quot;</td>", File.ReadAllText(htm))
    End Sub

    <Fact>
    Public Sub AwardListPrintsItsRowsToThePdfPrinter()
        UseFreshData()
        For i As Integer = 1 To 3
            UpdateData(gstrConnSQL, "INSERT INTO tzMaward (FID,F01,F02) VALUES ('C" & i & "','孙" & i & "','四厂')")
        Next
        Dim pdfs As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim old As New HashSet(Of String)(If(Directory.Exists(pdfs), Directory.GetFiles(pdfs), New String() {}))
        Dim f As New frmMcj
        f.Show()
        ' A preview first, closed once its page is drawn: the print after it still reaches the printer.
        Dim closing As New Timer With {.Interval = 50}
        AddHandler closing.Tick, Sub()
                                     For Each d As PrintPreviewDialog In Application.OpenForms.OfType(Of PrintPreviewDialog)().Where(Function(w) w.Visible).ToArray()
                                         d.PrintPreviewControl.Refresh()
                                         d.DialogResult = DialogResult.Cancel
                                     Next
                                 End Sub
        closing.Start()
        gGridPV(Ctl(f, "Grid1"))
        closing.Dispose()
        gGridPrint(Ctl(f, "Grid1"))
        f.Close()
        ' cups-pdf writes the job as a PDF into ~/PDF a moment later.
        Dim text As String = ""
        For wait As Integer = 1 To 120
            Threading.Thread.Sleep(500)
            Dim pdf As String = If(Directory.Exists(pdfs), Directory.GetFiles(pdfs).FirstOrDefault(Function(p) Not old.Contains(p)), Nothing)
            If pdf Is Nothing Then Continue For
            Using p As Process = Process.Start(New ProcessStartInfo("pdftotext", """" & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                text = p.StandardOutput.ReadToEnd()
                p.WaitForExit()
            End Using
            If text.Contains("孙3") Then Exit For
        Next
        For Each shown As String In {"证件号", "姓名", "C1", "孙1", "C2", "孙2", "C3", "孙3", "四厂"}
            Assert.Contains(shown, text)
        Next
    End Sub

End Class
