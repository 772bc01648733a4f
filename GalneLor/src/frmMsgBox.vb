' The large message box of ShowMsgGIN (mGen.vb): the caller sets lblMsg.Text before ShowDialog.
Public Class frmMsgBox

    Private Sub frmMsgBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = MSG10
        cmdOK.Text = MSG28
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdOK
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
