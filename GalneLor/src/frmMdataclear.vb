''' <summary>
''' Deletes data from the chosen database tables once the operator confirms. The load handler sets
''' the two button captions from mMSG and maps Enter and Escape to them. For each ticked box from C1
''' to C7, the OK handler runs DELETE statements through UpdateData on mGen.gstrConnSQL and steps
''' the progress bar PB after each group or table. Close returns Cancel. The boxes are tested one
''' after another in a fixed order, and none depends on another.
''' </summary>
Public Class frmMdataclear
    Private Sub frmMdataclear_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next

        cmdOK.Text = mMSG.MSG28
        cmdClose.Text = mMSG.MSG26


        ' Pressing Enter reaches cmdOK, which still asks for confirmation before deleting
        ' anything.
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdClose

        MsgBar(Nothing, False)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        ' On a form shown with ShowDialog, setting DialogResult closes it and hands Cancel back to
        ' the caller.
        Me.DialogResult = DialogResult.Cancel

    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' A failed delete is skipped and the remaining ones still run.
        On Error Resume Next

        ' Nothing is deleted unless the operator confirms; declining leaves all data as it was.
        If Not ShowMsgQ("数据初始化过程将会清空所选表的数据，不可恢复。继续吗？") Then
            Exit Sub
        End If

        Dim maxval As Integer
        maxval = 11
        PB.Maximum = maxval

        Dim strSQL As String

        If C1.Checked Then
            ' Project rows are cleared together with their tzForm entries. The second tzForm
            ' delete keeps rows whose F01 is '项目面板', and the bar moves once for all three
            ' statements.
            strSQL = "DELETE FROM tzProject"
            UpdateData(mGen.gstrConnSQL, strSQL)
            '同步删除自定义表单--项目介绍表单
            strSQL = "delete from tzForm where FTY='14-活动项目介绍'"
            UpdateData(mGen.gstrConnSQL, strSQL)
            '同步删除自定义表单--"项目面板/及其他"
            strSQL = "delete from tzForm where FUP='活动项目' AND F01<>'项目面板'"
            UpdateData(mGen.gstrConnSQL, strSQL)
            ' With every box ticked there are 10 steps (six groups plus four score tables), so the
            ' bar never passes its maximum of 11.
            If PB.Value < maxval + 1 Then PB.Value = PB.Value + 1
        End If

        If C2.Checked Then
            strSQL = "DELETE FROM tzMsort"
            UpdateData(mGen.gstrConnSQL, strSQL)
            If PB.Value < maxval + 1 Then PB.Value = PB.Value + 1
        End If

        If C3.Checked Then
            '删除题库，不删除题库认购情况
            strSQL = "DELETE FROM tzSubject where F02<>'撞大运'"
            UpdateData(mGen.gstrConnSQL, strSQL)
            If PB.Value < maxval + 1 Then PB.Value = PB.Value + 1

        End If

        If C4.Checked Then
            '奖项设置
            strSQL = "DELETE FROM tzMawardsetup"
            UpdateData(mGen.gstrConnSQL, strSQL)
            If PB.Value < maxval + 1 Then PB.Value = PB.Value + 1
        End If

        If C5.Checked Then
            '抽奖名单
            strSQL = "DELETE FROM tzMaward"
            UpdateData(mGen.gstrConnSQL, strSQL)
            If PB.Value < maxval + 1 Then PB.Value = PB.Value + 1
        End If

        If C6.Checked Then
            '用户设置资料
            strSQL = "delete from tzMuser where LEFT(F03,1) IN ('1','2')"
            UpdateData(mGen.gstrConnSQL, strSQL)
            If PB.Value < maxval + 1 Then PB.Value = PB.Value + 1
        End If

        If C7.Checked Then
            '删除评分及成绩
            strSQL = "DELETE FROM tzRdetail"
            UpdateData(mGen.gstrConnSQL, strSQL)
            If PB.Value < maxval + 1 Then PB.Value = PB.Value + 1
            strSQL = "DELETE FROM tzRdetailz1"
            UpdateData(mGen.gstrConnSQL, strSQL)
            If PB.Value < maxval + 1 Then PB.Value = PB.Value + 1
            strSQL = "DELETE FROM tzRtotal_O"
            UpdateData(mGen.gstrConnSQL, strSQL)
            If PB.Value < maxval + 1 Then PB.Value = PB.Value + 1
            strSQL = "DELETE FROM tzRtotal_P"
            UpdateData(mGen.gstrConnSQL, strSQL)
            If PB.Value < maxval + 1 Then PB.Value = PB.Value + 1
        End If

        ' The bar is cleared so a later run starts from zero.
        PB.Value = 0

        ' The message appears even when no box was ticked or a delete failed, because errors are
        ' passed over.
        ShowMsgIN("系统初始化过程完成。")

    End Sub

End Class
