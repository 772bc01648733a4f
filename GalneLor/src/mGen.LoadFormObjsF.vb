' Builds a form's controls at run time from the rows of a layout table that match a form ID. For
' each row, the first two characters of A02 choose the control type, and other columns set its
' text, font, colours and bounds. Rows coded 07, 09 and 10 hide their own control and instead load
' and place the web browser, media player or Flash control passed in by the caller. Controls whose
' name starts with "award-o" or "award-p" get their text from the award functions below, which
' mark each listed tzRtotal entry by setting its F05 to 1. Code-11 controls store a file name in
' Tag and open it through OpenClick when clicked.
Imports System
Imports System.IO
Imports System.Data
Imports System.Data.SqlClient
Imports ADODB
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Resources
Imports System.Runtime.InteropServices
Imports System.Diagnostics
Imports System.Windows.Forms
Imports System.Management
Imports Microsoft.VisualBasic
Imports Microsoft.Win32
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win
Imports Infragistics.Win.Misc
Imports System.Runtime.Serialization.Formatters.Soap
Imports AxSHDocVw
Imports AxMediaPlayer
Imports AxShockwaveFlashObjects


Partial Module mGen

#Region "Get Award Info"
    ''' <summary>
    ''' One control is added per row whose A02 has at least two characters. The three ActiveX
    ''' parameters are single shared instances, so if several rows use the same media code, each row
    ''' reloads and moves the same control and the last such row decides what it shows. Any failing
    ''' statement is skipped by On Error Resume Next, so a bad row can leave a control partly
    ''' configured while later rows are still processed.
    ''' </summary>
    Public Sub gLoadFormObjsF(ByVal mFormID As String, ByVal frm As System.Windows.Forms.Form, ByVal mWeb As AxSHDocVw.AxWebBrowser, ByVal mFlash As AxShockwaveFlashObjects.AxShockwaveFlash, ByVal mPlayer As AxMediaPlayer.AxMediaPlayer)
        On Error Resume Next
        Dim F As System.Data.DataRow
        Dim TF As New System.Data.DataSet

        Dim strSql, mA01, mA02, mA03, mP01Name, mP07 As String
        Dim mF01, mF08, mF09 As String
        Dim mF02, mF04, mF05, mF06, mF07 As Integer
        Dim mWidth, mHeight, mLeft, mTop As Integer
        Dim ctlNew, mCtl As Control
        Dim ctlPictureBox As UltraPictureBox
        Dim ctlLabel As Label
        Dim ctlTextBox As TextBox
        Dim mValue As String

        ' Doubling single quotes keeps a form ID that contains an apostrophe inside the SQL string
        ' literal.
        strSql = "select * from tzFormz1 WHERE AID='" & Replace(mFormID, "'", "''") & "'"
        TF = GetDataFromDB(gstrConnSQL, strSql)

        ' When no layout rows match the form ID, the form is left unchanged.
        If TF.Tables(0).Rows.Count > 0 Then
            For Each F In TF.Tables(0).Rows
                mA02 = Trim(F.Item("A02") & "")

                If Len(mA02) >= 2 Then
                    ' A plain Control is the fallback for any code the Select below does not
                    ' handle, such as 07, 09 and 10, so every qualifying row still adds something
                    ' to the form.
                    ctlNew = New System.Windows.Forms.Control

                    Select Case Left(mA02, 2)
                        Case "01", "03", "04", "11"
                            ctlLabel = New System.Windows.Forms.Label
                            ctlNew = ctlLabel
                            With ctlLabel
                                mP01Name = Trim(F.Item("P01") & "")
                                If Len(mP01Name) > 0 Then
                                    ' The Disposed handler releases the image loaded from file
                                    ' when the label goes away, so the file is not held open by
                                    ' the image after the form closes.
                                    .Image = Image.FromFile(gFilePath(mP01Name))
                                    AddHandler .Disposed, Sub(s, ev) If Not s.Image Is Nothing Then s.Image.Dispose()
                                End If
                                If Left(mA02, 2) = "03" Then
                                    .Cursor = Cursors.Hand
                                End If

                                mF08 = Trim(F.Item("F08") & "")
                                mF09 = Trim(F.Item("F09") & "")

                                ' Both codes must be at least two characters long, so a
                                ' one-character value such as "1" is ignored. The first character
                                ' of F08 picks the row (0 top, 1 middle, 2 bottom) and the first
                                ' character of F09 picks the column (0 left, 1 centre, 2 right).
                                ' For example, F08 "1x" with F09 "2x" gives MiddleRight, and any
                                ' other digit keeps the default alignment.
                                If Len(mF08) > 1 And Len(mF09) > 1 Then
                                    Select Case Left(mF08, 1)
                                        Case "0"
                                            Select Case Left(mF09, 1)
                                                Case "0"
                                                    .TextAlign = ContentAlignment.TopLeft
                                                Case "1"
                                                    .TextAlign = ContentAlignment.TopCenter
                                                Case "2"
                                                    .TextAlign = ContentAlignment.TopRight
                                            End Select
                                        Case "1"
                                            Select Case Left(mF09, 1)
                                                Case "0"
                                                    .TextAlign = ContentAlignment.MiddleLeft
                                                Case "1"
                                                    .TextAlign = ContentAlignment.MiddleCenter
                                                Case "2"
                                                    .TextAlign = ContentAlignment.MiddleRight
                                            End Select
                                        Case "2"
                                            Select Case Left(mF09, 1)
                                                Case "0"
                                                    .TextAlign = ContentAlignment.BottomLeft
                                                Case "1"
                                                    .TextAlign = ContentAlignment.BottomCenter
                                                Case "2"
                                                    .TextAlign = ContentAlignment.BottomRight
                                            End Select
                                    End Select
                                End If
                            End With
                        Case "02"
                            ctlTextBox = New System.Windows.Forms.TextBox
                            ctlNew = ctlTextBox
                            With ctlTextBox
                                ' With Multiline on, the height taken from W04 is honoured instead
                                ' of being fixed by the font.
                                .Multiline = True
                                mF08 = Trim(F.Item("F08") & "")
                                ' For text boxes the mapping differs from labels: 1 means Right
                                ' and 2 means Center.
                                If Len(mF08) > 1 Then
                                    Select Case Left(mF08, 1)
                                        Case "0"
                                            .TextAlign = HorizontalAlignment.Left
                                        Case "1"
                                            .TextAlign = HorizontalAlignment.Right
                                        Case "2"
                                            .TextAlign = HorizontalAlignment.Center
                                    End Select
                                End If
                                mP07 = Trim(F.Item("P07") & "")
                                ' P07 also needs at least two characters. Its first character
                                ' chooses the scroll bars, and any other value leaves none.
                                If Len(mP07) > 1 Then
                                    Select Case Left(mP07, 1)
                                        Case "1"
                                            .ScrollBars = ScrollBars.Horizontal
                                        Case "2"
                                            .ScrollBars = ScrollBars.Vertical
                                        Case "3"
                                            .ScrollBars = ScrollBars.Both
                                    End Select
                                End If
                            End With
                        Case "05"
                            ctlPictureBox = New UltraPictureBox
                            ctlNew = ctlPictureBox

                            With ctlPictureBox
                                mP01Name = Trim(F.Item("P01") & "")
                                If Len(mP01Name) > 0 Then
                                    .Image = Image.FromFile(gFilePath(mP01Name))
                                    AddHandler .Disposed, Sub(s, ev) If Not s.Image Is Nothing Then s.Image.Dispose()

                                End If
                                .DrawBorderShadow = F.Item("P05")

                            End With
                    End Select

                    ' The control is added to the form before its Tag, name, text, font and bounds
                    ' are set, so it is already on the form when those later statements run.
                    frm.Controls.Add(ctlNew)
                    mCtl = ctlNew

                    ' A code-11 control keeps the file name from A04 in Tag for OpenClick to open.
                    ' Every other control keeps its whole A02 code in Tag.
                    If Left(mA02, 2) = "11" Then
                        mCtl.Cursor = Cursors.Hand
                        mCtl.Tag = F.Item("A04") & ""
                        AddHandler mCtl.Click, AddressOf OpenClick
                    Else
                        mCtl.Tag = mA02
                    End If
                    mA01 = Trim(F.Item("A01") & "")
                    mA03 = Trim(F.Item("A03") & "")
                    mCtl.Name = mA01
                    ' Names longer than seven characters are split after the prefix. For example,
                    ' "award-o3" calls GetAwardTextOn with "3", which is converted to the Integer
                    ' 3, while "award-ox" is not numeric and falls back to the full GetAwardTextO
                    ' list. This prefix test is case-sensitive, whereas the shorter-name branch
                    ' below lowercases the name first.
                    If Len(mA01) > 7 Then
                        Select Case Left(mA01, 7)
                            Case "award-o"
                                Dim mFilter As String
                                mFilter = Right(mA01, Len(mA01) - 7)
                                If Not IsNumeric(mFilter) Then
                                    mCtl.Text = GetAwardTextO()
                                Else
                                    mCtl.Text = GetAwardTextOn(mFilter)
                                End If
                            Case "award-p"
                                Dim mFilter As String
                                mFilter = Right(mA01, Len(mA01) - 7)
                                If Not IsNumeric(mFilter) Then
                                    mCtl.Text = GetAwardTextP()
                                Else
                                    mCtl.Text = GetAwardTextPn(mFilter)
                                End If
                            Case Else
                                mCtl.Text = mA03
                        End Select
                    Else
                        ' This branch handles names of seven characters or fewer, so only an exact
                        ' "award-o" or "award-p", in any letter case, triggers the full award
                        ' lists.
                        Select Case LCase(mA01)
                            Case "award-o"
                                mCtl.Text = GetAwardTextO()
                            Case "award-p"
                                mCtl.Text = GetAwardTextP()
                            Case Else
                                mCtl.Text = mA03
                        End Select
                    End If
                    mF01 = Trim(F.Item("F01") & "")
                    ' Val returns 0 for an empty or non-numeric column, and the result is rounded
                    ' into an Integer. A font size of 0 makes the Font constructor throw, and the
                    ' error is skipped, so the control keeps its default font. In the style flags
                    ' only a value of exactly 1 counts as set.
                    mF02 = Val(F.Item("F02") & "")
                    mF04 = Val(F.Item("F04") & "")
                    mF05 = Val(F.Item("F05") & "")
                    mF07 = Val(F.Item("F07") & "")
                    mF06 = Val(F.Item("F06") & "")
                    ' The eleven flag combinations listed set a font, and the final Else builds
                    ' any other mix, such as bold with underline but no italic (1,0,1,0), from
                    ' the four flags.
                    If mF04 = 0 And mF05 = 0 And mF06 = 0 And mF07 = 0 Then
                        mCtl.Font = New Font(mF01, mF02)
                    ElseIf mF04 = 1 And mF05 = 0 And mF06 = 0 And mF07 = 0 Then
                        mCtl.Font = New Font(mF01, mF02, FontStyle.Bold)
                    ElseIf mF04 = 1 And mF05 = 1 And mF06 = 0 And mF07 = 0 Then
                        mCtl.Font = New Font(mF01, mF02, FontStyle.Bold Or FontStyle.Italic)
                    ElseIf mF04 = 1 And mF05 = 1 And mF06 = 1 And mF07 = 0 Then
                        mCtl.Font = New Font(mF01, mF02, FontStyle.Bold Or FontStyle.Italic Or FontStyle.Underline)
                    ElseIf mF04 = 1 And mF05 = 1 And mF06 = 1 And mF07 = 1 Then
                        mCtl.Font = New Font(mF01, mF02, FontStyle.Bold Or FontStyle.Italic Or FontStyle.Underline Or FontStyle.Strikeout)
                    ElseIf mF04 = 0 And mF05 = 1 And mF06 = 0 And mF07 = 0 Then
                        mCtl.Font = New Font(mF01, mF02, FontStyle.Italic)
                    ElseIf mF04 = 0 And mF05 = 1 And mF06 = 1 And mF07 = 0 Then
                        mCtl.Font = New Font(mF01, mF02, FontStyle.Italic Or FontStyle.Underline)
                    ElseIf mF04 = 0 And mF05 = 1 And mF06 = 0 And mF07 = 1 Then
                        mCtl.Font = New Font(mF01, mF02, FontStyle.Italic Or FontStyle.Strikeout)
                    ElseIf mF04 = 0 And mF05 = 0 And mF06 = 1 And mF07 = 0 Then
                        mCtl.Font = New Font(mF01, mF02, FontStyle.Underline)
                    ElseIf mF04 = 0 And mF05 = 0 And mF06 = 1 And mF07 = 1 Then
                        mCtl.Font = New Font(mF01, mF02, FontStyle.Underline Or FontStyle.Strikeout)
                    ElseIf mF04 = 0 And mF05 = 0 And mF06 = 0 And mF07 = 1 Then
                        mCtl.Font = New Font(mF01, mF02, FontStyle.Strikeout)
                    Else
                        mCtl.Font = New Font(mF01, mF02, CType(IIf(mF04 = 1, FontStyle.Bold, 0) Or IIf(mF05 = 1, FontStyle.Italic, 0) Or IIf(mF06 = 1, FontStyle.Underline, 0) Or IIf(mF07 = 1, FontStyle.Strikeout, 0), FontStyle))
                    End If

                    ' When Hex2 returns an empty string, ForeColor is left at its default.
                    ' Otherwise the alpha, red, green and blue parts are all taken from that same
                    ' string.
                    mValue = Hex2(Trim(F.Item("F03") & ""))
                    If Len(mValue) > 0 Then
                        mCtl.ForeColor = Color.FromArgb(gColorA(mValue), gColorR(mValue), gColorG(mValue), gColorB(mValue))
                    End If

                    mValue = Hex2(Trim(F.Item("P06") & ""))
                    If Len(mValue) > 0 Then
                        ' An alpha of 0 means a transparent background. Text boxes (code 02) are
                        ' excluded because a TextBox rejects a transparent BackColor, so they keep
                        ' their default.
                        If gColorA(mValue) = 0 Then
                            If Left(mA02, 2) <> "02" Then
                                mCtl.BackColor = Color.Transparent
                            End If
                        Else
                            mCtl.BackColor = Color.FromArgb(gColorA(mValue), gColorR(mValue), gColorG(mValue), gColorB(mValue))
                        End If
                    End If

                    ' For the media codes the placeholder control is hidden, and W01–W04 position
                    ' the shared ActiveX control instead. The columns map to Top, Left, Width and
                    ' Height in that order. If A04 resolves to an empty path, the ActiveX control
                    ' keeps its previous state and position.
                    Select Case Left(mA02, 2)
                        Case "07" '07 html
                            mCtl.Visible = False
                            mValue = gFilePath(Trim(F.Item("A04") & ""))
                            If Len(mValue) > 0 Then
                                With mWeb
                                    .Visible = True
                                    .Navigate(mValue)
                                    .Top = F.Item("W01")
                                    .Left = F.Item("W02")
                                    .Width = F.Item("W03")
                                    .Height = F.Item("W04")

                                End With
                            End If
                        Case "09"
                            mCtl.Visible = False
                            mValue = gFilePath(Trim(F.Item("A04") & ""))
                            If Len(mValue) > 0 Then
                                With mPlayer
                                    .Visible = True
                                    .FileName = mValue
                                    .Top = F.Item("W01")
                                    .Left = F.Item("W02")
                                    .Width = F.Item("W03")
                                    .Height = F.Item("W04")

                                End With
                            End If
                        Case "10"
                            mCtl.Visible = False
                            mValue = gFilePath(Trim(F.Item("A04") & ""))
                            If Len(mValue) > 0 Then
                                With mFlash
                                    .Visible = True
                                    .Movie = mValue
                                    .Playing = True
                                    .Top = F.Item("W01")
                                    .Left = F.Item("W02")
                                    .Width = F.Item("W03")
                                    .Height = F.Item("W04")
                                    ' The transparent window mode is set after the movie and the
                                    ' bounds have been assigned.
                                    .WMode = "Transparent"

                                End With
                            End If
                        Case Else
                            ' W01 is the top and W02 is the left, so these columns are the reverse
                            ' of the usual left-then-top order.
                            mCtl.Top = F.Item("W01")
                            mCtl.Left = F.Item("W02")
                            mCtl.Width = F.Item("W03")
                            mCtl.Height = F.Item("W04")

                    End Select
                End If

            Next
        End If
    End Sub

    ''' <summary>
    ''' Used as the Click handler for code-11 controls. The sender's Tag is resolved through
    ''' gFilePath and passed to Process.Start only when the file exists, so a missing file does
    ''' nothing.
    ''' </summary>
    Public Sub OpenClick(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        Dim mFile As String = sender.tag
        mFile = gFilePath(mFile)
        If System.IO.File.Exists(mFile) Then
            System.Diagnostics.Process.Start(mFile)
        End If
    End Sub

    ''' <summary>
    ''' Builds a multi-line award list. For each setup row whose F04 starts with '1', taken in F05
    ''' order, it writes the F01 heading, then the next unused tzRtotal_O entries for MSG78 in F04
    ''' order, then F02. Each entry written is marked F05=1, so later setup rows continue down the
    ''' list. For example, with F03 limits of 1 and then 3 and entries A to E, the first heading
    ''' gets A and the second gets B C D. This function has no error handler, so a failure returns
    ''' to gLoadFormObjsF, which skips that control's Text assignment.
    ''' </summary>
    Public Function GetAwardTextO() As String
        Dim F, C As System.Data.DataRow
        Dim TF, TC As New System.Data.DataSet

        Dim mID As Integer, mT01, mF01, mF02 As String, mF03 As Integer

        ' Clearing every mark first makes each call start from the full entry list. This also
        ' undoes marks left by earlier GetAwardTextOn calls.
        UpdateData(gstrConnSQL, "UPDATE tzRtotal_O SET F05=0")

        Dim strSql As String = "select * from tzMawardsetup WHERE LEFT(F04,1)='1' order by F05"
        TF = GetDataFromDB(gstrConnSQL, strSql)
        If TF.Tables(0).Rows.Count > 0 Then
            For Each F In TF.Tables(0).Rows
                mT01 = F.Item("F01") & ""
                mF02 = F.Item("F02") & ""
                mF03 = F.Item("F03")

                ' The return value starts as Nothing, which concatenates as an empty string, so
                ' the text begins with a line break.
                GetAwardTextO = GetAwardTextO & vbCrLf & mT01 & ": " & vbCrLf

                strSql = "select * from tzRtotal_O WHERE F02='" & MSG78 & "' AND F05=0 order by F04"
                TC = GetDataFromDB(gstrConnSQL, strSql)
                If TC.Tables(0).Rows.Count > 0 Then
                    Dim mX As Integer = 1
                    For Each C In TC.Tables(0).Rows
                        mID = C.Item("ID")
                        mF01 = C.Item("F01") & ""
                        GetAwardTextO = GetAwardTextO & mF01 & " "
                        UpdateData(gstrConnSQL, "UPDATE tzRtotal_O SET F05=1 WHERE ID=" & mID)
                        mX = mX + 1
                        ' Because the check comes after the first entry is appended, an F03 of 0
                        ' or less still yields one entry, and an F03 of 3 yields three.
                        If mX > mF03 Then Exit For
                    Next
                End If
                ' F02 follows the last entry on the same line, after a space.
                GetAwardTextO = GetAwardTextO & " " & mF02
            Next
        End If
        Return GetAwardTextO
    End Function

    ''' <summary>
    ''' Works the same way as GetAwardTextO but reads setup rows whose F04 starts with '2' and
    ''' entries from tzRtotal_P. It lists each entry's FID column instead of F01.
    ''' </summary>
    Public Function GetAwardTextP() As String
        Dim F, C As System.Data.DataRow
        Dim TF, TC As New System.Data.DataSet

        Dim mID As Integer, mT01, mF01, mF02 As String, mF03 As Integer

        ' Every tzRtotal_P mark is reset so each call starts from the full list.
        UpdateData(gstrConnSQL, "UPDATE tzRtotal_P SET F05=0")

        Dim strSql As String = "select * from tzMawardsetup WHERE LEFT(F04,1)='2' order by F05"
        TF = GetDataFromDB(gstrConnSQL, strSql)
        If TF.Tables(0).Rows.Count > 0 Then
            For Each F In TF.Tables(0).Rows
                mT01 = F.Item("F01") & ""
                mF02 = F.Item("F02") & ""
                mF03 = F.Item("F03")

                GetAwardTextP = GetAwardTextP & vbCrLf & mT01 & ": " & vbCrLf

                strSql = "select * from tzRtotal_P WHERE F02='" & MSG78 & "' AND F05=0 order by F04"
                TC = GetDataFromDB(gstrConnSQL, strSql)
                If TC.Tables(0).Rows.Count > 0 Then
                    Dim mX As Integer = 1
                    For Each C In TC.Tables(0).Rows
                        mID = C.Item("ID")
                        mF01 = C.Item("FID") & ""
                        GetAwardTextP = GetAwardTextP & mF01 & " "
                        UpdateData(gstrConnSQL, "UPDATE tzRtotal_P SET F05=1 WHERE ID=" & mID)
                        mX = mX + 1
                        ' As in GetAwardTextO, at least one entry is taken per heading whatever
                        ' F03 holds.
                        If mX > mF03 Then Exit For
                    Next
                End If
                GetAwardTextP = GetAwardTextP & " " & mF02
            Next
        End If
        Return GetAwardTextP
    End Function

    ''' <summary>
    ''' Lists the award for the setup rows whose F05 equals intSort. Unlike GetAwardTextO, it
    ''' neither resets nor checks the F05 marks, and it has no count limit. Every tzRtotal_O entry
    ''' for MSG78 whose F04 is in the row's F07 list is written and then marked F05=1.
    ''' </summary>
    Public Function GetAwardTextOn(ByVal intSort As Integer) As String
        On Error Resume Next
        Dim F, C As System.Data.DataRow
        Dim TF, TC As New System.Data.DataSet

        Dim mID, mT01, mF01, mF02, mF07 As String

        Dim strSql As String = "select * from tzMawardsetup WHERE LEFT(F04,1)='1' and F05=" & intSort
        TF = GetDataFromDB(gstrConnSQL, strSql)
        If TF.Tables(0).Rows.Count > 0 Then
            For Each F In TF.Tables(0).Rows
                mT01 = Trim(F.Item("F01") & "")
                mF02 = Trim(F.Item("F02") & "")
                mF07 = Trim(F.Item("F07") & "")
                GetAwardTextOn = GetAwardTextOn & vbCrLf & mT01 & ": " & vbCrLf

                ' F07 is placed directly inside IN(...), so it must hold a comma-separated list of
                ' F04 values, such as "1,2,5". An empty F07 makes the query fail, and the error is
                ' skipped, so that heading gets no entries.
                strSql = "select * from tzRtotal_O WHERE F02='" & MSG78 & "' AND F04 IN(" & mF07 & ")"
                TC = GetDataFromDB(gstrConnSQL, strSql)
                If TC.Tables(0).Rows.Count > 0 Then

                    For Each C In TC.Tables(0).Rows
                        mID = C.Item("ID")
                        mF01 = Trim(C.Item("F01") & "")
                        GetAwardTextOn = GetAwardTextOn & mF01 & " "
                        UpdateData(gstrConnSQL, "UPDATE tzRtotal_O SET F05=1 WHERE ID=" & mID)
                    Next
                End If
                ' Unlike the full lists, F02 starts on a new line after the entries.
                GetAwardTextOn = GetAwardTextOn & vbCrLf & mF02
            Next
        End If
        Return GetAwardTextOn
    End Function

#End Region


End Module
