Partial Public Class frmMsetup
    Inherits System.Windows.Forms.Form

#Region " Windows 窗体设计器生成的代码 "

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

        Dim EditorButton1 As Infragistics.Win.UltraWinEditors.EditorButton = New Infragistics.Win.UltraWinEditors.EditorButton
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMsetup))
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim EditorButton2 As Infragistics.Win.UltraWinEditors.EditorButton = New Infragistics.Win.UltraWinEditors.EditorButton
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim EditorButton3 As Infragistics.Win.UltraWinEditors.EditorButton = New Infragistics.Win.UltraWinEditors.EditorButton
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim EditorButton4 As Infragistics.Win.UltraWinEditors.EditorButton = New Infragistics.Win.UltraWinEditors.EditorButton
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim EditorButton5 As Infragistics.Win.UltraWinEditors.EditorButton = New Infragistics.Win.UltraWinEditors.EditorButton
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim EditorButton6 As Infragistics.Win.UltraWinEditors.EditorButton = New Infragistics.Win.UltraWinEditors.EditorButton
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim EditorButton7 As Infragistics.Win.UltraWinEditors.EditorButton = New Infragistics.Win.UltraWinEditors.EditorButton
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim EditorButton8 As Infragistics.Win.UltraWinEditors.EditorButton = New Infragistics.Win.UltraWinEditors.EditorButton
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim EditorButton9 As Infragistics.Win.UltraWinEditors.EditorButton = New Infragistics.Win.UltraWinEditors.EditorButton
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim EditorButton10 As Infragistics.Win.UltraWinEditors.EditorButton = New Infragistics.Win.UltraWinEditors.EditorButton
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim EditorButton11 As Infragistics.Win.UltraWinEditors.EditorButton = New Infragistics.Win.UltraWinEditors.EditorButton
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim AutoRepeatEditorButton1 As Infragistics.Win.UltraWinEditors.AutoRepeatEditorButton = New Infragistics.Win.UltraWinEditors.AutoRepeatEditorButton("Plus")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim AutoRepeatEditorButton2 As Infragistics.Win.UltraWinEditors.AutoRepeatEditorButton = New Infragistics.Win.UltraWinEditors.AutoRepeatEditorButton("Minus")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.L2 = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.L1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lbNote2 = New System.Windows.Forms.Label
        Me.T11 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.Tab1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.D22 = New System.Windows.Forms.CheckBox
        Me.A15 = New System.Windows.Forms.ComboBox
        Me.Label71 = New System.Windows.Forms.Label
        Me.Label67 = New System.Windows.Forms.Label
        Me.D20 = New System.Windows.Forms.NumericUpDown
        Me.Label68 = New System.Windows.Forms.Label
        Me.Label66 = New System.Windows.Forms.Label
        Me.D18 = New System.Windows.Forms.NumericUpDown
        Me.D17 = New System.Windows.Forms.NumericUpDown
        Me.D19 = New System.Windows.Forms.CheckBox
        Me.Label59 = New System.Windows.Forms.Label
        Me.Label60 = New System.Windows.Forms.Label
        Me.N19 = New System.Windows.Forms.NumericUpDown
        Me.Label61 = New System.Windows.Forms.Label
        Me.T12 = New System.Windows.Forms.NumericUpDown
        Me.Label44 = New System.Windows.Forms.Label
        Me.T123 = New System.Windows.Forms.NumericUpDown
        Me.T122 = New System.Windows.Forms.NumericUpDown
        Me.T121 = New System.Windows.Forms.NumericUpDown
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.N18 = New System.Windows.Forms.NumericUpDown
        Me.N17 = New System.Windows.Forms.NumericUpDown
        Me.N14 = New System.Windows.Forms.TextBox
        Me.N13 = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.N16 = New System.Windows.Forms.NumericUpDown
        Me.T13 = New System.Windows.Forms.NumericUpDown
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.C14 = New Infragistics.Win.UltraWinEditors.UltraColorPicker
        Me.N15 = New System.Windows.Forms.NumericUpDown
        Me.N12 = New System.Windows.Forms.NumericUpDown
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.C13 = New System.Windows.Forms.ComboBox
        Me.N11 = New System.Windows.Forms.NumericUpDown
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.C11 = New System.Windows.Forms.ComboBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.NumC05 = New System.Windows.Forms.NumericUpDown
        Me.NumC04 = New System.Windows.Forms.NumericUpDown
        Me.Label55 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.btDel = New System.Windows.Forms.Button
        Me.btAdd = New System.Windows.Forms.Button
        Me.Grid1 = New FlexCell.Grid
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Label27 = New System.Windows.Forms.Label
        Me.T33 = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.T32 = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.T31 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.T02 = New System.Windows.Forms.CheckBox
        Me.T09 = New System.Windows.Forms.CheckBox
        Me.btTestSUN = New System.Windows.Forms.Button
        Me.btTestSMS = New System.Windows.Forms.Button
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.T03 = New System.Windows.Forms.ComboBox
        Me.T06 = New System.Windows.Forms.TextBox
        Me.T04 = New System.Windows.Forms.TextBox
        Me.T05 = New System.Windows.Forms.TextBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label62 = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.T01 = New System.Windows.Forms.ComboBox
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.Label41 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label42 = New System.Windows.Forms.Label
        Me.btDel1 = New System.Windows.Forms.Button
        Me.btAdd1 = New System.Windows.Forms.Button
        Me.Grid2 = New FlexCell.Grid
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.T27 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.Label10 = New System.Windows.Forms.Label
        Me.T26 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.Label38 = New System.Windows.Forms.Label
        Me.T25 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.Label34 = New System.Windows.Forms.Label
        Me.T24 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.T23 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.T22 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.T21 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.Ch48 = New System.Windows.Forms.CheckBox
        Me.Ch47 = New System.Windows.Forms.CheckBox
        Me.Ch45 = New System.Windows.Forms.CheckBox
        Me.T45 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.Label43 = New System.Windows.Forms.Label
        Me.Ch44 = New System.Windows.Forms.CheckBox
        Me.T44 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.Label36 = New System.Windows.Forms.Label
        Me.T43 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.Label35 = New System.Windows.Forms.Label
        Me.T41 = New Infragistics.Win.UltraWinEditors.UltraNumericEditor
        Me.Label33 = New System.Windows.Forms.Label
        Me.T42 = New System.Windows.Forms.TextBox
        Me.Ch42 = New System.Windows.Forms.CheckBox
        Me.Ch43 = New System.Windows.Forms.CheckBox
        Me.Ch41 = New System.Windows.Forms.CheckBox
        Me.C42 = New System.Windows.Forms.ComboBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.C41 = New System.Windows.Forms.ComboBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.ObrezoSMSControl1 = New AxVelviVia.AxObrezoSMSControl
        CType(Me.T11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.D20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.D18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.D17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.N19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T123, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T122, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T121, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.N18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.N17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.N16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.N15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.N12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.N11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.NumC05, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumC04, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.T27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T21, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.T45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ObrezoSMSControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'L2
        '
        Me.L2.Location = New System.Drawing.Point(16, 176)
        Me.L2.Name = "L2"
        Me.L2.Size = New System.Drawing.Size(112, 16)
        Me.L2.TabIndex = 2
        Me.L2.Text = "垂直滚动板左坐标"
        Me.L2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(160, 508)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 22)
        Me.cmdOK.TabIndex = 26
        Me.cmdOK.Text = "确定(&O)"
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(248, 508)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(80, 22)
        Me.cmdClose.TabIndex = 27
        Me.cmdClose.Text = "关闭(&C)"
        '
        'L1
        '
        Me.L1.Location = New System.Drawing.Point(72, 72)
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(56, 16)
        Me.L1.TabIndex = 43
        Me.L1.Text = "缺省封面"
        Me.L1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(32, 152)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 16)
        Me.Label2.TabIndex = 63
        Me.Label2.Text = "排行榜换页方式"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(240, 336)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 64
        Me.Label1.Text = "计分牌字大小"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbNote2
        '
        Me.lbNote2.Location = New System.Drawing.Point(72, 24)
        Me.lbNote2.Name = "lbNote2"
        Me.lbNote2.Size = New System.Drawing.Size(312, 32)
        Me.lbNote2.TabIndex = 71
        Me.lbNote2.Text = "设置活动过程中各种声音方案。"
        '
        'T11
        '
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        Appearance1.ImageHAlign = Infragistics.Win.HAlign.Center
        EditorButton1.Appearance = Appearance1
        EditorButton1.Width = 16
        Me.T11.ButtonsRight.Add(EditorButton1)
        Me.T11.Location = New System.Drawing.Point(136, 72)
        Me.T11.MaxLength = 200
        Me.T11.Name = "T11"
        Me.T11.Size = New System.Drawing.Size(248, 21)
        Me.T11.TabIndex = 1
        Me.T11.Tag = "11"
        '
        'Tab1
        '
        Me.Tab1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Tab1.Controls.Add(Me.TabPage1)
        Me.Tab1.Controls.Add(Me.TabPage5)
        Me.Tab1.Controls.Add(Me.TabPage3)
        Me.Tab1.Controls.Add(Me.TabPage7)
        Me.Tab1.Controls.Add(Me.TabPage6)
        Me.Tab1.Controls.Add(Me.TabPage2)
        Me.Tab1.Controls.Add(Me.TabPage4)
        Me.Tab1.Location = New System.Drawing.Point(10, 8)
        Me.Tab1.Name = "Tab1"
        Me.Tab1.SelectedIndex = 0
        Me.Tab1.Size = New System.Drawing.Size(416, 488)
        Me.Tab1.TabIndex = 83
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Menu
        Me.TabPage1.Controls.Add(Me.D22)
        Me.TabPage1.Controls.Add(Me.A15)
        Me.TabPage1.Controls.Add(Me.Label71)
        Me.TabPage1.Controls.Add(Me.Label67)
        Me.TabPage1.Controls.Add(Me.D20)
        Me.TabPage1.Controls.Add(Me.Label68)
        Me.TabPage1.Controls.Add(Me.Label66)
        Me.TabPage1.Controls.Add(Me.D18)
        Me.TabPage1.Controls.Add(Me.D17)
        Me.TabPage1.Controls.Add(Me.D19)
        Me.TabPage1.Controls.Add(Me.Label59)
        Me.TabPage1.Controls.Add(Me.Label60)
        Me.TabPage1.Controls.Add(Me.N19)
        Me.TabPage1.Controls.Add(Me.Label61)
        Me.TabPage1.Controls.Add(Me.T12)
        Me.TabPage1.Controls.Add(Me.Label44)
        Me.TabPage1.Controls.Add(Me.T123)
        Me.TabPage1.Controls.Add(Me.T122)
        Me.TabPage1.Controls.Add(Me.T121)
        Me.TabPage1.Controls.Add(Me.Label40)
        Me.TabPage1.Controls.Add(Me.Label39)
        Me.TabPage1.Controls.Add(Me.N18)
        Me.TabPage1.Controls.Add(Me.N17)
        Me.TabPage1.Controls.Add(Me.N14)
        Me.TabPage1.Controls.Add(Me.N13)
        Me.TabPage1.Controls.Add(Me.Label37)
        Me.TabPage1.Controls.Add(Me.N16)
        Me.TabPage1.Controls.Add(Me.T13)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.C14)
        Me.TabPage1.Controls.Add(Me.N15)
        Me.TabPage1.Controls.Add(Me.N12)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.C13)
        Me.TabPage1.Controls.Add(Me.N11)
        Me.TabPage1.Controls.Add(Me.Label22)
        Me.TabPage1.Controls.Add(Me.Label21)
        Me.TabPage1.Controls.Add(Me.Label19)
        Me.TabPage1.Controls.Add(Me.Label18)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.C11)
        Me.TabPage1.Controls.Add(Me.L2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.T11)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.L1)
        Me.TabPage1.Controls.Add(Me.Label45)
        Me.TabPage1.Controls.Add(Me.Label46)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(408, 463)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "界面方案"
        '
        'D22
        '
        Me.D22.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.D22.Location = New System.Drawing.Point(256, 408)
        Me.D22.Name = "D22"
        Me.D22.Size = New System.Drawing.Size(136, 24)
        Me.D22.TabIndex = 157
        Me.D22.Text = "自动适应屏幕分辨率"
        '
        'A15
        '
        Me.A15.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.A15.Location = New System.Drawing.Point(136, 432)
        Me.A15.Name = "A15"
        Me.A15.Size = New System.Drawing.Size(104, 20)
        Me.A15.TabIndex = 154
        '
        'Label71
        '
        Me.Label71.Location = New System.Drawing.Point(32, 432)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(96, 23)
        Me.Label71.TabIndex = 153
        Me.Label71.Text = "背景主题"
        Me.Label71.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label67
        '
        Me.Label67.Location = New System.Drawing.Point(176, 408)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(8, 16)
        Me.Label67.TabIndex = 152
        Me.Label67.Text = "*"
        Me.Label67.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'D20
        '
        Me.D20.Location = New System.Drawing.Point(328, 384)
        Me.D20.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.D20.Name = "D20"
        Me.D20.Size = New System.Drawing.Size(56, 21)
        Me.D20.TabIndex = 151
        Me.D20.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'Label68
        '
        Me.Label68.Location = New System.Drawing.Point(248, 384)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(80, 16)
        Me.Label68.TabIndex = 150
        Me.Label68.Text = "窗口移动速度"
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label66
        '
        Me.Label66.Location = New System.Drawing.Point(32, 408)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(96, 16)
        Me.Label66.TabIndex = 149
        Me.Label66.Text = "屏幕分辨率"
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'D18
        '
        Me.D18.Location = New System.Drawing.Point(184, 408)
        Me.D18.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.D18.Name = "D18"
        Me.D18.Size = New System.Drawing.Size(56, 21)
        Me.D18.TabIndex = 148
        Me.D18.Value = New Decimal(New Integer() {1024, 0, 0, 0})
        '
        'D17
        '
        Me.D17.Location = New System.Drawing.Point(136, 408)
        Me.D17.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.D17.Name = "D17"
        Me.D17.Size = New System.Drawing.Size(40, 21)
        Me.D17.TabIndex = 147
        Me.D17.Value = New Decimal(New Integer() {768, 0, 0, 0})
        '
        'D19
        '
        Me.D19.Checked = True
        Me.D19.CheckState = System.Windows.Forms.CheckState.Checked
        Me.D19.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.D19.Location = New System.Drawing.Point(256, 432)
        Me.D19.Name = "D19"
        Me.D19.Size = New System.Drawing.Size(136, 24)
        Me.D19.TabIndex = 146
        Me.D19.Text = "提示对话框自动关闭"
        '
        'Label59
        '
        Me.Label59.Location = New System.Drawing.Point(8, 360)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(56, 16)
        Me.Label59.TabIndex = 145
        Me.Label59.Text = "其他"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label60
        '
        Me.Label60.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label60.Location = New System.Drawing.Point(64, 368)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(328, 2)
        Me.Label60.TabIndex = 144
        '
        'N19
        '
        Me.N19.Location = New System.Drawing.Point(136, 384)
        Me.N19.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.N19.Name = "N19"
        Me.N19.Size = New System.Drawing.Size(104, 21)
        Me.N19.TabIndex = 143
        Me.N19.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label61
        '
        Me.Label61.Location = New System.Drawing.Point(32, 384)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(104, 16)
        Me.Label61.TabIndex = 142
        Me.Label61.Text = "抢答倒计时间(秒)"
        '
        'T12
        '
        Me.T12.Location = New System.Drawing.Point(136, 176)
        Me.T12.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.T12.Name = "T12"
        Me.T12.Size = New System.Drawing.Size(104, 21)
        Me.T12.TabIndex = 124
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(24, 200)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(104, 16)
        Me.Label44.TabIndex = 128
        Me.Label44.Text = "水平滚动板顶坐标"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T123
        '
        Me.T123.Location = New System.Drawing.Point(328, 200)
        Me.T123.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.T123.Name = "T123"
        Me.T123.Size = New System.Drawing.Size(56, 21)
        Me.T123.TabIndex = 127
        Me.T123.Value = New Decimal(New Integer() {768, 0, 0, 0})
        '
        'T122
        '
        Me.T122.Location = New System.Drawing.Point(136, 200)
        Me.T122.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.T122.Name = "T122"
        Me.T122.Size = New System.Drawing.Size(104, 21)
        Me.T122.TabIndex = 126
        '
        'T121
        '
        Me.T121.Location = New System.Drawing.Point(328, 176)
        Me.T121.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.T121.Name = "T121"
        Me.T121.Size = New System.Drawing.Size(56, 21)
        Me.T121.TabIndex = 125
        Me.T121.Value = New Decimal(New Integer() {1024, 0, 0, 0})
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(16, 336)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(120, 16)
        Me.Label40.TabIndex = 122
        Me.Label40.Text = "客户端答案字体大小"
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(16, 312)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(120, 16)
        Me.Label39.TabIndex = 121
        Me.Label39.Text = "客户端题目字体大小"
        '
        'N18
        '
        Me.N18.Location = New System.Drawing.Point(136, 336)
        Me.N18.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.N18.Name = "N18"
        Me.N18.Size = New System.Drawing.Size(104, 21)
        Me.N18.TabIndex = 15
        Me.N18.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'N17
        '
        Me.N17.Location = New System.Drawing.Point(136, 312)
        Me.N17.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.N17.Name = "N17"
        Me.N17.Size = New System.Drawing.Size(104, 21)
        Me.N17.TabIndex = 13
        Me.N17.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'N14
        '
        Me.N14.Location = New System.Drawing.Point(328, 264)
        Me.N14.Name = "N14"
        Me.N14.Size = New System.Drawing.Size(56, 21)
        Me.N14.TabIndex = 10
        Me.N14.Text = "0.1"
        '
        'N13
        '
        Me.N13.Location = New System.Drawing.Point(136, 264)
        Me.N13.Name = "N13"
        Me.N13.Size = New System.Drawing.Size(104, 21)
        Me.N13.TabIndex = 9
        Me.N13.Text = "0.1"
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(248, 312)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(80, 16)
        Me.Label37.TabIndex = 118
        Me.Label37.Text = "抽号字体大小"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'N16
        '
        Me.N16.Location = New System.Drawing.Point(328, 312)
        Me.N16.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.N16.Name = "N16"
        Me.N16.Size = New System.Drawing.Size(56, 21)
        Me.N16.TabIndex = 14
        Me.N16.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'T13
        '
        Me.T13.Location = New System.Drawing.Point(328, 336)
        Me.T13.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.T13.Name = "T13"
        Me.T13.Size = New System.Drawing.Size(56, 21)
        Me.T13.TabIndex = 8
        Me.T13.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 96)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(72, 16)
        Me.Label9.TabIndex = 115
        Me.Label9.Text = "成绩公布板"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 232)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 16)
        Me.Label4.TabIndex = 114
        Me.Label4.Text = "文字特效"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'C14
        '
        Me.C14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance2.BackColor = System.Drawing.SystemColors.Control
        Me.C14.Appearance = Appearance2
        Me.C14.BackColor = System.Drawing.SystemColors.Control
        Me.C14.Location = New System.Drawing.Point(136, 288)
        Me.C14.Name = "C14"
        Me.C14.Size = New System.Drawing.Size(104, 21)
        Me.C14.TabIndex = 11
        Me.C14.Tag = "c1"
        Me.C14.Text = "Control"
        '
        'N15
        '
        Me.N15.Location = New System.Drawing.Point(328, 288)
        Me.N15.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.N15.Name = "N15"
        Me.N15.Size = New System.Drawing.Size(56, 21)
        Me.N15.TabIndex = 12
        Me.N15.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'N12
        '
        Me.N12.Location = New System.Drawing.Point(328, 152)
        Me.N12.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.N12.Name = "N12"
        Me.N12.Size = New System.Drawing.Size(56, 21)
        Me.N12.TabIndex = 8
        Me.N12.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Location = New System.Drawing.Point(80, 104)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(312, 2)
        Me.Label8.TabIndex = 109
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(24, 56)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(368, 2)
        Me.Label6.TabIndex = 107
        '
        'C13
        '
        Me.C13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.C13.Location = New System.Drawing.Point(136, 152)
        Me.C13.Name = "C13"
        Me.C13.Size = New System.Drawing.Size(104, 20)
        Me.C13.TabIndex = 7
        '
        'N11
        '
        Me.N11.Location = New System.Drawing.Point(328, 128)
        Me.N11.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.N11.Name = "N11"
        Me.N11.Size = New System.Drawing.Size(56, 21)
        Me.N11.TabIndex = 5
        Me.N11.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(72, 24)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(248, 16)
        Me.Label22.TabIndex = 104
        Me.Label22.Text = "设置界面样式、文字特效等界面选项。"
        '
        'Label21
        '
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label21.Location = New System.Drawing.Point(64, 240)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(328, 2)
        Me.Label21.TabIndex = 102
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(32, 288)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(96, 16)
        Me.Label19.TabIndex = 98
        Me.Label19.Text = "百叶窗遮罩条色"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(248, 288)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(80, 16)
        Me.Label18.TabIndex = 97
        Me.Label18.Text = "遮罩条块宽度"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(32, 264)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(96, 16)
        Me.Label14.TabIndex = 95
        Me.Label14.Text = "打字机速度(秒)"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(248, 264)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 16)
        Me.Label5.TabIndex = 94
        Me.Label5.Text = "文字滚动速度"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Image = CType(resources.GetObject("Label7.Image"), System.Drawing.Image)
        Me.Label7.Location = New System.Drawing.Point(24, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 40)
        Me.Label7.TabIndex = 79
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(24, 128)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(104, 16)
        Me.Label15.TabIndex = 78
        Me.Label15.Text = "成绩公布换页方式 "
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(248, 128)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(80, 16)
        Me.Label12.TabIndex = 74
        Me.Label12.Text = "换页时间(秒)"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(248, 152)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 16)
        Me.Label13.TabIndex = 73
        Me.Label13.Text = "换页时间(秒)"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'C11
        '
        Me.C11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.C11.Location = New System.Drawing.Point(136, 128)
        Me.C11.Name = "C11"
        Me.C11.Size = New System.Drawing.Size(104, 20)
        Me.C11.TabIndex = 4
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(232, 176)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(96, 16)
        Me.Label45.TabIndex = 129
        Me.Label45.Text = "垂直滚动板宽"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(232, 200)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(96, 16)
        Me.Label46.TabIndex = 130
        Me.Label46.Text = "水平滚动板高"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.Menu
        Me.TabPage5.Controls.Add(Me.Label58)
        Me.TabPage5.Controls.Add(Me.Label57)
        Me.TabPage5.Controls.Add(Me.Label56)
        Me.TabPage5.Controls.Add(Me.GroupBox5)
        Me.TabPage5.Controls.Add(Me.btDel)
        Me.TabPage5.Controls.Add(Me.btAdd)
        Me.TabPage5.Controls.Add(Me.Grid1)
        Me.TabPage5.Location = New System.Drawing.Point(4, 21)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(408, 463)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "奖项设置"
        '
        'Label58
        '
        Me.Label58.Location = New System.Drawing.Point(80, 32)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(240, 23)
        Me.Label58.TabIndex = 6
        Me.Label58.Text = "设置活动奖励方式及抽奖奖品及抽奖方式。"
        '
        'Label57
        '
        Me.Label57.Image = CType(resources.GetObject("Label57.Image"), System.Drawing.Image)
        Me.Label57.Location = New System.Drawing.Point(16, 16)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(56, 40)
        Me.Label57.TabIndex = 5
        '
        'Label56
        '
        Me.Label56.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label56.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label56.Location = New System.Drawing.Point(8, 64)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(384, 2)
        Me.Label56.TabIndex = 4
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.NumC05)
        Me.GroupBox5.Controls.Add(Me.NumC04)
        Me.GroupBox5.Controls.Add(Me.Label55)
        Me.GroupBox5.Controls.Add(Me.Label54)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 400)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(392, 56)
        Me.GroupBox5.TabIndex = 3
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "公布抽奖结果时隐藏号码起始位数"
        '
        'NumC05
        '
        Me.NumC05.Location = New System.Drawing.Point(216, 24)
        Me.NumC05.Name = "NumC05"
        Me.NumC05.Size = New System.Drawing.Size(72, 21)
        Me.NumC05.TabIndex = 3
        '
        'NumC04
        '
        Me.NumC04.Location = New System.Drawing.Point(64, 24)
        Me.NumC04.Name = "NumC04"
        Me.NumC04.Size = New System.Drawing.Size(72, 21)
        Me.NumC04.TabIndex = 2
        '
        'Label55
        '
        Me.Label55.Location = New System.Drawing.Point(160, 24)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(48, 16)
        Me.Label55.TabIndex = 1
        Me.Label55.Text = "止位置"
        '
        'Label54
        '
        Me.Label54.Location = New System.Drawing.Point(16, 24)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(100, 16)
        Me.Label54.TabIndex = 0
        Me.Label54.Text = "起位置"
        '
        'btDel
        '
        Me.btDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btDel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btDel.Image = CType(resources.GetObject("btDel.Image"), System.Drawing.Image)
        Me.btDel.Location = New System.Drawing.Point(368, 32)
        Me.btDel.Name = "btDel"
        Me.btDel.Size = New System.Drawing.Size(24, 23)
        Me.btDel.TabIndex = 2
        '
        'btAdd
        '
        Me.btAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btAdd.Image = CType(resources.GetObject("btAdd.Image"), System.Drawing.Image)
        Me.btAdd.Location = New System.Drawing.Point(336, 32)
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(24, 23)
        Me.btAdd.TabIndex = 1
        '
        'Grid1
        '
        Me.Grid1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid1.CheckedImage = CType(resources.GetObject("Grid1.CheckedImage"), System.Drawing.Bitmap)
        Me.Grid1.DefaultFont = New System.Drawing.Font("宋体", 9.0!)
        Me.Grid1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Grid1.Location = New System.Drawing.Point(8, 80)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.Size = New System.Drawing.Size(392, 312)
        Me.Grid1.TabIndex = 0
        Me.Grid1.UncheckedImage = CType(resources.GetObject("Grid1.UncheckedImage"), System.Drawing.Bitmap)
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Menu
        Me.TabPage3.Controls.Add(Me.Label27)
        Me.TabPage3.Controls.Add(Me.T33)
        Me.TabPage3.Controls.Add(Me.Label26)
        Me.TabPage3.Controls.Add(Me.T32)
        Me.TabPage3.Controls.Add(Me.Label25)
        Me.TabPage3.Controls.Add(Me.T31)
        Me.TabPage3.Controls.Add(Me.Label11)
        Me.TabPage3.Controls.Add(Me.GroupBox2)
        Me.TabPage3.Controls.Add(Me.Label16)
        Me.TabPage3.Location = New System.Drawing.Point(4, 21)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(408, 463)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "提示语"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(24, 200)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(88, 16)
        Me.Label27.TabIndex = 98
        Me.Label27.Text = "答错时鼓励语"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T33
        '
        Me.T33.Location = New System.Drawing.Point(120, 200)
        Me.T33.MaxLength = 200
        Me.T33.Multiline = True
        Me.T33.Name = "T33"
        Me.T33.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.T33.Size = New System.Drawing.Size(264, 48)
        Me.T33.TabIndex = 19
        Me.T33.Text = ""
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(24, 144)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(88, 16)
        Me.Label26.TabIndex = 96
        Me.Label26.Text = "答对时祝贺语"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T32
        '
        Me.T32.Location = New System.Drawing.Point(120, 144)
        Me.T32.MaxLength = 200
        Me.T32.Multiline = True
        Me.T32.Name = "T32"
        Me.T32.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.T32.Size = New System.Drawing.Size(264, 48)
        Me.T32.TabIndex = 18
        Me.T32.Text = ""
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(16, 88)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(96, 16)
        Me.Label25.TabIndex = 94
        Me.Label25.Text = "闯关成功时提示"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T31
        '
        Me.T31.Location = New System.Drawing.Point(120, 88)
        Me.T31.MaxLength = 200
        Me.T31.Multiline = True
        Me.T31.Name = "T31"
        Me.T31.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.T31.Size = New System.Drawing.Size(264, 48)
        Me.T31.TabIndex = 17
        Me.T31.Text = ""
        '
        'Label11
        '
        Me.Label11.Image = CType(resources.GetObject("Label11.Image"), System.Drawing.Image)
        Me.Label11.Location = New System.Drawing.Point(16, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(48, 40)
        Me.Label11.TabIndex = 77
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 56)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(392, 8)
        Me.GroupBox2.TabIndex = 76
        Me.GroupBox2.TabStop = False
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(72, 24)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(312, 32)
        Me.Label16.TabIndex = 75
        Me.Label16.Text = "设置活动过程中各种提示语句。"
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.SystemColors.Menu
        Me.TabPage7.Controls.Add(Me.T02)
        Me.TabPage7.Controls.Add(Me.T09)
        Me.TabPage7.Controls.Add(Me.btTestSUN)
        Me.TabPage7.Controls.Add(Me.btTestSMS)
        Me.TabPage7.Controls.Add(Me.Label53)
        Me.TabPage7.Controls.Add(Me.Label52)
        Me.TabPage7.Controls.Add(Me.Label51)
        Me.TabPage7.Controls.Add(Me.T03)
        Me.TabPage7.Controls.Add(Me.T06)
        Me.TabPage7.Controls.Add(Me.T04)
        Me.TabPage7.Controls.Add(Me.T05)
        Me.TabPage7.Controls.Add(Me.Label50)
        Me.TabPage7.Controls.Add(Me.Label49)
        Me.TabPage7.Controls.Add(Me.Label48)
        Me.TabPage7.Controls.Add(Me.Label47)
        Me.TabPage7.Controls.Add(Me.Label62)
        Me.TabPage7.Controls.Add(Me.Label63)
        Me.TabPage7.Controls.Add(Me.T01)
        Me.TabPage7.Location = New System.Drawing.Point(4, 21)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(408, 463)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "设备"
        '
        'T02
        '
        Me.T02.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T02.Location = New System.Drawing.Point(136, 336)
        Me.T02.Name = "T02"
        Me.T02.TabIndex = 14
        Me.T02.Text = "CheckBox1"
        Me.T02.Visible = False
        '
        'T09
        '
        Me.T09.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T09.Location = New System.Drawing.Point(128, 272)
        Me.T09.Name = "T09"
        Me.T09.Size = New System.Drawing.Size(224, 24)
        Me.T09.TabIndex = 13
        Me.T09.Text = "选手用手持抢答器抢答"
        '
        'btTestSUN
        '
        Me.btTestSUN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btTestSUN.Location = New System.Drawing.Point(272, 304)
        Me.btTestSUN.Name = "btTestSUN"
        Me.btTestSUN.Size = New System.Drawing.Size(88, 23)
        Me.btTestSUN.TabIndex = 12
        Me.btTestSUN.Text = "测试"
        '
        'btTestSMS
        '
        Me.btTestSMS.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btTestSMS.Location = New System.Drawing.Point(272, 192)
        Me.btTestSMS.Name = "btTestSMS"
        Me.btTestSMS.Size = New System.Drawing.Size(88, 23)
        Me.btTestSMS.TabIndex = 11
        Me.btTestSMS.Text = "测试"
        '
        'Label53
        '
        Me.Label53.Location = New System.Drawing.Point(40, 160)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(80, 16)
        Me.Label53.TabIndex = 10
        Me.Label53.Text = "接受手机号码"
        '
        'Label52
        '
        Me.Label52.Location = New System.Drawing.Point(40, 136)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(80, 16)
        Me.Label52.TabIndex = 9
        Me.Label52.Text = "连接速率"
        '
        'Label51
        '
        Me.Label51.Location = New System.Drawing.Point(40, 112)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(80, 16)
        Me.Label51.TabIndex = 8
        Me.Label51.Text = "连接端口"
        '
        'T03
        '
        Me.T03.Items.AddRange(New Object() {"1", "2", "3", "4"})
        Me.T03.Location = New System.Drawing.Point(128, 112)
        Me.T03.Name = "T03"
        Me.T03.Size = New System.Drawing.Size(240, 20)
        Me.T03.TabIndex = 7
        Me.T03.Text = "1"
        '
        'T06
        '
        Me.T06.Location = New System.Drawing.Point(128, 160)
        Me.T06.MaxLength = 20
        Me.T06.Name = "T06"
        Me.T06.Size = New System.Drawing.Size(240, 21)
        Me.T06.TabIndex = 6
        Me.T06.Text = ""
        '
        'T04
        '
        Me.T04.Location = New System.Drawing.Point(128, 136)
        Me.T04.MaxLength = 20
        Me.T04.Name = "T04"
        Me.T04.Size = New System.Drawing.Size(240, 21)
        Me.T04.TabIndex = 5
        Me.T04.Text = ""
        '
        'T05
        '
        Me.T05.Location = New System.Drawing.Point(128, 88)
        Me.T05.MaxLength = 20
        Me.T05.Name = "T05"
        Me.T05.Size = New System.Drawing.Size(240, 21)
        Me.T05.TabIndex = 4
        Me.T05.Text = ""
        '
        'Label50
        '
        Me.Label50.Location = New System.Drawing.Point(40, 88)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(80, 16)
        Me.Label50.TabIndex = 3
        Me.Label50.Text = "短信中心号码"
        '
        'Label49
        '
        Me.Label49.Image = CType(resources.GetObject("Label49.Image"), System.Drawing.Image)
        Me.Label49.Location = New System.Drawing.Point(24, 16)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(48, 40)
        Me.Label49.TabIndex = 2
        '
        'Label48
        '
        Me.Label48.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label48.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label48.Location = New System.Drawing.Point(16, 64)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(376, 2)
        Me.Label48.TabIndex = 1
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(88, 24)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(272, 32)
        Me.Label47.TabIndex = 0
        Me.Label47.Text = "设置设备相关参数，如工业手机连接参数、无线评分器相关参数等。"
        '
        'Label62
        '
        Me.Label62.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label62.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label62.Location = New System.Drawing.Point(24, 232)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(376, 2)
        Me.Label62.TabIndex = 1
        '
        'Label63
        '
        Me.Label63.Location = New System.Drawing.Point(40, 248)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(80, 16)
        Me.Label63.TabIndex = 8
        Me.Label63.Text = "连接端口"
        '
        'T01
        '
        Me.T01.Items.AddRange(New Object() {"1", "2", "3", "4"})
        Me.T01.Location = New System.Drawing.Point(128, 248)
        Me.T01.Name = "T01"
        Me.T01.Size = New System.Drawing.Size(240, 20)
        Me.T01.TabIndex = 7
        Me.T01.Text = "1"
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.SystemColors.Menu
        Me.TabPage6.Controls.Add(Me.Label41)
        Me.TabPage6.Controls.Add(Me.GroupBox4)
        Me.TabPage6.Controls.Add(Me.Label42)
        Me.TabPage6.Controls.Add(Me.btDel1)
        Me.TabPage6.Controls.Add(Me.btAdd1)
        Me.TabPage6.Controls.Add(Me.Grid2)
        Me.TabPage6.Location = New System.Drawing.Point(4, 21)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(408, 463)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "页面"
        '
        'Label41
        '
        Me.Label41.Image = CType(resources.GetObject("Label41.Image"), System.Drawing.Image)
        Me.Label41.Location = New System.Drawing.Point(16, 8)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(48, 40)
        Me.Label41.TabIndex = 119
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 56)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(392, 8)
        Me.GroupBox4.TabIndex = 118
        Me.GroupBox4.TabStop = False
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(72, 24)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(248, 32)
        Me.Label42.TabIndex = 117
        Me.Label42.Text = "在活动过程中插播其他页面。"
        '
        'btDel1
        '
        Me.btDel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btDel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btDel1.Image = CType(resources.GetObject("btDel1.Image"), System.Drawing.Image)
        Me.btDel1.Location = New System.Drawing.Point(376, 32)
        Me.btDel1.Name = "btDel1"
        Me.btDel1.Size = New System.Drawing.Size(24, 23)
        Me.btDel1.TabIndex = 116
        '
        'btAdd1
        '
        Me.btAdd1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btAdd1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btAdd1.Image = CType(resources.GetObject("btAdd1.Image"), System.Drawing.Image)
        Me.btAdd1.Location = New System.Drawing.Point(344, 32)
        Me.btAdd1.Name = "btAdd1"
        Me.btAdd1.Size = New System.Drawing.Size(24, 23)
        Me.btAdd1.TabIndex = 115
        '
        'Grid2
        '
        Me.Grid2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid2.CheckedImage = CType(resources.GetObject("Grid2.CheckedImage"), System.Drawing.Bitmap)
        Me.Grid2.DefaultFont = New System.Drawing.Font("宋体", 9.0!)
        Me.Grid2.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Grid2.Location = New System.Drawing.Point(8, 72)
        Me.Grid2.Name = "Grid2"
        Me.Grid2.Size = New System.Drawing.Size(392, 384)
        Me.Grid2.TabIndex = 0
        Me.Grid2.UncheckedImage = CType(resources.GetObject("Grid2.UncheckedImage"), System.Drawing.Bitmap)
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Menu
        Me.TabPage2.Controls.Add(Me.T27)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.T26)
        Me.TabPage2.Controls.Add(Me.Label38)
        Me.TabPage2.Controls.Add(Me.T25)
        Me.TabPage2.Controls.Add(Me.Label34)
        Me.TabPage2.Controls.Add(Me.T24)
        Me.TabPage2.Controls.Add(Me.Label24)
        Me.TabPage2.Controls.Add(Me.Label20)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.T23)
        Me.TabPage2.Controls.Add(Me.T22)
        Me.TabPage2.Controls.Add(Me.T21)
        Me.TabPage2.Controls.Add(Me.Label23)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Controls.Add(Me.lbNote2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(408, 463)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "声音方案"
        '
        'T27
        '
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        Appearance3.ImageHAlign = Infragistics.Win.HAlign.Center
        EditorButton2.Appearance = Appearance3
        EditorButton2.Width = 16
        Me.T27.ButtonsRight.Add(EditorButton2)
        Me.T27.Location = New System.Drawing.Point(128, 184)
        Me.T27.MaxLength = 200
        Me.T27.Name = "T27"
        Me.T27.Size = New System.Drawing.Size(248, 21)
        Me.T27.TabIndex = 17
        Me.T27.Tag = "2"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(24, 208)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 16)
        Me.Label10.TabIndex = 104
        Me.Label10.Text = "倒计时到时声音"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T26
        '
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        Appearance4.ImageHAlign = Infragistics.Win.HAlign.Center
        EditorButton3.Appearance = Appearance4
        EditorButton3.Width = 16
        Me.T26.ButtonsRight.Add(EditorButton3)
        Me.T26.Location = New System.Drawing.Point(128, 160)
        Me.T26.MaxLength = 200
        Me.T26.Name = "T26"
        Me.T26.Size = New System.Drawing.Size(248, 21)
        Me.T26.TabIndex = 16
        Me.T26.Tag = "2"
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(16, 160)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(104, 16)
        Me.Label38.TabIndex = 102
        Me.Label38.Text = "小项成绩公布音乐"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T25
        '
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        Appearance5.ImageHAlign = Infragistics.Win.HAlign.Center
        EditorButton4.Appearance = Appearance5
        EditorButton4.Width = 16
        Me.T25.ButtonsRight.Add(EditorButton4)
        Me.T25.Location = New System.Drawing.Point(128, 232)
        Me.T25.MaxLength = 200
        Me.T25.Name = "T25"
        Me.T25.Size = New System.Drawing.Size(248, 21)
        Me.T25.TabIndex = 19
        Me.T25.Tag = "2"
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(24, 232)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(96, 16)
        Me.Label34.TabIndex = 100
        Me.Label34.Text = "打字机声音"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T24
        '
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        Appearance6.ImageHAlign = Infragistics.Win.HAlign.Center
        EditorButton5.Appearance = Appearance6
        EditorButton5.Width = 16
        Me.T24.ButtonsRight.Add(EditorButton5)
        Me.T24.Location = New System.Drawing.Point(128, 208)
        Me.T24.MaxLength = 200
        Me.T24.Name = "T24"
        Me.T24.Size = New System.Drawing.Size(248, 21)
        Me.T24.TabIndex = 18
        Me.T24.Tag = "2"
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(8, 184)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(112, 16)
        Me.Label24.TabIndex = 98
        Me.Label24.Text = "最后提醒计时声音"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(32, 136)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(88, 16)
        Me.Label20.TabIndex = 97
        Me.Label20.Text = "答错时声音"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(32, 112)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(88, 16)
        Me.Label17.TabIndex = 96
        Me.Label17.Text = "答对时声音"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T23
        '
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        Appearance7.ImageHAlign = Infragistics.Win.HAlign.Center
        EditorButton6.Appearance = Appearance7
        EditorButton6.Width = 16
        Me.T23.ButtonsRight.Add(EditorButton6)
        Me.T23.Location = New System.Drawing.Point(128, 136)
        Me.T23.MaxLength = 200
        Me.T23.Name = "T23"
        Me.T23.Size = New System.Drawing.Size(248, 21)
        Me.T23.TabIndex = 15
        Me.T23.Tag = "2"
        '
        'T22
        '
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        Appearance8.ImageHAlign = Infragistics.Win.HAlign.Center
        EditorButton7.Appearance = Appearance8
        EditorButton7.Width = 16
        Me.T22.ButtonsRight.Add(EditorButton7)
        Me.T22.Location = New System.Drawing.Point(128, 112)
        Me.T22.MaxLength = 200
        Me.T22.Name = "T22"
        Me.T22.Size = New System.Drawing.Size(248, 21)
        Me.T22.TabIndex = 14
        Me.T22.Tag = "1"
        '
        'T21
        '
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        Appearance9.ImageHAlign = Infragistics.Win.HAlign.Center
        EditorButton8.Appearance = Appearance9
        EditorButton8.Width = 16
        Me.T21.ButtonsRight.Add(EditorButton8)
        Me.T21.Location = New System.Drawing.Point(128, 88)
        Me.T21.MaxLength = 200
        Me.T21.Name = "T21"
        Me.T21.Size = New System.Drawing.Size(248, 21)
        Me.T21.TabIndex = 13
        Me.T21.Tag = "3"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(32, 88)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(88, 16)
        Me.Label23.TabIndex = 93
        Me.Label23.Text = "抢答到时声音"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Image = CType(resources.GetObject("Label3.Image"), System.Drawing.Image)
        Me.Label3.Location = New System.Drawing.Point(16, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 40)
        Me.Label3.TabIndex = 74
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 56)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(392, 8)
        Me.GroupBox1.TabIndex = 73
        Me.GroupBox1.TabStop = False
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Menu
        Me.TabPage4.Controls.Add(Me.Ch48)
        Me.TabPage4.Controls.Add(Me.Ch47)
        Me.TabPage4.Controls.Add(Me.Ch45)
        Me.TabPage4.Controls.Add(Me.T45)
        Me.TabPage4.Controls.Add(Me.Label43)
        Me.TabPage4.Controls.Add(Me.Ch44)
        Me.TabPage4.Controls.Add(Me.T44)
        Me.TabPage4.Controls.Add(Me.Label36)
        Me.TabPage4.Controls.Add(Me.T43)
        Me.TabPage4.Controls.Add(Me.Label35)
        Me.TabPage4.Controls.Add(Me.T41)
        Me.TabPage4.Controls.Add(Me.Label33)
        Me.TabPage4.Controls.Add(Me.T42)
        Me.TabPage4.Controls.Add(Me.Ch42)
        Me.TabPage4.Controls.Add(Me.Ch43)
        Me.TabPage4.Controls.Add(Me.Ch41)
        Me.TabPage4.Controls.Add(Me.C42)
        Me.TabPage4.Controls.Add(Me.Label32)
        Me.TabPage4.Controls.Add(Me.C41)
        Me.TabPage4.Controls.Add(Me.Label31)
        Me.TabPage4.Controls.Add(Me.Label30)
        Me.TabPage4.Controls.Add(Me.Label28)
        Me.TabPage4.Controls.Add(Me.GroupBox3)
        Me.TabPage4.Controls.Add(Me.Label29)
        Me.TabPage4.Location = New System.Drawing.Point(4, 21)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(408, 463)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "其他"
        '
        'Ch48
        '
        Me.Ch48.Checked = True
        Me.Ch48.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Ch48.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Ch48.Location = New System.Drawing.Point(136, 384)
        Me.Ch48.Name = "Ch48"
        Me.Ch48.Size = New System.Drawing.Size(224, 16)
        Me.Ch48.TabIndex = 98
        Me.Ch48.Text = "选手抢到题时立即开始倒计时"
        '
        'Ch47
        '
        Me.Ch47.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Ch47.Location = New System.Drawing.Point(136, 288)
        Me.Ch47.Name = "Ch47"
        Me.Ch47.Size = New System.Drawing.Size(288, 16)
        Me.Ch47.TabIndex = 97
        Me.Ch47.Text = "隐去选手介绍界面选手清单/隐去题目界面按钮"
        '
        'Ch45
        '
        Me.Ch45.Checked = True
        Me.Ch45.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Ch45.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Ch45.Location = New System.Drawing.Point(136, 304)
        Me.Ch45.Name = "Ch45"
        Me.Ch45.Size = New System.Drawing.Size(224, 16)
        Me.Ch45.TabIndex = 27
        Me.Ch45.Text = "表演开始时隐去报幕信息"
        '
        'T45
        '
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        Appearance10.ImageHAlign = Infragistics.Win.HAlign.Center
        EditorButton9.Appearance = Appearance10
        EditorButton9.Width = 16
        Me.T45.ButtonsRight.Add(EditorButton9)
        Me.T45.Location = New System.Drawing.Point(136, 208)
        Me.T45.MaxLength = 200
        Me.T45.Name = "T45"
        Me.T45.Size = New System.Drawing.Size(240, 21)
        Me.T45.TabIndex = 25
        Me.T45.Tag = ""
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(8, 208)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(120, 16)
        Me.Label43.TabIndex = 94
        Me.Label43.Text = "主持人操作说明文件"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Ch44
        '
        Me.Ch44.Checked = True
        Me.Ch44.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Ch44.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Ch44.Location = New System.Drawing.Point(136, 368)
        Me.Ch44.Name = "Ch44"
        Me.Ch44.Size = New System.Drawing.Size(224, 16)
        Me.Ch44.TabIndex = 31
        Me.Ch44.Text = "成绩以整数公布"
        '
        'T44
        '
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        Appearance11.ImageHAlign = Infragistics.Win.HAlign.Center
        EditorButton10.Appearance = Appearance11
        EditorButton10.Width = 16
        Me.T44.ButtonsRight.Add(EditorButton10)
        Me.T44.Location = New System.Drawing.Point(136, 184)
        Me.T44.MaxLength = 200
        Me.T44.Name = "T44"
        Me.T44.Size = New System.Drawing.Size(240, 21)
        Me.T44.TabIndex = 24
        Me.T44.Tag = ""
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(24, 184)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(104, 16)
        Me.Label36.TabIndex = 92
        Me.Label36.Text = "评委操作说明文件"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T43
        '
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        Appearance12.ImageHAlign = Infragistics.Win.HAlign.Center
        EditorButton11.Appearance = Appearance12
        EditorButton11.Width = 16
        Me.T43.ButtonsRight.Add(EditorButton11)
        Me.T43.Location = New System.Drawing.Point(136, 160)
        Me.T43.MaxLength = 200
        Me.T43.Name = "T43"
        Me.T43.Size = New System.Drawing.Size(240, 21)
        Me.T43.TabIndex = 23
        Me.T43.Tag = ""
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(24, 160)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(104, 16)
        Me.Label35.TabIndex = 90
        Me.Label35.Text = "选手操作说明文件"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T41
        '
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        AutoRepeatEditorButton1.Appearance = Appearance13
        AutoRepeatEditorButton1.Interval = 100
        AutoRepeatEditorButton1.Key = "Plus"
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        AutoRepeatEditorButton2.Appearance = Appearance14
        AutoRepeatEditorButton2.Interval = 100
        AutoRepeatEditorButton2.Key = "Minus"
        Me.T41.ButtonsRight.Add(AutoRepeatEditorButton1)
        Me.T41.ButtonsRight.Add(AutoRepeatEditorButton2)
        Me.T41.FormatString = ""
        Me.T41.ImageTransparentColor = System.Drawing.Color.White
        Me.T41.Location = New System.Drawing.Point(136, 88)
        Me.T41.Name = "T41"
        Me.T41.NumericType = Infragistics.Win.UltraWinEditors.NumericType.[Double]
        Me.T41.Size = New System.Drawing.Size(240, 21)
        Me.T41.TabIndex = 20
        Me.T41.Tag = ""
        Me.T41.Value = 100
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(16, 232)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(112, 16)
        Me.Label33.TabIndex = 88
        Me.Label33.Text = "成绩汇总公式"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T42
        '
        Me.T42.Location = New System.Drawing.Point(136, 232)
        Me.T42.MaxLength = 2000
        Me.T42.Multiline = True
        Me.T42.Name = "T42"
        Me.T42.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.T42.Size = New System.Drawing.Size(240, 48)
        Me.T42.TabIndex = 26
        Me.T42.Text = ""
        '
        'Ch42
        '
        Me.Ch42.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Ch42.Location = New System.Drawing.Point(136, 352)
        Me.Ch42.Name = "Ch42"
        Me.Ch42.Size = New System.Drawing.Size(224, 16)
        Me.Ch42.TabIndex = 30
        Me.Ch42.Text = "团体和个人分别记分"
        '
        'Ch43
        '
        Me.Ch43.Checked = True
        Me.Ch43.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Ch43.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Ch43.Location = New System.Drawing.Point(136, 336)
        Me.Ch43.Name = "Ch43"
        Me.Ch43.Size = New System.Drawing.Size(224, 16)
        Me.Ch43.TabIndex = 29
        Me.Ch43.Text = "每次加分后立即进行成绩汇总"
        '
        'Ch41
        '
        Me.Ch41.Checked = True
        Me.Ch41.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Ch41.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Ch41.Location = New System.Drawing.Point(136, 320)
        Me.Ch41.Name = "Ch41"
        Me.Ch41.Size = New System.Drawing.Size(224, 16)
        Me.Ch41.TabIndex = 28
        Me.Ch41.Text = "主持人、评委和选手端答案加滚动条"
        '
        'C42
        '
        Me.C42.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.C42.Items.AddRange(New Object() {"0-服务器端打开题目时", "1-倒计时开始时"})
        Me.C42.Location = New System.Drawing.Point(136, 136)
        Me.C42.Name = "C42"
        Me.C42.Size = New System.Drawing.Size(240, 20)
        Me.C42.TabIndex = 22
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(16, 136)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(112, 16)
        Me.Label32.TabIndex = 86
        Me.Label32.Text = "选手显示题目时机"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'C41
        '
        Me.C41.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.C41.Items.AddRange(New Object() {"0-列表式", "1-卡片式"})
        Me.C41.Location = New System.Drawing.Point(136, 112)
        Me.C41.Name = "C41"
        Me.C41.Size = New System.Drawing.Size(240, 20)
        Me.C41.TabIndex = 21
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(24, 112)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(104, 16)
        Me.Label31.TabIndex = 84
        Me.Label31.Text = "评委分数录入界面"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(64, 88)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(64, 16)
        Me.Label30.TabIndex = 81
        Me.Label30.Text = "基础分"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label28
        '
        Me.Label28.Image = CType(resources.GetObject("Label28.Image"), System.Drawing.Image)
        Me.Label28.Location = New System.Drawing.Point(16, 8)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(48, 40)
        Me.Label28.TabIndex = 80
        '
        'GroupBox3
        '
        Me.GroupBox3.Location = New System.Drawing.Point(8, 56)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(392, 8)
        Me.GroupBox3.TabIndex = 79
        Me.GroupBox3.TabStop = False
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(72, 24)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(312, 32)
        Me.Label29.TabIndex = 78
        Me.Label29.Text = "设置活动过程其他参数资料。"
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdHelp.Location = New System.Drawing.Point(336, 508)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(80, 22)
        Me.cmdHelp.TabIndex = 28
        Me.cmdHelp.Text = "帮助(&H)"
        '
        'ObrezoSMSControl1
        '
        Me.ObrezoSMSControl1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ObrezoSMSControl1.Enabled = True
        Me.ObrezoSMSControl1.Location = New System.Drawing.Point(64, 504)
        Me.ObrezoSMSControl1.Name = "ObrezoSMSControl1"
        Me.ObrezoSMSControl1.OcxState = CType(resources.GetObject("ObrezoSMSControl1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.ObrezoSMSControl1.Size = New System.Drawing.Size(44, 39)
        Me.ObrezoSMSControl1.TabIndex = 84
        '
        'frmMsetup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(436, 551)
        Me.Controls.Add(Me.ObrezoSMSControl1)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.Tab1)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmMsetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "基础设置"
        CType(Me.T11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.D20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.D18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.D17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.N19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T123, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T122, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T121, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.N18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.N17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.N16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.N15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.N12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.N11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.NumC05, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumC04, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.T27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T21, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.T45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T44, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ObrezoSMSControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
