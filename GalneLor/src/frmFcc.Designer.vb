<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmFcc
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblFen As System.Windows.Forms.Label
    Friend WithEvents conMnu As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClose As System.Windows.Forms.MenuItem
    Friend WithEvents lblProject As System.Windows.Forms.Label
    Friend WithEvents mnuProject As System.Windows.Forms.MenuItem
    Friend WithEvents mPlayer As AxMediaPlayer.AxMediaPlayer
    Friend WithEvents mnuAll As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClear As System.Windows.Forms.MenuItem
    Friend WithEvents mFlash As AxShockwaveFlashObjects.AxShockwaveFlash
    Friend WithEvents mWeb As AxSHDocVw.AxWebBrowser
    Friend WithEvents mnuPhand As System.Windows.Forms.MenuItem
    Friend WithEvents lblJpers As System.Windows.Forms.Label
    Friend WithEvents TimerEnd As System.Windows.Forms.Timer
    Friend WithEvents TimerStart As System.Windows.Forms.Timer
    Friend WithEvents lblJP As System.Windows.Forms.Label
    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmFcc))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblFen = New System.Windows.Forms.Label
        Me.conMnu = New System.Windows.Forms.ContextMenu
        Me.mnuAll = New System.Windows.Forms.MenuItem
        Me.mnuProject = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuPhand = New System.Windows.Forms.MenuItem
        Me.mnuClear = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuClose = New System.Windows.Forms.MenuItem
        Me.lblProject = New System.Windows.Forms.Label
        Me.mPlayer = New AxMediaPlayer.AxMediaPlayer
        Me.mFlash = New AxShockwaveFlashObjects.AxShockwaveFlash
        Me.mWeb = New AxSHDocVw.AxWebBrowser
        Me.lblJpers = New System.Windows.Forms.Label
        Me.TimerEnd = New System.Windows.Forms.Timer(Me.components)
        Me.TimerStart = New System.Windows.Forms.Timer(Me.components)
        Me.lblJP = New System.Windows.Forms.Label
        CType(Me.mPlayer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mFlash, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mWeb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblFen
        '
        Me.lblFen.BackColor = System.Drawing.Color.Transparent
        Me.lblFen.ContextMenu = Me.conMnu
        Me.lblFen.Font = New System.Drawing.Font("DigifaceWide", 50.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFen.ForeColor = System.Drawing.Color.Yellow
        Me.lblFen.Location = New System.Drawing.Point(0, 208)
        Me.lblFen.Name = "lblFen"
        Me.lblFen.Size = New System.Drawing.Size(1024, 200)
        Me.lblFen.TabIndex = 0
        Me.lblFen.Text = "1234567890123456789"
        Me.lblFen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'conMnu
        '
        Me.conMnu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAll, Me.mnuProject, Me.MenuItem3, Me.mnuPhand, Me.mnuClear, Me.MenuItem1, Me.mnuClose})
        '
        'mnuAll
        '
        Me.mnuAll.Index = 0
        Me.mnuAll.MergeOrder = 1
        Me.mnuAll.Text = "统一排号"
        '
        'mnuProject
        '
        Me.mnuProject.Index = 1
        Me.mnuProject.MergeOrder = 2
        Me.mnuProject.Text = "按项目排号"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "-"
        '
        'mnuPhand
        '
        Me.mnuPhand.Index = 3
        Me.mnuPhand.MergeOrder = 5
        Me.mnuPhand.Text = "手工排号"
        '
        'mnuClear
        '
        Me.mnuClear.Index = 4
        Me.mnuClear.MergeOrder = 3
        Me.mnuClear.Text = "重新抽签排号"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 5
        Me.MenuItem1.Text = "-"
        '
        'mnuClose
        '
        Me.mnuClose.Index = 6
        Me.mnuClose.MergeOrder = 4
        Me.mnuClose.Shortcut = System.Windows.Forms.Shortcut.CtrlE
        Me.mnuClose.Text = "退出(&X)"
        '
        'lblProject
        '
        Me.lblProject.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProject.BackColor = System.Drawing.Color.Transparent
        Me.lblProject.Font = New System.Drawing.Font("宋体", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblProject.ForeColor = System.Drawing.Color.White
        Me.lblProject.Image = CType(resources.GetObject("lblProject.Image"), System.Drawing.Image)
        Me.lblProject.Location = New System.Drawing.Point(760, 16)
        Me.lblProject.Name = "lblProject"
        Me.lblProject.Size = New System.Drawing.Size(240, 176)
        Me.lblProject.TabIndex = 1
        Me.lblProject.Text = "奖项设置"
        Me.lblProject.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'mPlayer
        '
        Me.mPlayer.Location = New System.Drawing.Point(40, 56)
        Me.mPlayer.Name = "mPlayer"
        Me.mPlayer.OcxState = CType(resources.GetObject("mPlayer.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mPlayer.Size = New System.Drawing.Size(286, 88)
        Me.mPlayer.TabIndex = 3
        Me.mPlayer.Visible = False
        '
        'mFlash
        '
        Me.mFlash.Enabled = True
        Me.mFlash.Location = New System.Drawing.Point(352, 40)
        Me.mFlash.Name = "mFlash"
        Me.mFlash.OcxState = CType(resources.GetObject("mFlash.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mFlash.Size = New System.Drawing.Size(80, 88)
        Me.mFlash.TabIndex = 9
        Me.mFlash.Visible = False
        '
        'mWeb
        '
        Me.mWeb.Enabled = True
        Me.mWeb.Location = New System.Drawing.Point(448, 32)
        Me.mWeb.OcxState = CType(resources.GetObject("mWeb.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mWeb.Size = New System.Drawing.Size(88, 104)
        Me.mWeb.TabIndex = 8
        '
        'lblJpers
        '
        Me.lblJpers.BackColor = System.Drawing.Color.Transparent
        Me.lblJpers.ContextMenu = Me.conMnu
        Me.lblJpers.Font = New System.Drawing.Font("黑体", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblJpers.ForeColor = System.Drawing.Color.Yellow
        Me.lblJpers.Location = New System.Drawing.Point(16, 416)
        Me.lblJpers.Name = "lblJpers"
        Me.lblJpers.Size = New System.Drawing.Size(100, 100)
        Me.lblJpers.TabIndex = 2
        Me.lblJpers.Text = "XX"
        Me.lblJpers.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblJP
        '
        Me.lblJP.BackColor = System.Drawing.Color.Transparent
        Me.lblJP.Font = New System.Drawing.Font("黑体", 30.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblJP.ForeColor = System.Drawing.Color.White
        Me.lblJP.Location = New System.Drawing.Point(16, 120)
        Me.lblJP.Name = "lblJP"
        Me.lblJP.Size = New System.Drawing.Size(720, 64)
        Me.lblJP.TabIndex = 14
        '
        'frmFcc
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(1024, 600)
        Me.ContextMenu = Me.conMnu
        Me.Controls.Add(Me.lblJP)
        Me.Controls.Add(Me.mFlash)
        Me.Controls.Add(Me.mWeb)
        Me.Controls.Add(Me.mPlayer)
        Me.Controls.Add(Me.lblProject)
        Me.Controls.Add(Me.lblFen)
        Me.Controls.Add(Me.lblJpers)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmFcc"
        Me.Text = "排号抽签"
        CType(Me.mPlayer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mFlash, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mWeb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
