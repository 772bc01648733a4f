' Exports data in four ways: a database query or grid to pipe-separated text, a grid to FlexCell,
' Excel, XML or HTML files, and rows of an Excel sheet into a database table. Each export opens a
' SaveFileDialog first, and nothing is written if the user cancels or the chosen name is empty.
' Text output uses the numbered-file routines (FreeFile, FileOpen, Print, PrintLine, FileClose),
' so the file number must be closed on every exit path. Outcomes go to the user through ShowMsgIN
' or ShowMsgEIN, not to the caller, and MsgBar shows progress around the longer exports.
Option Strict Off
Option Explicit On
Imports OleDb
Imports System.Math
Imports VB = Microsoft.VisualBasic
Partial Module mGen

    '功    能：导出库数据至文本文件
    '参 数 列 表：TName表名称,mstrSQL:数据
    Public Sub gOutTableToTxt(ByVal TName As String, ByVal mstrSQL As String)
        ' Writes one header line of padded column titles, then one line per row in which each
        ' value is followed by "|". The data rows are not padded to the header widths.
        Dim mStr As String
        Dim myCount() As Integer
        Dim i As Integer, j As Integer, k As Integer
        Dim intCols As Integer
        Dim lngCount As Long
        Dim FieldName As String
        Dim SqlText As String
        Dim SaveFilex As SaveFileDialog
        Dim dsData As DataSet
        Dim tRow As DataRow
        Try
            ' The file number is taken before the dialog opens, so the Catch block can close it
            ' whatever step failed.
            i = FreeFile()
            SaveFilex = New SaveFileDialog
            SaveFilex.Filter = "Text Files (*.txt)|*.txt"
            If SaveFilex.ShowDialog() = DialogResult.OK Then
                If Len(SaveFilex.FileName) > 0 Then
                    Call MsgBar(mMSG.MSG20, True)
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    FileOpen(i, SaveFilex.FileName, OpenMode.Output)

                    'Array for multicolumn lenght
                    dsData = New System.Data.DataSet
                    dsData.Clear()
                    dsData = GetDataFromDB(gstrConnSQL, mstrSQL)
                    intCols = dsData.Tables(0).Columns.Count
                    ' Holds one header width per query column, indexed the same way as the
                    ' columns.
                    ReDim myCount(intCols - 1)

                    For j = 0 To intCols - 1
                        FieldName = dsData.Tables(0).Columns.Item(j).Caption
                        ' Looks up a display title for this column by table name and field name.
                        ' Single quotes are doubled so a name containing an apostrophe stays
                        ' inside its SQL literal.
                        SqlText = "SELECT F11,F05 FROM tzMtablej WHERE F01='" & Replace(TName, "'", "''") & "' AND F02='" & Replace(FieldName, "'", "''") & "'"
                        ' DataColumn.MaxLength is -1 for columns without a length limit, so the
                        ' width then comes from the title alone.
                        myCount(j) = dsData.Tables(0).Columns.Item(j).MaxLength

                        If GetDataFromDB(gstrConnSQL, SqlText).Tables(0).Rows.Count > 0 Then
                            tRow = GetDataFromDB(gstrConnSQL, SqlText).Tables(0).Rows(0)
                            If myCount(j) < Len(tRow("F11") & "") Then
                                ' The width is the larger of MaxLength and the title length, plus
                                ' one spacer. Example: MaxLength 10 and F11 "Name" give a width of
                                ' 11, so 7 spaces follow the title.
                                myCount(j) = Len(tRow("F11") & "")
                            End If
                            myCount(j) = myCount(j) + 1
                            If myCount(j) - Len(Trim(tRow("F11") & "")) > 0 Then
                                Print(i, tRow("F11") & "" & Space(myCount(j) - Len(Trim(tRow("F11") & ""))))
                            Else
                                Print(i, tRow("F11") & "")
                            End If
                        Else
                            ' With no lookup row, the column caption is the title. Example:
                            ' caption "ID" with MaxLength -1 gives max(-1,2)+1 = 3, so one space
                            ' follows "ID".
                            If myCount(j) < Len(dsData.Tables(0).Columns.Item(j).Caption & "") Then
                                myCount(j) = Len(dsData.Tables(0).Columns.Item(j).Caption & "")
                            End If
                            myCount(j) = myCount(j) + 1
                            If myCount(j) - Len(Trim(dsData.Tables(0).Columns.Item(j).Caption & "")) > 0 Then
                                Print(i, FieldName & Space(myCount(j) - Len(Trim(FieldName))))
                            Else
                                Print(i, FieldName)
                            End If
                        End If
                    Next
                    ' Print writes no line end, so this ends the header line.
                    PrintLine(i, "")
                    If dsData.Tables(0).Rows.Count > 0 Then

                        For Each tRow In dsData.Tables(0).Rows
                            ' Counts every exported row, and the count is reported once the file
                            ' is closed.
                            lngCount = lngCount + 1
                            For j = 0 To intCols - 1
                                ' A DBNull value becomes an empty field, so every line has the
                                ' same number of "|" separators.
                                If Not IsDBNull(tRow(j)) Then
                                    mStr = CStr(tRow(j)) & "|"
                                Else
                                    mStr = "|"
                                End If
                                Print(i, mStr)

                            Next
                            PrintLine(i, "")
                        Next
                    End If
                    FileClose(i)
                    Call ShowMsgIN("共导出" & lngCount & "条记录。")
                End If
            End If

            FileClose(i)
            SaveFilex.Dispose()

            Call MsgBar()
        Catch
            FileClose(i)
            Call ShowMsgEIN("数据导出失败。")
        End Try
    End Sub
    '功能：从FlexCell Grid中导出数据，提供选择器
    '参 数 列 表：Grid名
    '返 回 值：导出文件名(路径)
    Public Function gSaveGrid(ByRef Fgrid As FlexCell.Grid) As String
        ' Errors are not raised to the caller; a failed save shows a message and returns nothing.
        On Error GoTo SaveErr
        Dim strFname As String
        Dim SaveXLSFile As New SaveFileDialog
        SaveXLSFile.Filter = "Cell Files (*.flx)|*.flx|Excel Files (*.xls)|*.xls|Xml Files (*.xml)|*.xml|Html Files (*.htm)|*.htm"
        If SaveXLSFile.ShowDialog() = DialogResult.OK Then
            If Len(SaveXLSFile.FileName) > 0 Then
                Cursor.Current = Cursors.WaitCursor
                Call MsgBar(mMSG.MSG20, True)
                ' FilterIndex is 1-based and follows the order of the filter string: flx, xls,
                ' xml, htm.
                If SaveXLSFile.FilterIndex = 1 Then
                    strFname = SaveXLSFile.FileName
                    ' The extension is added only when the name does not already end in it. The
                    ' comparison is case-sensitive, so "report" becomes "report.flx" and
                    ' "report.FLX" becomes "report.FLX.flx".
                    If Right(strFname, 4) <> ".flx" Then strFname = strFname & ".flx"
                    Fgrid.SaveFile(strFname)
                ElseIf SaveXLSFile.FilterIndex = 2 Then
                    strFname = SaveXLSFile.FileName
                    If Right(strFname, 4) <> ".xls" Then strFname = strFname & ".xls"
                    ' ExportToExcel reports failure through its Boolean result rather than an
                    ' error, so failure is routed to SaveErr here by hand.
                    If Not Fgrid.ExportToExcel(strFname, True, False) Then GoTo SaveErr
                ElseIf SaveXLSFile.FilterIndex = 3 Then
                    strFname = SaveXLSFile.FileName
                    If Right(strFname, 4) <> ".xml" Then strFname = strFname & ".xml"
                    Fgrid.ExportToXML(strFname)
                ElseIf SaveXLSFile.FilterIndex = 4 Then
                    strFname = SaveXLSFile.FileName
                    If Right(strFname, 4) <> ".htm" Then strFname = strFname & ".htm"
                    ' gOutGridToHTML opens its own dialog. strFname is only returned to the
                    ' caller.
                    Call gOutGridToHTML(Fgrid)
                End If
                ' This runs for every filter index, so the caller gets the name with its extension
                ' even in the HTML case.
                gSaveGrid = strFname
                Call ShowMsgIN(mMSG.MSG22)
            End If
        End If

        SaveXLSFile.Dispose()
        Exit Function
