<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmFpxin
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents mPlayer As AxMediaPlayer.AxMediaPlayer

    Friend WithEvents conMnu As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClose As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFirst As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPre As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNext As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLast As System.Windows.Forms.MenuItem
    Friend WithEvents mWeb As AxSHDocVw.AxWebBrowser
    Friend WithEvents mFlash As AxShockwaveFlashObjects.AxShockwaveFlash
    Friend WithEvents pic As Infragistics.Win.UltraWinEditors.UltraPictureBox
    Friend WithEvents lblin As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmFpxin))
        Me.mPlayer = New AxMediaPlayer.AxMediaPlayer
        Me.conMnu = New System.Windows.Forms.ContextMenu
        Me.mnuFirst = New System.Windows.Forms.MenuItem
        Me.mnuPre = New System.Windows.Forms.MenuItem
        Me.mnuNext = New System.Windows.Forms.MenuItem
        Me.mnuLast = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuClose = New System.Windows.Forms.MenuItem
        Me.mFlash = New AxShockwaveFlashObjects.AxShockwaveFlash
        Me.mWeb = New AxSHDocVw.AxWebBrowser
        Me.pic = New Infragistics.Win.UltraWinEditors.UltraPictureBox
        Me.lblin = New System.Windows.Forms.Label
        Me.TimerEnd = New System.Windows.Forms.Timer(Me.components)
        Me.TimerStart = New System.Windows.Forms.Timer(Me.components)
        CType(Me.mPlayer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mFlash, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mWeb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mPlayer
        '
        Me.mPlayer.Location = New System.Drawing.Point(24, 128)
        Me.mPlayer.Name = "mPlayer"
        Me.mPlayer.OcxState = CType(resources.GetObject("mPlayer.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mPlayer.Size = New System.Drawing.Size(286, 88)
        Me.mPlayer.TabIndex = 2
        Me.mPlayer.Visible = False
        '
        'conMnu
        '
        Me.conMnu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFirst, Me.mnuPre, Me.mnuNext, Me.mnuLast, Me.MenuItem1, Me.mnuClose})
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
        'MenuItem1
        '
        Me.MenuItem1.Index = 4
        Me.MenuItem1.Text = "-"
        '
        'mnuClose
        '
        Me.mnuClose.Index = 5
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
        Me.mWeb.Location = New System.Drawing.Point(120, 24)
        Me.mWeb.OcxState = CType(resources.GetObject("mWeb.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mWeb.Size = New System.Drawing.Size(88, 104)
        Me.mWeb.TabIndex = 6
        '
        'pic
        '
        Me.pic.BackColor = System.Drawing.Color.Transparent
        Me.pic.BorderShadowColor = System.Drawing.Color.Empty
        Me.pic.Cursor = System.Windows.Forms.Cursors.Default
        Me.pic.DrawBorderShadow = True
        Me.pic.Location = New System.Drawing.Point(48, 232)
        Me.pic.Name = "pic"
        Me.pic.ScaleImage = Infragistics.Win.ScaleImage.Always
        Me.pic.Size = New System.Drawing.Size(176, 144)
        Me.pic.TabIndex = 87
        '
        'lblin
        '
        Me.lblin.BackColor = System.Drawing.Color.Transparent
        Me.lblin.Location = New System.Drawing.Point(240, 240)
        Me.lblin.Name = "lblin"
        Me.lblin.Size = New System.Drawing.Size(100, 96)
        Me.lblin.TabIndex = 88
        '
        'TimerEnd
        '
        '
        'TimerStart
        '
        '
        'frmFpxin
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.Navy
        Me.ClientSize = New System.Drawing.Size(400, 416)
        Me.ContextMenu = Me.conMnu
        Me.Controls.Add(Me.lblin)
        Me.Controls.Add(Me.pic)
        Me.Controls.Add(Me.mFlash)
        Me.Controls.Add(Me.mWeb)
        Me.Controls.Add(Me.mPlayer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmFpxin"
        Me.Text = "GalneLor"
        CType(Me.mPlayer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mFlash, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mWeb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TimerEnd As System.Windows.Forms.Timer
    Friend WithEvents TimerStart As System.Windows.Forms.Timer
End Class
