' 文本编辑: the caller puts the text in T1; 确定 hands the edited text back through gFindSQL, 关闭 leaves it empty.
Public Class frmGwrite

    Private Sub frmGwrite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        gFindSQL = ""
        cmdOK.Text = MSG28
        cmdClose.Text = MSG26
        Me.CancelButton = cmdClose
        T1.SelectionStart = 0
        Call MsgBar(Nothing, False)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        gFindSQL = T1.Text
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        gFindSQL = ""
        Me.DialogResult = DialogResult.Cancel
    End Sub

End Class
