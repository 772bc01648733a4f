' 关于本系统: the program's name, the open activity and the user logged in.
Public Class frmMabout

    Private Sub frmMabout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        lblInfo.Text = "当前活动：" & System.IO.Path.GetFileNameWithoutExtension(gDatabase) & vbCrLf & "登录用户：" & gJoinName & vbCrLf & gGalneLorURL
        cmdOK.Text = MSG28
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdOK
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

End Class
