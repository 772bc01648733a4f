' Shows one full-screen page whose settings come from the tzForm row keyed by the shared mFormID,
' which must be set before the form loads. Load looks up the page's project, stores it as the
' selected project in tzMsystem, then LoadForm applies the background colour, background music, an
' image, Flash movie or video, and the entry and exit effect numbers. TimerStart and TimerEnd step
' those effects through the flags misStart and misEnd. Clicks, the close menu, Down, Escape, Enter
' and the optional Timer2 countdown all go through closeForm, and the Closed handler passes the
' project to OpenFormJX.
Option Strict Off
Option Explicit On
Imports System.Drawing
Imports AxShockwaveFlashObjects

Public Class frmFjxjs
    Dim mFileType As String
    Dim mProject As String
    Dim mintJIN As Integer
    Dim mintJOUT As Integer
    ''' <summary>
    ''' Both flags hold 1 while an effect still has steps to run; the tick handlers overwrite them
    ''' with the helper's return value and stop once it is no longer 1.
    ''' </summary>
    Dim misStart As Integer
    Dim misEnd As Integer

    '翻页控制
    Dim mstrChangePageType As String   '=0不翻页，=1自动翻页，根据图片或文本框里面设置的时间间隔
    ''' <summary>
    ''' Ticks left before Timer2 closes the page, loaded from F13.
    ''' </summary>
    Dim mintChangePage As Integer
    ''' <summary>
    ''' Shared so it can be set before the form exists; it matches tzProject.A10 and tzForm.F01.
    ''' </summary>
    Public Shared mFormID As String
    Private Sub frmFjxjs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any failed step, such as a missing row or bad value, is skipped and loading carries on.
        On Error Resume Next

        Left = 0
        Top = 0
        If gisAutoScreen = 0 Then
            Height = gScreenHeight
            Width = gScreenWidth
        Else
            WindowState = FormWindowState.Maximized
        End If
        mWeb.Visible = False
        mFlash.Visible = False
        ' Single quotes are doubled so the ID stays inside the SQL string literal.
        mProject = CStr(ReadDataOne(gstrConnSQL, "select A02 from tzProject where A10='" & Replace(mFormID, "'", "''") & "'"))
        UpdateData(gstrConnSQL, "UPDATE tzMsystem SET SelProject='" & Replace(mProject, "'", "''") & "'")
        LoadForm()
        MsgBar(Nothing, False)
    End Sub

    Private Sub LoadForm()

        On Error Resume Next

        Dim mMusicFile As String   '背景文件名称
        Dim mPlayCount As Integer       '播放次数
        Dim mEmbedFile As String   '附件文件，如果使用了播放器播放的话，放在播放器上面的内容

        ' Reset first, so a page with no entry effect leaves misStart at 0 and TimerStart stays
        ' off.
        misStart = 0
        misEnd = 0

        Dim mDataSet As DataSet
        Dim mRows As DataRow = Nothing
        Dim mSql As String
        mDataSet = New DataSet
        mSql = "select * from tzForm " & "WHERE F01='" & Replace(mFormID, "'", "''") & "'"
        mDataSet = GetDataFromDB(gstrConnSQL, mSql)
        If mDataSet.Tables(0).Rows.Count > 0 Then
            mRows = mDataSet.Tables(0).Rows(0)
            mFileType = mRows("F03") & "" '文件类型
            Dim mBackColor As String = mRows("F04") & ""
            mEmbedFile = mRows("F05") & "" '文件名称
            mMusicFile = mRows("F06") & ""
            mPlayCount = mRows("F07") '播放次数
            mintJIN = mRows("F09")
            mintJOUT = mRows("F10")
            mstrChangePageType = mRows("F12") & "" '=0不翻页，=1自动翻页，根据图片或文本框里面设置的时间间隔
            mintChangePage = mRows("F13") '间隔时间
            ' An empty F12 counts as "0", and only its first character is kept, so "1a" still
            ' turns auto page change on.
            If Len(mstrChangePageType) = 0 Then mstrChangePageType = "0"
            mstrChangePageType = Strings.Left(mstrChangePageType, 1)

            If mstrChangePageType = "1" Then
                Timer2.Enabled = True
            Else
                Timer2.Enabled = False
            End If


            ' Zero or a negative count becomes 1.
            If mPlayCount < 1 Then mPlayCount = 1

            mMusicFile = gFilePath(mMusicFile) '变成本文件地址

            mEmbedFile = gFilePath(mEmbedFile) '变成本文件地址



            If Len(mBackColor) > 0 Then
                BackColor = Color.FromArgb(gColorA(mBackColor), gColorR(mBackColor), gColorG(mBackColor), gColorB(mBackColor))
            End If

            If System.IO.File.Exists(mMusicFile) Then '判断文件是否存在
                mPlayer.FileName = mMusicFile
                mPlayer.PlayCount = mPlayCount
                ' F14 only decides whether music starts now; either branch also sets the menu text
                ' that mnuPlay_Click later reads.
                If mRows("F14") = 0 Then '=0不播放，=1播放
                    PlayBackMusic(0)
                Else
                    PlayBackMusic(1)
                End If
            Else
                mnuPlay.Visible = False '取消背景音乐
            End If

            ' Leaving here also skips the entry effect setup and gLoadFormObjsF below.
            If Len(mFileType) = 0 Then Exit Sub '判断是否读取到内容，如果没有内容，退出
            ' Only the first character picks the content; any value other than 1, 2 or 3 shows
            ' none.
            Select Case Strings.Left(mFileType, 1)
                Case "1" '图片
                    If System.IO.File.Exists(mEmbedFile) Then '判断文件是否存在
                        Me.BackgroundImage = System.Drawing.Image.FromFile(mEmbedFile)
                    End If
                Case "2" 'FLASH
                    If System.IO.File.Exists(mEmbedFile) Then '判断文件是否存在
                        With mFlash
                            .Visible = True
                            .Dock = DockStyle.Fill
                            .Movie = gFilePath(mEmbedFile)
                            .Menu = False
                            .Playing = True
                        End With
                    End If

                ' mPlayer also carries the background music, so the video file replaces the music
                ' file set above.
                Case "3" '影片
                    If System.IO.File.Exists(mEmbedFile) Then '判断文件是否存在
                        With mPlayer
                            .Visible = True
                            .Dock = DockStyle.Fill
                            .FileName = mEmbedFile
                        End With
                    End If


            End Select

        End If
        ' A 1 ms interval runs the entry effect steps as fast as the timer allows; OpenFormInt is
        ' called even when the effect number is 0.
        If mintJIN <> 0 Then
            misStart = 1
            TimerStart.Enabled = True
            TimerStart.Interval = 1
        End If
        OpenFormInt(Me, mintJIN)
        gLoadFormObjsF(mFormID, Me, mWeb, mFlash, mPlayer)
    End Sub

    Private Sub closeForm()
        On Error Resume Next

        ' A zero exit effect closes at once. Otherwise TimerStart is stopped so an unfinished
        ' entry effect cannot run alongside the exit effect, and Timer2 so the page change cannot
        ' start the exit effect again.
        If mintJOUT = 0 Then
            Me.Close()
            Exit Sub
        End If
        CloseFormInt(mintJOUT)
        misEnd = 1
        TimerStart.Enabled = False
        Timer2.Enabled = False
        TimerEnd.Enabled = True
        TimerEnd.Interval = 1
    End Sub

    Private Sub TimerStart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerStart.Tick
        If misStart = 1 Then
            ' While OpenFormStart returns 1 the timer keeps stepping; any other value turns it off
            ' on the next tick.
            misStart = OpenFormStart(Me, mintJIN)
        Else
            TimerStart.Enabled = False
        End If
    End Sub

    Private Sub TimerEnd_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerEnd.Tick
        If misEnd = 1 Then
            ' The form closes only once OpenFormEnd returns something other than 1, so the exit
            ' effect finishes first.
            misEnd = OpenFormEnd(Me, mintJOUT)
        Else
            TimerEnd.Enabled = False
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' 1 plays and any other value stops; the menu then shows the opposite action and its shortcut.
    ''' </summary>
    Private Sub PlayBackMusic(ByVal isStart As Integer)
        If isStart = 1 Then
            mPlayer.Play()
            mnuPlay.Text = "停止播放音乐"
            mnuPlay.Shortcut = Shortcut.F12
        Else
            mPlayer.Stop()
            mnuPlay.Text = "播放音乐"

            mnuPlay.Shortcut = Shortcut.F11
        End If
    End Sub

    Private Sub mnuPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPlay.Click
        ' Nothing happens when mPlayer has no file, for example when the music file was missing.
        If Len(mPlayer.FileName) > 0 Then
            If mnuPlay.Text = "播放音乐" Then
                PlayBackMusic(1)
            Else
                PlayBackMusic(0)

            End If
        End If
    End Sub
    ''' <summary>
    ''' Keys not handled here go to the base method, which runs the context menu's shortcuts.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        On Error Resume Next
        Select Case keyData
            Case Keys.F11
                ' These keys are gated on Enabled, not Visible; the function result stays False
                ' for F11, F12 and the close keys.
                If mnuPlay.Enabled = True Then
                    Call PlayBackMusic(1)
                End If
            Case Keys.F12
                If mnuPlay.Enabled = True Then
                    Call PlayBackMusic(0)
                End If
            Case Keys.Down, Keys.Escape, Keys.Enter
                Call closeForm()
            Case Else
                ProcessCmdKey = MyBase.ProcessCmdKey(msg, keyData)
        End Select
    End Function

    Private Sub frmFjxjs_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Runs after both close paths, so OpenFormJX gets the project read in Load.
        OpenFormJX(mProject)
    End Sub

    Private Sub frmFjxjs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        closeForm()
    End Sub

    Private Sub mnuClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClose.Click
        closeForm()
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        On Error Resume Next
        If mstrChangePageType = "1" Then '=0不翻页，=1自动翻页，根据图片或文本框里面设置的时间间隔
            ' Zero is checked before decrementing: with F13 = 3 the value goes 3, 2, 1, 0 and the
            ' fourth tick calls closeForm.
            If mintChangePage = 0 Then
                closeForm()
            Else
                mintChangePage = mintChangePage - 1
            End If

        End If

    End Sub

End Class
