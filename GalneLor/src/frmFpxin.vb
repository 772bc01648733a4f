''' <summary>
''' Shows one full-screen display page whose layout comes from database rows. LoadForm reads the
''' page's tzForm record for its background colour or image, sound file, place among sibling pages
''' and enter/exit transition codes. Each tzFormz1 row then becomes a label, text box or picture
''' box, or moves the form's web, media or Flash control into place. A picture box and label show
''' one person at a time from tzMuser. Keys and the context menu step through those people and, past
''' either end, open the previous or next page. Closing goes through closeForm, which either closes
''' at once or starts a timer-driven exit transition, just as TimerStart drives the enter
''' transition.
''' </summary>
Public Class frmFpxin
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' LoadForm uses this as the key for tzForm.F01 and tzFormz1.AID, so it has to be set before
    ''' the form loads. Because it is Shared, one value serves every instance.
    ''' </summary>
    Public Shared mFormID As String
    ''' <summary>
    ''' Parent page id from tzForm.FUP. It is passed with mFormIndex to GetFirstForm, GetPreForm,
    ''' GetNextForm and GetLastForm to pick the sibling page to open.
    ''' </summary>
    Private mFormUPID As String
    ''' <summary>
    ''' Code from tzForm.F03, of which only the first character is read. When it is empty, LoadForm
    ''' stops before building any child controls.
    ''' </summary>
    Private mFileType As String
    ''' <summary>
    ''' Link path (F11) of the person now shown. When it is non-empty, pic shows a hand cursor and
    ''' pic_Click tries to open it.
    ''' </summary>
    Private mstrTV As String
    ''' <summary>
    ''' Enter and exit transition codes from tzForm F09 and F10. Zero means no timer-driven
    ''' transition.
    ''' </summary>
    Private mintJIN As Integer, mintJOUT As Integer
    ''' <summary>
    ''' Each flag is 1 while its transition is running. TimerStart_Tick and TimerEnd_Tick poll the
    ''' flag and replace it with the helper's return value.
    ''' </summary>
    Private misStart, misEnd As Integer
    ''' <summary>
    ''' mFormIndex is this page's position (F02) among its siblings. misxs picks the person group: 0
    ''' selects tzMuser rows whose F03 starts with '2', and 1 selects rows starting with '1'.
    ''' </summary>
    Private mFormIndex As Integer, misxs As Integer
    ''' <summary>
    ''' mintPers is the number of people in the chosen group, and mindexPer is the zero-based row
    ''' now shown. Together they set when Up or Down leaves this page.
    ''' </summary>
    Private mintPers As Integer, mindexPer As Integer

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' PHotoplay
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub frmFpxin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Errors skip to the next statement, so the form still appears even if sizing or layout
        ' loading fails part way.
        On Error Resume Next

        Me.Left = 0
        Me.Top = 0
        ' When gisAutoScreen is 0, the size comes from the global screen values, anchored at the
        ' 0,0 position set just above. Any other value maximizes the window.
        If gisAutoScreen = 0 Then
            Me.Height = gScreenHeight
            Me.Width = gScreenWidth
        Else
            Me.WindowState = FormWindowState.Maximized
        End If
        ' Both stay hidden unless a layout row of class 07 or 10 later places and shows them.
        ' mPlayer is not hidden here.
        mWeb.Visible = False
        mFlash.Visible = False

        LoadForm()

        gSetLanguageM(Me.conMnu)

        MsgBar(Nothing, False)

    End Sub


    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' PHotoplay
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub LoadForm()
        ' A failing statement, such as a null numeric column assigned to an Integer, is skipped
        ' and the next one runs. The control being built may then be left partly set up instead of
        ' the load failing.
        On Error Resume Next
        ' Both transition flags start at 0. Only a non-zero enter code sets misStart below, and
        ' misEnd is set only by closeForm.
        misStart = 0
        misEnd = 0
        Dim mHeight As Integer, mWidth As Integer, mLeft As Integer, mTop As Integer
        Dim mFileFm As String, mFileVd As String, mFilePt As String
        Dim mSQL As String
        Dim mPlayCount As Integer
        Dim r1 As DataRow
        Dim ds As DataSet = New DataSet

        Dim mFN, mClass As String
        Dim mFilePic, mTV, mFontName, mNameZ As String
        Dim C As Control
        Dim mFORM_Size As Integer
        Dim mFORM_Bold, mFORM_Underline, mFORM_Strikeout, mFORM_Italic As Integer
        Dim mColor, mPList As String
        Dim mHAlign As String, mVAlign As String

        'Window
        mSQL = "select * from tzForm WHERE F01='" & Replace(mFormID, "'", "''") & "'"
        ' Single quotes in mFormID are doubled so the id stays inside the SQL literal. Only the
        ' first matching row is used.
        ds = GetDataFromDB(gstrConnSQL, mSQL)
        If ds.Tables(0).Rows.Count > 0 Then
            r1 = ds.Tables(0).Rows(0)
            ' F02 and FUP are stored for the navigation helpers called from the key and menu
            ' handlers.
            mFormIndex = r1("F02")
            mFileType = (r1("F03") & "")
            mFormUPID = (r1("FUP") & "")
            mFileFm = (r1("F04") & "")
            mFileVd = (r1("F05") & "")
            mFilePt = (r1("F06") & "")
            mPlayCount = r1("F07")
            mintJIN = r1("F09")
            mintJOUT = r1("F10")

            ' A play count of 0 or less becomes 1. For example, F07 = 0 gives PlayCount 1.
            If mPlayCount < 1 Then mPlayCount = 1
            mFilePt = gFilePath(mFilePt)
            mFileVd = gFilePath(mFileVd)
            ' F04 holds a colour string that the gColorA/R/G/B helpers split into alpha, red,
            ' green and blue.
            If Len(mFileFm) > 0 Then Me.BackColor = Color.FromArgb(gColorA(mFileFm), gColorR(mFileFm), gColorG(mFileFm), gColorB(mFileFm))
            ' The sound path from F06 is assigned only if the file exists. A class 09 layout row
            ' later overwrites mPlayer.FileName.
            If System.IO.File.Exists(mFilePt) Then
                Me.mPlayer.FileName = mFilePt
                Me.mPlayer.PlayCount = mPlayCount
            End If
            ' An empty F03 ends LoadForm here. No child controls or person data are loaded, and
            ' OpenFormInt is not called.
            If Len(mFileType) = 0 Then Exit Sub
            ' Only a leading "1" does anything. It uses the F05 file as the form's background
            ' image when that file exists.
            Select Case Microsoft.VisualBasic.Left(mFileType, 1)
                Case "1"  ' Background Surface 
                    If System.IO.File.Exists(mFileVd) Then
                        Me.BackgroundImage = Image.FromFile(mFileVd)
                    End If
            End Select
        End If

        '-----Load Form-----------
        mSQL = "select * from tzFormz1 WHERE AID='" & Replace(mFormID, "'", "''") & "'"
        ' Each child row describes one element: A01 is its name, A02 its class code and A03 its
        ' text. W01–W04 give top, left, width and height.
        ds = GetDataFromDB(gstrConnSQL, mSQL)

        If ds.Tables(0).Rows.Count > 0 Then
            For Each r1 In ds.Tables(0).Rows
                mNameZ = (r1("A01") & "")
                mClass = (r1("A02") & "")
                mTV = (r1("A03") & "")
                mTop = r1("W01") : mLeft = r1("W02") : mWidth = r1("W03") : mHeight = r1("W04")

                ' Rows whose class code is shorter than two characters are skipped and add nothing
                ' to the form.
                If Len(mClass) >= 2 Then
                    ' Classes not matched below, such as 07, 09 and 10, keep this plain Control.
                    ' It is still added and styled, then hidden or positioned below.
                    C = New Control
                    Select Case Microsoft.VisualBasic.Left(mClass, 2)
                        Case "01", "03", "04"
                            Dim lbl As New Label
                            C = lbl
                            With lbl
                                .Name = mNameZ : .Text = mTV : .Tag = mClass
                                mPList = (r1("F08") & "")
                                mVAlign = (r1("F09") & "")
                                ' For labels, F08 gives the horizontal position (0 left, 1 centre,
                                ' 2 right) and F09 the vertical one (0 top, 1 middle, 2 bottom).
                                ' Both values must be at least two characters long, and only their
                                ' first characters count. For example, F08 "1x" with F09 "2x"
                                ' gives BottomCenter. Anything else keeps the default alignment.
                                If Len(mPList) > 1 And Len(mVAlign) > 1 Then
                                    Select Case Microsoft.VisualBasic.Left(mPList, 1)
                                        Case "0"
                                            Select Case Microsoft.VisualBasic.Left(mVAlign, 1)
                                                Case "0" : .TextAlign = System.Drawing.ContentAlignment.TopLeft
                                                Case "1" : .TextAlign = System.Drawing.ContentAlignment.MiddleLeft
                                                Case "2" : .TextAlign = System.Drawing.ContentAlignment.BottomLeft
                                            End Select
                                        Case "1"
                                            Select Case Microsoft.VisualBasic.Left(mVAlign, 1)
                                                Case "0" : .TextAlign = System.Drawing.ContentAlignment.TopCenter
                                                Case "1" : .TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                                                Case "2" : .TextAlign = System.Drawing.ContentAlignment.BottomCenter
                                            End Select
                                        Case "2"
                                            Select Case Microsoft.VisualBasic.Left(mVAlign, 1)
                                                Case "0" : .TextAlign = System.Drawing.ContentAlignment.TopRight
                                                Case "1" : .TextAlign = System.Drawing.ContentAlignment.MiddleRight
                                                Case "2" : .TextAlign = System.Drawing.ContentAlignment.BottomRight
                                            End Select
                                    End Select
                                End If
                            End With
                        Case "02"
                            Dim mText As New TextBox
                            C = mText
                            With mText
                                .Name = mNameZ : .Text = mTV : .Tag = mClass
                                ' A single-line TextBox ignores the height given and shows no
                                ' scroll bars, so Multiline is needed for W04 and P07 to take
                                ' effect.
                                .Multiline = True
                                mHAlign = (r1("F08") & "")
                                ' The same two-character rule applies as for labels. The first
                                ' character of F08 maps 0/1/2 to left, centre or right.
                                If Len(mHAlign) > 1 Then
                                    Select Case Microsoft.VisualBasic.Left(mHAlign, 1)
                                        Case "0" : .TextAlign = HorizontalAlignment.Left
                                        Case "1" : .TextAlign = HorizontalAlignment.Center
                                        Case "2" : .TextAlign = HorizontalAlignment.Right
                                    End Select
                                End If
                                ' The first character of P07 chooses the scroll bars: 1 vertical,
                                ' 2 horizontal, 3 both. Other values leave none.
                                mPList = (r1("P07") & "")
                                If Len(mPList) > 1 Then
                                    Select Case Microsoft.VisualBasic.Left(mPList, 1)
                                        Case "1" : .ScrollBars = ScrollBars.Vertical
                                        Case "2" : .ScrollBars = ScrollBars.Horizontal
                                        Case "3" : .ScrollBars = ScrollBars.Both
                                    End Select
                                End If

                            End With
                        Case "05"
                            Dim pic As New Infragistics.Win.UltraWinEditors.UltraPictureBox
                            C = pic
                            With pic
                                .Name = mNameZ : .Text = mTV : .Tag = mClass
                                mFilePic = (r1("P01") & "")
                                ' Image.FromFile keeps the file open for as long as the image
                                ' lives. The handler added next disposes the image when the
                                ' picture box is disposed, which releases the file.
                                If Len(mFilePic) > 0 Then .Image = Image.FromFile(gFilePath(mFilePic))
                                AddHandler .Disposed, Sub(s, ev) If Not s.Image Is Nothing Then s.Image.Dispose()
                                ' P05 is assigned to the Boolean property through implicit
                                ' conversion.
                                .DrawBorderShadow = (r1("P05"))
                            End With
                    End Select
                    ' The control is added before it is styled and positioned, so every class,
                    ' including the plain placeholder, gets the font and colours below.
                    Me.Controls.Add(C)
                    With C
                        mFontName = (r1("F01") & "")
                        ' Val turns an empty column into 0. A style flag counts as on only when it
                        ' is exactly 1, so a value of 2 is treated as off.
                        mFORM_Size = Val(r1("F02") & "")
                        mFORM_Bold = Val(r1("F04") & "") : mFORM_Italic = Val(r1("F05") & "")
                        mFORM_Underline = Val(r1("F06") & "") : mFORM_Strikeout = Val(r1("F07") & "")
                        ' The mixes not listed below get their font from the final Else.
                        If mFORM_Bold = 0 And mFORM_Italic = 0 And mFORM_Underline = 0 And mFORM_Strikeout = 0 Then
                            .Font = New System.Drawing.Font(mFontName, mFORM_Size)
                        ElseIf mFORM_Bold = 1 And mFORM_Italic = 0 And mFORM_Underline = 0 And mFORM_Strikeout = 0 Then
                            .Font = New System.Drawing.Font(mFontName, mFORM_Size, FontStyle.Bold)
                        ElseIf mFORM_Bold = 1 And mFORM_Italic = 1 And mFORM_Underline = 0 And mFORM_Strikeout = 0 Then
                            .Font = New System.Drawing.Font(mFontName, mFORM_Size, FontStyle.Bold Or FontStyle.Italic)
                        ElseIf mFORM_Bold = 1 And mFORM_Italic = 1 And mFORM_Underline = 1 And mFORM_Strikeout = 0 Then
                            .Font = New System.Drawing.Font(mFontName, mFORM_Size, FontStyle.Bold Or FontStyle.Underline Or FontStyle.Italic)
                        ElseIf mFORM_Bold = 1 And mFORM_Italic = 1 And mFORM_Underline = 1 And mFORM_Strikeout = 1 Then
                            .Font = New System.Drawing.Font(mFontName, mFORM_Size, FontStyle.Bold Or FontStyle.Underline Or FontStyle.Italic Or FontStyle.Strikeout)
                        ElseIf mFORM_Bold = 0 And mFORM_Italic = 1 And mFORM_Underline = 0 And mFORM_Strikeout = 0 Then
                            .Font = New System.Drawing.Font(mFontName, mFORM_Size, FontStyle.Italic)
                        ElseIf mFORM_Bold = 0 And mFORM_Italic = 1 And mFORM_Underline = 1 And mFORM_Strikeout = 0 Then
                            .Font = New System.Drawing.Font(mFontName, mFORM_Size, FontStyle.Italic Or FontStyle.Underline)
                        ElseIf mFORM_Bold = 0 And mFORM_Italic = 1 And mFORM_Underline = 0 And mFORM_Strikeout = 1 Then
                            .Font = New System.Drawing.Font(mFontName, mFORM_Size, FontStyle.Italic Or FontStyle.Strikeout)
                        ElseIf mFORM_Bold = 0 And mFORM_Italic = 0 And mFORM_Underline = 1 And mFORM_Strikeout = 0 Then
                            .Font = New System.Drawing.Font(mFontName, mFORM_Size, FontStyle.Underline)
                        ElseIf mFORM_Bold = 0 And mFORM_Italic = 0 And mFORM_Underline = 1 And mFORM_Strikeout = 1 Then
                            .Font = New System.Drawing.Font(mFontName, mFORM_Size, FontStyle.Underline Or FontStyle.Strikeout)
                        ElseIf mFORM_Bold = 0 And mFORM_Italic = 0 And mFORM_Underline = 0 And mFORM_Strikeout = 1 Then
                            .Font = New System.Drawing.Font(mFontName, mFORM_Size, FontStyle.Strikeout)
                        Else
                            ' Combines each flag on its own. For example, bold 1, italic 0,
                            ' underline 1 and strikeout 0 gives Bold Or Underline.
                            .Font = New System.Drawing.Font(mFontName, mFORM_Size, CType(IIf(mFORM_Bold = 1, FontStyle.Bold, 0) Or IIf(mFORM_Italic = 1, FontStyle.Italic, 0) Or IIf(mFORM_Underline = 1, FontStyle.Underline, 0) Or IIf(mFORM_Strikeout = 1, FontStyle.Strikeout, 0), FontStyle))
                        End If
                        ' F03 sets the text colour, and P06 sets the background. A P06 alpha of 0
                        ' gives Color.Transparent instead of an ARGB colour.
                        mColor = (r1("F03") & "")
                        If Len(mColor) > 0 Then .ForeColor = Color.FromArgb(gColorA(mColor), gColorR(mColor), gColorG(mColor), gColorB(mColor))
                        mColor = (r1("P06") & "")
                        If Len(mColor) > 0 Then
                            If gColorA(mColor) = 0 Then
                                .BackColor = Color.Transparent
                            Else
                                .BackColor = Color.FromArgb(gColorA(mColor), gColorR(mColor), gColorG(mColor), gColorB(mColor))
                            End If
                        End If
                        ' Classes 07, 09 and 10 hide their generated control. They move the form's
                        ' single mWeb, mPlayer or mFlash into the row's rectangle and load the A04
                        ' path. If several rows share one of these classes, the last row processed
                        ' decides the position and content.
                        Select Case Microsoft.VisualBasic.Left(mClass, 2)
                            Case "07"
                                .Visible = False
                                mFN = gFilePath(r1("A04") & "")
                                ' When the resolved A04 path is empty, the shared control is left
                                ' as it was. For mWeb that means still hidden.
                                If Len(mFN) > 0 Then
                                    With mWeb
                                        .Visible = True
                                        .Navigate(mFN)
                                        .Top = mTop : .Left = mLeft : .Width = mWidth : .Height = mHeight
                                    End With
                                End If
                            Case "09"
                                .Visible = False
                                mFN = gFilePath(r1("A04") & "")
                                If Len(mFN) > 0 Then
                                    With mPlayer
                                        .Visible = True
                                        ' This replaces the sound file that may have been set from
                                        ' tzForm F06 earlier in this method.
                                        .FileName = mFN
                                        .Top = mTop : .Left = mLeft : .Width = mWidth : .Height = mHeight
                                    End With
                                End If
                            Case "10"
                                .Visible = False
                                mFN = gFilePath(r1("A04") & "")
                                If Len(mFN) > 0 Then
                                    With mFlash
                                        .Visible = True
                                        .Movie = mFN
                                        .Playing = True
                                        .Top = mTop : .Left = mLeft : .Width = mWidth : .Height = mHeight
                                    End With
                                End If
                            Case Else
                                ' All other classes keep their own control at the row's rectangle.
                                .Top = mTop : .Left = mLeft : .Width = mWidth : .Height = mHeight
                        End Select
                        ' A ppic row selects the group whose F03 starts with '2' (misxs 0), and an
                        ' xpic row selects '1' (misxs 1). The generated control is hidden and the
                        ' form's pic takes its rectangle. The pic declared in the class 05 case is
                        ' scoped to that case, so pic here is the form member.
                        If mNameZ = "ppic" Or mNameZ = "xpic" Then
                            If mNameZ = "ppic" Then
                                misxs = 0
                            Else
                                misxs = 1
                            End If
                            .Visible = False
                            With pic
                                .Top = mTop : .Left = mLeft : .Width = mWidth : .Height = mHeight
                            End With
                        ElseIf mNameZ = "pin" Or mNameZ = "xin" Then
                            .Visible = False
                            With lblin
                                .Top = mTop : .Left = mLeft : .Width = mWidth : .Height = mHeight
                                .Font = C.Font : .ForeColor = C.ForeColor : .BackColor = C.BackColor
                                .TextAlign = System.Drawing.ContentAlignment.MiddleLeft

                            End With
                        End If
                    End With
                End If
            Next
        End If

        '-----Load  Personal----07/15/2009----
        Dim mPhoto As Object

        ' misxs is never reset in LoadForm and starts at 0. A layout with neither ppic nor xpic
        ' therefore shows the '2' group.
        If misxs = 0 Then
            mSQL = "select F05,F06,F11 from tzMuser WHERE LEFT(F03,1)='2'"
            ds = GetDataFromDB(gstrConnSQL, mSQL)
            ' The row count sets the navigation range, and only the first row is shown now. For
            ' example, 3 people allow indexes 0–2.
            mintPers = ds.Tables(0).Rows.Count
            mindexPer = 0
            If mintPers > 0 Then
                r1 = ds.Tables(0).Rows(0)
                mPhoto = gFilePath(r1("F05") & "")
                ' The photo replaces pic's image only if the resolved file exists. F06 becomes
                ' lblin's caption.
                If System.IO.File.Exists(mPhoto) Then Me.pic.Image = Image.FromFile(mPhoto)
                Me.lblin.Text = (r1("F06") & "")
                mstrTV = (r1("F11") & "")
                ' A hand cursor over pic signals that the person has a link for pic_Click to open.
                If Len(mstrTV) = 0 Then
                    Me.pic.Cursor = System.Windows.Forms.Cursors.Default
                Else
                    Me.pic.Cursor = System.Windows.Forms.Cursors.Hand
                End If
            End If
        Else
            mSQL = "select F05,F06,F11 from tzMuser WHERE LEFT(F03,1)='1'"
            ds = GetDataFromDB(gstrConnSQL, mSQL)
            mintPers = ds.Tables(0).Rows.Count
            mindexPer = 0
            If mintPers > 0 Then
                r1 = ds.Tables(0).Rows(0)
                mPhoto = gFilePath(r1("F05") & "")
                If System.IO.File.Exists(mPhoto) Then Me.pic.Image = Image.FromFile(mPhoto)
                Me.lblin.Text = (r1("F06") & "")
                mstrTV = (r1("F11") & "")
                If Len(mstrTV) = 0 Then
                    Me.pic.Cursor = System.Windows.Forms.Cursors.Default
                Else
                    Me.pic.Cursor = System.Windows.Forms.Cursors.Hand
                End If
            End If
        End If

        ' A non-zero enter code starts TimerStart at a 1 ms interval. Each tick calls
        ' OpenFormStart until it stops returning 1.
        If mintJIN <> 0 Then
            misStart = 1
            TimerStart.Enabled = True
            TimerStart.Interval = 1
        End If


        ' OpenFormInt runs with the enter code even when that code is 0.
        OpenFormInt(Me, mintJIN)


    End Sub

    Private Sub closeForm()
        ' With no exit code, the form closes at once. Otherwise CloseFormInt starts the exit and
        ' TimerEnd drives it. TimerStart is switched off so OpenFormStart is no longer called
        ' during the exit.
        If mintJOUT = 0 Then
            Me.Close()
        Else
            CloseFormInt(mintJOUT)
            misEnd = 1
            Me.TimerStart.Enabled = False
            Me.TimerEnd.Enabled = True
            Me.TimerEnd.Interval = 1
        End If

    End Sub


    Private Sub TimerStart_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerStart.Tick
        If misStart = 1 Then
            ' The helper's return value becomes the new flag. Once it is anything other than 1,
            ' the next tick disables the timer.
            misStart = OpenFormStart(Me, mintJIN)
        Else
            TimerStart.Enabled = False
        End If
    End Sub


    Private Sub TimerEnd_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerEnd.Tick
        If misEnd = 1 Then
            ' The form closes only on the tick after OpenFormEnd stops returning 1, so the exit
            ' transition finishes first.
            misEnd = OpenFormEnd(Me, mintJOUT)
        Else
            TimerEnd.Enabled = False
            Me.Close()
        End If
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' PHotoplay
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' An error, such as a row index that does not exist, is skipped and the next statement
        ' runs.
        On Error Resume Next
        Dim mPhoto As Object
        Dim mSQL, mResult As String, r1 As DataRow
        Dim ds As DataSet = New DataSet

        ' Exit Function returns False, the Boolean default, so the key is not marked as handled.
        ' Only Enter and Escape fall past the Select to closeForm.
        Select Case keyData
            Case Keys.Home
                ' Home opens the first sibling page for this parent and index, then closes this
                ' page. The new page is opened before the close starts.
                mResult = GetFirstForm(mFormUPID, mFormIndex)
                OpenForm(mResult)
                closeForm()
                Exit Function

            Case Keys.End
                mResult = GetLastForm(mFormUPID, mFormIndex)
                OpenForm(mResult)
                closeForm()
                Exit Function

            Case Keys.Up
                ' Up moves back one person. Stepping back from index 0 gives -1, which leaves for
                ' the previous sibling page instead.
                mindexPer -= 1
                If mindexPer < 0 Then
                    mResult = GetPreForm(mFormUPID, mFormIndex)
                    OpenForm(mResult)
                    closeForm()
                    Exit Function
                Else
                    ' The group is queried again on every step and the row at mindexPer is taken
                    ' from the result. The shown person therefore depends on the order the query
                    ' returns rows in.
                    If misxs = 0 Then
                        mSQL = "select F05,F06,F11 from tzMuser WHERE LEFT(F03,1)='2'"
                        ds = GetDataFromDB(gstrConnSQL, mSQL)
                        r1 = ds.Tables(0).Rows(mindexPer)
                        mPhoto = gFilePath(r1("F05") & "")
                        If System.IO.File.Exists(mPhoto) Then Me.pic.Image = Image.FromFile(mPhoto)
                        Me.lblin.Text = (r1("F06") & "")
                        mstrTV = (r1("F11") & "")
                        If Len(mstrTV) = 0 Then
                            Me.pic.Cursor = System.Windows.Forms.Cursors.Default
                        Else
                            Me.pic.Cursor = System.Windows.Forms.Cursors.Hand
                        End If
                    Else
                        mSQL = "select F05,F06,F11 from tzMuser WHERE LEFT(F03,1)='1'"
                        ds = GetDataFromDB(gstrConnSQL, mSQL)
                        r1 = ds.Tables(0).Rows(mindexPer)
                        mPhoto = gFilePath(r1("F05") & "")
                        If System.IO.File.Exists(mPhoto) Then Me.pic.Image = Image.FromFile(mPhoto)
                        Me.lblin.Text = (r1("F06") & "")
                        mstrTV = (r1("F11") & "")
                        If Len(mstrTV) = 0 Then
                            Me.pic.Cursor = System.Windows.Forms.Cursors.Default
                        Else
                            Me.pic.Cursor = System.Windows.Forms.Cursors.Hand
                        End If
                    End If
                End If
                Exit Function

            Case Keys.Down
                ' Down moves forward one person. With 3 people, Down from index 2 gives 3 > 2 and
                ' opens the next page. With no people, the first Down leaves at once.
                mindexPer += 1
                If mindexPer > (mintPers - 1) Then
                    mResult = GetNextForm(mFormUPID, mFormIndex)
                    OpenForm(mResult)
                    closeForm()
                    Exit Function
                Else
                    If misxs = 0 Then
                        mSQL = "select F05,F06,F11 from tzMuser WHERE LEFT(F03,1)='2'"
                        ds = GetDataFromDB(gstrConnSQL, mSQL)
                        r1 = ds.Tables(0).Rows(mindexPer)
                        mPhoto = gFilePath(r1("F05") & "")
                        If System.IO.File.Exists(mPhoto) Then Me.pic.Image = Image.FromFile(mPhoto)
                        Me.lblin.Text = (r1("F06") & "")
                        mstrTV = (r1("F11") & "")
                        If Len(mstrTV) = 0 Then
                            Me.pic.Cursor = System.Windows.Forms.Cursors.Default
                        Else
                            Me.pic.Cursor = System.Windows.Forms.Cursors.Hand
                        End If
                    Else
                        mSQL = "select F05,F06,F11 from tzMuser WHERE LEFT(F03,1)='1'"
                        ds = GetDataFromDB(gstrConnSQL, mSQL)
                        r1 = ds.Tables(0).Rows(mindexPer)
                        mPhoto = gFilePath(r1("F05") & "")
                        If System.IO.File.Exists(mPhoto) Then Me.pic.Image = Image.FromFile(mPhoto)
                        Me.lblin.Text = (r1("F06") & "")
                        mstrTV = (r1("F11") & "")
                        If Len(mstrTV) = 0 Then
                            Me.pic.Cursor = System.Windows.Forms.Cursors.Default
                        Else
                            Me.pic.Cursor = System.Windows.Forms.Cursors.Hand
                        End If
                    End If
                End If
                Exit Function
            ' Enter and Escape have an empty case, so control falls out of the Select to
            ' closeForm. This page closes without opening another.
            Case Keys.Enter, Keys.Escape
            ' These keys, and every key not listed, do nothing here and are returned as not
            ' handled.
            Case Keys.Space, Keys.PageDown, Keys.PageUp, Keys.Left, Keys.Right
                Exit Function
            Case Else
                Exit Function
        End Select
        closeForm()
    End Function


    ''' <summary>
    ''' One handler serves five menu items. The clicked item is identified by reading its MergeOrder
    ''' late-bound: 0 first page, 1 previous, 2 next, 3 last, 4 close. Those designer values must
    ''' stay in that order.
    ''' </summary>
    Private Sub mnuFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFirst.Click, mnuPre.Click, _
                    mnuNext.Click, mnuLast.Click, mnuClose.Click
        On Error Resume Next

        Dim mResult As String
        Dim mSQL As String
        Dim ds As DataSet = New DataSet
        Dim r1 As DataRow
        Dim mPhoto As Object

        ' Cases 0–3 repeat the Home, Up, Down and End key logic, including stepping through people
        ' before leaving the page.
        Select Case sender.mergeorder
            Case 0
                mResult = GetFirstForm(mFormUPID, mFormIndex)
                OpenForm(mResult)
                closeForm()
                Exit Sub
            Case 1
                mindexPer -= 1
                ' As with the Up key, stepping back past index 0 opens the previous sibling page.
                If mindexPer < 0 Then
                    mResult = GetPreForm(mFormUPID, mFormIndex)
                    OpenForm(mResult)
                    closeForm()
                    Exit Sub
                Else
                    If misxs = 0 Then
                        mSQL = "select F05,F06,F11 from tzMuser WHERE LEFT(F03,1)='2'"
                        ds = GetDataFromDB(gstrConnSQL, mSQL)
                        r1 = ds.Tables(0).Rows(mindexPer)
                        mPhoto = gFilePath(r1("F05") & "")
                        If System.IO.File.Exists(mPhoto) Then Me.pic.Image = Image.FromFile(mPhoto)
                        Me.lblin.Text = (r1("F06") & "")
                        mstrTV = (r1("F11") & "")
                        If Len(mstrTV) = 0 Then
                            Me.pic.Cursor = System.Windows.Forms.Cursors.Default
                        Else
                            Me.pic.Cursor = System.Windows.Forms.Cursors.Hand
                        End If
                    Else
                        mSQL = "select F05,F06,F11 from tzMuser WHERE LEFT(F03,1)='1'"
                        ds = GetDataFromDB(gstrConnSQL, mSQL)
                        r1 = ds.Tables(0).Rows(mindexPer)
                        mPhoto = gFilePath(r1("F05") & "")
                        If System.IO.File.Exists(mPhoto) Then Me.pic.Image = Image.FromFile(mPhoto)
                        Me.lblin.Text = (r1("F06") & "")
                        mstrTV = (r1("F11") & "")
                        If Len(mstrTV) = 0 Then
                            Me.pic.Cursor = System.Windows.Forms.Cursors.Default
                        Else
                            Me.pic.Cursor = System.Windows.Forms.Cursors.Hand
                        End If
                    End If
                End If
                Exit Sub
            Case 2
                mindexPer += 1
                ' As with the Down key, stepping past the last person opens the next sibling page.
                If mindexPer > (mintPers - 1) Then
                    mResult = GetNextForm(mFormUPID, mFormIndex)
                    OpenForm(mResult)
                    closeForm()
                    Exit Sub
                Else
                    If misxs = 0 Then
                        mSQL = "select F05,F06,F11 from tzMuser WHERE LEFT(F03,1)='2'"
                        ds = GetDataFromDB(gstrConnSQL, mSQL)
                        r1 = ds.Tables(0).Rows(mindexPer)
                        mPhoto = gFilePath(r1("F05") & "")
                        If System.IO.File.Exists(mPhoto) Then Me.pic.Image = Image.FromFile(mPhoto)
                        Me.lblin.Text = (r1("F06") & "")
                        mstrTV = (r1("F11") & "")
                        If Len(mstrTV) = 0 Then
                            Me.pic.Cursor = System.Windows.Forms.Cursors.Default
                        Else
                            Me.pic.Cursor = System.Windows.Forms.Cursors.Hand
                        End If
                    Else
                        mSQL = "select F05,F06,F11 from tzMuser WHERE LEFT(F03,1)='1'"
                        ds = GetDataFromDB(gstrConnSQL, mSQL)
                        r1 = ds.Tables(0).Rows(mindexPer)
                        mPhoto = gFilePath(r1("F05") & "")
                        If System.IO.File.Exists(mPhoto) Then Me.pic.Image = Image.FromFile(mPhoto)
                        Me.lblin.Text = (r1("F06") & "")
                        mstrTV = (r1("F11") & "")
                        If Len(mstrTV) = 0 Then
                            Me.pic.Cursor = System.Windows.Forms.Cursors.Default
                        Else
                            Me.pic.Cursor = System.Windows.Forms.Cursors.Hand
                        End If
                    End If
                End If
                Exit Sub
            Case 3
                mResult = GetLastForm(mFormUPID, mFormIndex)
                OpenForm(mResult)
                closeForm()
                Exit Sub
            Case 4
                ' Close only: no other page is opened, and any exit transition still runs through
                ' closeForm.
                closeForm()
                Exit Sub
        End Select

    End Sub

    Private Sub pic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pic.Click
        ' The F11 link is resolved with gFilePath and stored back into mstrTV. It is started with
        ' Process.Start only when the resolved file exists, and an empty link makes the click do
        ' nothing.
        If Len(mstrTV) > 0 Then
            mstrTV = gFilePath(mstrTV)
            If System.IO.File.Exists(mstrTV) Then
                System.Diagnostics.Process.Start(mstrTV)
            End If
        End If
    End Sub

End Class
