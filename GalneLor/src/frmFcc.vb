' Runs a draw that sets the order of participants for each listed item on a full-screen form. On
' load the form reads its look, sound and entry/exit effects from tzForm, counts the participants
' and lists the items, and the first Enter shows the first item. Later Enter presses alternate
' between StartCj, where Timer1 keeps showing a random undrawn participant ID, and StopCj, which
' saves the shown ID as the next position in tzMsort and marks that participant as drawn.
' ViewProject rebuilds the drawn marks (F08) for whichever item is shown, and ShowPers pages a
' finished order through lblJpers three entries at a time.
Option Strict Off
Option Explicit On
Imports OleDb
Imports ADODB
Public Class frmFcc
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Shared, so it is set on the class before the form loads; LoadForm and gLoadFormObjsF use it
    ''' to find this form's settings.
    ''' </summary>
    Public Shared mFormID As String
    Dim mstrSoundPath As String
    Dim mFileType As String
    Dim mProject As String
    Dim mstrGPers As String
    Dim mstrGPersChange As String
    ''' <summary>
    ''' Entry and exit effect codes from F09 and F10 of tzForm; zero means the form opens or closes
    ''' with no effect.
    ''' </summary>
    Dim mintJIN, mintJOUT As Integer
    ''' <summary>
    ''' Set to 1 while the entry effect runs; TimerStart turns itself off once OpenFormStart returns
    ''' anything else.
    ''' </summary>
    Dim misStart As Integer
    Dim misEnd As Integer
    ''' <summary>
    ''' mPFirst stays 1 until the first Enter or PageDown, so the first Enter only shows the item.
    ''' mPStart is 1 while Timer1 is rolling numbers, and this decides whether Enter starts or
    ''' stops.
    ''' </summary>
    Dim mPFirst, mPStart As Integer
    ''' <summary>
    ''' Participant count; an item counts as finished once tzMsort holds at least this many rows for
    ''' it.
    ''' </summary>
    Dim mintPers As Integer

#Region "窗体"

    Private Sub frmFcc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Me.Left = 0
        Me.Top = 0
        If gisAutoScreen = 0 Then
            Me.Height = gScreenHeight
            Me.Width = gScreenWidth
        Else
            Me.WindowState = FormWindowState.Maximized
        End If
        mWeb.Visible = False
        mFlash.Visible = False
        Call LoadForm()
        Me.lblProject.Text = "排号项目"
        Dim MaxFontSize As Integer
        ' Font size for the rolling number label comes from A13 of tzMsysSetup, and that label
        ' covers the whole form.
        MaxFontSize = ReadDataOne(gstrConnSQL, "select A13 from tzMsysSetup")
        With lblFen
            .Left = 0
            .Top = 0
            .Width = Me.Width
            .Height = Me.Height
            .Font = New Font("DigifaceWide", MaxFontSize)
        End With
        With lblJpers
            .Left = 20
            .Top = 200
            .Width = 1024
            .Height = 376
        End With
        ' Participants are the tzMuser rows whose F03 starts with '1'; Timer1 and mnuClear use the
        ' same filter.
        Me.mintPers = ReadDataCount(gstrConnSQL, "select ID from tzMuser where Left(F03,1)='1'")
        Dim intC As Integer
        intC = 0
        Dim strProjects, strsql, strP As String
        Dim rs As DataRow
        Me.lblJP.Text = "需要排号的项目如下："
        ' Only items whose B01 starts with '0' and whose A09 is 0 are listed, in A03 order, which
        ' is the same filter and order that GetPreProject and GetNextProject use.
        strsql = "select A02,A03 from tzProject WHERE LEFT(B01,1)='0' AND A09=0 ORDER BY A03"
        Dim ds As New DataSet
        ds = GetDataFromDB(gstrConnSQL, strsql)
        If ds.Tables(0).Rows.Count > 0 Then
            For Each rs In ds.Tables(0).Rows
                strP = rs("A02") & ""
                ' The first row starts the list and each later row adds "、" before its name, so
                ' rows A, B, C give "A、B、C".
                If intC = 0 Then
                    strProjects = strP
                Else
                    strProjects = strProjects & "、" & strP
                End If
                ' Rows with an empty name still go into the joined text but get no menu entry.
                If Len(strP) > 0 Then
                    Dim myMenuItem1 As New MenuItem
                    Me.mnuProject.MenuItems.Add(myMenuItem1)
                    myMenuItem1.Text = strP
                    AddHandler myMenuItem1.Click, AddressOf OpenFormClick
                End If
                ' The first item in A03 order becomes the current item, and the first Enter shows
                ' it.
                If intC = 0 Then mProject = strP
                intC = intC + 1
            Next
        End If
        Me.lblJpers.Text = strProjects
        Me.lblJpers.Visible = True
        Me.lblFen.Visible = False
        Me.mPStart = 0
        Me.mPFirst = 1
        gSetLanguageM(Me.conMnu)
        MsgBar(Nothing, False)
    End Sub

#End Region

#Region "抽签过程"
    ''' <summary>
    ''' Doubles single quotes so text can sit inside a quoted SQL literal, for example a'b becomes
    ''' a''b.
    ''' </summary>
    Private Function SqlText(ByVal strV As String) As String
        Return Replace(strV, "'", "''")
    End Function

    Private Sub OpenFormClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The menu entry's caption is the item name, as set in frmFcc_Load.
        mProject = sender.text
        Call ViewProject(mProject)
    End Sub

    Private Sub ViewProject(ByVal strP As String)
        On Error Resume Next
        If Len(strP) = 0 Then Exit Sub

        Me.lblProject.Text = strP
        Dim intB As Integer
        intB = ReadDataCount(gstrConnSQL, "select ID from tzMsort where F01='" & SqlText(strP) & "'")
        ' Every participant's F08 is reset and those already drawn for this item are taken out
        ' again, so each item is drawn from its own pool, independently of the others.
        UpdateData(gstrConnSQL, "update tzMuser set F08=0")
        frmFormset.RunSQL("update tzMuser set F08=1 WHERE FID IN (select F02 from tzMsort where F01=?)", strP)
        intB = ReadDataCount(gstrConnSQL, "select ID from tzMsort where F01='" & SqlText(strP) & "'")

        Dim strOrder As String
        strOrder = ""
        ' When the item is finished, its saved order is shown as lines of "☆position ：ID".
        ' Otherwise the rolling label comes back with its Enter prompt.
        If intB >= Me.mintPers Then
            Dim ds5 As New DataSet
            Dim rs5 As DataRow
            Me.lblJP.Text = strP & "已抽完，顺序如下："
            ds5 = GetDataFromDB(gstrConnSQL, "select F01,F02,F03 from tzMsort where F01='" & SqlText(strP) & "'")
            If ds5.Tables(0).Rows.Count > 0 Then
                For Each rs5 In ds5.Tables(0).Rows
                    If Len(strOrder) = 0 Then
                        strOrder = "☆" & rs5("F03") & " ：" & rs5("F02") & ""
                    Else
                        strOrder = strOrder & vbCrLf & "☆" & rs5("F03") & " ：" & rs5("F02") & ""
                    End If
                Next
                Me.lblFen.Visible = False
                Me.mstrGPers = strOrder
                Me.mstrGPersChange = Me.mstrGPers
                Me.lblJpers.Text = ShowPers(strOrder)
                Me.lblJpers.Visible = True
            End If
        Else
            Me.lblFen.Text = "按ENTER键开始跳动号码"
            Me.lblFen.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Returns the first three entries of strG and sets mstrGPersChange to the rest. Counting stops
    ''' at the fourth ☆, and the text before it is kept, including its line break.
    ''' </summary>
    Private Function ShowPers(ByVal strG As String) As String
        On Error Resume Next
        Dim i As Integer
        Dim MaxPers As Integer
        Dim intC As Integer
        intC = 0
        MaxPers = 4
        For i = 1 To Len(strG)
            If Mid(strG, i, 1) = "☆" Then intC = intC + 1
            ' For example, with five entries and strG equal to mstrGPersChange, entries 1 to 3 are
            ' returned and mstrGPersChange keeps entries 4 and 5. The next Down gets fewer than
            ' four ☆, shows both and resets mstrGPersChange to the full list, so paging starts
            ' over.
            If intC = MaxPers Then
                ShowPers = Strings.Left(strG, i - 1)
                Me.mstrGPersChange = Replace(mstrGPersChange, ShowPers, "", 1, , CompareMethod.Binary)
                Exit For
            End If
        Next
        If intC < MaxPers Then
            ShowPers = strG
            Me.mstrGPersChange = mstrGPers
        End If
    End Function

    ''' <summary>
    ''' Repeats the finished-item check so that Enter on a finished item shows its order again
    ''' instead of rolling numbers.
    ''' </summary>
    Private Sub StartCj()
        On Error Resume Next
        Dim intB As Integer
        Dim strP As String
        strP = Me.lblProject.Text
        intB = ReadDataCount(gstrConnSQL, "select ID from tzMsort where F01='" & SqlText(strP) & "'")
        If intB >= Me.mintPers Then
            Me.lblJP.Text = strP & "已抽完，顺序如下："
            Dim strOrder, strsql As String
            Dim ds As New DataSet
            Dim rs As DataRow
            strOrder = ""
            strsql = "select F01,F02,F03 from tzMsort where F01='" & SqlText(strP) & "'"
            ds = GetDataFromDB(gstrConnSQL, strsql)
            If ds.Tables(0).Rows.Count > 0 Then
                For Each rs In ds.Tables(0).Rows
                    If Len(strOrder) = 0 Then
                        strOrder = "☆" & rs("F03") & " ：" & rs("F02") & ""
                    Else
                        strOrder = strOrder & vbCrLf & "☆" & rs("F03") & " ：" & rs("F02") & ""
                    End If
                Next
                Me.lblFen.Visible = False
                Me.mstrGPers = strOrder
                Me.mstrGPersChange = Me.mstrGPers
                Me.lblJpers.Text = ShowPers(strOrder)
                Me.lblJpers.Visible = True
            End If

            Exit Sub
        End If
        mPStart = 1
        Timer1.Enabled = True
        ' A 1 ms interval asks Timer1 to tick as fast as the form's timer allows, so the shown ID
        ' changes quickly.
        Timer1.Interval = 1
        If System.IO.File.Exists(Me.mstrSoundPath) Then
            mPlayer.Play()
        End If
    End Sub

    Private Sub StopCj()
        On Error Resume Next
        ' mPStart is cleared first so that a Timer1 tick that is still pending shows no new ID.
        Me.mPStart = 0
        Timer1.Enabled = False
        If System.IO.File.Exists(mstrSoundPath) Then
            mPlayer.Stop()
        End If
        Dim strP As String
        strP = Me.lblProject.Text
        Dim strF As String
        ' The ID now shown on lblFen is the result of the draw.
        strF = Me.lblFen.Text
        Dim intPos As Integer
        ' The new position is one more than the highest F03 saved for this item; for example, if 3
        ' is the highest, this entry gets 4.
        intPos = ReadDataOne(gstrConnSQL, "select F03 from tzMsort WHERE F01='" & SqlText(strP) & "' order by F03 DESC") + 1
        Dim strSQL As String
        strSQL = "INSERT INTO tzMsort (F01,F02,F03,LEuser,LEtime) VALUES ('" & SqlText(strP) & "','" & SqlText(strF) & "'," & intPos & ",'" & SqlText(gJoinName) & "','" & Now & "')"
        ' The participant is marked drawn only when the insert succeeds, which keeps them in
        ' Timer1's pool if it fails.
        If UpdateData(gstrConnSQL, strSQL) Then
            Call UpdateData(gstrConnSQL, "update tzMuser set F08=1 WHERE FID='" & SqlText(strF) & "'")
        End If
    End Sub

    ''' <summary>
    ''' Returns the listed item just before this one in A03 order. If there is none, it returns mProject,
    ''' which callers have already set to the current item, so the view stays put.
    ''' </summary>
    Private Function GetPreProject(ByVal strP As String) As String
        On Error Resume Next
        If Len(strP) = 0 Then
            GetPreProject = ""
            Exit Function
        End If
        Dim intOrder As Integer
        intOrder = ReadDataOne(gstrConnSQL, "select A03 from tzProject WHERE A02='" & SqlText(strP) & "'")
        Dim strsql As String
        ' Descending A03 order puts the nearest earlier item in the first row.
        strsql = "select A02,A03 from tzProject WHERE LEFT(B01,1)='0' AND A09=0 AND A03<" & intOrder & " order by A03 desc"

        Dim strM As String
        strM = ReadDataOne(gstrConnSQL, strsql)
        If Len(strM) > 0 Then
            GetPreProject = strM
            Exit Function
        End If
        GetPreProject = mProject
    End Function

    ''' <summary>
    ''' Returns the listed item just after this one in A03 order. If there is none, it falls back to
    ''' mProject in the same way.
    ''' </summary>
    Private Function GetNextProject(ByVal strP As String) As String
        On Error Resume Next
        If Len(strP) = 0 Then
            GetNextProject = ""
            Exit Function
        End If
        Dim intOrder As Integer
        intOrder = ReadDataOne(gstrConnSQL, "select A03 from tzProject WHERE A02='" & SqlText(strP) & "'")
        Dim strsql As String
        ' Ascending A03 order puts the nearest later item in the first row.
        strsql = "select A02,A03 from tzProject WHERE LEFT(B01,1)='0' AND A09=0 AND A03>" & intOrder & " order by A03"

        Dim strM As String
        strM = ReadDataOne(gstrConnSQL, strsql)
        If Len(strM) > 0 Then
            GetNextProject = strM
            Exit Function
        End If
        GetNextProject = mProject
    End Function

#End Region

#Region "加载表单"
    Private Sub LoadForm()
        On Error Resume Next
        misStart = 0
        misEnd = 0
        Dim ds As New DataSet
        Dim rs As DataRow
        Dim strsql As String
        strsql = "select * from tzForm WHERE F01='" & SqlText(mFormID) & "'"
        ds = GetDataFromDB(gstrConnSQL, strsql)
        If ds.Tables(0).Rows.Count > 0 Then
            rs = ds.Tables(0).Rows(0)
            mFileType = rs("F03") & ""
            mstrSoundPath = rs("F06") & ""
            Dim strBg, strFPath As String
            Dim mCount As Integer
            strBg = rs("F04") & ""
            strFPath = rs("F05") & ""
            ' F07 is the sound's play count and is raised to at least 1.
            mCount = rs("F07")
            mintJIN = rs("F09")
            mintJOUT = rs("F10")
            If mCount < 1 Then mCount = 1
            mstrSoundPath = gFilePath(mstrSoundPath)
            strFPath = gFilePath(strFPath)
            If Len(strBg) > 0 Then
                Me.BackColor = Color.FromArgb(gColorA(strBg), gColorR(strBg), gColorG(strBg), gColorB(strBg))
            End If
            If System.IO.File.Exists(mstrSoundPath) Then
                mPlayer.FileName = mstrSoundPath
                mPlayer.PlayCount = mCount
                mPlayer.Stop()
            End If
            ' An empty F03 leaves early, so gLoadFormObjsF and the entry effect are skipped.
            If Len(mFileType) = 0 Then Exit Sub
            ' Only type "1" sets a background, loading F05 as an image when the file exists.
            Select Case Strings.Left(mFileType, 1)
                Case "1"
                    If System.IO.File.Exists(strFPath) Then Me.BackgroundImage = System.Drawing.Image.FromFile(strFPath)
            End Select
        End If
        gLoadFormObjsF(mFormID, Me, Me.mWeb, Me.mFlash, Me.mPlayer)
        If mintJIN <> 0 Then
            Me.misStart = 1
            TimerStart.Enabled = True
            TimerStart.Interval = 1
        End If
        ' Called even when mintJIN is 0.
        OpenFormInt(Me, mintJIN)
    End Sub

    Private Sub closeForm()
        ' With no exit effect the form closes at once. Otherwise TimerEnd runs the effect and
        ' closes the form when OpenFormEnd stops returning 1. TimerStart is stopped so the entry
        ' effect stops running.
        If mintJOUT = 0 Then
            Me.Close()
        Else
            CloseFormInt(mintJOUT)
            Me.misEnd = 1
            TimerStart.Enabled = False
            TimerEnd.Enabled = True
            TimerEnd.Interval = 1
        End If
    End Sub

    Private Sub TimerStart_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerStart.Tick
        If misStart = 1 Then
            misStart = OpenFormStart(Me, mintJIN)
        Else
            TimerStart.Enabled = False
        End If
    End Sub

    Private Sub TimerEnd_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerEnd.Tick
        If misEnd = 1 Then
            misEnd = OpenFormEnd(Me, mintJOUT)
        Else
            TimerEnd.Enabled = False
            Me.Close()
        End If
    End Sub

#End Region

#Region "菜单"

    Private Sub mnuPhand_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPhand.Click
        On Error Resume Next
        Dim frmnew As New frmMgrid
        ' mTableName is shared, so it is set on the class and the dialog instance reads it.
        frmMgrid.mTableName = "tzMsort"
        frmnew.ShowDialog()
        frmnew.Dispose()
    End Sub

    Private Sub mnuClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClear.Click
        On Error Resume Next
        If Not ShowMsgQ("重新排号会清空原来的抽签数据。继续吗？") Then Exit Sub
        Dim strsql As String
        strsql = "DELETE FROM tzMsort"
        ' The drawn marks are reset only after the delete succeeds, so each participant is back in
        ' the pool.
        If UpdateData(gstrConnSQL, strsql) Then
            strsql = "UPDATE tzMuser SET F08=0 WHERE LEFT(F03,1)='1'"
            Call UpdateData(gstrConnSQL, strsql)
            ShowMsgEIN("排号数据清空完毕，可重新抽签排号了。")
        End If

    End Sub

    Private Sub mnuAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAll.Click
        mPFirst = 0
        Call ViewProject(MSG79)
    End Sub

    Private Sub mnuClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClose.Click
        Call closeForm()
    End Sub

#End Region

#Region "热键"

    ''' <summary>
    ''' For the keys handled here the function returns False, its default, so those keys also go on
    ''' to normal processing. Other keys go to the base class.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        On Error Resume Next
        Select Case keyData
            Case Keys.PageUp
                ' PageUp leaves mPFirst as it is, while PageDown clears it, so a later Enter may
                ' still only show the item.
                mProject = GetPreProject(mProject)
                Call ViewProject(mProject)
            Case Keys.PageDown
                mPFirst = 0
                mProject = GetNextProject(mProject)
                Call ViewProject(mProject)
            Case Keys.Up
                ' Up shows the first page again, and Down shows the next page of the order that is
                ' on screen.
                If Me.lblJpers.Visible = True Then Me.lblJpers.Text = ShowPers(mstrGPers)
            Case Keys.Down
                If Me.lblJpers.Visible = True Then Me.lblJpers.Text = ShowPers(mstrGPersChange)
            Case Keys.Enter
                ' The first Enter after load only shows the current item and its state.
                If mPFirst = 1 Then
                    mPFirst = 0
                    Call ViewProject(mProject)
                    Exit Function
                End If
                If mPStart = 0 Then
                    StartCj()
                Else
                    StopCj()
                End If
            Case Keys.Escape
                Call closeForm()
            Case Else
                ProcessCmdKey = MyBase.ProcessCmdKey(msg, keyData)

        End Select
    End Function

#End Region

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        On Error Resume Next
        If mPStart = 1 Then
            Dim ds As New DataSet
            Dim rs As DataRow
            Dim strsql As String
            Dim intC, intPool As Integer
            ' The pool is every participant not yet marked in F08 for the current item, so IDs
            ' already drawn never appear.
            strsql = "select FID from tzMuser WHERE F08=0 AND LEFT(F03,1)='1'"
            ds = GetDataFromDB(gstrConnSQL, strsql)
            intPool = ds.Tables(0).Rows.Count
            If intPool > 0 Then
                Randomize()
                ' Rnd gives a value in [0,1), so intC runs from 1 to intPool. For example, with 5
                ' rows, 0.73 gives Int(3.65)+1 = 4, which is row index 3.
                intC = Int(Rnd(Now.Day * 60 + Now.Second) * intPool) + 1
                rs = ds.Tables(0).Rows(intC - 1)
                Me.lblFen.Text = rs("FID") & ""
            End If
        End If
    End Sub

End Class
