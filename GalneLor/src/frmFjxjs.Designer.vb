<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFjxjs
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents mPlayer As AxMediaPlayer.AxMediaPlayer
    Friend WithEvents mWeb As AxSHDocVw.AxWebBrowser
    Friend WithEvents mFlash As AxShockwaveFlashObjects.AxShockwaveFlash
    Friend WithEvents conMnu As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClose As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPlay As System.Windows.Forms.MenuItem
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents TimerEnd As System.Windows.Forms.Timer
    Friend WithEvents TimerStart As System.Windows.Forms.Timer
    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    'Windows 窗体设计器所必需的过程
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmFjxjs))
        Me.mPlayer = New AxMediaPlayer.AxMediaPlayer
        Me.mFlash = New AxShockwaveFlashObjects.AxShockwaveFlash
        Me.mWeb = New AxSHDocVw.AxWebBrowser
        Me.conMnu = New System.Windows.Forms.ContextMenu
        Me.mnuPlay = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuClose = New System.Windows.Forms.MenuItem
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.TimerEnd = New System.Windows.Forms.Timer(Me.components)
        Me.TimerStart = New System.Windows.Forms.Timer(Me.components)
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
        'conMnu
        '
        Me.conMnu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPlay, Me.MenuItem2, Me.mnuClose})
        '
        'mnuPlay
        '
        Me.mnuPlay.Index = 0
        Me.mnuPlay.Text = "mnuPlay"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "-"
        '
        'mnuClose
        '
        Me.mnuClose.Index = 2
        Me.mnuClose.MergeOrder = 4
        Me.mnuClose.Shortcut = System.Windows.Forms.Shortcut.CtrlE
        Me.mnuClose.Text = "退出(&X)"
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'frmFjxjs
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.Navy
        Me.ClientSize = New System.Drawing.Size(352, 273)
        Me.ContextMenu = Me.conMnu
        Me.Controls.Add(Me.mFlash)
        Me.Controls.Add(Me.mWeb)
        Me.Controls.Add(Me.mPlayer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmFjxjs"
        Me.ShowInTaskbar = False
        Me.Text = "项目介绍"
        CType(Me.mPlayer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mFlash, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mWeb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
