''' <summary>
''' Imports rows from the worksheet named Sheet1 of an Excel workbook into one of two database
''' tables. Choosing a file reads that sheet and lists its column captions in lst1. The four buttons
''' move captions into lstSelect, and only those captions are imported. The combo box sets the
''' shared mTableName, which picks both the INSERT target and the caption-to-column mapping in
''' GetField. OK checks the file, target and selection, then rereads the sheet and sends one INSERT
''' per row whose first cell is non-empty, advancing the progress bar and reporting how many inserts
''' succeeded.
''' </summary>
Public Class frmMindata
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds the dialog texts, first as source strings and then overwritten in place with their
    ''' translations; only indices 0 to 2 are used.
    ''' </summary>
    Dim mMsg(3) As String

    Private Sub frmMindata_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        mMsg(0) = "导入数据"
        mMsg(1) = "导入说明"
        mMsg(2) = "可选择部分字段导入，但要注意被忽略的字段是否可空，一般建议全选。"
        Dim intI As Integer
        ' Each string must be translated before it is assigned to the title and labels below.
        For intI = 0 To 2
            mMsg(intI) = mGen.GetLanguage(mMsg(intI))
        Next
        GSetLanguage(Me)
        Me.Text = mMsg(0)
        Lh1.Text = mMsg(1)
        Lh2.Text = mMsg(2)
        With cboTable.Items
            .Clear()
            .Add("导入竞赛题库")
            .Add("导入抽奖名单")
        End With
        ' Items.Clear leaves no selection, so setting SelectedIndex here raises
        ' SelectedIndexChanged, which writes mTableName back; any value other than tzSubject,
        ' empty included, ends as tzMaward.
        If mTableName = "tzSubject" Then
            cboTable.SelectedIndex = 0
        Else
            cboTable.SelectedIndex = 1
        End If
        cmdOK.Text = MSG28
        cmdClose.Text = MSG26
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdClose
        MsgBar(Nothing, False)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        On Error Resume Next
        Dim strTF As String = TF1.Text
        ' Each check ends the handler with a message before any data is read, so an import starts
        ' only with a file, a target and at least one field.
        If Len(strTF) = 0 Then
            ShowMsgEIN("未选择要导出数据的文件。")
            Exit Sub
        End If
        If Len(mTableName) = 0 Then
            ShowMsgEIN("未选择数据导入目标。")
            Exit Sub
        End If
        If lstSelect.Items.Count = 0 Then
            ShowMsgEIN("未选择要导出的字段。")
            Exit Sub
        End If
        OuDataFromExcel(strTF, mTableName)
    End Sub

    Private Sub TF1_EditorButtonClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinEditors.EditorButtonEventArgs) Handles TF1.EditorButtonClick
        Dim OpnDlg As New OpenFileDialog
        Dim strFile As String
        If OpnDlg.ShowDialog() = DialogResult.OK Then
            strFile = OpnDlg.FileName
            If Len(strFile) > 0 Then
                TF1.Text = strFile
                ' The Jet provider with Excel 8.0 properties reads the workbook, and by default it
                ' takes the first sheet row as column captions, which become the list entries.
                Dim strConn As String = "provider=Microsoft.Jet.OLEDB.4.0; data source=" & strFile & "; Extended Properties=Excel 8.0;"
                Dim dsA As New DataSet
                dsA = GetDataFromDB(strConn, "select * from [Sheet1$]")
                ' The lists are reset only when the sheet has data rows, so an empty sheet keeps
                ' the earlier lists.
                If dsA.Tables(0).Rows.Count > 0 Then
                    Dim intC As Integer = dsA.Tables(0).Columns.Count
                    Dim intI As Integer
                    lst1.Items.Clear()
                    lstSelect.Items.Clear()
                    For intI = 0 To intC - 1
                        lst1.Items.Add(dsA.Tables(0).Columns(intI).Caption)
                    Next
                End If
            End If
        End If
        OpnDlg.Dispose()
    End Sub

    ''' <summary>
    ''' Codes 1 and 2 add all or the highlighted captions, skipping ones already present, so each
    ''' caption appears at most once in the column list; codes 3 and 4 remove the highlighted or all
    ''' captions.
    ''' </summary>
    Private Sub moveData(ByVal intBt As Integer)
        On Error Resume Next
        Select Case intBt
            Case 1 '所有
                Dim intI As Integer
                For intI = 0 To lst1.Items.Count - 1
                    If Not lstSelect.Items.Contains(Me.lst1.Items.Item(intI)) Then lstSelect.Items.Add(Me.lst1.Items.Item(intI))
                Next
            Case 2
                Dim intI As Integer
                For intI = 0 To lst1.SelectedItems.Count - 1
                    If Not lstSelect.Items.Contains(Me.lst1.SelectedItems.Item(intI)) Then lstSelect.Items.Add(Me.lst1.SelectedItems.Item(intI))
                Next
            Case 3 '单项
                Dim intI As Integer
                ' Runs backward because each Remove shrinks SelectedItems, and a forward index
                ' would skip entries.
                For intI = lstSelect.SelectedItems.Count - 1 To 0 Step -1
                    lstSelect.Items.Remove(Me.lstSelect.SelectedItems.Item(intI))
                Next
            Case 4 '所有
                lstSelect.Items.Clear()
        End Select
    End Sub

    ''' <summary>
    ''' Maps a sheet caption to a database column for the given table; an unknown caption or table
    ''' gives Nothing.
    ''' </summary>
    Private Function GetField(ByVal strTN As String, ByVal strFC As String) As String
        If strTN = "tzSubject" Then
            Select Case strFC
                Case "题号" : Return "FID"
                Case "组别" : Return "F00"
                Case "主题" : Return "F01"
                Case "竞赛项目" : Return "F02"
                Case "题目标签" : Return "F03"
                Case "题目类型" : Return "F04"
                Case "界面样式" : Return "F05"
                Case "题目内容" : Return "F06"
                Case "题目格式" : Return "F07"
                Case "选项A" : Return "A"
                Case "选项B" : Return "B"
                Case "选项C" : Return "C"
                Case "选项D" : Return "D"
                Case "选项E" : Return "E"
                Case "选项F" : Return "F"
                Case "答案" : Return "F08"
                Case "分值" : Return "F10"
            End Select
        ElseIf strTN = "tzMaward" Then
            Select Case strFC
                Case "证件号" : Return "FID"
                Case "姓名" : Return "F01"
                Case "单位名称" : Return "F02"
                Case "家庭地址" : Return "F03"
                Case "电话号码" : Return "F04"
            End Select
        End If
        Return Nothing
    End Function

    Private Sub OuDataFromExcel(ByVal strEfile As String, ByVal TableName As String)
        On Error Resume Next
        '获取文件结构，设定TABLE，每个表的文件都有一个固定的格式
        Dim strConn As String = "provider=Microsoft.Jet.OLEDB.4.0; data source=" & strEfile & "; Extended Properties=Excel 8.0;"
        Dim dsA As New DataSet
        dsA = GetDataFromDB(strConn, "select * from [Sheet1$]")
        Dim strSQL As String
        Dim intC As Integer
        Dim drA As DataRow
        Dim strField As String
        Dim objV As Object
        Dim intI As Integer
        Dim intK As Integer
        Dim strC As String = ""
        Dim strV As String = ""
        Dim strCaption As String
        ' intK starts at 1, so intK - 1 is the number of inserts that succeeded; 10 rows with 3
        ' blank first cells report 7.
        intK = 1
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' The bar maximum is the row count plus one, so 10 rows give 11; it advances only for
        ' imported rows.
        intC = dsA.Tables(0).Rows.Count + 1
        PB.Maximum = intC
        For Each drA In dsA.Tables(0).Rows
            ' A blank or null first cell becomes an empty string here, so the whole row is skipped
            ' and the bar does not move.
            If Len(drA(0) & "") > 0 Then
                strC = ""
                strV = ""
                For intI = 0 To lstSelect.Items.Count - 1
                    strCaption = lstSelect.Items(intI)
                    strField = GetField(mTableName, strCaption)
                    ' Each value is read by its caption and turned into a string, with single
                    ' quotes doubled, so O'Neil is sent as 'O''Neil'.
                    objV = drA(strCaption) & ""
                    strC = strC & strField & ","
                    strV = strV & "'" & Replace(objV, "'", "''") & "',"
                Next
                ' Drops the trailing comma from both lists; two captions mapping to FID and F01
                ' give (FID,F01) VALUES ('7','Li').
                strC = Mid(strC, 1, Len(strC) - 1)
                strV = Mid(strV, 1, Len(strV) - 1)
                strSQL = "INSERT INTO " & TableName & " (" & strC & ") VALUES (" & strV & ")"
                '导入数据
                If UpdateData(gstrConnSQL, strSQL) Then intK = intK + 1
                ' Keeps the bar value from passing its maximum.
                If PB.Value < (intC + 1) Then
                    PB.Value = PB.Value + 1
                End If
            End If
        Next
        PB.Value = 0
        ShowMsgIN("成功导出 " & intK - 1 & " 行数据至目标表中。")
    End Sub

    Private Sub bt1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt1.Click
        moveData(1)
    End Sub

    Private Sub bt2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt2.Click
        moveData(2)
    End Sub

    Private Sub bt3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt3.Click
        moveData(3)
    End Sub

    Private Sub bt4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt4.Click
        moveData(4)
    End Sub

    Private Sub cboTable_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTable.SelectedIndexChanged
        Select Case cboTable.SelectedIndex
            ' The name chosen here is read later by both GetField and the INSERT statement.
            Case 0 : mTableName = "tzSubject"
            Case 1 : mTableName = "tzMaward"
        End Select
    End Sub

End Class
