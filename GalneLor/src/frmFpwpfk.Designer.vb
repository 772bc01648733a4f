Partial Class frmFpwpfk
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents mPlayer As AxMediaPlayer.AxMediaPlayer
    Friend WithEvents lblXS As System.Windows.Forms.Label

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer
    Friend WithEvents conMnu As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClose As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAdd As System.Windows.Forms.MenuItem
    Friend WithEvents mFlash As AxShockwaveFlashObjects.AxShockwaveFlash

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    Friend WithEvents mWeb As AxSHDocVw.AxWebBrowser
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuXS As System.Windows.Forms.MenuItem
    Friend WithEvents lblFen As System.Windows.Forms.Label
    Friend WithEvents mnuBord As System.Windows.Forms.MenuItem
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents mnuDG As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDD As System.Windows.Forms.MenuItem
    Friend WithEvents TimerEnd As System.Windows.Forms.Timer
    Friend WithEvents TimerStart As System.Windows.Forms.Timer
    Friend WithEvents AxTallaRia1 As AxJalveVio.AxTallaRia
    Friend WithEvents Label1 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmFpwpfk))
        Me.mPlayer = New AxMediaPlayer.AxMediaPlayer
        Me.conMnu = New System.Windows.Forms.ContextMenu
        Me.mnuXS = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuAdd = New System.Windows.Forms.MenuItem
        Me.mnuDG = New System.Windows.Forms.MenuItem
        Me.mnuDD = New System.Windows.Forms.MenuItem
        Me.mnuBord = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuClose = New System.Windows.Forms.MenuItem
        Me.lblXS = New System.Windows.Forms.Label
        Me.mFlash = New AxShockwaveFlashObjects.AxShockwaveFlash
        Me.mWeb = New AxSHDocVw.AxWebBrowser
        Me.lblFen = New System.Windows.Forms.Label
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.TimerEnd = New System.Windows.Forms.Timer(Me.components)
        Me.TimerStart = New System.Windows.Forms.Timer(Me.components)
        Me.AxTallaRia1 = New AxJalveVio.AxTallaRia
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.mPlayer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mFlash, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mWeb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxTallaRia1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mPlayer
        '
        Me.mPlayer.Location = New System.Drawing.Point(16, 8)
        Me.mPlayer.Name = "mPlayer"
        Me.mPlayer.OcxState = CType(resources.GetObject("mPlayer.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mPlayer.Size = New System.Drawing.Size(286, 88)
        Me.mPlayer.TabIndex = 2
        Me.mPlayer.Visible = False
        '
        'conMnu
        '
        Me.conMnu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuXS, Me.MenuItem3, Me.mnuAdd, Me.mnuDG, Me.mnuDD, Me.mnuBord, Me.MenuItem1, Me.mnuClose})
        '
        'mnuXS
        '
        Me.mnuXS.Index = 0
        Me.mnuXS.Text = "指定选手"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "-"
        '
        'mnuAdd
        '
        Me.mnuAdd.Index = 2
        Me.mnuAdd.MergeOrder = 1
        Me.mnuAdd.Shortcut = System.Windows.Forms.Shortcut.F2
        Me.mnuAdd.Text = "提交分数"
        '
        'mnuDG
        '
        Me.mnuDG.Index = 3
        Me.mnuDG.MergeOrder = 2
        Me.mnuDG.Shortcut = System.Windows.Forms.Shortcut.F3
        Me.mnuDG.Text = "去掉最高分"
        '
        'mnuDD
        '
        Me.mnuDD.Index = 4
        Me.mnuDD.MergeOrder = 3
        Me.mnuDD.Shortcut = System.Windows.Forms.Shortcut.F4
        Me.mnuDD.Text = "去掉最低分"
        '
        'mnuBord
        '
        Me.mnuBord.Index = 5
        Me.mnuBord.MergeOrder = 4
        Me.mnuBord.Shortcut = System.Windows.Forms.Shortcut.F5
        Me.mnuBord.Text = "打开成绩公布板"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 6
        Me.MenuItem1.Text = "-"
        '
        'mnuClose
        '
        Me.mnuClose.Index = 7
        Me.mnuClose.MergeOrder = 5
        Me.mnuClose.Shortcut = System.Windows.Forms.Shortcut.CtrlE
        Me.mnuClose.Text = "退出(&X)"
        '
        'lblXS
        '
        Me.lblXS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblXS.BackColor = System.Drawing.Color.Transparent
        Me.lblXS.Font = New System.Drawing.Font("宋体", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblXS.ForeColor = System.Drawing.Color.White
        Me.lblXS.Image = CType(resources.GetObject("lblXS.Image"), System.Drawing.Image)
        Me.lblXS.Location = New System.Drawing.Point(792, 0)
        Me.lblXS.Name = "lblXS"
        Me.lblXS.Size = New System.Drawing.Size(232, 176)
        Me.lblXS.TabIndex = 16
        Me.lblXS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'mFlash
        '
        Me.mFlash.Enabled = True
        Me.mFlash.Location = New System.Drawing.Point(336, 24)
        Me.mFlash.Name = "mFlash"
        Me.mFlash.OcxState = CType(resources.GetObject("mFlash.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mFlash.Size = New System.Drawing.Size(80, 88)
        Me.mFlash.TabIndex = 19
        Me.mFlash.Visible = False
        '
        'mWeb
        '
        Me.mWeb.Enabled = True
        Me.mWeb.Location = New System.Drawing.Point(432, 16)
        Me.mWeb.OcxState = CType(resources.GetObject("mWeb.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mWeb.Size = New System.Drawing.Size(88, 104)
        Me.mWeb.TabIndex = 18
        '
        'lblFen
        '
        Me.lblFen.BackColor = System.Drawing.Color.Transparent
        Me.lblFen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblFen.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblFen.Font = New System.Drawing.Font("宋体", 26.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblFen.ForeColor = System.Drawing.Color.White
        Me.lblFen.Location = New System.Drawing.Point(0, 708)
        Me.lblFen.Name = "lblFen"
        Me.lblFen.Size = New System.Drawing.Size(1024, 60)
        Me.lblFen.TabIndex = 20
        Me.lblFen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Timer2
        '
        '
        'TimerEnd
        '
        '
        'TimerStart
        '
        '
        'AxTallaRia1
        '
        Me.AxTallaRia1.Enabled = True
        Me.AxTallaRia1.Location = New System.Drawing.Point(528, 16)
        Me.AxTallaRia1.Name = "AxTallaRia1"
        Me.AxTallaRia1.OcxState = CType(resources.GetObject("AxTallaRia1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxTallaRia1.Size = New System.Drawing.Size(32, 32)
        Me.AxTallaRia1.TabIndex = 21
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Image = CType(resources.GetObject("Label1.Image"), System.Drawing.Image)
        Me.Label1.Location = New System.Drawing.Point(744, 232)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(250, 140)
        Me.Label1.TabIndex = 26
        '
        'frmFpwpfk
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.SystemColors.Desktop
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(1024, 768)
        Me.ContextMenu = Me.conMnu
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.AxTallaRia1)
        Me.Controls.Add(Me.lblFen)
        Me.Controls.Add(Me.mFlash)
        Me.Controls.Add(Me.mWeb)
        Me.Controls.Add(Me.lblXS)
        Me.Controls.Add(Me.mPlayer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmFpwpfk"
        Me.Text = "GalneLor"
        CType(Me.mPlayer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mFlash, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mWeb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxTallaRia1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
