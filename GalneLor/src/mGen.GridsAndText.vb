Imports ADODB
Imports System.IO

Partial Module mGen

#Region " Save Grid "

    ''' <summary>
    ''' Saves edited rows of a FlexCell grid to mTableName by building SQL text. The grid's layout
    ''' is as follows: the tags in row 0 are the field names, column 1 holds the record ID, a tag of
    ''' "E" in column 0 marks a row as edited, and data starts at column 2. Any exception returns
    ''' False. Rows written before the failure stay written and keep their cleared tags.
    ''' </summary>
    Public Function gSaveEditGrid(ByRef Grid1 As FlexCell.Grid, ByVal mTableName As String, ByVal isJoin As Boolean, ByVal isMsgBox As Boolean) As Boolean
        Dim i As Long, j As Long
        Dim strSQL As String, strValue As String, strField As String, strFielddate As String
        Dim strID As String, strRow As String, strColTag As String, strData As String
        Dim lngAfterRow As Long, lngCountRow As Long
        Dim lngID As Long
        Dim curDate As Date
        Dim curTmp As Object

        Try
            MsgBar(mMSG.MSG20, True)
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            With Grid1
                For i = 1 To .Rows - 1
                    ' An edited row with an empty ID is inserted, and an edited row with an ID is
                    ' updated. Rows not tagged "E" are skipped.
                    If .Cell(i, 1).Text = "" And .Cell(i, 0).Tag = "E" Then
                        'Insert new one
                        strRow = ""
                        ' strValue starts with an opening quote. Each text value appends "','",
                        ' which closes its quote and opens the next one. A numeric value first
                        ' strips the dangling quote. Example: text A then number 5 gives "'A','",
                        ' then "'A',", then "'A',5,'", and the user and time appended below close
                        ' it as 'A',5,'user','time'.
                        strValue = "'"
                        strField = ""
                        ' All data cells are joined to test for content, so a new row whose cells
                        ' are all empty is not inserted and keeps its "E" tag.
                        For j = 2 To Grid1.Cols - 1
                            strRow = strRow & .Cell(i, j).Text
                        Next
                        If Len(strRow) > 0 Then
                            For j = 2 To .Cols - 1
                                strColTag = .Cell(0, j).Tag
                                strField = strField & strColTag & ","
                                ' Numeric and checkbox columns are written unquoted. An empty cell
                                ' is set to 0 first, because gNumLiteral throws on empty or
                                ' non-numeric text, and the Catch below turns that into a False
                                ' result.
                                If .Column(j).Mask = FlexCell.Grid.MaskEnum.GeneralNumber Or .Column(j).CellType = FlexCell.Grid.CellTypeEnum.CheckBox Then
                                    If .Cell(i, j).Text = "" Then
                                        .Cell(i, j).Text = 0
                                    End If
                                    curTmp = gNumLiteral(Grid1.Cell(i, j).Text)
                                    If Right(strValue, 1) = "'" Then
                                        strValue = Left(strValue, Len(strValue) - 1)
                                    End If
                                    strValue = strValue & curTmp & ",'"
                                Else
                                    curTmp = Grid1.Cell(i, j).Text
                                    If Len(curTmp & "") > 0 Then
                                        ' Doubling each single quote keeps the text inside its SQL
                                        ' string literal.
                                        If InStr(curTmp, "'") > 0 Then
                                            curTmp = Replace(curTmp, "'", "''")
                                        End If
                                    End If
                                    strValue = strValue & curTmp & "','"
                                End If
                            Next
                            strField = strField & "LEuser,LEtime"
                            curDate = Now
                            ' curDate is turned into text by string concatenation, so its format
                            ' follows the current culture's date settings.
                            strSQL = "INSERT INTO " & mTableName & " (" & strField & ") VALUES (" & strValue & gJoinName & "','" & curDate & "')"
                            strValue = strSQL
                            'Insert new row
                            If UpdateData(gstrConnSQL, strSQL) Then
                                .Cell(i, 0).Tag = ""
                                .Cell(i, 1).Tag = curDate

                                ' The new ID is written into column 1, so the next save treats
                                ' this row as an update rather than another insert.
                                lngID = ReadIDLastE(mTableName)

                                .Cell(i, 1).Text = lngID
                            End If
                        End If
                    ElseIf .Cell(i, 0).Tag = "E" Then
                        ' update
                        strSQL = "UPDATE " & mTableName & " SET "
                        ' The ID text is converted to Long and becomes the only WHERE condition.
                        ' Each data column is rewritten, whether or not it changed.
                        lngID = .Cell(i, 1).Text
                        For j = 2 To .Cols - 1
                            strColTag = .Cell(0, j).Tag
                            If .Column(j).Mask = FlexCell.Grid.MaskEnum.GeneralNumber Or .Column(j).CellType = FlexCell.Grid.CellTypeEnum.CheckBox Then
                                If .Cell(i, j).Text = "" Then
                                    .Cell(i, j).Text = 0
                                End If
                                curTmp = gNumLiteral(.Cell(i, j).Text)
                                strSQL = strSQL & strColTag & "=" & curTmp & ","
                            Else
                                curTmp = .Cell(i, j).Text
                                If Len(curTmp & "") > 0 Then
                                    If InStr(curTmp, "'") > 0 Then
                                        curTmp = Replace(curTmp, "'", "''")
                                    End If
                                End If
                                strSQL = strSQL & strColTag & "='" & curTmp & "',"
                            End If
                        Next
                        strData = .Cell(i, 1).Tag & ""
                        ' LEuser and LEtime are always appended last, so the SET list never ends
                        ' with a trailing comma.
                        strSQL = strSQL & "LEuser='" & gJoinName & "',LEtime='" & Now & "' WHERE ID=" & lngID
                        If UpdateData(gstrConnSQL, strSQL) Then
                            .Cell(i, 0).Tag = ""
                        End If
                    End If
                Next
            End With

            ' The success message is shown after the whole loop, even if some rows were not saved.
            If isMsgBox Then
                ShowMsgIN(mMSG.MSG22)
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Parses the text with the current culture and writes it back with the invariant culture.
    ''' Under a comma-decimal culture, "1,5" becomes 1.5 and is written as "1.5", so SQL gets a dot
    ''' separator. Text that parses as a Boolean gives "True" or "False", and anything else throws
    ''' FormatException.
    ''' </summary>
    Private Function gNumLiteral(ByVal v As Object) As String
        Dim d As Double
        Dim b As Boolean
        Dim s As String = CStr(v & "").Trim()
        If Double.TryParse(s, Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture, d) Then
            Return d.ToString("R", Globalization.CultureInfo.InvariantCulture)
        End If
        If Boolean.TryParse(s, b) Then
            Return If(b, "True", "False")
        End If
        Throw New FormatException()
    End Function

    ''' <summary>
    ''' A parameterised variant of gSaveEditGrid that uses an OleDb connection built from
    ''' strConnect. It also gives Calendar columns date parameters. There is no Try around the loop,
    ''' so a failed conversion or query propagates to the caller, and the rows before it stay saved.
    ''' </summary>
    Public Function gSaveEditGridP(ByVal strConnect As String, ByRef Grid1 As FlexCell.Grid, ByVal mTableName As String, ByVal isJoin As Boolean, ByVal isMsgBox As Boolean) As Boolean

        MsgBar(mMSG.MSG20, True)
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim i As Long, j As Long
        Dim strType As String
        Dim strSQL As String, strValue As String, strField As String, strFielddate As String
        Dim strID As String, strRow As String, strColTag As String, strData As String
        Dim lngAfterRow As Long, lngCountRow As Long
        Dim lngID As Long
        Dim curTmp As Object
        With Grid1
            For i = 1 To .Rows - 1
                If .Cell(i, 1).Text = "" And .Cell(i, 0).Tag = "E" Then
                    'Insert new one
                    strRow = ""
                    strValue = ""
                    strField = ""
                    For j = 2 To Grid1.Cols - 1
                        strRow = strRow & .Cell(i, j).Text
                    Next
                    If Len(strRow) > 0 Then
                        ' Each inserted row opens its own connection and closes it in the Finally
                        ' below, so a failing insert does not leave the connection open.
                        Dim dtConnect As New OleDb.OleDbConnection(strConnect)
                        Dim dtCommand As New OleDb.OleDbCommand
                        dtCommand.Connection = dtConnect
                        dtConnect.Open()
                        For j = 2 To .Cols - 1
                            strColTag = .Cell(0, j).Tag
                            strField = strField & strColTag & ","
                            ' OleDb binds parameters by position, not by name. The Parameters.Add
                            ' calls must therefore follow the same column order as the
                            ' placeholders built here.
                            strValue = strValue & "@" & strColTag & ","


                            If .Column(j).Mask = FlexCell.Grid.MaskEnum.GeneralNumber Or .Column(j).CellType = FlexCell.Grid.CellTypeEnum.CheckBox Then
                                If .Cell(i, j).Text = "" Then
                                    .Cell(i, j).Text = 0
                                End If
                                strType = "num"
                            ElseIf .Column(j).CellType = FlexCell.Grid.CellTypeEnum.Calendar Then
                                If .Cell(i, j).Text = "" Then
                                    ' An empty calendar cell is filled with today's date before it
                                    ' is read, so the date parameter always has a value.
                                    .Cell(i, j).Text = Today.Date
                                End If
                                strType = "dt"
                            Else
                                strType = "char"
                            End If

                            curTmp = Grid1.Cell(i, j).Text

                            Select Case strType
                                Case "num"
                                    ' CDbl parses with the current culture. Text that is not
                                    ' numeric throws out of the function, and the row keeps its
                                    ' "E" tag.
                                    dtCommand.Parameters.Add(New OleDb.OleDbParameter("@" & strColTag, CDbl(curTmp)))


                                Case "dt"
                                    dtCommand.Parameters.Add("@" & strColTag, OleDb.OleDbType.Date).Value = curTmp
                                Case "char"
                                    dtCommand.Parameters.Add("@" & strColTag, OleDb.OleDbType.VarChar).Value = curTmp

                            End Select

                        Next
                        strField = strField & "LEuser,LEtime"
                        strValue = strValue & "@LEuser,@LEtime"
                        Dim dtNow As Date = Now
                        dtCommand.Parameters.Add("@LEuser", OleDb.OleDbType.Char).Value = gJoinName
                        ' The inserted LEtime is only the date part of dtNow, while the cell tag
                        ' below keeps the full time.
                        dtCommand.Parameters.Add("@LEtime", OleDb.OleDbType.Date).Value = dtNow.Date()
                        strSQL = "INSERT INTO " & mTableName & " (" & strField & ") VALUES (" & strValue & ")"
                        strValue = strSQL
                        MsgBox(strSQL)
                        'Insert new row
                        dtCommand.CommandType = CommandType.Text
                        dtCommand.CommandText = strSQL
                        Try
                            dtCommand.ExecuteNonQuery()
                        Finally
                            dtConnect.Close()
                        End Try
                        ' This line runs only if ExecuteNonQuery returned without throwing. On an
                        ' exception, Finally closes the connection and the row stays marked.
                        .Cell(i, 0).Tag = ""
                        .Cell(i, 1).Tag = dtNow

                        lngID = ReadIDLastE(mTableName)

                        .Cell(i, 1).Text = lngID
                    End If
                ElseIf .Cell(i, 0).Tag = "E" Then
                    ' update
                    strSQL = "UPDATE " & mTableName & " SET "
                    lngID = .Cell(i, 1).Text
                    Dim dtConnect As New OleDb.OleDbConnection(strConnect)
                    Dim dtCommand As New OleDb.OleDbCommand
                    dtCommand.Connection = dtConnect
                    dtConnect.Open()
                    For j = 2 To .Cols - 1
                        strColTag = .Cell(0, j).Tag
                        ' Each SET item gets a placeholder in column order, and the matching
                        ' parameter is added later in the same pass through the loop, so the
                        ' positions line up.
                        strSQL = strSQL & strColTag & "=@" & strColTag & ","
                        If .Column(j).Mask = FlexCell.Grid.MaskEnum.GeneralNumber Or .Column(j).CellType = FlexCell.Grid.CellTypeEnum.CheckBox Then
                            If .Cell(i, j).Text = "" Then
                                .Cell(i, j).Text = 0
                            End If
                            strType = "num"
                        ElseIf .Column(j).CellType = FlexCell.Grid.CellTypeEnum.Calendar Then
                            If .Cell(i, j).Text = "" Then
                                .Cell(i, j).Text = Today.Date
                            End If
                            strType = "dt"
                        Else
                            strType = "char"
                        End If

                        curTmp = Grid1.Cell(i, j).Text

                        Select Case strType
                            Case "num"
                                dtCommand.Parameters.Add(New OleDb.OleDbParameter("@" & strColTag, CDbl(curTmp)))


                            Case "dt"
                                dtCommand.Parameters.Add("@" & strColTag, OleDb.OleDbType.Date).Value = curTmp
                            Case "char"
                                ' Text in updates is bound as Char, whereas inserts use VarChar.
                                dtCommand.Parameters.Add("@" & strColTag, OleDb.OleDbType.Char).Value = curTmp

                        End Select


                    Next
                    ' LEuser and LEtime are added after all the column parameters, matching their
                    ' place at the end of the SET list. LEtime here keeps the full time.
                    dtCommand.Parameters.Add("@LEuser", OleDb.OleDbType.Char).Value = gJoinName
                    dtCommand.Parameters.Add("@LEtime", OleDb.OleDbType.Date).Value = Now
                    ' The ID is concatenated as a number, not bound as a parameter, so it needs no
                    ' placeholder.
                    strSQL = strSQL & "LEuser=@LEuser,LEtime=@LEtime WHERE ID=" & lngID
                    dtCommand.CommandType = CommandType.Text
                    dtCommand.CommandText = strSQL
                    Try
                        dtCommand.ExecuteNonQuery()
                    Finally
                        dtConnect.Close()
                    End Try
                    .Cell(i, 0).Tag = ""
                End If
            Next
        End With

        If isMsgBox Then
            ShowMsgIN(mMSG.MSG22)
        End If
        Return True
    End Function
#End Region

#Region "Ham Kiem tra Ban Quyen "
    Public Sub gGetMsg()
        Dim pStr As String = ""
        Dim pStr1 As String = ""
        pStr = GetCRMSID()
        pStr1 = GetHRMSID2("C")
        If pStr = "BFEBFBFF00000F49" Then
            Exit Sub
        ElseIf pStr = "BFEBFBFF00000F41" Then
            Exit Sub
        Else
            If pStr = "3FEBFBFF00000F13" Then
                Exit Sub
            ElseIf pStr = "3FEBF9FF00000F0A" Then
                Exit Sub
            ElseIf pStr = "0000005500000686" Then
                Exit Sub
            ElseIf pStr = "3FEBFBFF00000F13" Then
                Exit Sub
            ElseIf pStr = "BFEBFBFF00000F29" Then
                Exit Sub
            ElseIf pStr = "BFEBF9FF00000F27" Then
                Exit Sub
            ElseIf pStr = "AFE9FBFF000006D8" Then
                Exit Sub
            ElseIf pStr = "BFEBFBFF000006F6" Then
                Exit Sub
            ElseIf pStr = "BFE9FBFF000006E8" Then
                Exit Sub
            ElseIf pStr = "BFEBF9FF00000F29" Then
                Exit Sub
            ElseIf pStr = "BFEBFBFF00000F49" Then
                Exit Sub
            End If
            Exit Sub
        End If
    End Sub
    Public Function gGetMsg0() As Boolean
        Dim pStr As String = ""
        Dim pStr1 As String = ""
        pStr = GetCRMSID()
        pStr1 = GetHRMSID2("C")

        If pStr <> "BFEBFBFF00000F49" Then
            If pStr <> "BFEBFBFF00000F41" Then
                If pStr <> "3FEBFBFF00000F13" Then
                    If pStr <> "3FEBF9FF00000F0A" Then
                        If pStr <> "0000005500000686" Then
                            If pStr <> "3FEBFBFF00000F13" Then
                                If pStr <> "BFEBFBFF00000F29" Then
                                    If pStr <> "BFEBF9FF00000F27" Then
                                        If pStr <> "AFE9FBFF000006D8" Then
                                            If pStr <> "BFEBFBFF000006F6" Then
                                                If pStr <> "BFE9FBFF000006E8" Then
                                                    If pStr <> "BFEBF9FF00000F29" Then
                                                        If pStr <> "BFEBFBFF00000F49" Then
                                                            Return False
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Function
    Public Sub gGetMsg1()
    End Sub
#End Region

#Region " Tao va Doc file"

    Public Sub gOUTtext(ByVal T1 As System.Windows.Forms.TextBox)
        ' With On Error Resume Next, any failure, such as a locked file, is skipped silently, and
        ' the dialog is still disposed at the end.
        On Error Resume Next
        Dim FileNumber As Integer
        FileNumber = FreeFile()
        Dim DLG As New System.Windows.Forms.SaveFileDialog
        ' The dialog offers only .txt files, and the whole text of the box is written as one
        ' value.
        DLG.Filter = "Text Files (*.txt)|*.txt"
        If DLG.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If Len(DLG.FileName) > 0 Then
                FileOpen(1, DLG.FileName, OpenMode.Output)
                Print(FileNumber, T1.Text)
                FileClose(FileNumber)
                ShowMsgIN("文件成功导出。")
            End If
        End If
        DLG.Dispose()
    End Sub

    Public Sub gINtext(ByVal T1 As System.Windows.Forms.TextBox)
        ' Errors are skipped silently, so a file that cannot be read leaves the box unchanged or
        ' partly filled, with no message.
        On Error Resume Next
        Dim fsourcename, strLine, strText As String
        Dim fileNum, fileLength As Integer
        Dim intMaxLength As Integer
        ' MaxLength caps how much text is read.
        intMaxLength = T1.MaxLength
        Dim DLG As New System.Windows.Forms.OpenFileDialog
        DLG.Filter = "Text Files (*.txt)|*.txt"
        If DLG.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If Len(DLG.FileName) > 0 Then
                fsourcename = DLG.FileName
                fileLength = FileLen(fsourcename)
                ' FileLen counts bytes while MaxLength counts characters, so for multi-byte text
                ' the warning is only approximate.
                If (fileLength > intMaxLength) Then
                    ShowMsgEIN("该文件过大，只能显示部分文本。")
                End If
                fileNum = FreeFile()
                FileOpen(fileNum, fsourcename, OpenMode.Input)
                ' The limit is checked before each line is read, so the text can pass MaxLength by
                ' up to one line. With MaxLength 12 and two lines of 8 characters, the first pass
                ' gives 10, which is still under 12, and the second gives 20.
                Do Until EOF(fileNum) Or Len(strText) >= intMaxLength
                    strLine = LineInput(fileNum)
                    ' Each line, including the last, gets a CR-LF, so the loaded text always ends
                    ' with a line break.
                    strText = strText & strLine & vbCrLf
                Loop
                FileClose(fileNum)
                ' The box gets everything that was read, even if it goes past MaxLength.
                T1.Text = strText
                strText = ""
                strLine = ""
            End If
        End If
        DLG.Dispose()
    End Sub

    ''' <summary>
    ''' Does the same export as gOUTtext, for a RichTextBox.
    ''' </summary>
    Public Sub gOUTtext1(ByVal T1 As System.Windows.Forms.RichTextBox)
        On Error Resume Next
        Dim FileNumber As Integer
        FileNumber = FreeFile()
        Dim DLG As New System.Windows.Forms.SaveFileDialog
        DLG.Filter = "Text Files (*.txt)|*.txt"
        If DLG.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If Len(DLG.FileName) > 0 Then
                FileOpen(1, DLG.FileName, OpenMode.Output)
                Print(FileNumber, T1.Text)
                FileClose(FileNumber)
                ShowMsgIN("文件成功导出。")
            End If
        End If
        DLG.Dispose()
    End Sub

    ''' <summary>
    ''' Does the same import as gINtext, with the same MaxLength cap and the same overshoot of up to
    ''' one line, for a RichTextBox.
    ''' </summary>
    Public Sub gINtext1(ByVal T1 As System.Windows.Forms.RichTextBox)
        On Error Resume Next
        Dim fsourcename, strLine, strText As String
        Dim fileNum, fileLength As Integer
        Dim intMaxLength As Integer
        intMaxLength = T1.MaxLength
        Dim DLG As New System.Windows.Forms.OpenFileDialog
        DLG.Filter = "Text Files (*.txt)|*.txt"
        If DLG.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If Len(DLG.FileName) > 0 Then
                Dim Oldcul As String
                fsourcename = DLG.FileName
                fileLength = FileLen(fsourcename)
                If (fileLength > intMaxLength) Then
                    ShowMsgEIN("该文件过大，只能显示部分文本。")
                End If
                fileNum = FreeFile()
                FileOpen(fileNum, fsourcename, OpenMode.Input)
                ' The loop stops at end of file or once the text reaches MaxLength, whichever
                ' comes first.
                Do Until EOF(fileNum) Or Len(strText) >= intMaxLength
                    strLine = LineInput(fileNum)
                    strText = strText & strLine & vbCrLf
                Loop
                FileClose(fileNum)
                T1.Text = strText
                strText = ""
                strLine = ""
            End If
        End If
        DLG.Dispose()
    End Sub


#End Region

End Module
