Partial Public Class frmFgen
	Inherits System.Windows.Forms.Form
	
	'窗体重写 dispose 以清理组件列表。
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	
	'Windows 窗体设计器所必需的
	Private components As System.ComponentModel.IContainer
	Friend WithEvents mPlayer As AxMediaPlayer.AxMediaPlayer
	Friend WithEvents mnuClose As System.Windows.Forms.MenuItem
	Friend WithEvents conMnu As System.Windows.Forms.ContextMenu
	Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
	Friend WithEvents mFlash As AxShockwaveFlashObjects.AxShockwaveFlash
	Friend WithEvents mnuFirst As System.Windows.Forms.MenuItem
	Friend WithEvents mnuPre As System.Windows.Forms.MenuItem
	Friend WithEvents mWeb As AxSHDocVw.AxWebBrowser
	Friend WithEvents mnuNext As System.Windows.Forms.MenuItem
	Friend WithEvents Timer2 As System.Windows.Forms.Timer
	Friend WithEvents mnuLast As System.Windows.Forms.MenuItem
	Friend WithEvents mnuPlay As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
	Friend WithEvents TimerStart As System.Windows.Forms.Timer
	Friend WithEvents TimerEnd As System.Windows.Forms.Timer
	'注意: 以下过程是 Windows 窗体设计器所必需的
	'可以使用 Windows 窗体设计器修改它。
	'不要使用代码编辑器修改它。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container
Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmFgen))
Me.mPlayer = New AxMediaPlayer.AxMediaPlayer
Me.conMnu = New System.Windows.Forms.ContextMenu
Me.mnuFirst = New System.Windows.Forms.MenuItem
Me.mnuPre = New System.Windows.Forms.MenuItem
Me.mnuNext = New System.Windows.Forms.MenuItem
Me.mnuLast = New System.Windows.Forms.MenuItem
Me.MenuItem2 = New System.Windows.Forms.MenuItem
Me.mnuPlay = New System.Windows.Forms.MenuItem
Me.MenuItem1 = New System.Windows.Forms.MenuItem
Me.mnuClose = New System.Windows.Forms.MenuItem
Me.mFlash = New AxShockwaveFlashObjects.AxShockwaveFlash
Me.mWeb = New AxSHDocVw.AxWebBrowser
Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
Me.TimerStart = New System.Windows.Forms.Timer(Me.components)
Me.TimerEnd = New System.Windows.Forms.Timer(Me.components)
CType(Me.mPlayer, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.mFlash, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.mWeb, System.ComponentModel.ISupportInitialize).BeginInit()
Me.SuspendLayout()
'
'mPlayer
'
Me.mPlayer.Location = New System.Drawing.Point(16, 160)
Me.mPlayer.Name = "mPlayer"
Me.mPlayer.OcxState = CType(resources.GetObject("mPlayer.OcxState"), System.Windows.Forms.AxHost.State)
Me.mPlayer.Size = New System.Drawing.Size(286, 88)
Me.mPlayer.TabIndex = 2
Me.mPlayer.Visible = False
'
'conMnu
'
Me.conMnu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFirst, Me.mnuPre, Me.mnuNext, Me.mnuLast, Me.MenuItem2, Me.mnuPlay, Me.MenuItem1, Me.mnuClose})
'
'mnuFirst
'
Me.mnuFirst.Index = 0
Me.mnuFirst.Text = "第一页(&F)"
'
'mnuPre
'
Me.mnuPre.Index = 1
Me.mnuPre.MergeOrder = 1
Me.mnuPre.Shortcut = System.Windows.Forms.Shortcut.CtrlP
Me.mnuPre.Text = "上一页(&P)"
'
'mnuNext
'
Me.mnuNext.Index = 2
Me.mnuNext.MergeOrder = 2
Me.mnuNext.Shortcut = System.Windows.Forms.Shortcut.CtrlN
Me.mnuNext.Text = "下一页(&N)"
'
'mnuLast
'
Me.mnuLast.Index = 3
Me.mnuLast.MergeOrder = 3
Me.mnuLast.Text = "最后页(&L)"
'
'MenuItem2
'
Me.MenuItem2.Index = 4
Me.MenuItem2.Text = "-"
'
'mnuPlay
'
Me.mnuPlay.Index = 5
Me.mnuPlay.Shortcut = System.Windows.Forms.Shortcut.F9
Me.mnuPlay.Text = "停止播放音乐"
'
'MenuItem1
'
Me.MenuItem1.Index = 6
Me.MenuItem1.Text = "-"
'
'mnuClose
'
Me.mnuClose.Index = 7
Me.mnuClose.MergeOrder = 4
Me.mnuClose.Shortcut = System.Windows.Forms.Shortcut.CtrlE
Me.mnuClose.Text = "退出(&X)"
'
'mFlash
'
Me.mFlash.Enabled = True
Me.mFlash.ImeMode = System.Windows.Forms.ImeMode.NoControl
Me.mFlash.Location = New System.Drawing.Point(24, 24)
Me.mFlash.Name = "mFlash"
Me.mFlash.OcxState = CType(resources.GetObject("mFlash.OcxState"), System.Windows.Forms.AxHost.State)
Me.mFlash.Size = New System.Drawing.Size(80, 88)
Me.mFlash.TabIndex = 7
Me.mFlash.Visible = False
'
'mWeb
'
Me.mWeb.Enabled = True
Me.mWeb.Location = New System.Drawing.Point(120, 16)
Me.mWeb.OcxState = CType(resources.GetObject("mWeb.OcxState"), System.Windows.Forms.AxHost.State)
Me.mWeb.Size = New System.Drawing.Size(88, 104)
Me.mWeb.TabIndex = 6
'
'Timer2
'
Me.Timer2.Interval = 1000
'
'frmFgen
'
Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
Me.BackColor = System.Drawing.Color.White
Me.ClientSize = New System.Drawing.Size(336, 273)
Me.ContextMenu = Me.conMnu
Me.Controls.Add(Me.mFlash)
Me.Controls.Add(Me.mWeb)
Me.Controls.Add(Me.mPlayer)
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
Me.Name = "frmFgen"
Me.Text = "GEN"
CType(Me.mPlayer, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.mFlash, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.mWeb, System.ComponentModel.ISupportInitialize).EndInit()
Me.ResumeLayout(False)

End Sub
End Class
