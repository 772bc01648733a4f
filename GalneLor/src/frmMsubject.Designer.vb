<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMsubject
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents HelpP As System.Windows.Forms.HelpProvider
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents imgTree As System.Windows.Forms.ImageList
    Friend WithEvents tvwMnu As System.Windows.Forms.TreeView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents Tab1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents T13 As System.Windows.Forms.TextBox
    Friend WithEvents T12 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents C11 As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents L2 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents L1 As System.Windows.Forms.Label
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents T11 As System.Windows.Forms.NumericUpDown
    Friend WithEvents C12 As System.Windows.Forms.ComboBox
    Friend WithEvents C13 As System.Windows.Forms.ComboBox
    Friend WithEvents T21 As System.Windows.Forms.TextBox
    Friend WithEvents T31 As System.Windows.Forms.TextBox
    Friend WithEvents T32 As System.Windows.Forms.TextBox
    Friend WithEvents T33 As System.Windows.Forms.TextBox
    Friend WithEvents T34 As System.Windows.Forms.TextBox
    Friend WithEvents T35 As System.Windows.Forms.TextBox
    Friend WithEvents T36 As System.Windows.Forms.TextBox
    Friend WithEvents T51 As System.Windows.Forms.TextBox
    Friend WithEvents T41 As System.Windows.Forms.TextBox
    Friend WithEvents btOpen As System.Windows.Forms.Button
    Friend WithEvents T14 As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents C61 As System.Windows.Forms.ComboBox
    Friend WithEvents FP As Infragistics.Win.UltraWinEditors.UltraPictureBox
    Friend WithEvents T15 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents OP1 As System.Windows.Forms.RadioButton
    Friend WithEvents OP2 As System.Windows.Forms.RadioButton
    Friend WithEvents N61 As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents T61 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents T62 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents T16 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btGrid As System.Windows.Forms.Button
    Friend WithEvents btINdata As System.Windows.Forms.Button
    Friend WithEvents btSelect As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMsubject))
        Dim AutoRepeatEditorButton1 As Infragistics.Win.UltraWinEditors.AutoRepeatEditorButton = New Infragistics.Win.UltraWinEditors.AutoRepeatEditorButton("Plus")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim AutoRepeatEditorButton2 As Infragistics.Win.UltraWinEditors.AutoRepeatEditorButton = New Infragistics.Win.UltraWinEditors.AutoRepeatEditorButton("Minus")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim EditorButton1 As Infragistics.Win.UltraWinEditors.EditorButton = New Infragistics.Win.UltraWinEditors.EditorButton()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim EditorButton2 As Infragistics.Win.UltraWinEditors.EditorButton = New Infragistics.Win.UltraWinEditors.EditorButton()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.HelpP = New System.Windows.Forms.HelpProvider()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.imgTree = New System.Windows.Forms.ImageList(Me.components)
        Me.tvwMnu = New System.Windows.Forms.TreeView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.Tab1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.T16 = New System.Windows.Forms.NumericUpDown()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.T15 = New System.Windows.Forms.TextBox()
        Me.T14 = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.T11 = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.C13 = New System.Windows.Forms.ComboBox()
        Me.C12 = New System.Windows.Forms.ComboBox()
        Me.T13 = New System.Windows.Forms.TextBox()
        Me.T12 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.C11 = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.L2 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.L1 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.OP2 = New System.Windows.Forms.RadioButton()
        Me.OP1 = New System.Windows.Forms.RadioButton()
        Me.btOpen = New System.Windows.Forms.Button()
        Me.T21 = New System.Windows.Forms.TextBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.T36 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.T35 = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.T34 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.T33 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.T32 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.T31 = New System.Windows.Forms.TextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.T41 = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.T51 = New System.Windows.Forms.TextBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.T62 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.T61 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.N61 = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.FP = New Infragistics.Win.UltraWinEditors.UltraPictureBox()
        Me.C61 = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btGrid = New System.Windows.Forms.Button()
        Me.btINdata = New System.Windows.Forms.Button()
        Me.btSelect = New System.Windows.Forms.Button()
        Me.Tab1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.T16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.T62, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T61, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.N61, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSave.Location = New System.Drawing.Point(408, 424)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(88, 24)
        Me.cmdSave.TabIndex = 19
        Me.cmdSave.Text = "保存(&S)"
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.cmdAdd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAdd.Location = New System.Drawing.Point(216, 424)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(88, 24)
        Me.cmdAdd.TabIndex = 17
        Me.cmdAdd.Text = "添加(&A)"
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(600, 424)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(88, 24)
        Me.cmdClose.TabIndex = 21
        Me.cmdClose.Text = "关闭(&C)"
        '
        'cmdDelete
        '
        Me.cmdDelete.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.cmdDelete.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdDelete.Location = New System.Drawing.Point(312, 424)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(88, 24)
        Me.cmdDelete.TabIndex = 18
        Me.cmdDelete.Text = "删除(&D)"
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(-8, 408)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(736, 8)
        Me.GroupBox1.TabIndex = 22
        Me.GroupBox1.TabStop = False
        '
        'imgTree
        '
        Me.imgTree.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgTree.ImageStream = CType(resources.GetObject("imgTree.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgTree.TransparentColor = System.Drawing.Color.Transparent
        '
        'tvwMnu
        '
        Me.tvwMnu.ImageList = Me.imgTree
        Me.tvwMnu.Location = New System.Drawing.Point(8, 8)
        Me.tvwMnu.Name = "tvwMnu"
        Me.tvwMnu.SelectedImageIndex = 1
        Me.tvwMnu.Size = New System.Drawing.Size(232, 392)
        Me.tvwMnu.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label1.Location = New System.Drawing.Point(248, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(432, 6)
        Me.Label1.TabIndex = 25
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.cmdRefresh.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRefresh.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdRefresh.Location = New System.Drawing.Point(504, 424)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(88, 24)
        Me.cmdRefresh.TabIndex = 20
        Me.cmdRefresh.Text = "刷新(&R)"
        '
        'Tab1
        '
        Me.Tab1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.Tab1.Controls.Add(Me.TabPage1)
        Me.Tab1.Controls.Add(Me.TabPage5)
        Me.Tab1.Controls.Add(Me.TabPage4)
        Me.Tab1.Controls.Add(Me.TabPage3)
        Me.Tab1.Controls.Add(Me.TabPage2)
        Me.Tab1.Controls.Add(Me.TabPage6)
        Me.Tab1.Location = New System.Drawing.Point(248, 24)
        Me.Tab1.Name = "Tab1"
        Me.Tab1.SelectedIndex = 0
        Me.Tab1.Size = New System.Drawing.Size(432, 384)
        Me.Tab1.TabIndex = 16
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.T16)
        Me.TabPage1.Controls.Add(Me.Label19)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.T15)
        Me.TabPage1.Controls.Add(Me.T14)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label20)
        Me.TabPage1.Controls.Add(Me.T11)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.C13)
        Me.TabPage1.Controls.Add(Me.C12)
        Me.TabPage1.Controls.Add(Me.T13)
        Me.TabPage1.Controls.Add(Me.T12)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.C11)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.L2)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.L1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(424, 356)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "基本资料"
        '
        'T16
        '
        Me.T16.Location = New System.Drawing.Point(88, 208)
        Me.T16.Name = "T16"
        Me.T16.Size = New System.Drawing.Size(328, 21)
        Me.T16.TabIndex = 137
        Me.T16.Tag = ""
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(8, 208)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(80, 16)
        Me.Label19.TabIndex = 138
        Me.Label19.Text = "答题时间(秒)"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 136)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(56, 16)
        Me.Label14.TabIndex = 134
        Me.Label14.Text = "组别"
        '
        'T15
        '
        Me.T15.Location = New System.Drawing.Point(88, 136)
        Me.T15.MaxLength = 20
        Me.T15.Name = "T15"
        Me.T15.Size = New System.Drawing.Size(328, 21)
        Me.T15.TabIndex = 6
        Me.T15.Tag = ""
        Me.T15.Text = ""
        '
        'T14
        '
        Appearance1.Image = resources.GetObject("Appearance1.Image")
        AutoRepeatEditorButton1.Appearance = Appearance1
        AutoRepeatEditorButton1.Interval = 100
        AutoRepeatEditorButton1.Key = "Plus"
        Appearance2.Image = resources.GetObject("Appearance2.Image")
        AutoRepeatEditorButton2.Appearance = Appearance2
        AutoRepeatEditorButton2.Interval = 100
        AutoRepeatEditorButton2.Key = "Minus"
        Me.T14.ButtonsRight.Add(AutoRepeatEditorButton1)
        Me.T14.ButtonsRight.Add(AutoRepeatEditorButton2)
        Me.T14.FormatString = ""
        Me.T14.ImageTransparentColor = System.Drawing.Color.White
        Me.T14.Location = New System.Drawing.Point(88, 184)
        Me.T14.Name = "T14"
        Me.T14.NumericType = Infragistics.Win.UltraWinEditors.NumericType.[Double]
        Me.T14.Size = New System.Drawing.Size(328, 21)
        Me.T14.TabIndex = 8
        Me.T14.Tag = ""
        Me.T14.Value = 10
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(24, 320)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(368, 16)
        Me.Label12.TabIndex = 133
        Me.Label12.Text = "3、如果是连线题，则必须是WORD或EXCEL格式文件的题目。"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(24, 288)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(392, 32)
        Me.Label11.TabIndex = 132
        Me.Label11.Text = "2、题目内容文件格式可以是多种，如果是其他格式，则应将文件读进数据库或文件夹。"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(24, 272)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(368, 16)
        Me.Label4.TabIndex = 130
        Me.Label4.Text = "1、题号只能是整数，同一项目的题号不要重复。"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 248)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(312, 16)
        Me.Label5.TabIndex = 129
        Me.Label5.Text = "说明："
        '
        'Label20
        '
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label20.Location = New System.Drawing.Point(8, 240)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(408, 2)
        Me.Label20.TabIndex = 128
        '
        'T11
        '
        Me.T11.Location = New System.Drawing.Point(88, 16)
        Me.T11.Name = "T11"
        Me.T11.Size = New System.Drawing.Size(328, 21)
        Me.T11.TabIndex = 1
        Me.T11.Tag = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 184)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 125
        Me.Label3.Text = "标准分"
        '
        'C13
        '
        Me.C13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.C13.Location = New System.Drawing.Point(88, 160)
        Me.C13.Name = "C13"
        Me.C13.Size = New System.Drawing.Size(328, 20)
        Me.C13.TabIndex = 7
        Me.C13.Tag = ""
        '
        'C12
        '
        Me.C12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.C12.Location = New System.Drawing.Point(88, 88)
        Me.C12.Name = "C12"
        Me.C12.Size = New System.Drawing.Size(328, 20)
        Me.C12.TabIndex = 4
        Me.C12.Tag = ""
        '
        'T13
        '
        Me.T13.Location = New System.Drawing.Point(88, 112)
        Me.T13.MaxLength = 60
        Me.T13.Name = "T13"
        Me.T13.Size = New System.Drawing.Size(328, 21)
        Me.T13.TabIndex = 5
        Me.T13.Tag = ""
        Me.T13.Text = ""
        '
        'T12
        '
        Me.T12.Location = New System.Drawing.Point(88, 40)
        Me.T12.MaxLength = 60
        Me.T12.Name = "T12"
        Me.T12.Size = New System.Drawing.Size(328, 21)
        Me.T12.TabIndex = 2
        Me.T12.Tag = ""
        Me.T12.Text = ""
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 160)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(72, 16)
        Me.Label9.TabIndex = 115
        Me.Label9.Text = "内容格式"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(8, 64)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(72, 16)
        Me.Label15.TabIndex = 78
        Me.Label15.Text = "项目名称(*)"
        '
        'C11
        '
        Me.C11.Location = New System.Drawing.Point(88, 64)
        Me.C11.Name = "C11"
        Me.C11.Size = New System.Drawing.Size(328, 20)
        Me.C11.TabIndex = 3
        Me.C11.Tag = ""
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 112)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 16)
        Me.Label10.TabIndex = 68
        Me.Label10.Text = "显示标签(*)"
        '
        'L2
        '
        Me.L2.Location = New System.Drawing.Point(8, 40)
        Me.L2.Name = "L2"
        Me.L2.Size = New System.Drawing.Size(56, 16)
        Me.L2.TabIndex = 2
        Me.L2.Text = "主题(*)"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 64
        Me.Label2.Text = "题目类型(*)"
        '
        'L1
        '
        Me.L1.Location = New System.Drawing.Point(8, 16)
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(56, 16)
        Me.L1.TabIndex = 43
        Me.L1.Text = "题号(*)"
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage5.Controls.Add(Me.OP2)
        Me.TabPage5.Controls.Add(Me.OP1)
        Me.TabPage5.Controls.Add(Me.btOpen)
        Me.TabPage5.Controls.Add(Me.T21)
        Me.TabPage5.Location = New System.Drawing.Point(4, 24)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(424, 356)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "题目内容"
        Me.TabPage5.Visible = False
        '
        'OP2
        '
        Me.OP2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OP2.Location = New System.Drawing.Point(120, 8)
        Me.OP2.Name = "OP2"
        Me.OP2.TabIndex = 13
        Me.OP2.Text = "放在文件夹中"
        Me.OP2.Visible = False
        '
        'OP1
        '
        Me.OP1.Checked = True
        Me.OP1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OP1.Location = New System.Drawing.Point(8, 8)
        Me.OP1.Name = "OP1"
        Me.OP1.TabIndex = 12
        Me.OP1.TabStop = True
        Me.OP1.Text = "放在数据库中"
        Me.OP1.Visible = False
        '
        'btOpen
        '
        Me.btOpen.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btOpen.Location = New System.Drawing.Point(344, 8)
        Me.btOpen.Name = "btOpen"
        Me.btOpen.TabIndex = 11
        Me.btOpen.Text = "读取文件"
        '
        'T21
        '
        Me.T21.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.T21.Location = New System.Drawing.Point(0, 40)
        Me.T21.MaxLength = 2000
        Me.T21.Multiline = True
        Me.T21.Name = "T21"
        Me.T21.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.T21.Size = New System.Drawing.Size(424, 316)
        Me.T21.TabIndex = 8
        Me.T21.Tag = ""
        Me.T21.Text = ""
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Label26)
        Me.TabPage4.Controls.Add(Me.T36)
        Me.TabPage4.Controls.Add(Me.Label25)
        Me.TabPage4.Controls.Add(Me.T35)
        Me.TabPage4.Controls.Add(Me.Label24)
        Me.TabPage4.Controls.Add(Me.T34)
        Me.TabPage4.Controls.Add(Me.Label22)
        Me.TabPage4.Controls.Add(Me.T33)
        Me.TabPage4.Controls.Add(Me.Label8)
        Me.TabPage4.Controls.Add(Me.T32)
        Me.TabPage4.Controls.Add(Me.Label6)
        Me.TabPage4.Controls.Add(Me.T31)
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(424, 356)
        Me.TabPage4.TabIndex = 5
        Me.TabPage4.Text = "选择项"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(8, 288)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(16, 16)
        Me.Label26.TabIndex = 11
        Me.Label26.Text = "F"
        '
        'T36
        '
        Me.T36.Location = New System.Drawing.Point(24, 288)
        Me.T36.MaxLength = 2000
        Me.T36.Multiline = True
        Me.T36.Name = "T36"
        Me.T36.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.T36.Size = New System.Drawing.Size(392, 56)
        Me.T36.TabIndex = 14
        Me.T36.Tag = ""
        Me.T36.Text = ""
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(8, 232)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(16, 16)
        Me.Label25.TabIndex = 9
        Me.Label25.Text = "E"
        '
        'T35
        '
        Me.T35.Location = New System.Drawing.Point(24, 232)
        Me.T35.MaxLength = 2000
        Me.T35.Multiline = True
        Me.T35.Name = "T35"
        Me.T35.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.T35.Size = New System.Drawing.Size(392, 48)
        Me.T35.TabIndex = 13
        Me.T35.Tag = ""
        Me.T35.Text = ""
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(8, 176)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(16, 16)
        Me.Label24.TabIndex = 7
        Me.Label24.Text = "D"
        '
        'T34
        '
        Me.T34.Location = New System.Drawing.Point(24, 176)
        Me.T34.MaxLength = 2000
        Me.T34.Multiline = True
        Me.T34.Name = "T34"
        Me.T34.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.T34.Size = New System.Drawing.Size(392, 48)
        Me.T34.TabIndex = 12
        Me.T34.Tag = ""
        Me.T34.Text = ""
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(8, 120)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(16, 16)
        Me.Label22.TabIndex = 5
        Me.Label22.Text = "C"
        '
        'T33
        '
        Me.T33.Location = New System.Drawing.Point(24, 120)
        Me.T33.MaxLength = 2000
        Me.T33.Multiline = True
        Me.T33.Name = "T33"
        Me.T33.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.T33.Size = New System.Drawing.Size(392, 48)
        Me.T33.TabIndex = 11
        Me.T33.Tag = ""
        Me.T33.Text = ""
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 64)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(16, 16)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "B"
        '
        'T32
        '
        Me.T32.Location = New System.Drawing.Point(24, 64)
        Me.T32.MaxLength = 2000
        Me.T32.Multiline = True
        Me.T32.Name = "T32"
        Me.T32.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.T32.Size = New System.Drawing.Size(392, 48)
        Me.T32.TabIndex = 10
        Me.T32.Tag = ""
        Me.T32.Text = ""
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(16, 16)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "A"
        '
        'T31
        '
        Me.T31.Location = New System.Drawing.Point(24, 8)
        Me.T31.MaxLength = 2000
        Me.T31.Multiline = True
        Me.T31.Name = "T31"
        Me.T31.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.T31.Size = New System.Drawing.Size(392, 48)
        Me.T31.TabIndex = 9
        Me.T31.Tag = ""
        Me.T31.Text = ""
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.T41)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(424, 356)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "答案内容"
        Me.TabPage3.Visible = False
        '
        'T41
        '
        Me.T41.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T41.Location = New System.Drawing.Point(0, 0)
        Me.T41.MaxLength = 2000
        Me.T41.Multiline = True
        Me.T41.Name = "T41"
        Me.T41.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.T41.Size = New System.Drawing.Size(424, 356)
        Me.T41.TabIndex = 15
        Me.T41.Tag = ""
        Me.T41.Text = ""
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.T51)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(424, 356)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "评分标准"
        Me.TabPage2.Visible = False
        '
        'T51
        '
        Me.T51.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T51.Location = New System.Drawing.Point(0, 0)
        Me.T51.MaxLength = 2000
        Me.T51.Multiline = True
        Me.T51.Name = "T51"
        Me.T51.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.T51.Size = New System.Drawing.Size(424, 356)
        Me.T51.TabIndex = 16
        Me.T51.Tag = ""
        Me.T51.Text = ""
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.btSelect)
        Me.TabPage6.Controls.Add(Me.GroupBox3)
        Me.TabPage6.Controls.Add(Me.Label7)
        Me.TabPage6.Controls.Add(Me.N61)
        Me.TabPage6.Controls.Add(Me.GroupBox2)
        Me.TabPage6.Controls.Add(Me.C61)
        Me.TabPage6.Controls.Add(Me.Label13)
        Me.TabPage6.Location = New System.Drawing.Point(4, 24)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(424, 356)
        Me.TabPage6.TabIndex = 6
        Me.TabPage6.Text = "界面样式"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.T62)
        Me.GroupBox3.Controls.Add(Me.T61)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Location = New System.Drawing.Point(24, 40)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(376, 80)
        Me.GroupBox3.TabIndex = 15
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "表演题"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(16, 48)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(54, 17)
        Me.Label17.TabIndex = 14
        Me.Label17.Text = "背景音乐"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(16, 24)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(54, 17)
        Me.Label16.TabIndex = 13
        Me.Label16.Text = "背景文件"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'T62
        '
        Appearance3.Image = resources.GetObject("Appearance3.Image")
        EditorButton1.Appearance = Appearance3
        Me.T62.ButtonsRight.Add(EditorButton1)
        Me.T62.Location = New System.Drawing.Point(72, 48)
        Me.T62.Name = "T62"
        Me.T62.Size = New System.Drawing.Size(288, 21)
        Me.T62.TabIndex = 4
        '
        'T61
        '
        Appearance4.Image = resources.GetObject("Appearance4.Image")
        EditorButton2.Appearance = Appearance4
        Me.T61.ButtonsRight.Add(EditorButton2)
        Me.T61.Location = New System.Drawing.Point(72, 24)
        Me.T61.Name = "T61"
        Me.T61.Size = New System.Drawing.Size(288, 21)
        Me.T61.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(248, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 23)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "高度倍数"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'N61
        '
        Me.N61.FormatString = ""
        Me.N61.ImageTransparentColor = System.Drawing.Color.White
        Me.N61.Location = New System.Drawing.Point(312, 8)
        Me.N61.Name = "N61"
        Me.N61.NumericType = Infragistics.Win.UltraWinEditors.NumericType.[Double]
        Me.N61.Size = New System.Drawing.Size(88, 21)
        Me.N61.TabIndex = 2
        Me.N61.Tag = ""
        Me.N61.Value = 1
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.FP)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(24, 128)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(376, 224)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "预览"
        '
        'FP
        '
        Me.FP.BackColor = System.Drawing.Color.Transparent
        Me.FP.BorderShadowColor = System.Drawing.Color.Empty
        Me.FP.DrawBorderShadow = True
        Me.FP.Location = New System.Drawing.Point(32, 32)
        Me.FP.Name = "FP"
        Me.FP.Size = New System.Drawing.Size(312, 184)
        Me.FP.TabIndex = 0
        '
        'C61
        '
        Me.C61.Location = New System.Drawing.Point(96, 8)
        Me.C61.Name = "C61"
        Me.C61.Size = New System.Drawing.Size(96, 20)
        Me.C61.TabIndex = 1
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(24, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(72, 23)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "界面样式(*)"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btGrid
        '
        Me.btGrid.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.btGrid.BackColor = System.Drawing.SystemColors.Control
        Me.btGrid.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btGrid.Location = New System.Drawing.Point(104, 424)
        Me.btGrid.Name = "btGrid"
        Me.btGrid.Size = New System.Drawing.Size(80, 24)
        Me.btGrid.TabIndex = 39
        Me.btGrid.Text = "网格编辑"
        '
        'btINdata
        '
        Me.btINdata.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.btINdata.BackColor = System.Drawing.SystemColors.Control
        Me.btINdata.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btINdata.Location = New System.Drawing.Point(16, 424)
        Me.btINdata.Name = "btINdata"
        Me.btINdata.Size = New System.Drawing.Size(80, 24)
        Me.btINdata.TabIndex = 38
        Me.btINdata.Text = "导入题库"
        '
        'btSelect
        '
        Me.btSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btSelect.Location = New System.Drawing.Point(200, 8)
        Me.btSelect.Name = "btSelect"
        Me.btSelect.Size = New System.Drawing.Size(48, 22)
        Me.btSelect.TabIndex = 17
        Me.btSelect.Text = "选择"
        '
        'frmMsubject
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(698, 475)
        Me.Controls.Add(Me.btGrid)
        Me.Controls.Add(Me.btINdata)
        Me.Controls.Add(Me.Tab1)
        Me.Controls.Add(Me.cmdRefresh)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tvwMnu)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdDelete)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.HelpP.SetHelpKeyword(Me, "F1")
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMsubject"
        Me.HelpP.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "题库管理"
        Me.Tab1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.T16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.T62, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T61, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.N61, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
