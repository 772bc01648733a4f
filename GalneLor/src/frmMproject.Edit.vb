' Saves the settings of one activity project and carries a change of its name into the tables that
' refer to it. cmdOK_Click writes every control to one row of mTableName by several UPDATE
' statements keyed by mDataID. It then renames child rows, forms, form objects and subjects from
' the old name held in mProject to the new name in T12. If the project has no form yet, it creates
' one chosen from the first characters of C31 and C11. Grid1 and Grid2 edit the tzProjectz1 and
' tzProjectz2 child rows; a row tagged "E" in column 0 is written by gSaveEditGrid on the next
' save. mProject must keep the old name until the rename statements have run.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports FlexCell
Partial Public Class frmMproject
    Inherits System.Windows.Forms.Form

    '保存数据---------------------------------------------
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        ' Any failing statement is skipped and the steps after it still run, so a failed UPDATE
        ' does not stop the rename or the form creation.
        On Error Resume Next

        Dim I As Integer
        Dim strSQL As String
        Dim strA04 As String
        Dim strProject As String

        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        strA04 = C11.Text
        ' strA04 only chooses the form type further down; the UPDATE below stores C11.Text itself,
        ' even when it is empty.
        If Len(strA04) = 0 Then strA04 = "1-主持人打分"

        '****1 保存数据区1  保存运行控制区************************************
        strSQL = "UPDATE " & mTableName & " SET A01='" & SqlText(T11.Text) & "',A02='" & SqlText(T12.Text) & "',A03=" & N11.Value & ",A04='" & SqlText(C11.Text) & "',A10='" & SqlText(C12.Text) & "',A11='" & SqlText(C13.Text) & "',A05='" & SqlText(T13.Text) & "',A081='" & gReplaceDot(T16.Text) & "' where ID=" & mDataID
        ' Each UPDATE writes one group of controls to the same row, the one whose ID equals
        ' mDataID.
        UpdateData(gstrConnSQL, strSQL)

        ' In VB, CInt(True) is -1 and CInt(False) is 0, so Math.Abs stores a checked box as 1 and
        ' an unchecked one as 0.
        strSQL = "UPDATE " & mTableName & " SET A051=" & N12.Value & ",A052=" & N14.Value & ",A06=" & N13.Value & ",A07='" & gReplaceDot(T15.Text) & "',A08='" & gReplaceDot(T14.Text) & "',A09='" & Math.Abs(CInt(Ch11.Checked)) & "',A061=" & Math.Abs(CInt(Ch13.Checked)) & ",A12=" & Math.Abs(CInt(Ch12.Checked)) & " where ID=" & mDataID
        UpdateData(gstrConnSQL, strSQL)

        '****2 保存数据区2  环节执行条件区************************************
        strSQL = "UPDATE " & mTableName & " SET B01='" & SqlText(C21.Text) & "',B02='" & SqlText(C22.Text) & "',B03=" & N21.Value & ",B04=" & Math.Abs(CInt(Ch21.Checked)) & " where ID=" & mDataID
        UpdateData(gstrConnSQL, strSQL)

        '****3 保存数据区3  抽取比赛对象区****************************************
        strSQL = "UPDATE " & mTableName & " SET C01='" & SqlText(C31.Text) & "',C02=" & Math.Abs(CInt(Ch32.Checked)) & ",C03=" & N32.Value & ",C04=" & N33.Value & ",C05=" & Math.Abs(CInt(Ch31.Checked)) & " where ID=" & mDataID
        UpdateData(gstrConnSQL, strSQL)

        '****4 保存数据区4  设置选题库区************************************
        strSQL = "UPDATE " & mTableName & " SET D01='" & SqlText(C41.Text) & "',D03=" & Math.Abs(CInt(Ch42.Checked)) & ",D04=" & Math.Abs(CInt(Ch43.Checked)) & " where ID=" & mDataID
        UpdateData(gstrConnSQL, strSQL)

        '****5 保存数据区5  结果统计区************************************
        strSQL = "UPDATE " & mTableName & " SET T01=" & Math.Abs(CInt(T01.Checked)) & ",T02=" & Math.Abs(CInt(T02.Checked)) & ",T03='" & SqlText(T03.Text) & "' where ID=" & mDataID
        UpdateData(gstrConnSQL, strSQL)

        '二 保存其他数据*****************************************

        '修改项目后则更改与项目相关的字段值   
        '1 Form标识字段   tzForm:F01
        '2 修改tzForm 的F01表单标识字段
        '3 修改tzFormz1的AID对象标识字段
        '4 修改tzSubject 的F02活动项目字段*********************
        If Grid1.Rows > 1 Then
            With Grid1
                ' Every grid row gets the new project name in column 2 and the "E" tag, so
                ' gSaveEditGrid writes all of them and not only the rows that were edited.
                For I = 1 To Grid1.Rows - 1
                    Grid1.Cell(I, 2).Text = T12.Text
                    '设置修改标记
                    Grid1.Cell(I, 0).Tag = "E"
                Next
                If gSaveEditGrid(Grid1, "tzProjectz1", False, False) Then
                    ' The old name in mProject still matches stored rows here, so this also
                    ' renames any tzProjectz1 rows under the old name.
                    strSQL = "UPDATE tzProjectz1 SET F01='" & SqlText(T12.Text) & "' where F01='" & SqlText(mProject) & "'"
                    UpdateData(gstrConnSQL, strSQL)
                End If
            End With
        End If

        If Grid2.Rows > 1 Then
            With Grid2
                For I = 1 To Grid2.Rows - 1
                    Grid2.Cell(I, 2).Text = T12.Text
                    '设置修改标记
                    Grid2.Cell(I, 0).Tag = "E"
                Next
                ' This does the same as the Grid1 block, for Grid2 and tzProjectz2.
                If gSaveEditGrid(Grid2, "tzProjectz2", False, False) Then
                    strSQL = "UPDATE tzProjectz2 SET F01='" & SqlText(T12.Text) & "' where F01='" & SqlText(mProject) & "'"
                    UpdateData(gstrConnSQL, strSQL)
                End If
            End With
        End If

        ' The project list is reloaded so that it shows the new name, ordered by A03, which is the
        ' order value saved from N11.
        ReadDataFromDBN(gstrConnSQL, "SELECT A02,A03 FROM tzProject ORDER BY A03", lstProject)

        ' This selects the renamed project again in the reloaded list.
        lstProject.SelectedValue = T12.Text

        ShowMsgIN(mMsg(2))

        '修改数据
        strProject = T12.Text
        ' These four UPDATEs need mProject to still hold the old name. mProject is changed only at
        ' the end of the method, or inside the vote branch, which ends the method.
        strSQL = "UPDATE tzForm SET F01='" & SqlText(strProject) & "' WHERE F01='" & SqlText(mProject) & "'"
        UpdateData(gstrConnSQL, strSQL)

        strSQL = "UPDATE tzFormz1 SET AID='" & SqlText(strProject) & "' WHERE AID='" & SqlText(mProject) & "'"
        UpdateData(gstrConnSQL, strSQL)

        ' Under the fixed AID value in this statement, the project name is kept in A03, so those
        ' rows are renamed there as well.
        strSQL = "UPDATE tzFormz1 SET A03='" & SqlText(strProject) & "' WHERE AID='项目面板' AND A03='" & SqlText(mProject) & "'"
        UpdateData(gstrConnSQL, strSQL)

        strSQL = "UPDATE tzSubject SET F02='" & SqlText(strProject) & "' WHERE F02='" & SqlText(mProject) & "'"
        UpdateData(gstrConnSQL, strSQL)

        '判断是否已有界面,没有则创建环节
        Dim m_Form As frmFormcreate  '界面对象
        Dim strChoice As String
        Dim intOrder As Integer
        Dim strGroup As String

        strSQL = "select ID from tzForm where F01='" & SqlText(strProject) & "'"
        ' A form is created only when no tzForm row carries the new project name, so saving again
        ' does not make a second form.
        If ReadDataCount(gstrConnSQL, strSQL) = 0 Then
            '创建环节 
            strChoice = C31.Text
            If Len(strChoice) > 0 Then
                ' A choice starting with "9" always makes the entrance-card form. Any other choice
                ' makes a vote form when the first character of strA04 is 3 to 6. For example, an
                ' empty C11 gives the default "1-…", so the group is "1" and no vote form is made.
                If Strings.Left(strChoice, 1) <> "9" Then
                    strGroup = Strings.Left(strA04, 1)
                    Select Case strGroup
                        Case "3", "4", "5", "6"
                            '创建投票环节
                            mProject = T12.Text
                            ' mProject is set to the new name first, because CreateGB2 uses
                            ' mProject as the AID of the buttons it inserts. F02 takes the same
                            ' order value N11 that was saved as A03.
                            intOrder = CInt(N11.Value)
                            strSQL = "INSERT INTO tzForm (F01,FUP,FTY,F02,F03,F05,F06,F07,LEuser,LEtime) VALUES ('" & SqlText(strProject) & "','活动项目','19-投票板'," & intOrder & ",'1-图片','&App&\images\back\" & gBackCss & "\back2.gif','',3,'" & gJoinName & "','" & Now() & "')"
                            If UpdateData(gstrConnSQL, strSQL) Then
                                CreateGB2()
                                ShowMsgIN("成功创建-" & T12.Text & "投票界面。")
                            End If
                            ' The vote branch restores the cursor itself because Exit Sub skips
                            ' the reset and the mProject assignment at the end of the method.
                            Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                            Exit Sub
                    End Select
                End If

                ' The first character of C31 picks the form type. Both "1" and "2" insert a tzForm
                ' row and then call CreateTQ. "2" also sets a background sound in F06 and uses a
                ' different background image.
                Select Case Strings.Left(strChoice, 1)
                    Case "1"
                        intOrder = CInt(N11.Value)
                        '创建一个轮次的滚动选题环节
                        strSQL = "INSERT INTO tzForm (F01,FUP,FTY,F02,F03,F05,F06,F07,LEuser,LEtime) VALUES ('" & SqlText(strProject) & "','活动项目','06-滚动选题'," & intOrder & ",'1-图片','&App&\images\back\" & gBackCss & "\back2.gif','',3,'" & gJoinName & "','" & Now() & "')"
                        If UpdateData(gstrConnSQL, strSQL) Then
                            CreateTQ(T12.Text)
                            ShowMsgIN("成功创建-" & T12.Text & "滚动选题界面。")
                        End If
                    Case "2"
                        intOrder = CInt(N11.Value)
                        '创建支持多题的随机抽题
                        strSQL = "INSERT INTO tzForm (F01,FUP,FTY,F02,F03,F05,F06,F07,LEuser,LEtime) VALUES ('" & SqlText(strProject) & "','活动项目','05-随机抽题'," & intOrder & ",'1-图片','&App&\images\back\" & gBackCss & "\back11.gif','&App&\sound\back\sb06.mp3',3,'" & gJoinName & "','" & Now() & "')"
                        If UpdateData(gstrConnSQL, strSQL) Then
                            CreateTQ(T12.Text)
                            ShowMsgIN("成功创建-" & T12.Text & "随机抽题板界面。")
                        End If
                    ' The entrance-card form also gets two label objects, xpic and xin, with fixed
                    ' fonts, colours and positions (W01 to W04). They are added only if the form
                    ' insert succeeds.
                    Case "9"
                        intOrder = CInt(N11.Value)
                        strSQL = "INSERT INTO tzForm (F01,FUP,FTY,F02,F03,F05,LEuser,LEtime) VALUES ('" & SqlText(strProject) & "','活动项目','18-出场牌'," & intOrder & ",'1-图片','&App&\images\back\back5.gif','" & gJoinName & "','" & Now() & "')"
                        If UpdateData(gstrConnSQL, strSQL) Then
                            '增加对象 jpg  
                            strSQL = "INSERT INTO tzFormz1 (AID,A01,A02,F01,F02,F03,F04,F05,F08,F09,P06,W01,W02,W03,W04,LEuser,LEtime) VALUES ('" & SqlText(strProject) & "','xpic','01-标签','Tahoma',28,'255,255,255,255',1,1,'0-左','1-中','0,23,56,78',123,62,386,464,'" & gJoinName & "','" & Now() & "')"
                            UpdateData(gstrConnSQL, strSQL)
                            strSQL = "INSERT INTO tzFormz1 (AID,A01,A02,F01,F02,F03,F04,F05,F08,F09,P06,W01,W02,W03,W04,LEuser,LEtime) VALUES ('" & SqlText(strProject) & "','xin','01-标签','黑体',25,'255,255,255,255',1,0,'0-左','1-中','0,23,56,78',123,461,479,464,'" & gJoinName & "','" & Now() & "')"
                            UpdateData(gstrConnSQL, strSQL)
                            CreateTQ(T12.Text)
                            ShowMsgIN("成功创建-" & T12.Text & "出场牌界面。")
                        End If
                    Case "3", "4"
                        '创建九宫格轮次选题板
                        If ShowMsgQ("此活动项目尚未设计选题板界面，现在创建吗？") Then
                            m_Form = New frmFormcreate
                            ' mProject and misGroupt are set through the class name, not through
                            ' m_Form, so they are shared values that the dialog reads. Choices 3
                            ' and 4 pass 0, and choices 5 to 8 pass 1.
                            frmFormcreate.mProject = T12.Text  '设置类静态变量值
                            frmFormcreate.misGroupt = 0             '是否小组抢答
                            ' The dialog is modal, so Dispose runs only after the user closes it.
                            m_Form.ShowDialog()
                            m_Form.Dispose()
                        End If
                    Case "5", "6", "7", "8"
                        '创建九宫格轮次选题板
                        If ShowMsgQ("此活动项目尚未设计选题板界面，现在创建吗？") Then
                            m_Form = New frmFormcreate
                            frmFormcreate.mProject = T12.Text   '设置类静态变量值
                            frmFormcreate.misGroupt = 1          '是否小组抢答
                            m_Form.ShowDialog()
                            m_Form.Dispose()
                        End If

                End Select
            End If
        End If

        ' The new name becomes the reference for the next save and for new grid rows added with
        ' btAdd or btAdd1.
        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        '设置标识
        mProject = T12.Text
    End Sub

    '显示源数据
    Private Sub lstProject_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstProject.SelectedIndexChanged
        ' The first selected item, as text, is passed to ShowData, which fills the controls for
        ' that project.
        ShowData(CStr(lstProject.SelectedItems.Item(0)))
    End Sub

    '切换对象 主窗体目录树改变
    Private Sub C31_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles C31.SelectedIndexChanged
        Dim strChoice As String
        strChoice = C31.Text
        ' btCreate is disabled only when the choice starts with "1". An empty choice leaves the
        ' button as it was, but the tooltip is still set.
        If Len(strChoice) > 0 Then
            If Strings.Left(strChoice, 1) = "1" Then
                btCreate.Enabled = False
            Else
                btCreate.Enabled = True
            End If
        End If
        Tip.SetToolTip(C31, strChoice)
    End Sub

    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        gOpenHelp(2)
    End Sub

    Private Sub btAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btAdd.Click
        ' A new row is allowed only after a project is loaded, because column 2 takes mProject.
        ' The row has no "E" tag here; cmdOK tags every row before it saves.
        On Error Resume Next
        Dim I As Short
        If Len(mProject) = 0 Then
            ShowMsgEIN("未选择活动项目。")
            Exit Sub
        End If
        Grid1.AddItem("", True)
        I = Grid1.Rows - 1
        Grid1.Cell(I, 2).Text = mProject
    End Sub

    Private Sub btDel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btDel.Click
        On Error Resume Next

        ' mROWEND = 0 means only the header row is selected, so the user gets a message and
        ' nothing is deleted.
        If Grid1.Rows = 0 Then Exit Sub

        Dim mROWFirst As Long
        Dim mROWEND As Long
        Dim I As Long
        Dim strSQL As String

        mROWFirst = Grid1.Selection.FirstRow	   '选区首行
        mROWEND = Grid1.Selection.LastRow

        If mROWEND = 0 Then
            ShowMsgEIN(GalneLor.mMSG.MSG16)
            Exit Sub
        End If

        '提示是否删除 
        If ShowMsgQ(GalneLor.mMSG.MSG15) = True Then

            For I = mROWFirst To mROWEND
                ' Column 1 holds the database ID. Each selected row is deleted from the table
                ' first, and the grid rows are removed afterwards in one call.
                strSQL = "DELETE FROM tzProjectz1 WHERE ID=" & CInt(Grid1.Cell(I, 1).Text)
                UpdateData(gstrConnSQL, strSQL)
            Next

            '删除行
            Grid1.Selection.DeleteByRow()
        End If

    End Sub

    ''' <summary>
    ''' Marks an edited row so that gSaveEditGrid includes it in the next save.
    ''' </summary>
    Private Sub Grid1_EditRow(ByVal Sender As System.Object, ByVal e As FlexCell.Grid.EditRowEventArgs) Handles Grid1.EditRow
        '设置行修改标记
        Grid1.Cell(e.Row, 0).Tag = "E"
    End Sub


    ''' <summary>
    ''' This mirrors btAdd_Click, for Grid2.
    ''' </summary>
    Private Sub btAdd1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btAdd1.Click
        On Error Resume Next
        Dim I As Short
        If Len(mProject) = 0 Then
            ShowMsgEIN("未选择活动项目。")
            Exit Sub
        End If
        Grid2.AddItem("", True)
        I = Grid2.Rows - 1
        Grid2.Cell(I, 2).Text = mProject
    End Sub

    Private Sub btDel1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btDel1.Click
        On Error Resume Next

        ' This mirrors btDel_Click, for Grid2 and tzProjectz2.
        If Grid2.Rows = 0 Then Exit Sub

        Dim mROWFirst As Long
        Dim mROWEND As Long
        Dim I As Long
        Dim strSQL As String

        mROWFirst = Grid2.Selection.FirstRow	   '选区首行
        mROWEND = Grid2.Selection.LastRow

        If mROWEND = 0 Then
            ShowMsgEIN(GalneLor.mMSG.MSG16)
            Exit Sub
        End If

        '提示是否删除 
        If ShowMsgQ(GalneLor.mMSG.MSG15) = True Then

            For I = mROWFirst To mROWEND
                strSQL = "DELETE FROM tzProjectz2 WHERE ID=" & CInt(Grid2.Cell(I, 1).Text)
                UpdateData(gstrConnSQL, strSQL)
            Next

            '删除行
            Grid2.Selection.DeleteByRow()
        End If
    End Sub

    '创建所有选手的统计表
    Private Sub btAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btAll.Click
        On Error Resume Next

        Dim strSQL As String
        Dim mData As DataSet  '声明记录集
        Dim mrow As DataRow
        Dim ilngi As Integer
        Dim strFID As String
        With Grid2
            ' Redraw is off while rows are added in bulk. Both the cancel path and the normal end
            ' turn it back on.
            .AutoRedraw = False
            If .Rows > 1 Then
                ' If rows already exist, the user must confirm. Confirming deletes all stored
                ' tzProjectz2 rows of the project and cuts the grid back to its header row;
                ' declining leaves both unchanged.
                If ShowMsgQ("此项目已为选手设置了题目，重新设置会删除原方案。继续吗？") Then
                    '删除全部设置方案
                    strSQL = "DELETE FROM tzProjectz2 WHERE F01='" & SqlText(mProject) & "'"
                    UpdateData(gstrConnSQL, strSQL)
                    .Rows = 1
                Else
                    .AutoRedraw = True
                    Exit Sub
                End If
            End If

            '创建所有选手
            mData = New DataSet
            ' Only users whose F03 starts with '1' get a row.
            strSQL = "select FID from tzMuser where LEFT(F03,1)='1'"
            mData = GetDataFromDB(gstrConnSQL, strSQL)

            If mData.Tables(0).Rows.Count > 0 Then
                For Each mrow In mData.Tables(0).Rows
                    strFID = mrow("FID") & ""
                    ' Each row gets the project in column 2, the user FID in column 3 and "1" in
                    ' column 4. The "E" tag means the rows are stored only when cmdOK saves.
                    .AddItem("", False)
                    ilngi = .Rows - 1
                    .Cell(ilngi, 2).Text = mProject
                    .Cell(ilngi, 3).Text = strFID
                    .Cell(ilngi, 4).Text = "1"
                    .Cell(ilngi, 0).Tag = "E"
                Next
            End If

            .AutoRedraw = True
            .Refresh()
        End With


    End Sub

    Private Sub Grid2_EditRow(ByVal Sender As System.Object, ByVal e As FlexCell.Grid.EditRowEventArgs) Handles Grid2.EditRow
        '设置行修改标记
        Grid2.Cell(e.Row, 0).Tag = "E"
    End Sub

    Private Sub Grid2_ButtonClick(ByVal Sender As System.Object, ByVal e As FlexCell.Grid.ButtonClickEventArgs) Handles Grid2.ButtonClick
        ' Only a button in column 4 opens the selection dialog. The character right after the
        ' first "(" in C31 picks the columns listed, so "abc(0)" gives mType "0".
        On Error Resume Next
        ' 第四列点击选择题目
        Dim mType As String
        Dim intPos As Integer
        Dim dlgSel As frmMdatasel
        Dim strSQL As String
        Dim strChoice As String
        If e.Col = 4 Then
            strChoice = C31.Text
            intPos = InStr(strChoice, "(")
            If intPos > 0 Then
                mType = Mid(strChoice, intPos + 1, 1)
                dlgSel = New frmMdatasel
                '0 按照题目登录时的题组序号抽取题目
                If mType = "0" Then
                    ' Type "0" lists subjects by label and subject number. Any other type lists
                    ' them by group number (F00) first. Both lists are ordered by FID.
                    With dlgSel
                        strSQL = "select F03,FID,F01,F04,F05,F07 from tzSubject WHERE F02='" & SqlText(T12.Text) & "' ORDER BY FID"
                        gLoadLvSelData(.lstSel, strSQL, False, "题目标签", "题号", "主题", "题型", "界面样式", "内容格式")
                    End With
                Else
                    With dlgSel
                        strSQL = "select F00,F03,F01,F04,F05,F07 from tzSubject WHERE F02='" & SqlText(T12.Text) & "' ORDER BY FID"
                        gLoadLvSelData(.lstSel, strSQL, False, "题组号", "题目标签", "主题", "题型", "界面样式", "内容格式")
                    End With
                End If
                dlgSel.ShowDialog()
                ' The dialog returns its choice through gFindSQL. An empty value leaves the active
                ' cell unchanged.
                If Len(gFindSQL) > 0 Then
                    Grid2.ActiveCell.Text = gFindSQL
                End If
                dlgSel.Dispose()
            End If
        End If

    End Sub

    '创建投票界面的选手按钮
    Private Sub CreateGB2()

        ' Inserts a 4 by 4 grid of button pairs for the users whose F03 starts with '1'. Each pair
        ' is a button showing the FID and, below it, a score button named by the FID and showing
        ' "000".
        Dim I As Integer
        Dim mData As New DataSet  '建立结果集
        Dim strSQL As String

        Dim ON01 As String '对象名称
        Dim ON02 As String '对象Text属性值
        Dim strFID As String '选手编号
        Dim ONT1 As Integer '字体大小
        Dim ONW As Integer '对象宽度
        Dim ONH As Integer '对象高度
        Dim ONX As Integer '组合点X
        Dim ONY As Integer '组合点Y

        Dim m_RowCount As Integer '记录数
        Dim J As Integer        '列号
        Dim i_Row As Integer    '行号

        '每行4个选手按钮，最多4行；每个选手按钮下方放一个空白计分按钮
        strSQL = "select FID from tzMuser where LEFT(F03,1)='1'"
        mData = GetDataFromDB(gstrConnSQL, strSQL)

        m_RowCount = mData.Tables(0).Rows.Count
        ' With no users, no objects are inserted.
        If m_RowCount = 0 Then Exit Sub

        I = 0
        For i_Row = 0 To 3
            For J = 0 To 3
                strFID = mData.Tables(0).Rows(I)(0) & ""
                ON01 = "pergb-" & I
                ON02 = strFID
                ONT1 = 35
                ONW = 190
                ONH = 66

                ' i_Row shifts the W01 value and J shifts the W02 value. For i_Row=1 and J=2: W01
                ' = 130 + 1*(20+66)*2 = 302 and W02 = 20 + 2*(20+190) = 440.
                ONX = 130 + i_Row * (20 + ONH) * 2
                ONY = 20 + (J * (20 + ONW))
                strSQL = "INSERT INTO tzFormz1 (AID,A01,A02,A03,F01,F02,F03,F04,F05,F08,F09,P01,P06,W01,W02,W03,W04,LEuser,LEtime) VALUES ('" & SqlText(mProject) & "','" & SqlText(ON01) & "','03-按钮','" & SqlText(ON02) & "','黑体'," & ONT1 & ",'255,255,255,128',0,0,'1-中','1-中','','0,23,56,78'," & ONX & "," & ONY & "," & ONW & "," & ONH & ",'" & gJoinName & "','" & Now() & "')"
                UpdateData(gstrConnSQL, strSQL)

                '空白计分按钮---000
                ON01 = strFID
                ON02 = "000"
                ONT1 = 40
                ONW = 190
                ONH = 66

                ' The score button uses the same W02 value and a W01 value 86 larger. For i_Row=1
                ' that is 216 + 172 = 388.
                ONX = 200 + 16 + (i_Row * (20 + ONH) * 2)
                ONY = 20 + (J * (20 + ONW))
                strSQL = "INSERT INTO tzFormz1 (AID,A01,A02,A03,F01,F02,F03,F04,F05,F08,F09,P01,P06,W01,W02,W03,W04,LEuser,LEtime) VALUES ('" & SqlText(mProject) & "','" & SqlText(ON01) & "','03-按钮','" & SqlText(ON02) & "','DigifaceWide'," & ONT1 & ",'255,255,255,0',0,0,'1-中','1-中','','100,255,0,0'," & ONX & "," & ONY & "," & ONW & "," & ONH & ",'" & gJoinName & "','" & Now() & "')"
                UpdateData(gstrConnSQL, strSQL)

                I = I + 1
                ' After the last user has been written (I = m_RowCount), the method returns.
                If I > m_RowCount - 1 Then Exit Sub
            Next J
        Next
    End Sub

    'SQL文本值中的单引号转义
    Private Function SqlText(ByVal strValue As String) As String
        ' Doubling each single quote keeps the value inside its SQL string literal, so O'Neil is
        ' written as O''Neil.
        Return Replace(strValue, "'", "''")
    End Function

End Class
