' Stand-in for ADODB (Microsoft ActiveX Data Objects 2.x interop), which needs COM and the Jet OLE DB provider:
' Connection, Recordset and Stream with the members mGen.FilesAndLists uses, working over the Jet stand-in (namespace OleDb).
' A Recordset reads its rows at Open (a client-side cursor) and Filter narrows them; a Stream gathers bytes, such as
' a Field's blob, and saves them to a file.

Namespace ADODB
    Public Enum CursorLocationEnum
        adUseServer = 2
        adUseClient = 3
    End Enum

    Public Enum ConnectModeEnum
        adModeUnknown = 0
        adModeRead = 1
        adModeWrite = 2
        adModeReadWrite = 3
    End Enum

    Public Enum StreamTypeEnum
        adTypeBinary = 1
        adTypeText = 2
    End Enum

    Public Enum SaveOptionsEnum
        adSaveCreateNotExist = 1
        adSaveCreateOverWrite = 2
    End Enum

    Public Class Connection
        Friend Jet As OleDb.OleDbConnection
        Public Property CursorLocation As CursorLocationEnum = CursorLocationEnum.adUseServer

        Public Sub Open(ByVal ConnectionString As String)
            Jet = New OleDb.OleDbConnection(ConnectionString)
            Jet.Open()
        End Sub

        Public Sub Close()
            If Jet IsNot Nothing Then Jet.Close()
            Jet = Nothing
        End Sub
    End Class

    Public Class Field
        Public ReadOnly Property Name As String
        Public ReadOnly Property Value As Object

        Friend Sub New(ByVal name As String, ByVal value As Object)
            Me.Name = name
            Me.Value = value
        End Sub
    End Class

    Public Class Fields
        Private ReadOnly mRs As Recordset

        Friend Sub New(ByVal rs As Recordset)
            mRs = rs
        End Sub

        ' As ADO, reading a field with no current row (BOF or EOF) is an error.
        Default Public ReadOnly Property Item(ByVal index As Object) As Field
            Get
                Dim row As DataRowView = mRs.Current
                If row Is Nothing Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.")
                Dim col As DataColumn = If(TypeOf index Is String, row.DataView.Table.Columns(CStr(index)), row.DataView.Table.Columns(CInt(index)))
                If col Is Nothing Then Throw New IndexOutOfRangeException("Item cannot be found in the collection: " & index)
                Return New Field(col.ColumnName, row(col.ColumnName))
            End Get
        End Property
    End Class

    Public Class Recordset
        Private mView As DataView
        Private mFilter As Object = ""

        ' Source is the SQL; ActiveConnection an open Connection or a connection string.
        Public Sub Open(ByVal Source As Object, ByVal ActiveConnection As Object)
            Dim cn As Connection = TryCast(ActiveConnection, Connection)
            If cn Is Nothing Then
                cn = New Connection
                cn.Open(CStr(ActiveConnection))
            End If
            Dim ds As New DataSet
            Using da As New OleDb.OleDbDataAdapter(CStr(Source), cn.Jet)
                da.Fill(ds)
            End Using
            mView = New DataView(ds.Tables(0))
        End Sub

        ' A criteria string as ADO takes it ("tFileID='A12'"); "" shows every row again.
        Public Property Filter As Object
            Get
                Return mFilter
            End Get
            Set(ByVal value As Object)
                mFilter = value
                mView.RowFilter = If(TypeOf value Is String, CStr(value), "")
            End Set
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                Return mView Is Nothing OrElse mView.Count = 0
            End Get
        End Property

        Public ReadOnly Property Fields As Fields
            Get
                Return New Fields(Me)
            End Get
        End Property

        Friend ReadOnly Property Current As DataRowView
            Get
                Return If(EOF, Nothing, mView(0))
            End Get
        End Property

        Public Sub Close()
            mView = Nothing
        End Sub
    End Class

    Public Class Stream
        Private mData As MemoryStream
        Public Property Mode As ConnectModeEnum
        Public Property Type As StreamTypeEnum = StreamTypeEnum.adTypeText

        Public Sub Open()
            mData = New MemoryStream
        End Sub

        ' Buffer is a Byte() or a Field holding one.
        Public Sub Write(ByVal Buffer As Object)
            If TypeOf Buffer Is Field Then Buffer = CType(Buffer, Field).Value
            Dim bytes() As Byte = CType(Buffer, Byte())
            mData.Write(bytes, 0, bytes.Length)
        End Sub

        Public Sub SaveToFile(ByVal FileName As String, Optional ByVal Options As SaveOptionsEnum = SaveOptionsEnum.adSaveCreateNotExist)
            If Path.DirectorySeparatorChar = "/"c Then FileName = FileName.Replace("\"c, "/"c)
            If Options = SaveOptionsEnum.adSaveCreateNotExist AndAlso File.Exists(FileName) Then Throw New IOException("Write to file failed: " & FileName & " exists.")
            File.WriteAllBytes(FileName, mData.ToArray())
        End Sub

        Public Sub Close()
            mData = Nothing
        End Sub
    End Class
End Namespace
