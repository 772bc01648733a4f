''' <summary>
''' Plays a media file for one record of the tzForm table, chosen by the shared mFormID, which must
''' be set before the form loads. On Load the window is sized, and LoadForm reads the record's
''' index, parent ID, type code and file path. It points mPlayer at the file only for type codes
''' starting with "3" when the file exists. Navigation keys use the parent ID and index from that
''' record to open a sibling form, then close this one.
''' </summary>
Public Class frmFtv

    Public Shared mFormID As String
    Dim mFormUPID As String
    Dim mFileType As String
    Dim mintJIN, mintJOUT As Integer
    Dim misStart As Integer
    Dim misEnd As Integer

    Dim mFormIndex As Integer

    Private Sub frmFtv_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Left = 0
        Top = 0
        ' A gisAutoScreen value of zero uses the global screen dimensions; any other value
        ' maximizes the window.
        If gisAutoScreen = 0 Then
            Height = gScreenHeight
            Width = gScreenWidth
        Else
            Me.WindowState = FormWindowState.Maximized
        End If

        LoadForm()
        MsgBar(Nothing, False)

    End Sub

    Private Sub LoadForm()
        ' Any error, such as a null F02, skips that step, so mFormIndex can stay 0.
        On Error Resume Next

        Dim dsTmp As DataSet
        Dim drCurr As DataRow
        Dim ssql, sFile As String

        misStart = 0
        misEnd = 0

        ' Doubling single quotes keeps the ID inside the SQL literal.
        ssql = "select * from tzForm WHERE F01='" & Replace(mFormID, "'", "''") & "'"
        dsTmp = GetDataFromDB(gstrConnSQL, ssql)

        If dsTmp.Tables(0).Rows.Count > 0 Then
            drCurr = dsTmp.Tables(0).Rows(0)
            mFormIndex = drCurr("F02")

            mFileType = drCurr("F03") & ""
            mFormUPID = drCurr("FUP") & ""

            sFile = drCurr("F05") & ""
            sFile = gFilePath(sFile)
            If Len(mFileType) = 0 Then Exit Sub

            ' For example, type "31" continues and "2" exits, leaving the player as it is.
            If Strings.Left(mFileType, 1) <> "3" Then
                Exit Sub
            End If

            If IO.File.Exists(sFile) = True Then
                With mPlayer
                    .Visible = True
                    .Dock = DockStyle.Fill
                    .FileName = sFile
                End With
            End If

        End If

    End Sub

    Private Sub closeForm()
        Me.Close()
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        On Error Resume Next

        ' Home, End, Up and Down open the first, last, previous or next form under mFormUPID, then
        ' close this one. The function returns the default False.
        Select Case keyData

            Case Keys.Home

                OpenForm(GetFirstForm(mFormUPID, mFormIndex))
                closeForm()

            Case Keys.End

                OpenForm(GetLastForm(mFormUPID, mFormIndex))
                closeForm()

            Case Keys.Up

                OpenForm(GetPreForm(mFormUPID, mFormIndex))
                closeForm()

            Case Keys.Down

                OpenForm(GetNextForm(mFormUPID, mFormIndex))
                closeForm()

            Case Keys.Enter, Keys.Escape
                closeForm()

            ' Left does nothing; every unlisted key closes the form.
            Case Keys.Left

            Case Else
                closeForm()

        End Select

    End Function

End Class
