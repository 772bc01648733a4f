' 选手得分 box of the judges' scoring screen (frmFpwpfk, F5): the caller sets the contestant, the lines of
' all scores (dropped highest/lowest) and the final score on the class before ShowDialog.
Public Class frmGBMsgBox
    Public Shared mstrXS, mstrRAll, mstrRLast As String

    Private Sub frmGBMsgBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblXS.Text = "选手：" & mstrXS
        lblRAll.Text = (mstrRAll & "").TrimStart(ControlChars.Cr, ControlChars.Lf)
        lblRLast.Text = mstrRLast
        cmdOK.Text = MSG28
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdOK
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
