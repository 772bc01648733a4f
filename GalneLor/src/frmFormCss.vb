' 选择显示样式: lists the display boards (the screens under 题目显示板) with their preview; the caller sets
' mFormCss to the current board and, after OK, reads the chosen one from lblNote.Tag.
Public Class frmFormCss

    ''' <summary>
    ''' The caller sets this to the current board's name before showing the form. Load preselects
    ''' it, and the user's choice comes back through lblNote.Tag, not through this field.
    ''' </summary>
    Public Shared mFormCss As String

    ' Board N's number, its preview image (images\forms\fpN.gif, as frmMsubject shows) and what it suits.
    Private mNums() As String = {"一", "二", "三", "四", "五", "六", "七", "八", "九", "十", "十一", "十二", "十三", "十四", "十五", "十六", "十七"}
    ''' <summary>
    ''' Indexed like mNums. It holds only ten entries, so boards after the tenth never get a note,
    ''' and the length check below keeps the lookup in range.
    ''' </summary>
    Private mNotes() As String = {"", "填空题和简答题", "单选题", "判断题", "单选的图片题", "判断题带图片", "选择和填空题", "选择题带图片", "选择的图片题", "判断题带图片"}

    Private Sub frmFormCss_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        cmdOK.Text = MSG28
        cmdClose.Text = MSG26
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdClose
        ReadDataFromDB(gstrConnSQL, "SELECT F01,F02 FROM tzForm WHERE FUP='题目显示板' ORDER BY F02", lstCss)
        If Len(mFormCss) > 0 Then lstCss.SelectedItem = mFormCss
        Call MsgBar(Nothing, False)
    End Sub

    Private Sub lstCss_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstCss.SelectedIndexChanged
        On Error Resume Next
        Dim css As String = lstCss.Text, i As Integer, strFile As String
        ' Tag keeps the plain board name for cmdOK and the caller, while Text may gain the note
        ' after it.
        lblNote.Tag = css
        lblNote.Text = css
        FP.Image = Nothing
        ' The number is read from the fourth character on. For example, "显题板二" gives "二", so i =
        ' 1, the note is "填空题和简答题" and the preview is fp2.gif.
        i = Array.IndexOf(mNums, Mid(css, 4))
        If i < 0 Then Exit Sub
        If i < mNotes.Length AndAlso Len(mNotes(i)) > 0 Then lblNote.Text = css & "：" & mNotes(i)
        ' Boards 十六 and 十七 (i = 15 and 16) fall back to fp1.gif.
        If i >= 15 Then i = 0
        strFile = gstrAppPath & "\images\forms\fp" & (i + 1) & ".gif"
        If System.IO.File.Exists(strFile) Then FP.Image = Image.FromFile(strFile)
    End Sub

    Private Sub lstCss_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstCss.DoubleClick
        cmdOK.PerformClick()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' The `& ""` turns a Nothing tag into an empty string, so OK is refused until an item has
        ' been selected.
        If Len(lblNote.Tag & "") = 0 Then
            ShowMsgEIN("请选择一种显示样式。")
            Exit Sub
        End If
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

End Class
