' 分数查询 (分数处理 F3 totals first): the totals and ranks of tzRtotal_P by category (each project, 基础分,
' 总成绩), and of tzRtotal_O when teams are scored apart (gisFBJF, D05). Read-only; the list picks a category.
Public Class frmFenbrowse

    Private Sub frmFenbrowse_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Dim i As Integer
        cmdClose.Text = MSG26
        Me.CancelButton = cmdClose
        SetGrid(Grid1, New String() {"", "ID", "编号", "名称", "类别", "成绩", "序号", "名次"})
        gLoadTGrid(Grid1, "SELECT ID,FID,F01,F02,F03,F04,F06 FROM tzRtotal_P ORDER BY F02,F04", gstrConnSQL)
        If gisFBJF = 1 Then
            SetGrid(Grid2, New String() {"", "ID", "团体", "类别", "成绩", "序号", "名次"})
            gLoadTGrid(Grid2, "SELECT ID,F01,F02,F03,F04,F06 FROM tzRtotal_O ORDER BY F02,F04", gstrConnSQL)
        Else
            lblO.Visible = False
            Grid2.Visible = False
            Grid1.Height = Grid2.Top + Grid2.Height - Grid1.Top
        End If
        ' The categories are those the totals hold; 总成绩 is shown first.
        C11.Items.Add("--全部--")
        For i = 1 To Grid1.Rows - 1
            If Not C11.Items.Contains(Grid1.Cell(i, 4).Text) Then C11.Items.Add(Grid1.Cell(i, 4).Text)
        Next
        If C11.Items.Contains(MSG78) Then C11.Text = MSG78 Else C11.SelectedIndex = 0
        Call MsgBar(Nothing, False)
    End Sub

    Private Sub SetGrid(ByVal Fgrid As FlexCell.Grid, ByVal caps() As String)
        Dim i As Integer
        With Fgrid
            .AutoRedraw = False
            .DisplayFocusRect = False
            .DisplayRowNumber = True
            .Rows = 1
            .Cols = caps.Length
            .Column(0).Width = 30
            .Column(1).Visible = False
            For i = 2 To caps.Length - 1
                .Cell(0, i).Text = caps(i)
                .Column(i).Width = IIf(caps(i) = "名称" Or caps(i) = "团体" Or caps(i) = "类别", 150, 80)
                .Column(i).Locked = True
            Next
            .AutoRedraw = True
            .Refresh()
        End With
    End Sub

    ' Shows only the rows of the chosen category (the first entry shows all).
    Private Sub C11_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles C11.SelectedIndexChanged
        On Error Resume Next
        Dim i As Integer
        For i = 1 To Grid1.Rows - 1
            Grid1.Row(i).Visible = (C11.SelectedIndex = 0 Or Grid1.Cell(i, 4).Text = C11.Text)
        Next
        For i = 1 To Grid2.Rows - 1
            Grid2.Row(i).Visible = (C11.SelectedIndex = 0 Or Grid2.Cell(i, 3).Text = C11.Text)
        Next
        Grid1.Refresh()
        Grid2.Refresh()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
