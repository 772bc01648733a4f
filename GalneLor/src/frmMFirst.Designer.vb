Option Strict Off
Option Explicit On
Partial Class frmMFirst
#Region "Windows 窗体设计器生成的代码 "
	Inherits System.Windows.Forms.Form
	Public Sub New()
		MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents L2 As System.Windows.Forms.Label
    Friend WithEvents L1 As System.Windows.Forms.Label
    Friend WithEvents GHead As System.Windows.Forms.GroupBox
    Friend WithEvents Lh1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdNO As System.Windows.Forms.Button
    Friend WithEvents Lh2 As System.Windows.Forms.Label
    Friend WithEvents imgHead As System.Windows.Forms.Label
    Friend WithEvents lblSplit As System.Windows.Forms.Label
    Friend WithEvents txtUser As System.Windows.Forms.ComboBox
    Friend WithEvents op1 As System.Windows.Forms.RadioButton
    Friend WithEvents op2 As System.Windows.Forms.RadioButton
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMFirst))
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.L2 = New System.Windows.Forms.Label
        Me.L1 = New System.Windows.Forms.Label
        Me.GHead = New System.Windows.Forms.GroupBox
        Me.Lh1 = New System.Windows.Forms.Label
        Me.Lh2 = New System.Windows.Forms.Label
        Me.imgHead = New System.Windows.Forms.Label
        Me.cmdNO = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.lblSplit = New System.Windows.Forms.Label
        Me.txtUser = New System.Windows.Forms.ComboBox
        Me.op1 = New System.Windows.Forms.RadioButton
        Me.op2 = New System.Windows.Forms.RadioButton
        Me.GHead.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(80, 104)
        Me.txtPassword.MaxLength = 20
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(248, 21)
        Me.txtPassword.TabIndex = 1
        Me.txtPassword.Text = ""
        '
        'L2
        '
        Me.L2.AutoSize = True
        Me.L2.BackColor = System.Drawing.Color.Transparent
        Me.L2.Location = New System.Drawing.Point(24, 104)
        Me.L2.Name = "L2"
        Me.L2.Size = New System.Drawing.Size(54, 17)
        Me.L2.TabIndex = 36
        Me.L2.Text = "密码(&P):"
        Me.L2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'L1
        '
        Me.L1.AutoSize = True
        Me.L1.BackColor = System.Drawing.Color.Transparent
        Me.L1.Location = New System.Drawing.Point(24, 80)
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(54, 17)
        Me.L1.TabIndex = 35
        Me.L1.Text = "项目(&R):"
        Me.L1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GHead
        '
        Me.GHead.BackColor = System.Drawing.Color.White
        Me.GHead.Controls.Add(Me.Lh1)
        Me.GHead.Controls.Add(Me.Lh2)
        Me.GHead.Controls.Add(Me.imgHead)
        Me.GHead.Location = New System.Drawing.Point(-8, -10)
        Me.GHead.Name = "GHead"
        Me.GHead.Size = New System.Drawing.Size(416, 74)
        Me.GHead.TabIndex = 43
        Me.GHead.TabStop = False
        '
        'Lh1
        '
        Me.Lh1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Lh1.Location = New System.Drawing.Point(112, 32)
        Me.Lh1.Name = "Lh1"
        Me.Lh1.Size = New System.Drawing.Size(232, 14)
        Me.Lh1.TabIndex = 4
        Me.Lh1.Text = "欢迎登录明远活动管理系统(单机版)"
        Me.Lh1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Lh2
        '
        Me.Lh2.BackColor = System.Drawing.Color.Transparent
        Me.Lh2.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Lh2.Location = New System.Drawing.Point(104, 56)
        Me.Lh2.Name = "Lh2"
        Me.Lh2.Size = New System.Drawing.Size(240, 16)
        Me.Lh2.TabIndex = 5
        Me.Lh2.Text = "BelroLia (C) 2011 All Rights Reserved"
        Me.Lh2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'imgHead
        '
        Me.imgHead.Image = CType(resources.GetObject("imgHead.Image"), System.Drawing.Image)
        Me.imgHead.Location = New System.Drawing.Point(8, 8)
        Me.imgHead.Name = "imgHead"
        Me.imgHead.Size = New System.Drawing.Size(392, 60)
        Me.imgHead.TabIndex = 3
        '
        'cmdNO
        '
        Me.cmdNO.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdNO.Location = New System.Drawing.Point(240, 176)
        Me.cmdNO.Name = "cmdNO"
        Me.cmdNO.Size = New System.Drawing.Size(88, 23)
        Me.cmdNO.TabIndex = 4
        Me.cmdNO.Text = "取消(&C)"
        '
        'cmdOK
        '
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(144, 176)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(88, 23)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "确定(&O)"
        '
        'lblSplit
        '
        Me.lblSplit.BackColor = System.Drawing.SystemColors.Control
        Me.lblSplit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSplit.Location = New System.Drawing.Point(-8, 160)
        Me.lblSplit.Name = "lblSplit"
        Me.lblSplit.Size = New System.Drawing.Size(362, 2)
        Me.lblSplit.TabIndex = 75
        '
        'txtUser
        '
        Me.txtUser.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtUser.Location = New System.Drawing.Point(80, 80)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(248, 20)
        Me.txtUser.TabIndex = 0
        '
        'op1
        '
        Me.op1.Checked = True
        Me.op1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.op1.Location = New System.Drawing.Point(80, 128)
        Me.op1.Name = "op1"
        Me.op1.TabIndex = 76
        Me.op1.TabStop = True
        Me.op1.Text = "进入竞赛界面"
        '
        'op2
        '
        Me.op2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.op2.Location = New System.Drawing.Point(192, 128)
        Me.op2.Name = "op2"
        Me.op2.Size = New System.Drawing.Size(128, 24)
        Me.op2.TabIndex = 77
        Me.op2.Text = "进入竞赛制作界面"
        '
        'frmMFirst
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(354, 223)
        Me.ControlBox = False
        Me.Controls.Add(Me.op2)
        Me.Controls.Add(Me.op1)
        Me.Controls.Add(Me.txtUser)
        Me.Controls.Add(Me.cmdNO)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.GHead)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.lblSplit)
        Me.Controls.Add(Me.L2)
        Me.Controls.Add(Me.L1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMFirst"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "登录"
        Me.GHead.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
