Partial Public Class frmMproject
    Inherits System.Windows.Forms.Form

    Private Sub CreateTQ(ByVal strProject As String)
        Dim strCon, strSQL, strType, strStyle, strAnswer, strName As String
        Dim intCount, i1 As Integer
        ' T13 holds how many questions the bank should have; CInt fails on empty or non-numeric
        ' text.
        intCount = CInt(T13.Text)
        strType = "4-问答题"
        strStyle = "显题板二"
        ' Only question numbers missing for this project are inserted, so a rerun keeps existing
        ' questions. For example, with T13 = 5 and questions 1 and 3 already present, rows 2, 4
        ' and 5 are added.
        For i1 = 1 To intCount '循环读取记录
            strSQL = "select ID from tzSubject where F02='" & SqlText(strProject) & "' AND FID=" & i1
            If ReadDataCount(gstrConnSQL, strSQL) = 0 Then
                ' Each new question gets numbered placeholder text for its name, content and
                ' answer, which is edited later.
                strName = "第" & i1 & "题"
                strCon = "第" & i1 & "题内容"
                strAnswer = "第" & i1 & "题答案"
                If strType = "2-判断题" Then
                    ' True/false rows also fill option columns A and B and use style 显题板四 instead
                    ' of strStyle.
                    strSQL = "INSERT INTO tzSubject (FID,F01,F02,F03,F04,F05,F06,F07,F08,A,B,LEuser,LEtime) VALUES (" & i1 & ",'" & strName & "','" & SqlText(strProject) & "','" & i1 & "','2-判断题','显题板四','" & strCon & "','0-文本','" & strAnswer & "','A、对','B、错','" & SqlText(gJoinName) & "','" & Now & "')"
                Else
                    strSQL = "INSERT INTO tzSubject (FID,F01,F02,F03,F04,F05,F06,F07,F08,LEuser,LEtime) VALUES (" & i1 & ",'" & strName & "','" & SqlText(strProject) & "','" & i1 & "','" & strType & "','" & strStyle & "','" & strCon & "','0-文本','" & strAnswer & "','" & SqlText(gJoinName) & "','" & Now & "')"
                End If
                Call UpdateData(gstrConnSQL, strSQL)
            End If
        Next
    End Sub

    Private Sub btCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCreate.Click
        ' Any exception in this handler or in the procedures it calls goes to ErrCreate.
        On Error GoTo ErrCreate
        Dim strProject, strA04, strChoice, strSQL As String
        Dim intOrder As Integer
        Dim m_Form As frmFormcreate
        strA04 = C11.Text
        ' An empty mode combo counts as mode "1".
        If Len(strA04) = 0 Then strA04 = "1-主持人打分"
        strProject = T12.Text
        strSQL = "select ID from tzForm where F01='" & SqlText(strProject) & "'"
        ' A project already has a design when tzForm holds a row for it. Confirming deletes that
        ' row, its tzFormz1 rows and its question bank, all keyed by project name; declining
        ' leaves everything unchanged.
        If ReadDataCount(gstrConnSQL, strSQL) > 0 Then
            If ShowMsgQ("此项目已设计了界面，重新设计会删除界面和题库，继续吗？") Then
                Call UpdateData(gstrConnSQL, "delete from tzForm where F01='" & SqlText(strProject) & "'")
                Call UpdateData(gstrConnSQL, "delete from tzFormz1 where AID='" & SqlText(strProject) & "'")
                Call UpdateData(gstrConnSQL, "delete from tzSubject where F02='" & SqlText(strProject) & "'")
            Else
                Exit Sub
            End If
        End If
        strChoice = C31.Text
        ' Without a layout choice nothing is created, even when the old design was just deleted
        ' above.
        If Len(strChoice) = 0 Then Exit Sub
        ' For any choice not starting with "9", modes 3 to 6 override the choice and build a
        ' voting board. For example, choice "1" with mode "4" gives 19-投票板, not 滚动选题. Choice "9"
        ' always skips this check.
        If Microsoft.VisualBasic.Left(strChoice, 1) <> "9" Then
            strA04 = Microsoft.VisualBasic.Left(strA04, 1)
            If strA04 = "3" Or strA04 = "4" Or strA04 = "5" Or strA04 = "6" Then
                ' The project name is stored in mProject before CreateGB2 runs.
                mProject = strProject
                intOrder = CInt(N11.Value)
                strSQL = "INSERT INTO tzForm (F01,FUP,FTY,F02,F03,F05,F06,F07,LEuser,LEtime) VALUES ('" & SqlText(strProject) & "','活动项目','19-投票板'," & intOrder & ",'1-图片','&App&\images\back\" & SqlText(gBackCss) & "\back2.gif','',3,'" & SqlText(gJoinName) & "','" & Now & "')"
                If UpdateData(gstrConnSQL, strSQL) Then
                    Call CreateGB2()
                    ShowMsgIN("成功创建-" & strProject & "投票界面。")
                End If
                ' The cursor is restored and the handler exits so the Select below is never
                ' reached.
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
        End If
        ' The layout is chosen by the first character of the choice text.
        Select Case Microsoft.VisualBasic.Left(strChoice, 1)
            Case "1"
                intOrder = CInt(N11.Value)
                strSQL = "INSERT INTO tzForm (F01,FUP,FTY,F02,F03,F05,F06,F07,LEuser,LEtime) VALUES ('" & SqlText(strProject) & "','活动项目','06-滚动选题'," & intOrder & ",'1-图片','&App&\images\back\" & SqlText(gBackCss) & "\back2.gif','',3,'" & SqlText(gJoinName) & "','" & Now & "')"
                ' Questions are only seeded after the tzForm row is inserted successfully.
                If UpdateData(gstrConnSQL, strSQL) Then
                    Call CreateTQ(strProject) '添加题库
                    ShowMsgIN("成功创建-" & strProject & "滚动选题界面。")
                End If
            Case "2"
                intOrder = CInt(N11.Value)
                ' The random-draw board differs from case "1" only in its background image and an
                ' added background sound.
                strSQL = "INSERT INTO tzForm (F01,FUP,FTY,F02,F03,F05,F06,F07,LEuser,LEtime) VALUES ('" & SqlText(strProject) & "','活动项目','05-随机抽题'," & intOrder & ",'1-图片','&App&\images\back\" & SqlText(gBackCss) & "\back11.gif','&App&\sound\back\sb06.mp3',3,'" & SqlText(gJoinName) & "','" & Now & "')"
                If UpdateData(gstrConnSQL, strSQL) Then
                    Call CreateTQ(strProject) '添加题库
                    ShowMsgIN("成功创建-" & strProject & "随机抽题板界面。")
                End If
            Case "9"
                intOrder = CInt(N11.Value)
                ' The entrance board sets no F06/F07 values, and its background path does not
                ' depend on gBackCss.
                strSQL = "INSERT INTO tzForm (F01,FUP,FTY,F02,F03,F05,LEuser,LEtime) VALUES ('" & SqlText(strProject) & "','活动项目','18-出场牌'," & intOrder & ",'1-图片','&App&\images\back\back5.gif','" & SqlText(gJoinName) & "','" & Now & "')"
                If UpdateData(gstrConnSQL, strSQL) Then
                    ' Two label rows, xpic and xin, are added with fixed fonts, colours and
                    ' positions in W01 to W04. The results of these inserts are not checked.
                    strSQL = "INSERT INTO tzFormz1 (AID,A01,A02,F01,F02,F03,F04,F05,F08,F09,P06,W01,W02,W03,W04,LEuser,LEtime) VALUES ('" & SqlText(strProject) & "','xpic','01-标签','Tahoma',28,'255,255,255,255',1,1,'0-左','1-中','0,23,56,78',123,62,386,464,'" & SqlText(gJoinName) & "','" & Now & "')"
                    Call UpdateData(gstrConnSQL, strSQL)
                    strSQL = "INSERT INTO tzFormz1 (AID,A01,A02,F01,F02,F03,F04,F05,F08,F09,P06,W01,W02,W03,W04,LEuser,LEtime) VALUES ('" & SqlText(strProject) & "','xin','01-标签','黑体',25,'255,255,255,255',1,0,'0-左','1-中','0,23,56,78',123,461,479,464,'" & SqlText(gJoinName) & "','" & Now & "')"
                    Call UpdateData(gstrConnSQL, strSQL)
                    Call CreateTQ(strProject) '添加题库
                    ShowMsgIN("成功创建-" & strProject & "出场牌界面。")
                End If
            Case "3", "4"
                m_Form = New frmFormcreate
                ' misGroupt is 0 for choices 3 and 4 and 1 for choices 5 to 8.
                frmFormcreate.mProject = strProject
                frmFormcreate.misGroupt = 0
                m_Form.ShowDialog()
                ' The dialog is modal, so it is disposed only after the user closes it.
                m_Form.Dispose()
            Case "5", "6", "7", "8"
                m_Form = New frmFormcreate
                frmFormcreate.mProject = strProject
                frmFormcreate.misGroupt = 1
                m_Form.ShowDialog()
                m_Form.Dispose()
            Case Else
                ' Any other leading character, such as "0", gets a message and no design.
                ShowMsgEIN("此活动项目不需要设计界面。")
        End Select
        Exit Sub
ErrCreate:
        ShowError()
    End Sub

End Class
