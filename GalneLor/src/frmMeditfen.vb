''' <summary>
''' Dialog that records an extra score row for a chosen project and entrant. On load it fills C11
''' from tzProject rows with A09=0 and C12 from tzMuser IDs whose F03 starts with '1'. OK validates
''' input, asks for confirmation, then inserts into tzRdetail.
''' </summary>
Public Class frmMeditfen


    Private Sub frmMeditfen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next

        Call ReadDataFromDBC(gstrConnSQL, "SELECT A02,A03 FROM tzProject WHERE A09=0 ORDER BY A03", C11)
        Call ReadDataFromDBC(gstrConnSQL, "SELECT FID FROM tzMuser WHERE LEFT(F03,1)='1'", C12)


        Me.cmdOK.Text = MSG28
        Me.cmdClose.Text = MSG26

        ' Enter runs OK and Esc runs Close.
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdClose

        Call MsgBar(Nothing, False)
    End Sub


    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        On Error Resume Next
        Dim strSQL As String
        Dim sngFen As Single

        If (Len(C11.Text) = 0 Or Len(C12.Text) = 0) Then
            ShowMsgEIN("竞赛项目或选手编号不能空。")
            Exit Sub
        End If

        ' IsNumeric("") is False, so an empty N11 is rejected here even though N11_Leave allows
        ' it.
        If Not IsNumeric(N11.Text) Then
            Call ShowMsgEIN(MSG12)
            N11.Focus()
            Exit Sub
        End If


        If Not ShowMsgQ("修改成绩后会更此选手的总成绩，真的修改吗？") Then
            Exit Sub
        End If


        sngFen = CSng(N11.Text)
        ' Doubled quotes keep apostrophes in the inputs from ending the SQL literals.
        strSQL = "insert into tzRdetail (FID,F01,F04,F05,LEuser,LEtime) values ('" & Replace(C12.Text, "'", "''") & "','" & Replace(C11.Text, "'", "''") & "','3-额外加分'," & sngFen & ",'" & Replace(gJoinName, "'", "''") & "','" & Now() & "')"

        If UpdateData(gstrConnSQL, strSQL) Then
            ' Totals are recomputed only when gisSumByAddfen is nonzero.
            If gisSumByAddfen <> 0 Then
                Call gSumResultData()
            End If
            Call ShowMsgIN("选手-" & C12.Text & "项目-" & C11.Text & "成绩成功修改。")
        End If

    End Sub

    Private Sub N11_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles N11.Leave
        ' Leaving N11 empty is allowed; only non-empty, non-numeric text pulls focus back.
        If Not IsNumeric(N11.Text) And Len(N11.Text) > 0 Then
            Call ShowMsgEIN(MSG12)
            N11.Focus()
            Exit Sub
        End If
    End Sub
End Class
