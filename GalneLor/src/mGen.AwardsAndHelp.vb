Partial Module mGen

    ''' <summary>
    ''' 个人奖项第n名: the individual award (tzMawardsetup F04 '2-…') whose order F05 is intSort, as
    ''' GetAwardTextOn gives the team one: its title, the contestants whose total (总成绩) position F04 is
    ''' in its list F07 (e.g. "1,2,3"), marked shown, then F02 on its own line. For the award-p[N] labels.
    ''' </summary>
    Public Function GetAwardTextPn(ByVal intSort As Integer) As String
        On Error Resume Next
        Dim F, C As Object()
        Dim strPos As String

        For Each F In gReadRowsP("select F01,F02,F07 from tzMawardsetup WHERE LEFT(F04,1)='2' and F05=?", 3, intSort)
            GetAwardTextPn = GetAwardTextPn & vbCrLf & Trim(F(0) & "") & ": " & vbCrLf
            For Each strPos In Split(Trim(F(2) & ""), ",")
                If IsNumeric(strPos) Then
                    For Each C In gReadRowsP("select ID,FID from tzRtotal_P WHERE F02=? AND F04=?", 2, MSG78, CInt(strPos))
                        GetAwardTextPn = GetAwardTextPn & Trim(C(1) & "") & " "
                        gReadRowsP("UPDATE tzRtotal_P SET F05=1 WHERE ID=?", 0, C(0))
                    Next
                End If
            Next
            GetAwardTextPn = GetAwardTextPn & vbCrLf & Trim(F(1) & "")
        Next
        Return GetAwardTextPn
    End Function

    ''' <summary>
    ''' 帮助文档: shows help\help.txt beside the program in a window of its own, at topic 0 主控台, 1 基础设置,
    ''' 2 活动项目 or 3 界面设计. Without the file it says where the help should be.
    ''' </summary>
    Public Sub gOpenHelp(ByVal intTopic As Integer)
        Dim strFile As String = IO.Path.Combine(IO.Path.Combine(gstrAppPath, "help"), "help.txt")
        Dim strTopic() As String = {"【主控台】", "【基础设置】", "【活动项目】", "【界面设计】"}
        If intTopic < 0 Or intTopic > 3 Then intTopic = 0
        Try
            Dim txtHelp As New TextBox
            txtHelp.Multiline = True : txtHelp.ReadOnly = True : txtHelp.ScrollBars = ScrollBars.Vertical
            txtHelp.Dock = DockStyle.Fill : txtHelp.Text = IO.File.ReadAllText(strFile)
            Dim frmHelp As New Form
            frmHelp.Text = "帮助文档" : frmHelp.Size = New Size(640, 480)
            frmHelp.StartPosition = FormStartPosition.CenterScreen : frmHelp.Controls.Add(txtHelp)
            frmHelp.Show()
            txtHelp.Select(Math.Max(0, txtHelp.Text.IndexOf(strTopic(intTopic))), 0)
            txtHelp.ScrollToCaret()
        Catch ex As Exception
            ShowMsgEIN("无法打开帮助文档：" & strFile)
        End Try
    End Sub

End Module
