''' <summary>
''' Selection dialog: Load clears the shared gFindSQL, clicking a row in lstSel copies that row's
''' first-column text into it, and OK or Close only set DialogResult. Close does not reset gFindSQL,
''' so callers should read it only after an OK result.
''' </summary>
Public Class frmMdatasel
    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub


    Private Sub frmMdatasel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next

        ' Cleared first so that a dialog closed without clicking a row returns an empty selection.
        gFindSQL = ""

        ' 窗体显示
        cmdOK.Text = MSG28
        cmdClose.Text = MSG26
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdClose

        Call MsgBar(Nothing, False)

    End Sub


    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub


    Private Sub lstSel_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstSel.ColumnClick

        ' Toggles the direction on every header click; any state other than Ascending, including
        ' None, becomes Ascending.
        If lstSel.Sorting = SortOrder.Ascending Then
            lstSel.Sorting = SortOrder.Descending
        Else
            lstSel.Sorting = SortOrder.Ascending
        End If
    End Sub


    Private Sub lstSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSel.Click
        If lstSel.SelectedItems.Count > 0 Then
            gFindSQL = lstSel.SelectedItems.Item(0).Text
        End If

    End Sub


    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
