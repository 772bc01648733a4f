' Saves the settings form. The OK handler writes the form's controls into tzMsysSetup with six
' UPDATE statements. It then reads the settings back into global variables, filling in defaults,
' and carries a changed background value into every tzForm.F05. Last, it saves the two grids.
' Grid1 edits tzMawardsetup and Grid2 edits tzMinpage; each has add and delete buttons, and edited
' rows are tagged "E". The editor-button handlers spin a number by one, or read a chosen file and
' store it through UpdateFile under a file ID kept in the text box.
Imports System.IO

Partial Public Class frmMsetup
   Inherits System.Windows.Forms.Form

   Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
      ' With On Error Resume Next, any failing UPDATE or read is skipped and the next statement
      ' still runs, so the later groups are attempted even if an earlier one fails.
      On Error Resume Next
      Dim ds As New DataSet
      Dim SQL As String
      Dim DR As DataRow

      ' None of these UPDATEs has a WHERE clause, so each one sets the columns on every row of
      ' tzMsysSetup. Text values have each ' doubled, so O'Neil is stored as 'O''Neil'.
      SQL = "UPDATE tzMsysSetup SET A01='" & Replace(T11.Text, "'", "''") & "',A02=" & T12.Value & ",A021=" & T121.Value & ",A022=" & T122.Value & ",A023=" & T123.Value & ",A03=" & T13.Value & ",A04='" & Replace(C11.Text, "'", "''") & "',A05=" & N11.Value & ",A13=" & N16.Value
      UpdateData(gstrConnSQL, SQL)

      ' C14.Color.Name gives a known color's name, such as Red, or a hex ARGB string for a color
      ' without a name. N13 and N14 are concatenated from their Text rather than their Value.
      SQL = "UPDATE tzMsysSetup SET A07='" & Replace(C13.Text, "'", "''") & "',A08=" & N12.Value & ",A09=" & N13.Text & ",A10=" & N14.Text & ",A11=" & N15.Value & ",A12='" & C14.Color.Name & "',A14=" & N19.Value
      UpdateData(gstrConnSQL, SQL)

      SQL = "UPDATE tzMsysSetup SET B01='" & Replace(T21.Text, "'", "''") & "',B02='" & Replace(T22.Text, "'", "''") & "',B03='" & Replace(T23.Text, "'", "''") & "',B04='" & Replace(T24.Text, "'", "''") & "',B05='" & Replace(T25.Text, "'", "''") & "',B06='" & Replace(T26.Text, "'", "''") & "',B07='" & Replace(T27.Text, "'", "''") & "'"
      UpdateData(gstrConnSQL, SQL)

      SQL = "UPDATE tzMsysSetup SET C01='" & Replace(gReplaceDot(T31.Text), "'", "''") & "',C02='" & Replace(gReplaceDot(T32.Text), "'", "''") & "',C03='" & Replace(gReplaceDot(T33.Text), "'", "''") & "',C04=" & NumC04.Value & ",C05=" & NumC05.Value
      UpdateData(gstrConnSQL, SQL)

      ' Math.Abs(CInt(x.Checked)) turns a Boolean into 1 or 0, since CInt(True) is -1 in VB. So a
      ' checked box stores 1 and an unchecked one stores 0.
      SQL = "UPDATE tzMsysSetup SET T01=" & T01.Text & ",T02=" & Math.Abs(CInt(T02.Checked)) & ",T09=" & Math.Abs(CInt(T09.Checked)) & ",T03='" & Replace(T03.Text, "'", "''") & "',T04='" & Replace(T04.Text, "'", "''") & "',T05='" & Replace(T05.Text, "'", "''") & "',T06='" & Replace(T06.Text, "'", "''") & "'"
      UpdateData(gstrConnSQL, SQL)

      SQL = "UPDATE tzMsysSetup SET D01=" & T41.Value & ",D02='" & Replace(C41.Text, "'", "''") & "',D03='" & Replace(C42.Text, "'", "''") & "',D04=" & Math.Abs(CInt(Ch41.Checked)) & ",D05=" & Math.Abs(CInt(Ch42.Checked)) & _
      ",D06=" & Math.Abs(CInt(Ch43.Checked)) & ",D12=" & Math.Abs(CInt(Ch44.Checked)) & _
      ",D13=" & Math.Abs(CInt(Ch45.Checked)) & ",D14=" & Math.Abs(CInt(Ch47.Checked)) & _
      ",D15=" & Math.Abs(CInt(Ch48.Checked)) & ",D07='" & Replace(gReplaceDot(T42.Text), "'", "''") & "',D08='" & Replace(T43.Text, "'", "''") & "',D17=" & D17.Value & ",D18=" & _
      D18.Value & ",D19=" & Math.Abs(CInt(D19.Checked)) & ",D20=" & D20.Value & ",D22=" & Math.Abs(CInt(D22.Checked)) & _
      ",D09='" & Replace(T44.Text, "'", "''") & "',D091='" & Replace(T45.Text, "'", "''") & "',D10=" & N17.Value & ",D11=" & N18.Value
      UpdateData(gstrConnSQL, SQL)

      ' The row is read back after all the UPDATEs, so the globals take the values as stored in
      ' the database rather than straight from the controls.
      ds = GetDataFromDB(gstrConnSQL, SQL1)
      DR = ds.Tables(0).Rows(0)

      gGBChange = DR("A04") & ""
      gGBChangeTime = DR("A05")

      gPHChange = DR("A07") & ""
      gPHChangeTime = DR("A08")

      gBackCss = DR("A15") & ""
      ' An empty stored background is treated as the name "默认", the same default that GBSet gets
      ' below, so the two can be compared.
      If Len(gBackCss) = 0 Then gBackCss = "默认"

      gisAutoScreen = DR("D22")

      gScreenHeight = DR("D17")
      gScreenWidth = DR("D18")

      ' Non-positive screen sizes fall back to 1024x768. For example, a stored D17 of 0 gives a
      ' height of 768.
      If gScreenHeight <= 0 Then gScreenHeight = 768
      If gScreenWidth <= 0 Then gScreenWidth = 1024

      gFormChangeSpeed = DR("D20")
      ' A speed below 10 is raised to 20. For example, 5 becomes 20, while 10 stays 10.
      If gFormChangeSpeed < 10 Then gFormChangeSpeed = 20

      gGBL = DR("A02")
      gGBW = DR("A021")
      gGBT = DR("A022")
      gGBH = DR("A023")

      gQDtimes = DR("A14")
      gMoveSleep = DR("A10")
      gWriteSleep = DR("A09")

      ' A15 is not part of the UPDATEs above; it is written only through the background-change
      ' path below.
      Dim GBSet As String
      GBSet = A15.Text
      If Len(GBSet) = 0 Then GBSet = "默认"

      If gBackCss <> GBSet Then
         ' Every tzForm.F05 has the old background text replaced by the new text. The global and
         ' A15 change only if that replace succeeded, so the forms and the setting stay in step.
         If UpdateData(gstrConnSQL, "UPDATE tzForm SET F05=replace(F05,'" & Replace(gBackCss, "'", "''") & "','" & Replace(GBSet, "'", "''") & "')") Then
            gBackCss = GBSet
            UpdateData(gstrConnSQL, "UPDATE tzMsysSetup SET A15='" & Replace(GBSet, "'", "''") & "'")
         End If
      End If
      gBasicFen = DR("D01")

      gCJGBisint = DR("D12")
      gSoundSelect = gFilePath(DR("B01") & "")
      gSoundYes = gFilePath(DR("B02") & "")
      gSoundNo = gFilePath(DR("B03") & "")
      gSoundStop = gFilePath(DR("B04") & "")
      gSoundKey = gFilePath(DR("B05") & "")
      gCJGBSound = gFilePath(DR("B06") & "")
      gSoundLastTime = gFilePath(DR("B07") & "")

      gMsgGG = DR("C01") & ""
      gMsgYes = DR("C02") & ""
      gMsgNo = DR("C03") & ""
      gHideCJS = DR("C04")
      gHideCJE = DR("C05")

      gisAutoCloseMSG = DR("D19")
      gShowTi = DR("D03") & ""
      gisFBJF = DR("D05")
      gSumGS = DR("D07") & ""
      gisSumByAddfen = DR("D06")
      gisAddScroll = DR("D04")

      gPXLsize = DR("D10")
      gPXDsize = DR("D11")

      gHideBM = DR("D13")
      gFenInType = DR("D02") & ""
      gHideBXSlist = DR("D14")
      gQdStartTime = DR("D15")
      ' These three values are fixed here and do not come from tzMsysSetup.
      gCLSleep = 0.1
      gCLbackL = "&App&\images\back\bkleft.jpg"
      gCLbackR = "&App&\images\back\bkright.jpg"

      gPFQ01 = DR("T01")
      gPFQ02 = DR("T02")
      gPFQ09 = DR("T09")
      gSMS03 = DR("T03") & ""
      gSMS04 = DR("T04") & ""
      gSMS05 = DR("T05") & ""
      gSMS06 = DR("T06") & ""

      ' A zero delay is raised to 1, while any other stored value is kept as it is.
      If gMoveSleep = 0 Then gMoveSleep = 1
      If gWriteSleep = 0 Then gWriteSleep = 1
      If Len(gShowTi) = 0 Then gShowTi = "0"
      If Len(gGBChange) = 0 Then gGBChange = "0"
      If Len(gPHChange) = 0 Then gPHChange = "0"
      If Len(gFenInType) = 0 Then gFenInType = "0"

      ' Only the first character of each code is kept. For example, a stored "12" becomes "1", and
      ' an empty value becomes "0" from the defaults above.
      gShowTi = Strings.Left(gShowTi, 1)
      gGBChange = Strings.Left(gGBChange, 1)
      gPHChange = Strings.Left(gPHChange, 1)
      gFenInType = Strings.Left(gFenInType, 1)

      ' Grid2's save result is not checked; the success or error message depends only on whether
      ' Grid1 saved.
      gSaveEditGrid(Grid2, "tzMinpage", False, False)
      If gSaveEditGrid(Grid1, "tzMawardsetup", False, False) Then
         ShowMsgIN(mMsg(8))
      Else
         ShowMsgEIN(mMsg(9))
      End If

   End Sub

   Private Sub btAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdd.Click
      Grid1.AddItem("", True)
   End Sub

   Private Sub btDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDel.Click
      On Error Resume Next
      Dim I, lStartRow, lEndRow As Long
      Dim SQL As String

      ' Row 0 is excluded from deletion. A LastRow of 0 means no data row is selected, so a
      ' message is shown instead.
      If Grid1.Rows = 0 Then Exit Sub

      lStartRow = Grid1.Selection.FirstRow
      lEndRow = Grid1.Selection.LastRow
      If lEndRow = 0 Then
         ShowMsgEIN(MSG16)
         Exit Sub
      End If
      If ShowMsgQ(MSG15) Then
         ' One DELETE is sent per selected row, using the ID in column 1. For example, a selection
         ' of rows 2 to 4 sends three DELETEs before the rows are removed from the grid.
         For I = lStartRow To lEndRow
            SQL = "DELETE FROM tzMawardsetup WHERE ID=" & CInt(Grid1.Cell(I, 1).Text)
            UpdateData(gstrConnSQL, SQL)
         Next
         Grid1.Selection.DeleteByRow()
      End If
   End Sub

   Private Sub Grid1_EditRow(ByVal Sender As Object, ByVal e As FlexCell.Grid.EditRowEventArgs) Handles Grid1.EditRow
      ' Column 0's Tag is set to "E" whenever a row is edited.
      Grid1.Cell(e.Row, 0).Tag = "E"
   End Sub

   Private Sub btAdd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdd1.Click
      Grid2.AddItem("", True)
   End Sub

   Private Sub btDel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDel1.Click
      On Error Resume Next
      Dim I, lStartRow, lEndRow As Long
      Dim SQL As String

      ' Same delete flow as btDel_Click, applied to Grid2 and tzMinpage.
      If Grid2.Rows = 0 Then Exit Sub

      lStartRow = Grid2.Selection.FirstRow
      lEndRow = Grid2.Selection.LastRow
      If lEndRow = 0 Then
         ShowMsgEIN(MSG16)
         Exit Sub
      End If
      If ShowMsgQ(MSG15) Then
         For I = lStartRow To lEndRow
            SQL = "DELETE FROM tzMinpage WHERE ID=" & CInt(Grid2.Cell(I, 1).Text)
            UpdateData(gstrConnSQL, SQL)
         Next
         Grid2.Selection.DeleteByRow()
      End If
   End Sub

   Private Sub Grid2_EditRow(ByVal Sender As Object, ByVal e As FlexCell.Grid.EditRowEventArgs) Handles Grid2.EditRow
      Grid2.Cell(e.Row, 0).Tag = "E"
   End Sub

   Private Sub Grid2_ButtonClick(ByVal Sender As Object, ByVal e As FlexCell.Grid.ButtonClickEventArgs) Handles Grid2.ButtonClick
      ' Only a button in column 2 opens the picker.
      If e.Col <> 2 Then Exit Sub

      Dim dTree As New frmGtreedata
      ' The dialog's tree is built from tzForm, with F01 as the key and FUP as the parent, ordered
      ' by F02. Its combo lists the forms where F08=0.
      GetAllTree(dTree.tvwMnu.Nodes, "F01", "F01", "FUP", "tzForm", "NONE", "ORDER BY F02")
      ReadDataFromDBC(gstrConnSQL, "select F01,F02 from tzForm where F08=0 ORDER BY F02", dTree.Cbo1)
      dTree.ShowDialog()
      ' The cell is overwritten, and its row marked for saving, only when the dialog returns OK
      ' and gFindSQL is not empty.
      If dTree.DialogResult = DialogResult.OK Then If Len(gFindSQL) > 0 Then Grid2.ActiveCell.Text = gFindSQL : Grid2.Cell(e.Row, 0).Tag = "E"
      ' The dialog is disposed whether or not it returned OK.
      dTree.Dispose()
   End Sub

   Private Sub T41_EditorButtonClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinEditors.EditorButtonEventArgs) Handles T41.EditorButtonClick
      On Error Resume Next
      Dim vNewValue As Decimal
      Dim lAddValue As Integer

      ' Only the Minus and Plus buttons act; any other key leaves the value unchanged.
      If e.Button.Key = "Minus" Then
         lAddValue = -1
      ElseIf e.Button.Key = "Plus" Then
         lAddValue = 1
      Else
         Exit Sub
      End If
      ' vNewValue is reset first so that, if the conversion fails and is skipped, the step starts
      ' from 0. A failed read followed by Plus therefore sets the value to 1.
      vNewValue = 0
      vNewValue = Convert.ToDecimal(e.Button.Editor.Value)
      vNewValue = vNewValue + lAddValue
      e.Button.Editor.Value = vNewValue
   End Sub

   Private Sub T43_EditorButtonClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinEditors.EditorButtonEventArgs) Handles T43.EditorButtonClick
      On Error Resume Next
      Dim FullName As String

      Dim dlg As New OpenFileDialog
      If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
         FullName = dlg.FileName
         If Len(FullName) > 0 Then
            Dim lLen As Long

            ' The whole file is read into one byte array sized from the stream length. A
            ' 2,000-byte file gives indices 0 to 1999.
            Dim fs As New FileStream(FullName, FileMode.Open, FileAccess.Read)
            Dim lFileExtName As String = Path.GetExtension(FullName)

            lLen = fs.Length

            Dim by(CInt(lLen) - 1) As Byte
            fs.Read(by, 0, CInt(lLen))
            ' An empty box gets a new ID from gGetFileID, and UpdateFile is called with 1. If
            ' UpdateFile returns False, the box is cleared so no unsaved ID is left in it. An ID
            ' already in the box is reused, with 0 as the last argument.
            If Len(T43.Text) = 0 Then
               T43.Text = gGetFileID()
               If Not UpdateFile(by, "tzPfiles", mTableName, "D08", T43.Text, lFileExtName, 1) Then T43.Text = ""
            Else
               UpdateFile(by, "tzPfiles", mTableName, "D08", T43.Text, lFileExtName, 0)
            End If
            fs.Close()
         End If
      End If
      dlg.Dispose()
   End Sub

    ''' <summary>
    ''' Same upload flow as T43, storing the file under the D09 column.
    ''' </summary>
    Private Sub T44_EditorButtonClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinEditors.EditorButtonEventArgs) Handles T44.EditorButtonClick
        On Error Resume Next
        Dim FullName As String

        Dim dlg As New OpenFileDialog
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            FullName = dlg.FileName
            If Len(FullName) > 0 Then
                Dim lLen As Long

                Dim fs As New FileStream(FullName, FileMode.Open, FileAccess.Read)
                Dim lFileExtName As String = Path.GetExtension(FullName)

                lLen = fs.Length

                Dim by(CInt(lLen) - 1) As Byte
                fs.Read(by, 0, CInt(lLen))
                If Len(T44.Text) = 0 Then
                    T44.Text = gGetFileID()
                    If Not UpdateFile(by, "tzPfiles", mTableName, "D09", T44.Text, lFileExtName, 1) Then T44.Text = ""
                Else
                    UpdateFile(by, "tzPfiles", mTableName, "D09", T44.Text, lFileExtName, 0)
                End If
                fs.Close()
            End If
        End If
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Same upload flow as T43, storing the file under the D091 column.
    ''' </summary>
    Private Sub T45_EditorButtonClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinEditors.EditorButtonEventArgs) Handles T45.EditorButtonClick
        On Error Resume Next
        Dim FullName As String

        Dim dlg As New OpenFileDialog
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            FullName = dlg.FileName
            If Len(FullName) > 0 Then
                Dim lLen As Long

                Dim fs As New FileStream(FullName, FileMode.Open, FileAccess.Read)
                Dim lFileExtName As String = Path.GetExtension(FullName)

                lLen = fs.Length

                Dim by(CInt(lLen) - 1) As Byte
                fs.Read(by, 0, CInt(lLen))
                If Len(T45.Text) = 0 Then
                    T45.Text = gGetFileID()
                    If Not UpdateFile(by, "tzPfiles", mTableName, "D091", T45.Text, lFileExtName, 1) Then T45.Text = ""
                Else
                    UpdateFile(by, "tzPfiles", mTableName, "D091", T45.Text, lFileExtName, 0)
                End If
                fs.Close()
            End If
        End If
        dlg.Dispose()
    End Sub

   Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
      gOpenHelp(1)
   End Sub
End Class
