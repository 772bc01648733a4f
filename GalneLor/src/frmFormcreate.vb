' 创建选题板界面: makes the question board of project mProject, a screen of type 04 under 活动项目 with a title and
' one button per question (misGroupt = 0: the question label F03) or per question group (misGroupt = 1: F00).
' A project without questions first gets N1 placeholder questions, as frmMproject's CreateTQ makes them.
Public Class frmFormcreate

    Public Shared mProject As String
    Public Shared misGroupt As Integer

    Private Sub frmFormcreate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Dim n As Integer = ReadButtons().Count
        cmdOK.Text = MSG28
        cmdClose.Text = MSG26
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdClose
        lblProject.Text = "活动项目：" & mProject
        If n > 0 Then
            lblNote.Text = "此项目有" & n & IIf(misGroupt = 1, "个题组", "道题目") & "，每个生成一个选题按钮。"
            N1.Enabled = False
            N1.Value = n
        Else
            lblNote.Text = "此项目还没有题目，先按题目数量生成题目，再生成选题按钮。"
            N1.Value = Math.Max(1, Val(frmFormset.GetRows("SELECT A05 FROM tzProject WHERE A02=?", 1, mProject)(0)(0) & ""))
        End If
        Call MsgBar(Nothing, False)
    End Sub

    ' The button texts: the labels of the project's questions, or its distinct groups, in order.
    Private Function ReadButtons() As ArrayList
        Dim list As New ArrayList, r() As Object, strSQL As String
        If misGroupt = 1 Then
            strSQL = "SELECT DISTINCT F00 FROM tzSubject WHERE F02=? ORDER BY F00"
        Else
            strSQL = "SELECT F03,FID FROM tzSubject WHERE F02=? ORDER BY FID"
        End If
        For Each r In frmFormset.GetRows(strSQL, 1, mProject)
            If Len(r(0) & "") > 0 Then list.Add(r(0) & "")
        Next
        Return list
    End Function

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim i, cols, w, h As Integer, strUser As String = gJoinName & "", strNow As String = CStr(Now)
        Dim list As ArrayList
        If Len(mProject & "") = 0 Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        If frmFormset.GetRows("SELECT ID FROM tzForm WHERE F01=?", 1, mProject).Count > 0 Then
            If Not ShowMsgQ("此项目已有界面，重新创建会删除原界面，继续吗？") Then Exit Sub
            frmFormset.RunSQL("DELETE FROM tzForm WHERE F01=?", mProject)
            frmFormset.RunSQL("DELETE FROM tzFormz1 WHERE AID=?", mProject)
        End If
        list = ReadButtons()
        If list.Count = 0 Then
            For i = 1 To CInt(N1.Value)
                frmFormset.RunSQL("INSERT INTO tzSubject (FID,F00,F01,F02,F03,F04,F05,F06,F07,F08,LEuser,LEtime) VALUES (?,?,?,?,?,?,?,?,?,?,?,?)", _
                    i, CStr(i), "第" & i & "题", mProject, CStr(i), "4-问答题", "显题板二", "第" & i & "题内容", "0-文本", "第" & i & "题答案", strUser, strNow)
            Next
            list = ReadButtons()
        End If
        ' The board takes the project's place (A03) among the screens of 活动项目.
        Dim intOrder As Integer, rows As List(Of Object()) = frmFormset.GetRows("SELECT A03 FROM tzProject WHERE A02=?", 1, mProject)
        If rows.Count > 0 Then intOrder = Val(rows(0)(0) & "")
        If Not frmFormset.RunSQL("INSERT INTO tzForm (F01,FUP,FTY,F02,F03,F04,F05,F06,F07,LEuser,LEtime) VALUES (?,?,?,?,?,?,?,?,?,?,?)", _
            mProject, "活动项目", "04-选题板", intOrder, "1-图片", "255,0,23,56", "&App&\images\back\" & gBackCss & "\back2.gif", "", 3, strUser, strNow) Then
            ShowMsgEIN(MSG8)
            Exit Sub
        End If
        cols = CInt(N2.Value) : w = CInt(N3.Value) : h = CInt(N4.Value)
        Const strIns As String = "INSERT INTO tzFormz1 (AID,A01,A02,A03,F01,F02,F03,F04,F05,F06,F07,F08,F09,P06,W01,W02,W03,W04,LEuser,LEtime) VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
        frmFormset.RunSQL(strIns, mProject, "title", "01-标签", mProject, "黑体", 36, "255,255,255,0", 1, 0, 0, 0, "1-中", "1-中", "0,23,56,78", 30, 40, cols * (w + 20) - 20, 60, strUser, strNow)
        ' Buttons fill rows of cols from the top left, 20 apart; W01 is the top and W02 the left.
        For i = 0 To list.Count - 1
            frmFormset.RunSQL(strIns, mProject, "ti" & (i + 1), "03-按钮", list(i), "黑体", CInt(N5.Value), "255,255,255,255", 1, 0, 0, 0, "1-中", "1-中", "255,0,64,128", _
                120 + (i \ cols) * (h + 20), 40 + (i Mod cols) * (w + 20), w, h, strUser, strNow)
        Next
        Cursor.Current = Cursors.Default
        ShowMsgIN("成功创建-" & mProject & "选题板界面。")
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

End Class
