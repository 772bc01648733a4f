Partial Class frmMproject
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label

    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents N12 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Ch11 As System.Windows.Forms.CheckBox
    Friend WithEvents N32 As System.Windows.Forms.NumericUpDown
    Friend WithEvents N33 As System.Windows.Forms.NumericUpDown
    Friend WithEvents C31 As System.Windows.Forms.ComboBox
    Friend WithEvents C22 As System.Windows.Forms.ComboBox
    Friend WithEvents C21 As System.Windows.Forms.ComboBox
    Friend WithEvents C41 As System.Windows.Forms.ComboBox
    Friend WithEvents Tip As System.Windows.Forms.ToolTip
    Friend WithEvents G31 As System.Windows.Forms.GroupBox
    Friend WithEvents G21 As System.Windows.Forms.GroupBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents N13 As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents Ch31 As System.Windows.Forms.CheckBox
    Friend WithEvents Ch32 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents N14 As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Grid1 As FlexCell.Grid
    Friend WithEvents btDel As System.Windows.Forms.Button
    Friend WithEvents btAdd As System.Windows.Forms.Button
    Friend WithEvents C12 As System.Windows.Forms.ComboBox
    Friend WithEvents Ch13 As System.Windows.Forms.CheckBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents C13 As System.Windows.Forms.ComboBox
    Friend WithEvents Ch12 As System.Windows.Forms.CheckBox
    Friend WithEvents btCreate As System.Windows.Forms.Button
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents T16 As System.Windows.Forms.TextBox
    Friend WithEvents Ch21 As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents Grid2 As FlexCell.Grid
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents btDel1 As System.Windows.Forms.Button
    Friend WithEvents btAdd1 As System.Windows.Forms.Button
    Friend WithEvents btAll As System.Windows.Forms.Button
    Friend WithEvents T13 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents N21 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents T03 As System.Windows.Forms.ComboBox
    Friend WithEvents T01 As System.Windows.Forms.CheckBox
    Friend WithEvents T02 As System.Windows.Forms.CheckBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    'Controls are laid out in plain rows: the project list on the left, the settings on seven tabs.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Tip = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage() : Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage() : Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TabPage5 = New System.Windows.Forms.TabPage() : Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.G21 = New System.Windows.Forms.GroupBox() : Me.G31 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lstProject = New System.Windows.Forms.ListBox()
        Me.cmdAdd = New System.Windows.Forms.Button() : Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdHelp = New System.Windows.Forms.Button() : Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button() : Me.btCreate = New System.Windows.Forms.Button()
        Me.btAdd = New System.Windows.Forms.Button() : Me.btDel = New System.Windows.Forms.Button()
        Me.btAdd1 = New System.Windows.Forms.Button() : Me.btDel1 = New System.Windows.Forms.Button()
        Me.btAll = New System.Windows.Forms.Button()
        Me.T11 = New System.Windows.Forms.TextBox() : Me.T12 = New System.Windows.Forms.TextBox()
        Me.T14 = New System.Windows.Forms.TextBox() : Me.T15 = New System.Windows.Forms.TextBox()
        Me.T16 = New System.Windows.Forms.TextBox()
        Me.N11 = New System.Windows.Forms.NumericUpDown() : Me.N12 = New System.Windows.Forms.NumericUpDown()
        Me.N14 = New System.Windows.Forms.NumericUpDown() : Me.N21 = New System.Windows.Forms.NumericUpDown()
        Me.N32 = New System.Windows.Forms.NumericUpDown() : Me.N33 = New System.Windows.Forms.NumericUpDown()
        Me.T13 = New System.Windows.Forms.NumericUpDown()
        Me.N13 = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.C11 = New System.Windows.Forms.ComboBox() : Me.C12 = New System.Windows.Forms.ComboBox()
        Me.C13 = New System.Windows.Forms.ComboBox() : Me.C21 = New System.Windows.Forms.ComboBox()
        Me.C22 = New System.Windows.Forms.ComboBox() : Me.C31 = New System.Windows.Forms.ComboBox()
        Me.C41 = New System.Windows.Forms.ComboBox() : Me.T03 = New System.Windows.Forms.ComboBox()
        Me.Ch11 = New System.Windows.Forms.CheckBox() : Me.Ch12 = New System.Windows.Forms.CheckBox()
        Me.Ch13 = New System.Windows.Forms.CheckBox() : Me.Ch21 = New System.Windows.Forms.CheckBox()
        Me.Ch31 = New System.Windows.Forms.CheckBox() : Me.Ch32 = New System.Windows.Forms.CheckBox()
        Me.Ch42 = New System.Windows.Forms.CheckBox() : Me.Ch43 = New System.Windows.Forms.CheckBox()
        Me.T01 = New System.Windows.Forms.CheckBox() : Me.T02 = New System.Windows.Forms.CheckBox()
        Me.Grid1 = New FlexCell.Grid() : Me.Grid2 = New FlexCell.Grid()
        Me.Label1 = New System.Windows.Forms.Label() : Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label() : Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label() : Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label() : Me.Label8 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label() : Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label() : Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label() : Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label() : Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label() : Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label() : Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Labels: caption, place
        '
        SetCtl(Me.Label22, "Label22", "项目名称:", 8, 16, 84) : SetCtl(Me.Label24, "Label24", "项目描述:", 8, 44, 84)
        SetCtl(Me.Label25, "Label25", "出场顺序:", 8, 72, 84) : SetCtl(Me.Label28, "Label28", "题目数量:", 200, 72, 84)
        SetCtl(Me.Label5, "Label5", "计分方式:", 8, 100, 84) : SetCtl(Me.Label26, "Label26", "介绍界面:", 8, 128, 84)
        SetCtl(Me.Label27, "Label27", "项目界面:", 8, 156, 84)
        SetCtl(Me.Label29, "Label29", "答题方式:", 8, 24, 84) : SetCtl(Me.Label30, "Label30", "抢答方式:", 8, 52, 84)
        SetCtl(Me.Label31, "Label31", "抢答时间(秒):", 8, 80, 84)
        SetCtl(Me.Label1, "Label1", "答对得分:", 8, 150, 84) : SetCtl(Me.Label2, "Label2", "答错扣分:", 200, 150, 84)
        SetCtl(Me.Label3, "Label3", "项目基础分:", 8, 178, 84)
        SetCtl(Me.Label33, "Label33", "选题方式:", 8, 24, 84) : SetCtl(Me.Label34, "Label34", "跳动间隔(毫秒):", 8, 52, 100)
        SetCtl(Me.Label35, "Label35", "每行题号数:", 200, 52, 84) : SetCtl(Me.Label36, "Label36", "题库分组:", 8, 182, 84)
        SetCtl(Me.Label4, "Label4", "活动规则:", 8, 8, 84) : SetCtl(Me.Label6, "Label6", "主持词:", 8, 134, 84)
        SetCtl(Me.Label7, "Label7", "备注:", 8, 260, 84) : SetCtl(Me.Label8, "Label8", "投票板:", 8, 76, 84)
        '
        'Text boxes, lists and numbers: name, place, width
        '
        SetCtl(Me.T12, "T12", "", 96, 14, 340) : SetCtl(Me.T11, "T11", "", 96, 42, 340)
        SetCtl(Me.N11, "N11", "", 96, 70, 80) : SetCtl(Me.T13, "T13", "", 290, 70, 80)
        SetCtl(Me.C11, "C11", "", 96, 98, 340) : SetCtl(Me.C12, "C12", "", 96, 126, 340) : SetCtl(Me.C13, "C13", "", 96, 154, 340)
        SetCtl(Me.C21, "C21", "", 96, 22, 330) : SetCtl(Me.C22, "C22", "", 96, 50, 330) : SetCtl(Me.N21, "N21", "", 96, 78, 80)
        SetCtl(Me.N12, "N12", "", 96, 148, 80) : SetCtl(Me.N14, "N14", "", 290, 148, 80) : SetCtl(Me.N13, "N13", "", 96, 176, 80)
        SetCtl(Me.C31, "C31", "", 96, 22, 330) : SetCtl(Me.N32, "N32", "", 110, 50, 80) : SetCtl(Me.N33, "N33", "", 290, 50, 80)
        SetCtl(Me.C41, "C41", "", 96, 180, 340) : SetCtl(Me.T03, "T03", "", 96, 74, 340)
        Me.N13.NumericType = Infragistics.Win.UltraWinEditors.NumericType.[Double]
        For Each nBox As System.Windows.Forms.NumericUpDown In New System.Windows.Forms.NumericUpDown() {Me.N11, Me.N12, Me.N14, Me.N21, Me.N32, Me.N33, Me.T13}
            nBox.Maximum = 100000 : nBox.Minimum = -100000
        Next
        For Each tBox As System.Windows.Forms.TextBox In New System.Windows.Forms.TextBox() {Me.T14, Me.T15, Me.T16}
            tBox.Multiline = True : tBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Next
        SetCtl(Me.T15, "T15", "", 8, 28, 440) : Me.T15.Height = 100
        SetCtl(Me.T14, "T14", "", 8, 154, 440) : Me.T14.Height = 100
        SetCtl(Me.T16, "T16", "", 8, 280, 440) : Me.T16.Height = 80
        '
        'Check boxes
        '
        SetCtl(Me.Ch11, "Ch11", "暂停此项目", 96, 184, 200)
        SetCtl(Me.Ch21, "Ch21", "允许重复抢答", 200, 80, 200)
        SetCtl(Me.Ch13, "Ch13", "答错扣分", 200, 178, 200) : SetCtl(Me.Ch12, "Ch12", "计入总成绩", 8, 206, 200)
        SetCtl(Me.Ch31, "Ch31", "选过的题目不能再选", 8, 84, 200) : SetCtl(Me.Ch32, "Ch32", "显示答题倒计时", 220, 84, 200)
        SetCtl(Me.Ch42, "Ch42", "允许重复使用题目", 8, 210, 200) : SetCtl(Me.Ch43, "Ch43", "随机排列题目", 220, 210, 200)
        SetCtl(Me.T01, "T01", "统计团体成绩", 8, 16, 300) : SetCtl(Me.T02, "T02", "显示投票结果", 8, 44, 300)
        '
        'Buttons
        '
        SetCtl(Me.btCreate, "btCreate", "生成项目界面", 96, 216, 120)
        SetCtl(Me.btAll, "btAll", "全部选手", 184, 346, 80) : SetCtl(Me.btAdd1, "btAdd1", "添加", 272, 346, 80)
        SetCtl(Me.btDel1, "btDel1", "删除", 360, 346, 80)
        SetCtl(Me.btAdd, "btAdd", "添加", 272, 346, 80) : SetCtl(Me.btDel, "btDel", "删除", 360, 346, 80)
        SetCtl(Me.cmdAdd, "cmdAdd", "添加(&A)", 8, 396, 72) : SetCtl(Me.cmdDelete, "cmdDelete", "删除(&D)", 86, 396, 72)
        SetCtl(Me.cmdHelp, "cmdHelp", "帮助(&H)", 8, 436, 80) : SetCtl(Me.cmdOK, "cmdOK", "确定(&O)", 456, 436, 80)
        SetCtl(Me.cmdClose, "cmdClose", "关闭(&C)", 544, 436, 80)
        '
        'Grids
        '
        SetCtl(Me.Grid1, "Grid1", "", 8, 8, 440) : Me.Grid1.Height = 330
        SetCtl(Me.Grid2, "Grid2", "", 8, 8, 440) : Me.Grid2.Height = 330
        '
        'Groups, tabs and list
        '
        SetCtl(Me.G21, "G21", "答题方式", 8, 8, 440) : Me.G21.Height = 112
        Me.G21.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label29, Me.C21, Me.Label30, Me.C22, Me.Label31, Me.N21, Me.Ch21})
        SetCtl(Me.G31, "G31", "选题方式", 8, 8, 440) : Me.G31.Height = 160
        Me.G31.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label33, Me.C31, Me.Label34, Me.N32, Me.Label35, Me.N33, Me.Ch31, Me.Ch32})
        Me.TabPage1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label22, Me.T12, Me.Label24, Me.T11, Me.Label25, Me.N11, Me.Label28, Me.T13, Me.Label5, Me.C11, Me.Label26, Me.C12, Me.Label27, Me.C13, Me.Ch11, Me.btCreate})
        Me.TabPage2.Controls.AddRange(New System.Windows.Forms.Control() {Me.G21, Me.Label1, Me.N12, Me.Label2, Me.N14, Me.Label3, Me.N13, Me.Ch13, Me.Ch12})
        Me.TabPage3.Controls.AddRange(New System.Windows.Forms.Control() {Me.G31, Me.Label36, Me.C41, Me.Ch42, Me.Ch43})
        Me.TabPage4.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label4, Me.T15, Me.Label6, Me.T14, Me.Label7, Me.T16})
        Me.TabPage5.Controls.AddRange(New System.Windows.Forms.Control() {Me.T01, Me.T02, Me.Label8, Me.T03})
        Me.TabPage6.Controls.AddRange(New System.Windows.Forms.Control() {Me.Grid1, Me.btAdd, Me.btDel})
        Me.TabPage7.Controls.AddRange(New System.Windows.Forms.Control() {Me.Grid2, Me.btAll, Me.btAdd1, Me.btDel1})
        Me.TabPage1.Text = "基本设置" : Me.TabPage2.Text = "答题方式" : Me.TabPage3.Text = "选题方式"
        Me.TabPage4.Text = "项目说明" : Me.TabPage5.Text = "结果统计" : Me.TabPage6.Text = "名次加分"
        Me.TabPage7.Text = "选手题目"
        Me.TabControl1.TabPages.AddRange(New System.Windows.Forms.TabPage() {Me.TabPage1, Me.TabPage2, Me.TabPage3, Me.TabPage4, Me.TabPage5, Me.TabPage6, Me.TabPage7})
        Me.TabControl1.Location = New System.Drawing.Point(166, 8)
        Me.TabControl1.Size = New System.Drawing.Size(466, 412)
        Me.TabControl1.Name = "TabControl1"
        Me.lstProject.Location = New System.Drawing.Point(8, 8)
        Me.lstProject.Size = New System.Drawing.Size(150, 380)
        Me.lstProject.Name = "lstProject"
        Me.GroupBox1.Location = New System.Drawing.Point(-8, 424)
        Me.GroupBox1.Size = New System.Drawing.Size(660, 8)
        Me.GroupBox1.Name = "GroupBox1"
        '
        'frmMproject
        '
        Me.ClientSize = New System.Drawing.Size(640, 468)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lstProject, Me.cmdAdd, Me.cmdDelete, Me.TabControl1, Me.GroupBox1, Me.cmdHelp, Me.cmdOK, Me.cmdClose})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMproject"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "活动项目设置"
        Me.ResumeLayout(False)
    End Sub

    'Gives a control its name, caption, place and width; the tab order follows the order of the calls.
    Private mTabIndex As Integer
    Private Sub SetCtl(ByVal ctl As System.Windows.Forms.Control, ByVal name As String, ByVal caption As String, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer)
        ctl.Name = name
        If caption.Length > 0 Then ctl.Text = caption
        ctl.Location = New System.Drawing.Point(x, y)
        ctl.Width = w
        ctl.TabIndex = mTabIndex
        mTabIndex += 1
        If TypeOf ctl Is System.Windows.Forms.Label Then ctl.Height = 20
        If TypeOf ctl Is System.Windows.Forms.Button Then ctl.Height = 24
    End Sub
#End Region

End Class