SaveErr:
        SaveXLSFile.Dispose()
        Call ShowMsgEIN("数据保存失败。")
    End Function
    '功能：从FlexCell  Grid中导出数据至HTML文件
    '参 数 列 表：Grid名
    Public Sub gOutGridToHTML(ByRef Fgrid As FlexCell.Grid)
        Dim iCount As Integer
        Dim bytHTM() As Byte
        Dim iFileA As Integer
        Dim iFileB As Integer
        Dim strOutFile As String
        Dim ex As Exception

        Try
            Dim SaveHTMlFile As New SaveFileDialog
            SaveHTMlFile.Filter = "Html Files (*.htm)|*.htm"
            If SaveHTMlFile.ShowDialog() = DialogResult.OK Then
                strOutFile = SaveHTMlFile.FileName
                If Len(strOutFile) > 0 Then
                    Cursor.Current = Cursors.WaitCursor

                    ' The export is written under the chosen name, which is then moved to a ".tmp"
                    ' name so the final file can be rewritten under the original name.
                    If (Fgrid.ExportToHTML(strOutFile)) Then
                        Rename(strOutFile, strOutFile & ".tmp")
                        iFileA = FreeFile()
                        FileOpen(iFileA, strOutFile & ".tmp", OpenMode.Binary, OpenAccess.Read)
                        iFileB = FreeFile()
                        FileOpen(iFileB, strOutFile, OpenMode.Binary, OpenAccess.Write)
                        ' These three header lines take the place of the first 16 bytes of the
                        ' exported file, which are never copied.
                        FilePut(iFileB, "<html>" & vbCrLf)
                        FilePut(iFileB, "<head>" & vbCrLf)
                        FilePut(iFileB, "  <meta http-equiv=""Content-Type"" content=""text/html; charset=utf-8"">" & vbCrLf)
                        ' Binary-mode positions are 1-based, so reading starts after the first 16
                        ' bytes. An upper bound of FileLen-17 gives FileLen-16 elements. Example:
                        ' a 1000-byte export gives bytHTM(983), which holds 984 bytes, positions
                        ' 17 to 1000.
                        ReDim bytHTM(FileLen(strOutFile & ".tmp") - 17)
                        Seek(iFileA, 17)
                        FileGet(iFileA, bytHTM)
                        FilePut(iFileB, bytHTM)
                        FileClose(iFileA)
                        FileClose(iFileB)
                        ' The temporary copy is deleted only after both files are closed.
                        Kill(strOutFile & ".tmp")
                        Call ShowMsgIN("成功导出成HTML文件。")
                    Else
                        Call ShowMsgEIN("数据导出成HTML文件失败。")
                    End If

                End If
            End If
            SaveHTMlFile.Dispose()
        Catch ex
            Call ShowMsgEIN("数据导出成HTML文件失败。")
        End Try
    End Sub
    '功    能：从FlexCell  Grid中导出数据至Excel
    '参 数 列 表：Grid名
    Public Sub gOutGridToExcel(ByRef MHgrid As FlexCell.Grid)
        ' The file name is passed empty, so where the file goes is left to ExportToExcel. Only its
        ' Boolean result decides which message is shown.
        If (MHgrid.ExportToExcel("", True, False)) Then
            Call ShowMsgIN("成功导出成EXCEL文件。")
        Else
            Call ShowMsgEIN("数据导出成EXCEL文件失败。")
        End If
    End Sub

    ''' <summary>
    ''' Writes every grid cell from row 1 and column 1 onward as pipe-terminated fields, one grid
    ''' row per line. Row 0 and column 0 are not written.
    ''' </summary>
    Public Sub gOutGridToTXT(ByRef mhgrid As FlexCell.Grid)
        Dim mStr As String
        Dim iRow As Long
        Dim jCol As Long

        Dim intCols As Long
        Dim intRows As Long
        Dim myCount() As Integer
        Dim i As Integer
        Dim j As Long, k As Long, l As Integer
        Dim lngCount As Long
        Dim SaveFilex As SaveFileDialog

        ' Example: Rows = 5 and Cols = 4 give 4 lines of 3 fields each.
        intRows = mhgrid.Rows - 1
        intCols = mhgrid.Cols - 1
        Try
            i = FreeFile()
            SaveFilex = New SaveFileDialog
            SaveFilex.Filter = "Text Files (*.txt)|*.txt"

            If SaveFilex.ShowDialog() = DialogResult.OK Then
                If Len(SaveFilex.FileName) > 0 Then
                    Cursor.Current = Cursors.WaitCursor

                    FileOpen(i, SaveFilex.FileName, OpenMode.Output)

                    'Array for multicolumn lenght
                    l = CInt(intCols)
                    ReDim myCount(l)
                    For iRow = 1 To intRows
                        ' Counts every written row, including rows whose cells are all empty.
                        lngCount = lngCount + 1
                        For jCol = 1 To intCols
                            ' An empty cell becomes just "|", so field positions stay aligned
                            ' across lines.
                            If Len(mhgrid.Cell(CInt(iRow), CInt(jCol)).Text) > 0 Then
                                mStr = mhgrid.Cell(CInt(iRow), CInt(jCol)).Text & "|"
                            Else
                                mStr = "|"
                            End If
                            Print(i, mStr)
                        Next
                        PrintLine(i, "")
                    Next

                    FileClose(i)
                    SaveFilex.Dispose()
                    Call ShowMsgIN("共导出" & lngCount & "条记录。")
                End If
            End If
        Catch
            FileClose(i)
            Call ShowMsgEIN("数据导出失败。")
        End Try
    End Sub
    ''' <summary>
    ''' Reads Sheet1 of an Excel workbook through the Jet OLEDB provider and inserts each non-empty
    ''' row into TableName as a separate INSERT statement.
    ''' </summary>
    Public Sub gOuDataFromExcel(ByVal strEfile As String, ByVal intCols As Integer, ByVal UpdateDataTable As DataTable, ByVal TableName As String)
        ' With Resume Next, a failing row or lookup does not stop the loop, and the remaining rows
        ' are still tried.
        On Error Resume Next
        Dim i As Integer
        Dim strExce As String = "provider=Microsoft.Jet.OLEDB.4.0; data source=" & strEfile & "; Extended Properties=Excel 8.0;"
        Dim dsExcel As New DataSet
        dsExcel = GetDataFromDB(strExce, "select * from [Sheet1$]")

        Dim j As Integer
        Dim aData, CData, DD As Object
        Dim fName As String
        Dim sqlStr As String
        Dim SqlField As String = ""
        Dim SqlValue As String = ""
        Dim intCols1 As Integer
        Dim tRow As DataRow
        Dim iRow As Integer
        intCols1 = UpdateDataTable.Columns.Count
        iRow = 1

        For Each tRow In dsExcel.Tables(0).Rows
            ' Rows whose first cell is empty are skipped and are not counted.
            If Len(tRow(0) & "") > 0 Then
                SqlField = "" : SqlValue = ""
                ' Sheet columns are matched to UpdateDataTable columns by position, so the first
                ' intCols sheet columns must line up with the table's first intCols captions.
                For i = 0 To intCols - 1
                    fName = UpdateDataTable.Columns.Item(i).Caption
                    CData = tRow(i) & ""
                    SqlField = SqlField & fName & ","
                    ' Every value is sent as a quoted string literal with apostrophes doubled.
                    ' Example: captions A,B and cells x, O'Neil give INSERT INTO T (A,B) VALUES
                    ' ('x','O''Neil').
                    SqlValue = SqlValue & "'" & Replace(CStr(CData), "'", "''") & "',"
                Next
                ' Removes the trailing comma left by the loop.
                SqlField = Mid(SqlField, 1, Len(SqlField) - 1)
                SqlValue = Mid(SqlValue, 1, Len(SqlValue) - 1)

                sqlStr = "INSERT INTO " & TableName & " (" & SqlField & ") VALUES (" & SqlValue & ")"
                ' iRow starts at 1, so three imported rows leave it at 4 and the message shows 3.
                ' It counts rows whose INSERT succeeded.
                If UpdateData(gstrConnSQL, sqlStr) Then iRow = iRow + 1
            End If
        Next
        Call ShowMsgIN("成功导出 " & CStr(iRow - 1) & " 行数据至目标表中。")
    End Sub

End Module
