' Test support: fresh copies of the shipped databases, and answers to the modal dialogs a job opens.
' The program keeps its state in globals, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module TestSupport

    ' Builds DBBasic.mdb and the sample activity from the shipped data\*.sql in a new folder, and points the
    ' program's globals at them as the login does. Returns the activity's connection string.
    Public Function UseFreshData() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "galnelor-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(dir, "data"))
        For Each sql As String In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data"), "*.sql")
            Dim info As New ProcessStartInfo("sqlite3", """" & Path.Combine(dir, "data", Path.GetFileNameWithoutExtension(sql) & ".mdb") & """")
            info.UseShellExecute = False
            info.RedirectStandardInput = True
            Using p As Process = Process.Start(info)
                p.StandardInput.Write(File.ReadAllText(sql))
                p.StandardInput.Close()
                p.WaitForExit()
            End Using
        Next
        gstrAppPath = dir
        gDatabase = "示例活动.mdb"
        gstrConnACCESS = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & dir & "\data\DBBasic.mdb;Jet OLEDB:Database Password=<DB_PASSWORD>"
        gstrConnSQL = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & dir & "\data\" & gDatabase & ";Jet OLEDB:Database Password=<DB_PASSWORD>"
        mMSG.GetMSG()
        Return gstrConnSQL
    End Function

    ' Runs action on this thread; every 50 ms meanwhile, each modal window open is handed to answer.
    Public Sub AnswerEachModal(ByVal answer As Action(Of Form), ByVal action As Action)
        Dim answering As New Timer With {.Interval = 50}
        AddHandler answering.Tick, Sub()
                                       For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToArray()
                                           answer(f)
                                       Next
                                   End Sub
        answering.Start()
        Try
            action()
        Finally
            answering.Stop()
            answering.Dispose()
        End Try
    End Sub

    ' The text of a message box, or Nothing for any other window.
    Public Function MessageText(ByVal f As Form) As String
        Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        Return If(text Is Nothing, Nothing, CStr(text.GetValue(f)))
    End Function

    ' Runs action on this thread; every modal message box or dialog that opens meanwhile is closed with answer.
    Public Sub AnswerDialogs(ByVal answer As DialogResult, ByVal action As Action)
        AnswerEachModal(Sub(f) f.DialogResult = answer, action)
    End Sub

    ' Runs action on this thread; a file dialog that opens meanwhile gets fileName typed in its name box and is taken
    ' with its accept button, or is cancelled when fileName is Nothing; a message box is closed. Returns the messages.
    Public Function AnswerFile(ByVal fileName As String, ByVal action As Action) As List(Of String)
        Dim shown As New List(Of String)
        AnswerEachModal(Sub(d)
                            Dim text As String = MessageText(d)
                            If text IsNot Nothing Then
                                shown.Add(text) : d.DialogResult = DialogResult.OK
                            ElseIf fileName Is Nothing Then
                                d.DialogResult = DialogResult.Cancel
                            Else
                                For Each box As ComboBox In d.Controls.OfType(Of ComboBox)().Where(Function(b) b.DropDownStyle = ComboBoxStyle.DropDown)
                                    box.Text = fileName
                                Next
                                If d.AcceptButton IsNot Nothing Then d.AcceptButton.PerformClick() Else d.DialogResult = DialogResult.OK
                            End If
                        End Sub, action)
        Return shown
    End Function

    ' A control of frm found by name among all its controls.
    Public Function Ctl(ByVal frm As Form, ByVal name As String) As Object
        Return frm.Controls.Find(name, True)(0)
    End Function

    ' The rows a query of the activity database gives.
    Public Function Rows(ByVal sql As String) As DataRowCollection
        Return GetDataFromDB(gstrConnSQL, sql).Tables(0).Rows
    End Function

    ' Runs one statement of the activity database through the program's OleDb, its values as ? parameters in order.
    Public Sub Exec(ByVal sql As String, ByVal ParamArray values() As Object)
        Using cn As New OleDb.OleDbConnection(gstrConnSQL)
            Dim cm As New OleDb.OleDbCommand(sql, cn)
            For i As Integer = 0 To values.Length - 1
                cm.Parameters.Add(New OleDb.OleDbParameter("@p" & i, values(i)))
            Next
            cn.Open()
            cm.ExecuteNonQuery()
        End Using
    End Sub

End Module
