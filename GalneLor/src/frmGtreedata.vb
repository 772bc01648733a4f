' A node-picking dialog: clicking a tree node copies its text into the combo box, and OK hands the
' combo text back through gFindSQL, which loading clears so Cancel leaves it empty.
Imports VB = Microsoft.VisualBasic

Public Class frmGtreedata

    Private mMsg(10) As String

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    Private Sub frmGtreedata_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next

        mMsg(0) = "选择说明"
        mMsg(1) = "您可以从下拉框或从树状图上选择想要的节点。"

        ' The two captions are translated only when gLanguageID is above zero.
        If gLanguageID > 0 Then
            For i As Integer = 0 To 1
                mMsg(i) = GetLanguage(mMsg(i))
            Next
        End If

        Lh1.Text = mMsg(0)
        Lh2.Text = mMsg(1)

        cmdOK.Text = MSG28
        cmdClose.Text = MSG26

        Me.CancelButton = cmdClose
        Me.AcceptButton = cmdOK


        ' Cleared here so that closing with Cancel leaves no earlier selection behind.
        gFindSQL = ""

        Me.tvwMnu.ExpandAll()
        MsgBar(, False)

    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        On Error Resume Next

        ' Takes the combo text as it stands, whether typed, picked from the list or copied from
        ' the tree.
        gFindSQL = Cbo1.Text

        Me.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

    End Sub

    Private Sub tvwMnu_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwMnu.AfterSelect
        On Error Resume Next

        ' If no node is selected, On Error Resume Next skips this line.
        Cbo1.Text = Me.tvwMnu.SelectedNode.Text

    End Sub

End Class
