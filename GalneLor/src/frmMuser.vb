' 选手/评委设置: the contestants (F03 1-选手) and judges (F03 2-评委) of tzMuser, edited in a grid as frmMcj edits
' its list. The operator rows (other F03) are not listed.
Public Class frmMuser

    Private Const mTableName As String = "tzMuser"

    Private Sub frmMuser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        cmdAdd.Text = MSG23
        cmdDelete.Text = MSG24
        cmdSave.Text = MSG25
        cmdClose.Text = MSG26
        Me.CancelButton = cmdClose
        With Grid1
            .AutoRedraw = False
            .DisplayFocusRect = False
            .DisplayRowNumber = True
            .Rows = 1
            .Cols = 10
            .Column(0).Width = 30
            .Column(1).Visible = False
            ' The header tags name the field behind each column, in the order of the SELECT below.
            Dim tags() As String = {"", "ID", "FID", "F01", "F03", "F04", "F05", "F06", "F09", "F11"}
            Dim caps() As String = {"", "ID", "编号", "姓名", "类别", "单位/队名", "照片", "简介", "评分器号", "点击照片打开的文件"}
            Dim widths() As Integer = {30, 0, 60, 80, 70, 110, 100, 100, 60, 100}
            Dim i As Integer
            For i = 2 To 9
                .Cell(0, i).Tag = tags(i)
                .Cell(0, i).Text = caps(i)
                .Column(i).Width = widths(i)
            Next
            .Cell(0, 1).Tag = "ID"
            .Column(4).CellType = FlexCell.Grid.CellTypeEnum.ComboBox
            .ComboBox(4).Items.Clear()
            .ComboBox(4).Items.Add("1-选手")
            .ComboBox(4).Items.Add("2-评委")
            .Column(6).CellType = FlexCell.Grid.CellTypeEnum.Button
            .Column(7).CellType = FlexCell.Grid.CellTypeEnum.Button
            .Column(9).CellType = FlexCell.Grid.CellTypeEnum.Button
            .AutoRedraw = True
            .Refresh()
        End With
        gLoadTGrid(Grid1, "SELECT ID,FID,F01,F03,F04,F05,F06,F09,F11 FROM tzMuser WHERE LEFT(F03,1) IN ('1','2') ORDER BY F03,FID", gstrConnSQL)
        Call MsgBar(Nothing, False)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub Grid1_EditRow(ByVal Sender As Object, ByVal e As FlexCell.Grid.EditRowEventArgs) Handles Grid1.EditRow
        Grid1.Cell(e.Row, 0).Tag = "E"
    End Sub

    ' A new row starts as a contestant; the saved rows take their own role.
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Grid1.AddItem("", True)
        Grid1.Cell(Grid1.Rows - 1, 4).Text = "1-选手"
    End Sub

    ' New rows with a name are saved with the edited ones; each needs its number (FID), the key scores use.
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim i As Integer
        For i = 1 To Grid1.Rows - 1
            If Len(Grid1.Cell(i, 1).Text) = 0 And Len(Trim(Grid1.Cell(i, 3).Text)) > 0 Then Grid1.Cell(i, 0).Tag = "E"
            If Grid1.Cell(i, 0).Tag = "E" And Len(Trim(Grid1.Cell(i, 2).Text)) = 0 Then
                ShowMsgEIN("第" & i & "行的编号不能空。")
                Exit Sub
            End If
        Next
        If gSaveEditGrid(Grid1, mTableName, False, False) Then
            ShowMsgIN(MSG21)
        Else
            ShowMsgEIN(MSG8)
        End If
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        On Error Resume Next
        Dim lngR, lngR1, j As Long
        If Grid1.Rows = 0 Then Exit Sub
        lngR = Grid1.Selection.FirstRow
        lngR1 = Grid1.Selection.LastRow
        If lngR1 = 0 Then
            ShowMsgEIN(MSG16)
            Exit Sub
        End If
        If ShowMsgQ(MSG15) Then
            ' Rows not saved yet have no ID and only leave the grid.
            For j = lngR To lngR1
                If Len(Grid1.Cell(j, 1).Text) > 0 Then frmFormset.RunSQL("DELETE FROM tzMuser WHERE ID=?", CInt(Grid1.Cell(j, 1).Text))
            Next
            Grid1.Selection.DeleteByRow()
        End If
    End Sub

    ' The photo and file columns pick a file; the introduction opens the text editor.
    Private Sub Grid1_ButtonClick(ByVal Sender As Object, ByVal e As FlexCell.Grid.ButtonClickEventArgs) Handles Grid1.ButtonClick
        On Error Resume Next
        Select Case e.Col
            Case 6, 9
                Dim cd As New OpenFileDialog
                If e.Col = 6 Then cd.Filter = "图片文件|*.jpg;*.jpeg;*.gif;*.bmp;*.png|所有文件|*.*"
                If cd.ShowDialog() = DialogResult.OK Then
                    Grid1.Cell(e.Row, e.Col).Text = cd.FileName
                    Grid1.Cell(e.Row, 0).Tag = "E"
                End If
                cd.Dispose()
            Case 7
                Dim frm As New frmGwrite
                frm.T1.Text = Grid1.Cell(e.Row, e.Col).Text
                frm.ShowDialog()
                If Len(gFindSQL) > 0 Then
                    Grid1.Cell(e.Row, e.Col).Text = gFindSQL
                    Grid1.Cell(e.Row, 0).Tag = "E"
                End If
                frm.Dispose()
        End Select
    End Sub

End Class
