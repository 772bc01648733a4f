' 界面属性 (界面设计's add and edit): a screen's row of tzForm. mstrFID names the screen to edit, or is empty to
' add one; the caller puts the parent (edit: the screen itself, replaced here by its stored parent) in C11.
Public Class frmFormset

    ''' <summary>
    ''' Empty means the form adds a screen. Otherwise it holds the F01 of the screen being edited,
    ''' which is also the WHERE key of the update and the old name used when a rename is carried
    ''' down.
    ''' </summary>
    Public Shared mstrFID As String

    Private Sub frmFormset_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' The caller's parent is read here, before C11's list is filled below.
        Dim strUp As String = Trim(C11.Text), r() As Object
        cmdOK.Text = MSG28
        cmdClose.Text = MSG26
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdClose
        ReadDataFromDBC(gstrConnSQL, "SELECT F01 FROM tzForm WHERE F01<>'' ORDER BY F01", C11)
        ' "NONE" marks a top-level screen; cmdOK also turns an empty parent into it.
        C11.Items.Insert(0, "NONE")
        ReadDataFromDBC(gstrConnSQL, "SELECT DISTINCT FTY FROM tzForm WHERE FTY<>'' ORDER BY FTY", C12)
        C13.Items.AddRange(New Object() {"0-颜色", "1-图片", "3-视频"})
        If Len(mstrFID & "") = 0 Then
            ' A new screen takes its parent's type, the next place among its siblings and a dark background.
            Me.Text = "添加界面"
            If Len(strUp) = 0 Then strUp = "NONE"
            C11.Text = strUp
            ' The new screen is placed after its siblings. A parent with 3 children gives position
            ' 4.
            N11.Value = GetRows("SELECT ID FROM tzForm WHERE FUP=?", 1, strUp).Count + 1
            ' If the parent has no tzForm row, indexing (0) raises, and On Error Resume Next moves
            ' past this line, so C12 keeps whatever it held.
            C12.Text = GetRows("SELECT FTY FROM tzForm WHERE F01=?", 1, strUp)(0)(0) & ""
            C13.Text = "0-颜色"
            T12.Text = "255,0,23,56"
            N12.Value = 1
        Else
            ' The 16 columns come back in this order, so r(0) is F01, r(3) is F02 and r(15) is
            ' F14.
            r = GetRows("SELECT F01,FUP,FTY,F02,F03,F04,F05,F06,F07,F08,F09,F10,F11,F12,F13,F14 FROM tzForm WHERE F01=?", 16, mstrFID)(0)
            T11.Text = r(0) & ""
            C11.Text = r(1) & ""
            C12.Text = r(2) & ""
            N11.Value = Val(r(3) & "")
            C13.Text = r(4) & ""
            T12.Text = r(5) & ""
            T13.Text = r(6) & ""
            T14.Text = r(7) & ""
            N12.Value = Val(r(8) & "")
            Ch1.Checked = Val(r(9) & "") <> 0
            N13.Value = Val(r(10) & "")
            N14.Value = Val(r(11) & "")
            Ch2.Checked = Val(r(12) & "") <> 0
            ' F12 is text, and only its first character "1" counts, the same test frmFgen uses to
            ' start the timed page turn.
            Ch3.Checked = Strings.Left(r(13) & "", 1) = "1"
            N15.Value = Val(r(14) & "")
            Ch4.Checked = Val(r(15) & "") <> 0
        End If
        Call MsgBar(Nothing, False)
    End Sub

    ' Adds or updates the row; a renamed screen takes its elements (tzFormz1.AID) and child screens (FUP) along.
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim strName As String = Trim(T11.Text), strUp As String = Trim(C11.Text), ok As Boolean
        If Len(strUp) = 0 Then strUp = "NONE"
        If Len(strName) = 0 Then ShowMsgEIN("界面名称不能空。") : T11.Focus() : Exit Sub
        If strName = strUp Then ShowMsgEIN("上级界面不能是此界面自己。") : Exit Sub
        ' The duplicate check is skipped when an edit keeps its own name; otherwise the row being
        ' edited would match itself.
        If strName <> mstrFID & "" AndAlso GetRows("SELECT ID FROM tzForm WHERE F01=?", 1, strName).Count > 0 Then
            ShowMsgEIN("已有名为“" & strName & "”的界面。")
            Exit Sub
        End If
        ' The order must match the column lists of both the INSERT and the UPDATE. CInt(True) is
        ' -1 in Visual Basic, so Math.Abs stores a checked box as 1.
        Dim v() As Object = {strName, strUp, Trim(C12.Text), CInt(N11.Value), C13.Text, Trim(T12.Text), Trim(T13.Text), Trim(T14.Text), _
            CInt(N12.Value), Math.Abs(CInt(Ch1.Checked)), CInt(N13.Value), CInt(N14.Value), Math.Abs(CInt(Ch2.Checked)), _
            IIf(Ch3.Checked, "1", "0"), CInt(N15.Value), Math.Abs(CInt(Ch4.Checked)), gJoinName & "", CStr(Now)}
        If Len(mstrFID & "") = 0 Then
            ok = RunSQL("INSERT INTO tzForm (F01,FUP,FTY,F02,F03,F04,F05,F06,F07,F08,F09,F10,F11,F12,F13,F14,LEuser,LEtime) VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)", v)
        Else
            ' This grows the array by one slot: 18 values become indices 0 to 18, and the new last
            ' slot holds the old name for the WHERE clause.
            ReDim Preserve v(v.Length)
            v(v.Length - 1) = mstrFID
            ok = RunSQL("UPDATE tzForm SET F01=?,FUP=?,FTY=?,F02=?,F03=?,F04=?,F05=?,F06=?,F07=?,F08=?,F09=?,F10=?,F11=?,F12=?,F13=?,F14=?,LEuser=?,LEtime=? WHERE F01=?", v)
            ' Elements and child screens are renamed only after the screen's own row has been
            ' updated and its name has actually changed.
            If ok And strName <> mstrFID Then
                RunSQL("UPDATE tzFormz1 SET AID=? WHERE AID=?", strName, mstrFID)
                RunSQL("UPDATE tzForm SET FUP=? WHERE FUP=?", strName, mstrFID)
            End If
        End If
        If ok Then
            Me.DialogResult = DialogResult.OK
        Else
            ShowMsgEIN(MSG8)
        End If
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ' The colour is kept as "A,R,G,B", the form gColorA..gColorB read.
    Private Sub bt12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt12.Click
        Dim cd As New ColorDialog
        ' The colour is stored as "A,R,G,B", for example "255,0,23,56", the same default the add
        ' path uses.
        If cd.ShowDialog() = DialogResult.OK Then T12.Text = cd.Color.A & "," & cd.Color.R & "," & cd.Color.G & "," & cd.Color.B
        cd.Dispose()
    End Sub

    Private Sub btFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt13.Click, bt14.Click
        Dim cd As New OpenFileDialog
        If cd.ShowDialog() = DialogResult.OK Then
            ' One handler serves both browse buttons, and sender decides which text box gets the
            ' path.
            If sender Is bt13 Then T13.Text = cd.FileName Else T14.Text = cd.FileName
        End If
        cd.Dispose()
    End Sub

    ' Runs one statement of the activity database with its values as OleDb ? parameters, in order.
    Friend Shared Function RunSQL(ByVal strSQL As String, ByVal ParamArray values() As Object) As Boolean
        Dim cn As New OleDb.OleDbConnection(gstrConnSQL)
        Dim cm As New OleDb.OleDbCommand(strSQL, cn)
        Dim i As Integer
        For i = 0 To values.Length - 1
            cm.Parameters.Add(New OleDb.OleDbParameter("@p" & i, values(i)))
        Next
        cn.Open()
        Try
            cm.ExecuteNonQuery()
            Return True
        Catch
            Return False
        Finally
            cn.Close()
        End Try
    End Function

    ' Reads the first intCols columns of the rows a query of the activity database gives, its values going in as
    ' OleDb ? parameters.
    Friend Shared Function GetRows(ByVal strSQL As String, ByVal intCols As Integer, ByVal ParamArray values() As Object) As List(Of Object())
        ' An empty result gives an empty list, so callers that index (0) on it raise. If intCols
        ' is larger than the query's column count, reading a row raises.
        Dim rows As New List(Of Object())
        Dim cn As New OleDb.OleDbConnection(gstrConnSQL)
        Dim cm As New OleDb.OleDbCommand(strSQL, cn)
        Dim rd As OleDb.OleDbDataReader
        Dim r() As Object, i As Integer
        For i = 0 To values.Length - 1
            cm.Parameters.Add(New OleDb.OleDbParameter("@p" & i, values(i)))
        Next
        cn.Open()
        Try
            rd = cm.ExecuteReader()
            Do While rd.Read
                ' ReDim creates a fresh array on each pass, so every row added to the list is a
                ' separate array.
                ReDim r(intCols - 1)
                For i = 0 To intCols - 1
                    r(i) = rd(i)
                Next
                rows.Add(r)
            Loop
            rd.Close()
        Finally
            cn.Close()
        End Try
        Return rows
    End Function

End Class
