' 进入竞赛制作界面 (op2 of the login): the production console. It opens the setup and system dialogs of frmMain's
' menus; closing it asks, as frmMain does, and ends the program.
Public Class frmMainjj

    Private Sub frmMainjj_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Me.Text = Me.Text & " - " & gDatabase
        Call MsgBar(Nothing, False)
    End Sub

    Private Sub ShowDlg(ByVal frm As Form)
        Cursor.Current = Cursors.WaitCursor
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Picks the dialog by the sender's Name, so buttons must be named bt1 to bt12; any other name
    ''' does nothing.
    ''' </summary>
    Private Sub bt_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        Select Case sender.Name
            Case "bt1" : ShowDlg(New frmCreateJS)
            Case "bt2" : ShowDlg(New frmMsetup)
            Case "bt3" : ShowDlg(New frmMproject)
            Case "bt4" : ShowDlg(New frmMsubject)
            Case "bt5" : ShowDlg(New frmMuser)
            Case "bt6" : ShowDlg(New frmMcj)
            Case "bt7" : ShowDlg(New frmFormdev)
            Case "bt8" : ShowDlg(New frmMdataclear)
            Case "bt9" : ShowDlg(New frmMnew)
            Case "bt10" : Call gOpenHelp(0)
            Case "bt11" : ShowDlg(New frmMabout)
            ' Closing here raises frmMainjj_Closing, so bt12 still asks before quitting.
            Case "bt12" : Me.Close()
        End Select
    End Sub

    Private Sub frmMainjj_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        On Error Resume Next
        ' vbDefaultButton2 makes No the default, so pressing Enter keeps the program running.
        If MsgBox("真的要退出星海活动管理系统吗？", (vbYesNo + vbDefaultButton2 + vbQuestion), "请回答") = vbYes Then
            ' gDelFile runs before End, because End stops the whole program at once.
            Call gDelFile()
            End
        Else
            ' Cancelling the close keeps this console open.
            e.Cancel = True
        End If
    End Sub

End Class
