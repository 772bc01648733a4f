' Shows one page of a page sequence whose settings come from the tzForm row keyed by mFormID: back
' colour, background image, background music, opening and closing effect codes and an optional
' timed page turn. LoadForm applies that row, then gLoadFormObjsF fills the page with its objects.
' Keys, menu items and Timer2 open a sibling page through the Get*Form helpers, using the parent
' id and index read here, and then call closeForm. For the opening and closing effects, each timer
' tick calls the effect routine and keeps running while it returns 1.
Option Strict Off
Option Explicit On 
Partial Public Class frmFgen
	
	''' <summary>
	''' Shared by every instance, so it must hold the page id before the form loads, because
	''' LoadForm reads it then.
	''' </summary>
	Public Shared mFormID As String
	Private mFormUPID As String
	Private mFileType As String
	Private mintJIN As Integer
	Private mintJOUT As Integer
	''' <summary>
	''' These flags are 1 while the opening effect or the closing effect is still running.
	''' </summary>
	Private misStart As Integer
	Private misEnd As Integer
	Private mFormIndex As Integer
	
	Private mstrChangePageType As String
	''' <summary>
	''' Number of Timer2 ticks left before the automatic turn to the next page.
	''' </summary>
	Private mintChangePage As Integer
	
	Public Sub New()
		MyBase.New()
		
		'该调用是 Windows 窗体设计器所必需的。
		InitializeComponent()
	End Sub
	
	Private Sub frmFgen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		On Error Resume Next
		Me.Left = 0
		Me.Top = 0
		' When gisAutoScreen is 0 the global screen size is used; any other value maximizes the
		' form.
		If gisAutoScreen = 0 Then
			Me.Height = gScreenHeight
			Me.Width = gScreenWidth
		Else
			Me.WindowState = FormWindowState.Maximized
		End If
		Me.mWeb.Visible = False
		Me.mflash.Visible = False
		LoadForm()
		
		gSetLanguageM(conMnu)
		MsgBar(Nothing, False)
	End Sub
	
	Private Sub LoadForm()
		On Error Resume Next
		Dim mFormColor As String
		Dim mFormMusic As String
		Dim mFormImage As String
		
		misStart = 0
		misEnd = 0
		
		Dim sqlF As String
		Dim mRs As DataSet
		mRs = New DataSet
		' Single quotes are doubled, so a page id that contains an apostrophe stays inside the SQL
		' literal.
		sqlF = "select * from tzForm WHERE F01='" & Replace(mFormID, "'", "''") & "'"
		mRs = GetDataFromDB(gstrConnSQL, sqlF)
		Dim mRow As DataRow
		' If no row matches, no settings are applied, but the page objects are still loaded with
		' no opening effect.
		If mRs.Tables(0).Rows.Count > 0 Then
			mRow = mRs.Tables(0).Rows(0)
			mFormIndex = mRow.Item("F02")
			mFileType = mRow.Item("F03") & ""
			mFormUPID = mRow.Item("FUP") & ""
			mFormColor = mRow.Item("F04") & ""
			
			mFormImage = mRow.Item("F05") & ""
			mFormMusic = mRow.Item("F06") & ""
			
			
			Dim mPlayCount As Integer
			
			mPlayCount = mRow.Item("F07")
			
			mintJIN = mRow.Item("F09")
			mintJOUT = mRow.Item("F10")
			
			mstrChangePageType = mRow.Item("F12") & ""
			mintChangePage = mRow.Item("F13")
			' An empty F12 counts as "0". Only its first character is checked, so "1x" still turns
			' on the timed page turn.
			If Len(mstrChangePageType) = 0 Then
				mstrChangePageType = "0"
			End If
			mstrChangePageType = Microsoft.VisualBasic.Left(mstrChangePageType, 1)
			If mstrChangePageType = "1" Then
				Timer2.Enabled = True
			Else
				Timer2.Enabled = False
			End If
			
			' A stored count of 0 or less is raised to 1, so the music plays at least once.
			If mPlayCount < 1 Then
				mPlayCount = 1
			End If
            mFormMusic = gFilePath(mFormMusic)
			
            mFormImage = gFilePath(mFormImage)
			
			If Len(mFormColor) > 0 Then
                Me.BackColor = Color.FromArgb(gColorA(mFormColor), gColorR(mFormColor), gColorG(mFormColor), gColorB(mFormColor))
			End If
			If System.IO.File.Exists(mFormMusic) Then
				mnuPlay.Enabled = True
				mPlayer.FileName = mFormMusic
				mPlayer.PlayCount = mPlayCount
				' When F14 is 0 the music is loaded but stays stopped; any other value starts it.
				If mRow.Item("F14") = 0 Then
					PlayBackMusic(0)
				Else
					PlayBackMusic(1)
				End If
			Else
				mnuPlay.Enabled = False
			End If
			
			' An empty F03 leaves the sub here, which also skips gLoadFormObjsF and the opening
			' effect below.
			If Len(mFileType) = 0 Then Exit Sub
			
			' Only file type "1" puts an image behind the form.
			Select Case Microsoft.VisualBasic.Left(mFileType, 1)
				Case "1"
					If System.IO.File.Exists(mFormImage) Then
						Me.BackgroundImage = Image.FromFile(mFormImage)
					End If
			End Select
		End If
		gLoadFormObjsF(mFormID, Me, mWeb, mFlash, mPlayer)
		' A 1 ms interval makes the effect advance as fast as the message loop delivers ticks.
		If mintJIN <> 0 Then
			misStart = 1
			TimerStart.Enabled = True
			TimerStart.Interval = 1
		End If
		
		OpenFormInt(Me, mintJIN)
		
	End Sub
	''' <summary>
	''' The menu text also records the play state, and mnuPlay_Click reads it back. The shortcut
	''' shows the key that reverses the current state.
	''' </summary>
	Private Sub PlayBackMusic(ByVal isStart As Integer)
		If isStart = 1 Then
			mPlayer.Play()
			mnuPlay.Text = "停止播放音乐"
			mnuPlay.Shortcut = System.Windows.Forms.Shortcut.F12
		Else
			mPlayer.Stop()
			mnuPlay.Text = "播放音乐"
			mnuPlay.Shortcut = System.Windows.Forms.Shortcut.F11
		End If
		
	End Sub
	
	''' <summary>
	''' With no closing effect (F10 = 0) the form closes at once. Otherwise TimerEnd runs the effect
	''' and closes the form when it ends. The opening timer is stopped first so both effects never
	''' run together, and the page-turn timer so it cannot open the next page again meanwhile.
	''' </summary>
	Private Sub closeForm()
        If mintJOUT = 0 Then
            Me.Close()
        Else
            CloseFormInt(mintJOUT)
            misEnd = 1
            TimerStart.Enabled = False
            Timer2.Enabled = False
            TimerEnd.Enabled = True
            TimerEnd.Interval = 1
        End If
    End Sub
	
	Private Sub TimerStart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerStart.Tick
		If misStart = 1 Then
			
			misStart = OpenFormStart(Me, mintJIN)
		Else
			TimerStart.Enabled = False
		End If
	End Sub
	Private Sub TimerEnd_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerEnd.Tick
		
		If misEnd = 1 Then
			misEnd = OpenFormEnd(Me, mintJOUT)
		Else
			TimerEnd.Enabled = False
			Me.Close()
		End If
	End Sub
	''' <summary>
	''' Each tick lowers the counter by one. For example, with F13 = 3 the fourth tick opens the
	''' next page.
	''' </summary>
	Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
		On Error Resume Next
		If mstrChangePageType = "1" Then
			If mintChangePage = 0 Then
				OpenForm(GetNextForm(mFormUPID, mFormIndex))
				closeForm()
			Else
				mintChangePage = mintChangePage - 1
			End If
		End If
	End Sub
	
	Private Sub mnuPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPlay.Click
		If Len(mPlayer.FileName) > 0 Then
			' This must match the exact label that PlayBackMusic sets, or the toggle will only
			' ever stop the music.
			If mnuPlay.Text = "播放音乐" Then
				PlayBackMusic(1)
			Else
				PlayBackMusic(0)
			End If
		End If
	End Sub
	
	''' <summary>
	''' The handled keys never assign the return value, so the function returns False and the key
	''' still goes on to normal processing.
	''' </summary>
	Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
		On Error Resume Next
		Select Case keyData
			Case Keys.F11
				If mnuPlay.Enabled = True Then
					PlayBackMusic(1)
				End If
			Case Keys.F12
				If mnuPlay.Enabled = True Then
					PlayBackMusic(0)
				End If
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
				
			' Escape and Enter close this page without opening another one.
			Case Keys.Escape, Keys.Enter
				closeForm()
			Case Else
				ProcessCmdKey = MyBase.ProcessCmdKey(msg, keyData)
		End Select
	End Function
	
	Private Sub mnuFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
	Handles mnuClose.Click, mnuFirst.Click, _
	mnuLast.Click, mnuNext.Click, mnuPre.Click
		On Error Resume Next
		' The menu items are told apart by their MergeOrder values 0–4, read late-bound; any other
		' value does nothing.
		Select Case sender.mergeorder
			Case 0
				OpenForm(GetFirstForm(mFormUPID, mFormIndex))
				
				closeForm()
			Case 1
				OpenForm(GetPreForm(mFormUPID, mFormIndex))
				closeForm()
			Case 2
				OpenForm(GetNextForm(mFormUPID, mFormIndex))
				closeForm()
			Case 3
				OpenForm(GetLastForm(mFormUPID, mFormIndex))
				closeForm()
			Case 4
				closeForm()
		End Select
	End Sub
End Class
