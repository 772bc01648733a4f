''' <summary>
''' A confirmation dialog that resets the stored results of a contest activity. On load, it fills
''' the checklist CXM from column A02 of tzProject and checks every entry. On OK, it turns the
''' checked entries into a quoted SQL IN list. It deletes the score and total rows for those entries
''' and clears the matching tzSubject selection flags. If C2 or C1 is ticked, it also clears the
''' award list or the draw-order data. It always resets tzMsystem. Each step moves the progress bar
''' PB forward and writes a line to lstStau.
''' </summary>
Public Class frmMnew
    Private Sub frmMnew_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' Any error while filling the list is skipped, so the form still opens, possibly with an
        ' empty list.
        ReadToCheckBox(gstrConnSQL, "SELECT A02 FROM tzProject", CXM)
        If CXM.Items.Count > 0 Then
            For i As Integer = 0 To CXM.Items.Count - 1
                CXM.SetItemChecked(i, True)
            Next
        End If
        cmdOK.Text = MSG28
        cmdClose.Text = MSG26

        ' With these two settings, Enter triggers cmdOK and Esc triggers cmdClose.
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdClose
        MsgBar(Nothing, False) '状态行信息设定
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' Setting DialogResult closes a form shown with ShowDialog and reports Cancel to the
        ' caller.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' With Resume Next, a failed statement is skipped, so later steps still run; a failed step
        ' sets blnErr, and the final message then reports the failure.
        On Error Resume Next
        If Not ShowMsgQ("初始化活动过程将会清空活动过程中产生的重要数据，不可恢复。继续吗？") Then Exit Sub
        ' intMax becomes PB.Maximum at the step after the If block: 9 when entries are checked, 4
        ' otherwise.
        Dim intMax As Integer = 9
        Dim strSQL As String
        Dim strTemp As String = "'"
        Dim i As Integer
        Dim blnErr As Boolean = False
        ' Each entry is wrapped as 'x', with embedded quotes doubled. For checked A and B, strTemp
        ' grows from ' to 'A','B',
        For i = 0 To CXM.CheckedItems.Count - 1
            strTemp = strTemp + (Replace(CStr(CXM.CheckedItems(i)), "'", "''") & "','")
        Next
        ' With nothing checked, strTemp is just ' (length 1), so every per-entry step is skipped.
        ' Otherwise the trailing ,' is trimmed, giving 'A','B'.
        If Len(strTemp) > 2 Then
            strTemp = Strings.Left(strTemp, Len(strTemp) - 2)

            '初始化评委评分表
            GetStatusByList(lstStau, "正在初始化评委评分表...")

            strSQL = "delete from tzRdetailz1 where F01 IN (" & strTemp & ")"
            If Not UpdateData(gstrConnSQL, strSQL) Then blnErr = True

            strSQL = "delete from tzRdetailz1z1 where F01 IN (" & strTemp & ")"
            If Not UpdateData(gstrConnSQL, strSQL) Then blnErr = True

            If PB.Value < intMax + 1 Then PB.Value += 1
            GetStatusByList(lstStau, "评委评分表初始化完成.")

            '初始化成绩明细表
            GetStatusByList(lstStau, "正在初始化成绩明细表...")
            strSQL = "delete from tzRdetail where F01 IN (" & strTemp & ")"
            If Not UpdateData(gstrConnSQL, strSQL) Then blnErr = True

            If PB.Value < intMax + 1 Then PB.Value += 1
            GetStatusByList(lstStau, "成绩明细表初始化完成.")

            '初始化个人表
            GetStatusByList(lstStau, "正在初始化个人成绩汇总表...")
            strSQL = "delete from tzRtotal_P where F02 IN (" & strTemp & ")"
            If Not UpdateData(gstrConnSQL, strSQL) Then blnErr = True
            ' These two fixed F02 labels are removed whenever any entry is checked, whatever the
            ' selection.
            strSQL = "delete from tzRtotal_P where F02 IN ('基础分','总成绩')"
            If Not UpdateData(gstrConnSQL, strSQL) Then blnErr = True

            If PB.Value < intMax + 1 Then PB.Value += 1
            GetStatusByList(lstStau, "个人成绩汇总表初始化完成.")

            '初始化团体表
            GetStatusByList(lstStau, "正在初始化团体成绩汇总表...")
            strSQL = "delete from tzRtotal_O where F02 IN (" & strTemp & ")"
            If Not UpdateData(gstrConnSQL, strSQL) Then blnErr = True

            strSQL = "delete from tzRtotal_O where F02 IN ('基础分','总成绩')"
            If Not UpdateData(gstrConnSQL, strSQL) Then blnErr = True

            If PB.Value < intMax + 1 Then PB.Value += 1
            GetStatusByList(lstStau, "团体成绩汇总表初始化完成.")

            '更新tzSubject表
            GetStatusByList(lstStau, "正在初始化题库题目选中状态...")
            strSQL = "UPDATE tzSubject SET F11='0',F12='0',F13='' where F02 IN (" & strTemp & ")"
            If Not UpdateData(gstrConnSQL, strSQL) Then blnErr = True

            ' This fixed subject is reset along with the checked entries, but only when at least
            ' one entry is checked.
            strSQL = "UPDATE tzSubject SET F11='0',F12='0',F13='' where F02='撞大运'"
            If Not UpdateData(gstrConnSQL, strSQL) Then blnErr = True
            If PB.Value < intMax + 1 Then PB.Value += 1
            GetStatusByList(lstStau, "题库题目选中状态初始化完成.")
        Else
            intMax = 4
        End If
        PB.Maximum = intMax
        If C2.Checked Then
            '初始化抽奖名单
            GetStatusByList(lstStau, "正在初始化抽奖名单...")
            strSQL = "UPDATE tzMaward SET F05='',F06='',F07=''"
            If Not UpdateData(gstrConnSQL, strSQL) Then blnErr = True

            If PB.Value < intMax + 1 Then PB.Value += 1
            GetStatusByList(lstStau, "抽奖名单初始化完成.")
        End If
        If C1.Checked Then
            '初始化排号抽签数据
            GetStatusByList(lstStau, "正在初始化排号抽签数据...")
            ' Deletes the whole draw-order table for every item, not just the checked ones.
            strSQL = "DELETE FROM tzMsort"
            If Not UpdateData(gstrConnSQL, strSQL) Then blnErr = True
            strSQL = "UPDATE tzMuser SET F08='0'"
            If Not UpdateData(gstrConnSQL, strSQL) Then blnErr = True
            If PB.Value < intMax + 1 Then PB.Value += 1
            GetStatusByList(lstStau, "排号抽签数据初始化完成.")
        End If

        '初始化系统参数
        GetStatusByList(lstStau, "正在初始化系统参数...")
        ' The system parameters are reset on every run, even when no entry is checked and neither
        ' option is ticked.
        strSQL = "UPDATE tzMsystem SET SelUser='',SelTi='',SelProject='',Start='0',DTiType='',JFType='',SSGB='0'"
        If Not UpdateData(gstrConnSQL, strSQL) Then blnErr = True
        If PB.Value < intMax + 1 Then PB.Value += 1
        GetStatusByList(lstStau, "系统参数初始化完成.")


        GetStatusByList(lstStau, IIf(blnErr, "活动初始化过程未能全部完成.", "活动初始化过程全部完成."))

        ' The bar is cleared only after the final status line, so it stays full until the run is
        ' finished.
        PB.Value = 0

        gSumResultData()
        ' The choice between error and information box depends only on blnErr. So any failed
        ' UpdateData call reports partial completion and asks the user to retry.
        If blnErr Then ShowMsgEIN("活动初始化过程未能全部完成，部分数据未能初始化，请重试。") Else ShowMsgIN("活动初始化过程完成。")
    End Sub

End Class
