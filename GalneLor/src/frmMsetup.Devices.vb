' Sets up an SMS device from the form's text boxes and sends a test message to a number the user
' types in, opening the port first when it is not already open. A second button starts an external
' program.
Option Strict Off
Option Explicit On

Partial Public Class frmMsetup
    Inherits System.Windows.Forms.Form

    Private Sub btTestSMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTestSMS.Click
        ' A failed assignment resumes at the next statement; a failure while opening the port or
        ' sending ends at SendFailed.
        On Error Resume Next

        Dim strPhone As String
        ObrezoSMSControl1.CommPort = Trim(T03.Text)
        ObrezoSMSControl1.CenterNo = Trim(T05.Text)
        ObrezoSMSControl1.Settings = Trim(T04.Text)
        ObrezoSMSControl1.AutoDelMsg = False
        ObrezoSMSControl1.IsFlash = False
        On Error GoTo SendFailed

        If (ObrezoSMSControl1.IsOpen = True) Then
            strPhone = InputBox("清输入测试手机号:", "输入")
            ' Cancel also gives an empty string, so it stops here without sending.
            If Len(strPhone) = 0 Then
                MsgBox("未输入测试手机号！")
                Exit Sub
            End If
            ' A return value of 0 means success; any other value is reported as a failure.
            If (ObrezoSMSControl1.SendMsg(strPhone, "这是一条测试短信") = 0) Then
                MsgBox("发送成功")
            Else
                MsgBox("发送失败")
            End If
        Else

            ' A result of 0 means the port opened, and the same prompt-and-send steps follow.
            If ObrezoSMSControl1.OpenCom() = 0 Then
                strPhone = InputBox("清输入测试手机号:", "输入")
                If Len(strPhone) = 0 Then
                    MsgBox("未输入测试手机号！")
                    Exit Sub
                End If
                If (ObrezoSMSControl1.SendMsg(strPhone, "这是一条测试短信") = 0) Then
                    MsgBox("发送成功")
                Else
                    MsgBox("发送失败")
                End If
            Else
                MsgBox("设备打开失败。 ", MsgBoxStyle.Exclamation, "提示")
            End If

        End If
        ' Returns here so a normal run does not fall through into the failure message.
        Exit Sub
SendFailed:
        MsgBox("发送失败")

    End Sub

    Private Sub btTestSUN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTestSUN.Click
        ' The name has no folder, so the program is looked up from the current directory or the
        ' search path.
        Process.Start("TallaRia.exe")
    End Sub

End Class
