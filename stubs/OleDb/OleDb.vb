' Stand-in for the Jet 4.0 OLE DB provider (System.Data.OleDb), which Mono does not implement.
' Same class names, only the members the program calls, in a top-level namespace OleDb; the work is handed on to
' SQLite through Mono.Data.Sqlite. `Data Source=` names the database file (backslashes mapped to '/'); Jet's
' LEFT(x,n) becomes substr(x,1,n); ? marks bind positionally, [brackets] pass through. A connection with
' `Extended Properties=Excel 8.0` reads the sheet of an .xls (header row = column names) through NPOI.

Namespace OleDb

    Public Enum OleDbType
        [Integer] = 3
        [Date] = 7
        [Char] = 129
        VarChar = 200
    End Enum

    Public Class OleDbConnection
        Implements IDisposable
        Private mText As String = ""
        Friend FilePath As String
        Friend IsExcel As Boolean
        Friend Sqlite As SqliteConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        ' Only Data Source and Extended Properties count; Provider and the password are Jet's own.
        Public Property ConnectionString() As String
            Get
                Return mText
            End Get
            Set(ByVal value As String)
                mText = value
                FilePath = Nothing
                For Each part As String In (value & "").Split(";"c)
                    Dim kv() As String = part.Split(New Char() {"="c}, 2)
                    If kv.Length = 2 AndAlso kv(0).Trim().ToLowerInvariant() = "data source" Then FilePath = kv(1).Trim().Replace("\", "/")
                Next
                IsExcel = mText.ToLowerInvariant().Contains("excel")
            End Set
        End Property

        ' As Jet, opening fails when the file is missing; SQLite would make an empty one.
        Public Sub Open()
            ' For an Excel source nothing stays open here, so IsOpen remains false and
            ' ExecuteReader or ExecuteNonQuery then throw, unlike Jet. OleDbDataAdapter.Fill still
            ' works because Query opens the sheet itself.
            If FilePath Is Nothing OrElse Not File.Exists(FilePath) Then Throw New InvalidOperationException("Could not find file '" & FilePath & "'.")
            If IsExcel Then Return
            ' A second Open is not refused here, unlike System.Data.OleDb, which throws when the
            ' connection is already open.
            Sqlite = New SqliteConnection("Data Source=" & FilePath & ";FailIfMissing=True")
            Sqlite.Open()
        End Sub

        Public Sub Close()
            If Sqlite IsNot Nothing Then Sqlite.Dispose()
            Sqlite = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        Friend ReadOnly Property IsOpen() As Boolean
            Get
                Return Sqlite IsNot Nothing
            End Get
        End Property

        ' Runs a query to the end and gives its rows, so no statement stays open to lock the file.
        Friend Function Query(ByVal cmd As OleDbCommand) As DataTable
            Dim table As New DataTable("Table")
            Dim opened As Boolean = Not IsOpen
            If opened Then Open()
            Try
                If IsExcel Then
                    ExcelSheet.Read(FilePath, cmd.CommandText, table)
                Else
                    Using adapter As New SqliteDataAdapter(cmd.Build(Me))
                        adapter.Fill(table)
                    End Using
                End If
            Finally
                If opened Then Close()
            End Try
            Return table
        End Function
    End Class

    Public Class OleDbParameter
        Public ParameterName As String
        Public OleDbType As OleDbType = OleDbType.VarChar
        Public Value As Object

        Public Sub New(ByVal name As String, ByVal value As Object)
            ParameterName = name
            Me.Value = value
        End Sub

        Public Sub New(ByVal name As String, ByVal type As OleDbType)
            ParameterName = name
            OleDbType = type
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Inherits List(Of OleDbParameter)

        Public Overloads Function Add(ByVal p As OleDbParameter) As OleDbParameter
            MyBase.Add(p)
            Return p
        End Function

        Public Overloads Function Add(ByVal name As String, ByVal type As OleDbType) As OleDbParameter
            Return Add(New OleDbParameter(name, type))
        End Function
    End Class

    Public Class OleDbCommand
        Implements IDisposable
        Public Property CommandText As String
        ''' <summary>
        ''' CommandType is never read, so a StoredProcedure command runs its text as plain SQL.
        ''' </summary>
        Public Property CommandType As CommandType = CommandType.Text
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal sql As String, ByVal cn As OleDbConnection)
            CommandText = sql
            Connection = cn
        End Sub

        Public Function ExecuteReader() As OleDbDataReader
            If Not Connection.IsOpen Then Throw New InvalidOperationException("The connection is closed.")
            Return New OleDbDataReader(Connection.Query(Me))
        End Function

        Public Function ExecuteNonQuery() As Integer
            If Not Connection.IsOpen Then Throw New InvalidOperationException("The connection is closed.")
            Using cmd As SqliteCommand = Build(Connection)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Friend Function Build(ByVal cn As OleDbConnection) As SqliteCommand
            Dim cmd As New SqliteCommand(JetSql.Translate(CommandText), cn.Sqlite)
            For Each p As OleDbParameter In Parameters
                Dim v As Object = p.Value
                ' A value left unset is sent as NULL, where OleDb refuses a parameter with no
                ' value. OleDbType is not used in binding.
                If v Is Nothing Then v = DBNull.Value
                cmd.Parameters.Add(New SqliteParameter(p.ParameterName, v))
            Next
            Return cmd
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ' Reads rows the command has already fetched.
    Public Class OleDbDataReader
        Implements IDisposable
        Private ReadOnly mTable As DataTable
        Private mRow As Integer = -1

        Friend Sub New(ByVal table As DataTable)
            mTable = table
        End Sub

        Public Function Read() As Boolean
            mRow += 1
            Return mRow < mTable.Rows.Count
        End Function

        Default Public ReadOnly Property Item(ByVal i As Integer) As Object
            Get
                Return mTable.Rows(mRow)(i)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return mTable.Rows(mRow)(name)
            End Get
        End Property

        Public Sub Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable
        Private ReadOnly mCommand As OleDbCommand

        Public Sub New(ByVal sql As String, ByVal cn As OleDbConnection)
            mCommand = New OleDbCommand(sql, cn)
        End Sub

        Public Function Fill(ByVal ds As DataSet) As Integer
            Dim table As DataTable = mCommand.Connection.Query(mCommand)
            ' Each Fill adds a new table named Table, so a second Fill into the same DataSet
            ' throws DuplicateNameException. The OleDb adapter would fill the existing table
            ' instead.
            ds.Tables.Add(table)
            Return table.Rows.Count
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ' Jet SQL that SQLite reads otherwise.
    Friend Module JetSql
        ' LEFT(x,n) -> substr(x,1,n); a LEFT not followed by "(" (LEFT JOIN) and text in quotes stay as they are.
        Function Translate(ByVal sql As String) As String
            Dim sb As New StringBuilder(sql)
            Dim i As Integer = 0
            Dim quote As Char = Nothing
            Dim depthAt As New Stack(Of Integer)
            Dim depth As Integer = 0
            While i < sb.Length
                Dim c As Char = sb(i)
                If quote <> Nothing Then
                    If c = quote Then quote = Nothing
                ElseIf c = "'"c OrElse c = """"c Then
                    quote = c
                ElseIf c = "("c Then
                    depth += 1
                ElseIf c = ")"c Then
                    If depthAt.Count > 0 AndAlso depthAt.Peek() = depth Then depthAt.Pop()
                    depth -= 1
                ElseIf c = ","c AndAlso depthAt.Count > 0 AndAlso depthAt.Peek() = depth Then
                    sb.Insert(i, ",1")
                    i += 2
                    depthAt.Pop()
                ElseIf (c = "L"c OrElse c = "l"c) AndAlso i + 4 <= sb.Length AndAlso String.Compare(sb.ToString(i, 4), "LEFT", True) = 0 _
                        AndAlso (i = 0 OrElse Not (Char.IsLetterOrDigit(sb(i - 1)) OrElse sb(i - 1) = "_"c)) Then
                    Dim j As Integer = i + 4
                    While j < sb.Length AndAlso sb(j) = " "c
                        j += 1
                    End While
                    If j < sb.Length AndAlso sb(j) = "("c Then
                        sb.Remove(i, j - i).Insert(i, "substr")
                        i += 6
                        depth += 1
                        depthAt.Push(depth)
                    End If
                End If
                i += 1
            End While
            Return sb.ToString()
        End Function
    End Module

    ' Jet's Excel 8.0 access: one sheet of an .xls; the first row names the columns.
    Friend Module ExcelSheet
        Sub Read(ByVal path As String, ByVal sql As String, ByVal table As DataTable)
            Dim book As NPOI.SS.UserModel.IWorkbook
            Using fs As New FileStream(path, FileMode.Open, FileAccess.Read)
                book = New NPOI.HSSF.UserModel.HSSFWorkbook(fs)
            End Using
            ' Only the [Sheet$] name is taken from the SQL. Column lists and WHERE clauses are not
            ' applied, and a sheet name that is not found falls back to the first sheet, where Jet
            ' raises an error.
            Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(sql, "\[([^\]]*)\$\]")
            Dim sheet As NPOI.SS.UserModel.ISheet = Nothing
            If m.Success Then sheet = book.GetSheet(m.Groups(1).Value)
            If sheet Is Nothing Then sheet = book.GetSheetAt(0)
            Dim head As NPOI.SS.UserModel.IRow = sheet.GetRow(sheet.FirstRowNum)
            If head Is Nothing Then Return
            Dim n As Integer = head.LastCellNum
            For c As Integer = 0 To n - 1
                Dim name As String = CellValue(head.GetCell(c)) & ""
                If name = "" OrElse table.Columns.Contains(name) Then name = "F" & (c + 1)
                ' Columns are typed Object here, whereas Jet guesses a type for each column from
                ' its rows.
                table.Columns.Add(name, GetType(Object))
            Next
            For r As Integer = sheet.FirstRowNum + 1 To sheet.LastRowNum
                Dim row As NPOI.SS.UserModel.IRow = sheet.GetRow(r)
                If row Is Nothing Then Continue For
                Dim values(n - 1) As Object
                For c As Integer = 0 To n - 1
                    values(c) = CellValue(row.GetCell(c))
                Next
                table.Rows.Add(values)
            Next
        End Sub

        Private Function CellValue(ByVal cell As NPOI.SS.UserModel.ICell) As Object
            If cell Is Nothing Then Return DBNull.Value
            Dim type As NPOI.SS.UserModel.CellType = cell.CellType
            If type = NPOI.SS.UserModel.CellType.Formula Then type = cell.CachedFormulaResultType
            Select Case type
                Case NPOI.SS.UserModel.CellType.Numeric
                    If NPOI.SS.UserModel.DateUtil.IsCellDateFormatted(cell) Then Return cell.DateCellValue
                    Return cell.NumericCellValue
                Case NPOI.SS.UserModel.CellType.Boolean
                    Return cell.BooleanCellValue
                Case NPOI.SS.UserModel.CellType.String
                    If cell.StringCellValue = "" Then Return DBNull.Value
                    Return cell.StringCellValue
            End Select
            Return DBNull.Value
        End Function
    End Module

End Namespace
