''' <summary>
''' Copies one screen's definition onto another: the source comes from CB1 or the screen tree, and
''' the target comes from CB2's lookup dialog. If no tzForm row has the target's F01, the screen row
''' is copied and then its tzFormz1 design rows. Otherwise only the design rows are copied, after
''' the target's existing design is deleted with the user's consent. Success is decided by comparing
''' the source's and target's design row counts.
''' </summary>
Public Class frmMdatacopy
    Inherits System.Windows.Forms.Form

    Private Sub frmMdatacopy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A failing load step is skipped, so the form still opens with whatever lists were filled.
        On Error Resume Next

        ReadDataFromDBC(gstrConnSQL, "SELECT F01,F02 FROM tzForm ORDER BY F02", CB1)
        ' Preselecting the first item keeps the source from being blank whenever tzForm has rows.
        If CB1.Items.Count > 0 Then CB1.SelectedIndex = 0
        ' The tree uses the same table and F02 ordering as CB1, so a node's text can be matched to
        ' a CB1 item when a node is selected.
        GetAllTree(tvwMnu.Nodes, "F01", "F01", "FUP", "tzForm", "NONE", "ORDER BY F02")

        cmdOK.Text = MSG28
        cmdClose.Text = MSG26
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdClose

        MsgBar(Nothing, False)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub tvwMnu_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwMnu.AfterSelect
        On Error Resume Next

        ' If no node is selected or no item matches, the error is ignored and CB1 keeps its
        ' current selection.
        Dim strScreen As String = tvwMnu.SelectedNode.Text
        CB1.SelectedItem = strScreen
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim strSource, strTarget As String
        Dim intCount As Integer
        On Error Resume Next

        strSource = CB1.Text
        strTarget = CB2.Text
        If Len(strSource) = 0 Or Len(strTarget) = 0 Then
            ShowMsgEIN("复制源界面或目标界面均不可为空。")
            Return
        End If
        ' Copying a screen onto itself would delete its design before copying it.
        If strSource = strTarget Then
            ShowMsgEIN("复制源界面与目标界面不可相同。")
            Return
        End If

        ' A count of zero means the target screen does not exist yet, so the screen row itself
        ' must be created.
        intCount = ReadDataCount(gstrConnSQL, "select ID from tzForm where F01='" & Replace(strTarget, "'", "''") & "'")
        If intCount = 0 Then
            If gCopyTable("tzForm", "F01", strSource, strTarget) Then
                Call gCopyTableZ("tzFormz1", "AID", strSource, strTarget)
                ' gCopyTableZ reports nothing, so the target's design rows are counted against the source's.
                If ReadDataCount(gstrConnSQL, "select ID from tzFormz1 where AID='" & Replace(strTarget, "'", "''") & "'") = ReadDataCount(gstrConnSQL, "select ID from tzFormz1 where AID='" & Replace(strSource, "'", "''") & "'") Then
                    ShowMsgIN("界面复制成功，请从界面属性窗口打开修改其顺序号。")
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Else
                    ShowMsgEIN("界面复制失败。")
                End If
            Else
                ShowMsgEIN("界面复制失败。")
            End If
            ' This path always ends here; the code below runs only when the target screen row
            ' already exists.
            Return
        End If

        intCount = ReadDataCount(gstrConnSQL, "select ID from tzFormz1 where AID='" & Replace(strTarget, "'", "''") & "'")
        If intCount > 0 Then
            If ShowMsgQ("要复制界面已设计，复制过程会删除原设计，继续吗？") Then
                ' A failed delete stops here, so the copy is not added to the old design.
                If Not UpdateData(gstrConnSQL, "delete from tzFormz1 where AID='" & Replace(strTarget, "'", "''") & "'") Then
                    ShowMsgEIN("界面复制失败。")
                    Return
                End If
            Else
                Return
            End If
        End If
        ' This runs either when the target had no design rows or after they were deleted.
        Call gCopyTableZ("tzFormz1", "AID", strSource, strTarget)
        ' The target has no design rows before the copy, so all were copied when the counts agree.
        If ReadDataCount(gstrConnSQL, "select ID from tzFormz1 where AID='" & Replace(strTarget, "'", "''") & "'") = ReadDataCount(gstrConnSQL, "select ID from tzFormz1 where AID='" & Replace(strSource, "'", "''") & "'") Then
            ShowMsgIN("界面复制成功。")
        Else
            ShowMsgEIN("界面复制失败。")
        End If
    End Sub

    Private Sub CB2_EditorButtonClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinEditors.EditorButtonEventArgs) Handles CB2.EditorButtonClick
        Dim frmDlg As New frmGtreedata
        GetAllTree(frmDlg.tvwMnu.Nodes, "F01", "F01", "FUP", "tzForm", "NONE", "ORDER BY F02")
        ' The dialog's list offers only rows with F08=0, while its tree shows every screen.
        ReadDataFromDBC(gstrConnSQL, "select F01,F02 from tzForm where F08=0 ORDER BY F02", frmDlg.Cbo1)
        frmDlg.ShowDialog()
        If frmDlg.DialogResult = DialogResult.OK Then
            ' The chosen screen comes back through the shared gFindSQL; an empty value leaves CB2
            ' unchanged.
            If Len(gFindSQL) > 0 Then CB2.Text = gFindSQL
        End If
        ' A form shown with ShowDialog is not disposed on closing, so it is released here after
        ' its result is read.
        frmDlg.Dispose()
    End Sub
End Class
