' Moves stored files between disk and the database and fills list and grid controls from SQL
' queries. Reads locate a row by tName and tFileID and write its tFile bytes through an ADODB
' binary stream, either into gMyFileFolder or to a path the user picks. Writes read a whole file
' into a byte array and pass it to UpdateFile with an id from gGetFileID, and the text control
' keeps that id as the record's reference. The delete routines read a record's id fields and
' remove the matching tzPfiles and tzPicture rows. Every routine shares the global connection
' settings gstrConnSQL, gServerName, gDatabase, gLoginName and gLoginPass.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports System.IO
Imports ADODB
Imports System.Reflection

Partial Module mGen
    '系统连接设置

    Public Function ReadImageFDB(ByVal strName As String, ByVal strTN As String, ByVal strFID As String) As Object
        On Error Resume Next
        Dim bytes() As Byte
        Dim cmd As SqlClient.SqlCommand
        Dim myConnection As SqlClient.SqlConnection
        ' This builds its own SQL-login connection string from the server, database and login
        ' globals instead of using gstrConnSQL.
        Dim myConStr As String = "data source=" & gServerName & ";initial catalog=" & gDatabase & ";user id=" & gLoginName & ";password=" & gLoginPass
        myConnection = New SqlClient.SqlConnection(myConStr)
        myConnection.Open()
        ' Quotes in the name and id are doubled so each stays one string literal, but strName is
        ' placed as given and must already be a table name.
        Dim sqlstr As String = "SELECT tFile FROM " & strName & " WHERE tName='" & Replace(strTN, "'", "''") & "' and tFileID='" & Replace(strFID, "'", "''") & "'"
        cmd = New SqlClient.SqlCommand(sqlstr, myConnection)
        bytes = CType(cmd.ExecuteScalar(), Byte())
        If bytes.Length > 0 Then
            ' The stream wraps the fetched array, and the Write then copies the same bytes over
            ' it, leaving Position at the end, so a caller must seek to zero before reading the
            ' returned stream.
            Dim memStream As New MemoryStream(bytes, True)
            memStream.Write(bytes, 0, bytes.Length)
            ReadImageFDB = memStream
        End If
        myConnection.Close()
    End Function

    ''' <summary>
    ''' Writes the stored file into gMyFileFolder as tFileID plus tFtype and returns the full path,
    ''' or "" on any failure. Example: "A12" and ".pdf" give gMyFileFolder\A12.pdf.
    ''' </summary>
    Public Function ReadFileFDB(ByVal strName As String, ByVal strTN As String, ByVal strFID As String) As String
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim adoCon As New Connection
            With adoCon
                .CursorLocation = CursorLocationEnum.adUseClient
                .Open(gstrConnSQL)
            End With
            ' Every row for tName is fetched with a client-side cursor, and the Filter then
            ' narrows it locally to the one tFileID. If nothing matches, reading the fields at EOF
            ' raises an error, and the Catch turns it into "".
            Dim strSQL As String = "SELECT * FROM " & strName & " WHERE tName='" & Replace(strTN, "'", "''") & "'"
            Dim adoRs As New Recordset
            adoRs.Open(strSQL, adoCon)
            adoRs.Filter = "tFileID='" & Replace(strFID, "'", "''") & "'"
            Dim fileName As String = adoRs.Fields("tFileID").Value & adoRs.Fields("tFtype").Value '试试能否动态读出扩展名。

            Dim strFTN As String = gMyFileFolder & "\" & fileName
            ' The file name is built from the tFileID and tFtype columns, so it is checked to stay
            ' inside gMyFileFolder before anything is deleted or written. The recordset and
            ' connection are closed before the throw because the Catch only returns "".
            If Not IsPathInFolder(gMyFileFolder, strFTN) Then
                adoRs.Close()
                adoCon.Close()
                Throw New IOException("文件名无效。")
            End If
            ' SaveToFile with adSaveCreateNotExist fails when the target exists, so an earlier
            ' copy is deleted first.
            If File.Exists(strFTN) Then
                File.Delete(strFTN)
            End If

            Dim adoStream As New ADODB.Stream
            With adoStream
                .Mode = ConnectModeEnum.adModeReadWrite
                .Type = StreamTypeEnum.adTypeBinary
                .Open()
                .Write(adoRs.Fields("tFile")) ' 将图像数据写入流
                .SaveToFile(strFTN, SaveOptionsEnum.adSaveCreateNotExist) ' 将流数据写入图像文件
            End With

            adoRs.Close()
            adoStream.Close()
            adoCon.Close()
            adoCon = Nothing
            ReadFileFDB = strFTN
        Catch
            ReadFileFDB = ""
        End Try
        Cursor.Current = Cursors.Default
    End Function

    ''' <summary>
    ''' Same lookup as ReadFileFDB, but the user picks the target through a save dialog filtered to
    ''' the stored extension, for example "Files (*.pdf)|*.pdf". It returns True whether the user
    ''' saves or cancels, and False only when an exception is raised.
    ''' </summary>
    Public Function ReadFileToMyFolder(ByVal strName As String, ByVal strTN As String, ByVal strFID As String) As Boolean
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim adoCon As New Connection
            With adoCon
                .CursorLocation = CursorLocationEnum.adUseClient
                .Open(gstrConnSQL)
            End With
            Dim strSQL As String = "SELECT * FROM " & strName & " WHERE tName='" & Replace(strTN, "'", "''") & "'"
            Dim adoRs As New Recordset
            adoRs.Open(strSQL, adoCon)
            adoRs.Filter = "tFileID='" & Replace(strFID, "'", "''") & "'"
            Dim fileExt As String = adoRs.Fields("tFtype").Value '试试能否动态读出扩展名。
            Dim fileName As String = adoRs.Fields("tFileID").Value & adoRs.Fields("tFtype").Value
            Dim SaveObj As New SaveFileDialog()
            SaveObj.Filter = "Files (*" & fileExt & ")|*" & fileExt

            If SaveObj.ShowDialog() = DialogResult.OK Then
                Dim fileSaveName As String = SaveObj.FileName
                If Len(fileSaveName) > 0 Then
                    ' The delete is needed because adSaveCreateNotExist will not overwrite an
                    ' existing file.
                    If File.Exists(fileSaveName) Then
                        File.Delete(fileSaveName)
                    End If

                    Dim adoStream As New ADODB.Stream
                    With adoStream
                        .Mode = ConnectModeEnum.adModeReadWrite
                        .Type = StreamTypeEnum.adTypeBinary
                        .Open()
                        .Write(adoRs.Fields("tFile")) ' 将图像数据写入流
                        .SaveToFile(fileSaveName, SaveOptionsEnum.adSaveCreateNotExist) ' 将流数据写入图像文件
                    End With

                    ' These closes only run on the save branch. On cancel, the recordset and
                    ' connection stay open until they are garbage-collected.
                    adoRs.Close()
                    adoStream.Close()
                    adoCon.Close()
                    adoCon = Nothing
                End If
            End If
            SaveObj.Dispose()
            ReadFileToMyFolder = True
        Catch ex As Exception
            ReadFileToMyFolder = False
        End Try
    End Function

    ''' <summary>
    ''' Does the same work as ReadFileFDB step for step: the same path check, delete-then-save, and
    ''' "" on any failure.
    ''' </summary>
    Public Function ReadFileFDBAtt(ByVal strName As String, ByVal strTN As String, ByVal strFID As String) As String
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim adoCon As New Connection
            With adoCon
                .CursorLocation = CursorLocationEnum.adUseClient
                .Open(gstrConnSQL)
            End With
            Dim strSQL As String = "SELECT * FROM " & strName & " WHERE tName='" & Replace(strTN, "'", "''") & "'"
            Dim adoRs As New Recordset
            adoRs.Open(strSQL, adoCon)
            adoRs.Filter = "tFileID='" & Replace(strFID, "'", "''") & "'"
            Dim fileName As String = adoRs.Fields("tFileID").Value & adoRs.Fields("tFtype").Value '试试能否动态读出扩展名。

            Dim strFTN As String = gMyFileFolder & "\" & fileName
            ' The same containment check as ReadFileFDB, since tFileID and tFtype come from the
            ' row.
            If Not IsPathInFolder(gMyFileFolder, strFTN) Then
                adoRs.Close()
                adoCon.Close()
                Throw New IOException("文件名无效。")
            End If
            If File.Exists(strFTN) Then
                File.Delete(strFTN)
            End If

            Dim adoStream As New ADODB.Stream
            With adoStream
                .Mode = ConnectModeEnum.adModeReadWrite
                .Type = StreamTypeEnum.adTypeBinary
                .Open()
                .Write(adoRs.Fields("tFile")) ' 将图像数据写入流
                .SaveToFile(strFTN, SaveOptionsEnum.adSaveCreateNotExist) ' 将流数据写入图像文件
            End With

            adoRs.Close()
            adoStream.Close()
            adoCon.Close()
            adoCon = Nothing
            ReadFileFDBAtt = strFTN
        Catch
            ReadFileFDBAtt = ""
        End Try
        Cursor.Current = Cursors.Default
    End Function

    ''' <summary>
    ''' Treats the editor's text as a source path, stores the file in table DBT under tName TN and
    ''' field strF, and on success replaces the text with the new id. Empty text stores nothing, and
    ''' the function stays False.
    ''' </summary>
    Public Function gWriteFileToUT(ByVal txtB As Infragistics.Win.UltraWinEditors.UltraTextEditor, ByVal DBT As String, ByVal TN As String, ByVal strF As String) As Boolean
        Dim fileName As String
        Try
            ' An id is drawn even when nothing gets stored, because it is taken before the text is
            ' checked.
            Dim strFID As String = gGetFileID()
            If Len(txtB.Text) > 0 Then
                fileName = txtB.Text
                If File.Exists(fileName) Then
                    Dim fs As New FileStream(fileName, FileMode.Open, FileAccess.Read)
                    Dim fileExt As String = System.IO.Path.GetExtension(fileName)
                    Dim fileLength As Long = fs.Length
                    ' The array is sized to the exact file length, so a single Read fills it. A
                    ' zero-length file gives an empty array (0 To -1).
                    Dim fileBytes(0 To fileLength - 1) As Byte
                    fs.Read(fileBytes, 0, fileLength)
                    fs.Close()
                    ' A final argument of 1 goes with a freshly drawn id here, the same as in the
                    ' other write routines.
                    If UpdateFile(fileBytes, DBT, TN, strF, strFID, fileExt, 1) Then
                        txtB.Text = strFID
                        gWriteFileToUT = True
                    Else
                        gWriteFileToUT = False
                    End If
                Else
                    ShowMsgEIN("指定路径找不到文件。")
                    gWriteFileToUT = False
                End If
            End If
        Catch ex As Exception
            gWriteFileToUT = False
        End Try
    End Function

    ''' <summary>
    ''' Always stores into tzPfiles, with mTableName as tName. Returns the new id, or "" when the
    ''' file is missing or cannot be stored. An empty fileName still returns a fresh id without
    ''' storing anything.
    ''' </summary>
    Public Function gWriteFile(ByVal fileName As String, ByVal mTableName As String, ByVal strF As String) As String
        On Error GoTo WriteFailed
        Dim strFID As String = gGetFileID()
        If Len(fileName) > 0 Then
            If File.Exists(fileName) Then
                ' The file stays open until UpdateFile returns, and an error anywhere jumps to
                ' WriteFailed, which returns "".
                Dim fs As New FileStream(fileName, FileMode.Open, FileAccess.Read)
                Dim fileExt As String = System.IO.Path.GetExtension(fileName)
                Dim fileLength As Integer = fs.Length
                Dim fileBytes(0 To fileLength - 1) As Byte
                fs.Read(fileBytes, 0, fileLength)
                ' A failed store clears the id, so the caller gets "" instead of an id with no row
                ' behind it.
                If Not UpdateFile(fileBytes, "tzPfiles", mTableName, strF, strFID, fileExt, 1) Then strFID = ""
                fs.Close()
            Else
                ShowMsgEIN("指定路径找不到文件。")
                gWriteFile = ""
                Exit Function
            End If
        End If
        gWriteFile = strFID
        Exit Function
WriteFailed:
        gWriteFile = ""
    End Function

    ''' <summary>
    ''' Lets the user pick a file and stores it in tzPfiles under tableName and field strF, reusing
    ''' the id already in the text box when a matching row exists.
    ''' </summary>
    Public Function gWriteFileInTextBox(ByVal txtBox As TextBox, ByVal tableName As String, ByVal strF As String) As Boolean
        Dim strFID As String
        Dim sqlstr As String
        Dim lngRecCount As Long
        Dim objD As New OpenFileDialog()
        If objD.ShowDialog() = DialogResult.OK Then
            Dim fileName As String = objD.FileName
            If File.Exists(fileName) Then
                Dim fs As New FileStream(fileName, FileMode.Open, FileAccess.Read)
                Dim fileExt As String = System.IO.Path.GetExtension(fileName)
                Dim fileLength As Long = fs.Length
                Dim fileBytes(0 To fileLength - 1) As Byte
                fs.Read(fileBytes, 0, fileLength)
                ' Empty box: store under a new id with final argument 1 and show that id only if
                ' the store succeeds.
                If Len(txtBox.Text) = 0 Then
                    strFID = gGetFileID()
                    If UpdateFile(fileBytes, "tzPfiles", tableName, strF, strFID, fileExt, 1) Then txtBox.Text = strFID
                Else
                    sqlstr = "select ID from tzPfiles WHERE tName='" & Replace(tableName, "'", "''") & "' and tFileID='" & Replace(txtBox.Text, "'", "''") & "'"
                    ' The box holds an id, so it is counted against tzPfiles for this table to
                    ' decide between inserting and replacing.
                    lngRecCount = ReadDataCount(gstrConnSQL, sqlstr)
                    ' A stale id with no row is not reused: a new id is drawn. For example, a box
                    ' holding an id with zero matching rows gets a fresh id, and a box whose id
                    ' has one row keeps it.
                    If lngRecCount = 0 Then
                        strFID = gGetFileID()
                        If UpdateFile(fileBytes, "tzPfiles", tableName, strF, strFID, fileExt, 1) Then txtBox.Text = strFID
                    Else
                        ' An existing row is stored with final argument 0 under the same id, so
                        ' the text box does not change.
                        UpdateFile(fileBytes, "tzPfiles", tableName, strF, txtBox.Text, fileExt, 0)
                    End If
                End If
                fs.Close()
            End If
        End If
        objD.Dispose()
    End Function

    ''' <summary>
    ''' Removes the stored files and pictures referenced by record intFID of mTableName, finding the
    ''' id-holding columns through the tzMtablej field list. Each tzMtablej row with F01 = table and
    ''' F16 starting with 8 names a file column in F02, and one starting with 9 names a picture
    ''' column.
    ''' </summary>
    Public Function gDelFile1(ByVal mTableName As String, ByVal intFID As Long) As Boolean
        On Error Resume Next
        Dim strsql As String
        Dim rs0 As DataSet
        Dim strFileName, strFieldName As String
        Dim rs0Row As DataRow
        '取字段C8，文件
        strsql = "select F02 from tzMtablej where F01='" & Replace(mTableName, "'", "''") & "' AND LEFT(F16,1) ='8'"
        rs0 = New DataSet
        rs0 = GetDataFromDB(gstrConnSQL, strsql)
        If rs0.Tables(0).Rows.Count > 0 Then
            For Each rs0Row In rs0.Tables(0).Rows
                strFieldName = rs0Row("F02")
                If Len(strFieldName) > 0 Then
                    ' The record's column value is the tFileID to delete. Appending "" turns a
                    ' missing value into an empty string, and the numeric ID is compared as a
                    ' quoted literal.
                    strFileName = ReadDataOne(gstrConnSQL, "SELECT " & strFieldName & " FROM " & mTableName & " WHERE ID='" & intFID & "'") & ""
                    UpdateData(gstrConnSQL, "DELETE FROM tzPfiles Where tName='" & Replace(mTableName, "'", "''") & "' and tFileID='" & Replace(strFileName, "'", "''") & "'")
                End If
            Next
        End If
        '取字段D9，图片
        strsql = "select F02 from tzMtablej where F01='" & Replace(mTableName, "'", "''") & "' AND LEFT(F16,1) ='9'"
        ' The same pass for picture columns, deleting from tzPicture instead of tzPfiles.
        rs0 = GetDataFromDB(gstrConnSQL, strsql)
        If rs0.Tables(0).Rows.Count > 0 Then
            For Each rs0Row In rs0.Tables(0).Rows
                strFieldName = rs0Row("F02")
                If Len(strFieldName) > 0 Then
                    strFileName = ReadDataOne(gstrConnSQL, "SELECT " & strFieldName & " FROM " & mTableName & " WHERE ID='" & intFID & "'") & ""
                    UpdateData(gstrConnSQL, "DELETE FROM tzPicture Where tName='" & Replace(mTableName, "'", "''") & "' and tFileID='" & Replace(strFileName, "'", "''") & "'")
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Same goal as gDelFile1, but the candidate columns come from the distinct tField values
    ''' already stored in tzPfiles and tzPicture for this table, not from tzMtablej.
    ''' </summary>
    Public Function gDelFile2(ByVal mTableName As String, ByVal intFID As Long) As Boolean
        On Error Resume Next
        Dim strsql As String
        Dim rs0 As DataSet
        Dim strFileName As String
        Dim rs0Row As DataRow
        '取字段C8，文件
        strsql = "SELECT Distinct tField FROM tzPfiles WHERE tName='" & Replace(mTableName, "'", "''") & "'"
        rs0 = New DataSet
        rs0.Clear()
        rs0 = GetDataFromDB(gstrConnSQL, strsql)
        If rs0.Tables(0).Rows.Count > 0 Then
            For Each rs0Row In rs0.Tables(0).Rows
                ' rs0Row(0) is a stored tField name read as a column of the record, and its value
                ' is the id to remove.
                strFileName = ReadDataOne(gstrConnSQL, "SELECT " & rs0Row(0) & " FROM " & mTableName & " WHERE ID='" & intFID & "'") & ""
                ' Unlike gDelFile1, the delete runs only when the record's column holds a
                ' non-empty id.
                If Len(strFileName) > 0 Then
                    UpdateData(gstrConnSQL, "DELETE FROM tzPfiles Where tName='" & Replace(mTableName, "'", "''") & "' and tFileID='" & Replace(strFileName, "'", "''") & "'")
                End If
            Next
        End If
        '取字段D9，图片
        strsql = "SELECT Distinct tField FROM tzPicture WHERE tName='" & Replace(mTableName, "'", "''") & "'"
        rs0.Clear()
        rs0 = GetDataFromDB(gstrConnSQL, strsql)
        If rs0.Tables(0).Rows.Count > 0 Then
            For Each rs0Row In rs0.Tables(0).Rows
                strFileName = ReadDataOne(gstrConnSQL, "SELECT " & rs0Row(0) & " FROM " & mTableName & " WHERE ID='" & intFID & "'") & ""
                If Len(strFileName) > 0 Then
                    UpdateData(gstrConnSQL, "DELETE FROM tzPicture Where tName='" & Replace(mTableName, "'", "''") & "' and tFileID='" & Replace(strFileName, "'", "''") & "'")
                End If
            Next
        End If
    End Function

    '填充ListView
    Public Sub gLoadLvSelData(ByRef lstView As System.Windows.Forms.ListView, ByRef msqlstr As String, ByVal isBox As Boolean, ByVal strFL0 As String, ByVal strFL1 As String, ByVal strFL2 As String, ByVal strFL3 As String, ByVal strFL4 As String, ByVal strFL5 As String)
        On Error Resume Next
        lstView.Clear()
        Cursor.Current = Cursors.WaitCursor
        Dim sqlrs As New DataSet
        Dim sqlcon1 As OleDb.OleDbConnection
        Dim command1 As OleDb.OleDbCommand
        Dim adoReader1 As OleDb.OleDbDataReader

        Dim mItem As Windows.Forms.ListViewItem
        Dim mHeader As System.Windows.Forms.ColumnHeader
        Dim arrval() As String
        Dim RowsX As Long
        Dim ColsD, n As Integer
        ' The query runs twice: this DataSet supplies the column count, captions and row count,
        ' and the OleDb reader below supplies the values.
        sqlrs = GetDataFromDB(gstrConnSQL, msqlstr)

        With lstView
            If isBox Then .CheckBoxes = True
            .View = View.Details
            .FullRowSelect = True
            .MultiSelect = False
            .GridLines = True
            .LabelWrap = True
            .LabelEdit = False
        End With

        ColsD = sqlrs.Tables(0).Columns.Count  '记录发标题的数量

        ' The first six headers take the supplied labels and any further header takes the DataSet
        ' caption. For example, an 8-column query shows strFL0..strFL5, then the captions of
        ' columns 6 and 7.
        For n = 0 To ColsD - 1
            mHeader = New Windows.Forms.ColumnHeader
            mHeader.Width = 100
            Select Case n
                Case 0
                    mHeader.Text = strFL0
                Case 1
                    mHeader.Text = strFL1
                Case 2
                    mHeader.Text = strFL2
                Case 3
                    mHeader.Text = strFL3
                Case 4
                    mHeader.Text = strFL4
                Case 5
                    mHeader.Text = strFL5
                Case Else
                    mHeader.Text = sqlrs.Tables(0).Columns(n).Caption
            End Select
            lstView.Columns.Add(mHeader)
        Next

        sqlcon1 = New OleDb.OleDbConnection
        sqlcon1.ConnectionString = gstrConnSQL
        command1 = New OleDb.OleDbCommand(msqlstr, sqlcon1)
        sqlcon1.Open()
        adoReader1 = command1.ExecuteReader()
        RowsX = sqlrs.Tables(0).Rows.Count
        ' Reader rows are only read when the DataSet pass found rows, so both passes must return
        ' the same result for the list to be complete.
        If RowsX > 0 Then
            Do While adoReader1.Read()
                ReDim arrval(0 To ColsD - 1)
                For n = 0 To ColsD - 1
                    ' Concatenating with "" turns each field into a string before it becomes a
                    ' subitem.
                    arrval(n) = "" & adoReader1.Item(n)
                Next
                mItem = New Windows.Forms.ListViewItem(arrval)
                lstView.Items.Add(mItem)
            Loop
        End If
        sqlcon1.Close()
        lstView.AllowColumnReorder = True
        ' Setting Sorting after the fill makes the ListView sort the items by their first column
        ' text.
        lstView.Sorting = System.Windows.Forms.SortOrder.Ascending
        MsgBar(Nothing, False)
    End Sub

    '填充FC表格
    Public Sub gLoadTGrid(ByRef Fgrid As FlexCell.Grid, ByRef sqlstr As String, ByVal strConnSQL As String)
        On Error Resume Next
        Dim sqlrs As New DataSet
        Dim sqlcon1 As OleDb.OleDbConnection
        Dim command1 As OleDb.OleDbCommand
        Dim adoReader1 As OleDb.OleDbDataReader
        Dim RowsX As Long
        Dim I As Integer
        Cursor.Current = Cursors.WaitCursor
        With Fgrid
            .AutoRedraw = False
            ' Keeping one row leaves the header row, so each AddItem below lands at index .Rows -
            ' 1.
            .Rows = 1
            .DisplayRowNumber = True
            .NullText = ""
            sqlrs = GetDataFromDB(strConnSQL, sqlstr)
            RowsX = sqlrs.Tables(0).Rows.Count
            If sqlrs.Tables(0).Rows.Count > 0 Then
                sqlcon1 = New OleDb.OleDbConnection
                sqlcon1.ConnectionString = strConnSQL
                command1 = New OleDb.OleDbCommand(sqlstr, sqlcon1)
                sqlcon1.Open()
                adoReader1 = command1.ExecuteReader()
                If RowsX > 0 Then
                    Do While adoReader1.Read()
                        .AddItem("", False)
                        For I = 0 To sqlrs.Tables(0).Columns.Count - 1
                            .Cell(.Rows - 1, I + 1).Text = adoReader1.Item(I)
                        Next
                        Cursor.Current = Cursors.WaitCursor
                    Loop
                End If
                sqlcon1.Close()
            End If
            ' The wrap range starts at row 1 and column 1, which covers the data cells but not the
            ' header row or column 0.
            .Range(1, 1, .Rows - 1, .Cols - 1).WrapText = True
            .AutoRedraw = True
            .Refresh()
        End With
        MsgBar(Nothing, False)
    End Sub

    ''' <summary>
    ''' Tells whether filePath resolves to a location strictly inside baseFolder, compared ordinally
    ''' and case-insensitively.
    ''' </summary>
    Private Function IsPathInFolder(ByVal baseFolder As String, ByVal filePath As String) As Boolean
        ' The trailing backslash makes the prefix end at a folder boundary, so a sibling such as
        ' C:\Files2\a.pdf does not match base C:\Files.
        Dim fullBase As String = Path.GetFullPath(baseFolder & "\")
        Dim fullPath As String = Path.GetFullPath(filePath)
        ' The length test rejects the folder itself. For example, with base C:\Files, "..\x.pdf"
        ' resolves to C:\x.pdf and fails, while C:\Files\A12.pdf passes.
        Return fullPath.Length > fullBase.Length AndAlso fullPath.StartsWith(fullBase, StringComparison.OrdinalIgnoreCase)
    End Function

End Module
