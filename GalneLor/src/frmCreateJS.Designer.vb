Partial Class frmCreateJS
    Inherits System.Windows.Forms.Form

    '窗体重写 dispose 以清理组件列表。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器要求此项。
    Private components As System.ComponentModel.IContainer

    'NOTE: 以下过程为 Windows 窗体设计器所必需的
    'Warning: 不要用代码编辑器修改它。
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl4 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents imgFirst As System.Windows.Forms.Label
    Friend WithEvents Panel0 As System.Windows.Forms.Panel
    Friend WithEvents lbl12 As System.Windows.Forms.Label
    Friend WithEvents lbl11 As System.Windows.Forms.Label
    Friend WithEvents UTab As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents btPre As System.Windows.Forms.Button
    Friend WithEvents btNext As System.Windows.Forms.Button
    Friend WithEvents btFinish As System.Windows.Forms.Button
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents UltraTabPageControl5 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Lh2 As System.Windows.Forms.Label
    Friend WithEvents C2 As System.Windows.Forms.CheckBox
    Friend WithEvents PB As System.Windows.Forms.ProgressBar
    Friend WithEvents C7 As System.Windows.Forms.CheckBox
    Friend WithEvents C4 As System.Windows.Forms.CheckBox
    Friend WithEvents C5 As System.Windows.Forms.CheckBox
    Friend WithEvents C6 As System.Windows.Forms.CheckBox
    Friend WithEvents C3 As System.Windows.Forms.CheckBox
    Friend WithEvents C1 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdOK1 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Grid1 As FlexCell.Grid
    Friend WithEvents op1 As System.Windows.Forms.RadioButton
    Friend WithEvents op2 As System.Windows.Forms.RadioButton
    Friend WithEvents btAdd As System.Windows.Forms.Button
    Friend WithEvents btDel As System.Windows.Forms.Button
    Friend WithEvents btSave As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboCss As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmCreateJS))
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Panel0 = New System.Windows.Forms.Panel
        Me.cboCss = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.lbl12 = New System.Windows.Forms.Label
        Me.lbl11 = New System.Windows.Forms.Label
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.cmdOK1 = New System.Windows.Forms.Button
        Me.C2 = New System.Windows.Forms.CheckBox
        Me.PB = New System.Windows.Forms.ProgressBar
        Me.C7 = New System.Windows.Forms.CheckBox
        Me.C4 = New System.Windows.Forms.CheckBox
        Me.C5 = New System.Windows.Forms.CheckBox
        Me.C6 = New System.Windows.Forms.CheckBox
        Me.C3 = New System.Windows.Forms.CheckBox
        Me.C1 = New System.Windows.Forms.CheckBox
        Me.Lh2 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.op2 = New System.Windows.Forms.RadioButton
        Me.op1 = New System.Windows.Forms.RadioButton
        Me.btSave = New System.Windows.Forms.Button
        Me.btDel = New System.Windows.Forms.Button
        Me.btAdd = New System.Windows.Forms.Button
        Me.Grid1 = New FlexCell.Grid
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.UltraTabPageControl5 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.UTab = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.Label1 = New System.Windows.Forms.Label
        Me.btPre = New System.Windows.Forms.Button
        Me.imgFirst = New System.Windows.Forms.Label
        Me.btNext = New System.Windows.Forms.Button
        Me.btFinish = New System.Windows.Forms.Button
        Me.btCancel = New System.Windows.Forms.Button
        Me.UltraTabPageControl1.SuspendLayout()
        Me.Panel0.SuspendLayout()
        Me.UltraTabPageControl2.SuspendLayout()
        Me.UltraTabPageControl3.SuspendLayout()
        Me.UltraTabPageControl4.SuspendLayout()
        Me.UltraTabPageControl5.SuspendLayout()
        CType(Me.UTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UTab.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.Panel0)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(0, 0)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(456, 416)
        '
        'Panel0
        '
        Me.Panel0.BackColor = System.Drawing.Color.White
        Me.Panel0.Controls.Add(Me.cboCss)
        Me.Panel0.Controls.Add(Me.Label7)
        Me.Panel0.Controls.Add(Me.lbl12)
        Me.Panel0.Controls.Add(Me.lbl11)
        Me.Panel0.Location = New System.Drawing.Point(-33, 0)
        Me.Panel0.Name = "Panel0"
        Me.Panel0.Size = New System.Drawing.Size(514, 416)
        Me.Panel0.TabIndex = 25
        '
        'cboCss
        '
        Me.cboCss.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCss.Items.AddRange(New Object() {"默认", "科技", "党政", "教育", "节日"})
        Me.cboCss.Location = New System.Drawing.Point(88, 216)
        Me.cboCss.Name = "cboCss"
        Me.cboCss.Size = New System.Drawing.Size(200, 20)
        Me.cboCss.TabIndex = 15
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(88, 192)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(144, 16)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "选择背景主题"
        '
        'lbl12
        '
        Me.lbl12.Location = New System.Drawing.Point(80, 80)
        Me.lbl12.Name = "lbl12"
        Me.lbl12.Size = New System.Drawing.Size(328, 64)
        Me.lbl12.TabIndex = 13
        Me.lbl12.Text = "本向导将会初始化目前设置的活动项目所有资料，重新生成一个活动项目。如果目前活动项目数据有用，请作好备份后再运行此向导。"
        Me.lbl12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl11
        '
        Me.lbl11.AutoSize = True
        Me.lbl11.Font = New System.Drawing.Font("宋体", 17.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lbl11.Location = New System.Drawing.Point(72, 40)
        Me.lbl11.Name = "lbl11"
        Me.lbl11.Size = New System.Drawing.Size(246, 30)
        Me.lbl11.TabIndex = 1
        Me.lbl11.Text = "欢迎使用活动生成向导"
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.cmdOK1)
        Me.UltraTabPageControl2.Controls.Add(Me.C2)
        Me.UltraTabPageControl2.Controls.Add(Me.PB)
        Me.UltraTabPageControl2.Controls.Add(Me.C7)
        Me.UltraTabPageControl2.Controls.Add(Me.C4)
        Me.UltraTabPageControl2.Controls.Add(Me.C5)
        Me.UltraTabPageControl2.Controls.Add(Me.C6)
        Me.UltraTabPageControl2.Controls.Add(Me.C3)
        Me.UltraTabPageControl2.Controls.Add(Me.C1)
        Me.UltraTabPageControl2.Controls.Add(Me.Lh2)
        Me.UltraTabPageControl2.Controls.Add(Me.Label2)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(456, 416)
        '
        'cmdOK1
        '
        Me.cmdOK1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK1.Location = New System.Drawing.Point(16, 264)
        Me.cmdOK1.Name = "cmdOK1"
        Me.cmdOK1.Size = New System.Drawing.Size(120, 32)
        Me.cmdOK1.TabIndex = 43
        Me.cmdOK1.Text = "开始初始化"
        '
        'C2
        '
        Me.C2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.C2.Location = New System.Drawing.Point(8, 96)
        Me.C2.Name = "C2"
        Me.C2.Size = New System.Drawing.Size(224, 16)
        Me.C2.TabIndex = 36
        Me.C2.Text = "竞赛排号"
        '
        'PB
        '
        Me.PB.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PB.Location = New System.Drawing.Point(8, 224)
        Me.PB.Name = "PB"
        Me.PB.Size = New System.Drawing.Size(368, 16)
        Me.PB.TabIndex = 42
        '
        'C7
        '
        Me.C7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.C7.Location = New System.Drawing.Point(8, 176)
        Me.C7.Name = "C7"
        Me.C7.Size = New System.Drawing.Size(224, 16)
        Me.C7.TabIndex = 41
        Me.C7.Text = "竞赛评分及成绩"
        '
        'C4
        '
        Me.C4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.C4.Location = New System.Drawing.Point(8, 128)
        Me.C4.Name = "C4"
        Me.C4.Size = New System.Drawing.Size(224, 16)
        Me.C4.TabIndex = 38
        Me.C4.Text = "奖项设置"
        '
        'C5
        '
        Me.C5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.C5.Location = New System.Drawing.Point(8, 144)
        Me.C5.Name = "C5"
        Me.C5.Size = New System.Drawing.Size(224, 16)
        Me.C5.TabIndex = 39
        Me.C5.Text = "抽奖名单"
        '
        'C6
        '
        Me.C6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.C6.Location = New System.Drawing.Point(8, 160)
        Me.C6.Name = "C6"
        Me.C6.Size = New System.Drawing.Size(224, 16)
        Me.C6.TabIndex = 40
        Me.C6.Text = "选手评委资料"
        '
        'C3
        '
        Me.C3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.C3.Location = New System.Drawing.Point(8, 112)
        Me.C3.Name = "C3"
        Me.C3.Size = New System.Drawing.Size(224, 16)
        Me.C3.TabIndex = 37
        Me.C3.Text = "竞赛题库"
        '
        'C1
        '
        Me.C1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.C1.Location = New System.Drawing.Point(8, 80)
        Me.C1.Name = "C1"
        Me.C1.Size = New System.Drawing.Size(216, 16)
        Me.C1.TabIndex = 35
        Me.C1.Text = "竞赛项目"
        '
        'Lh2
        '
        Me.Lh2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Lh2.Location = New System.Drawing.Point(8, 40)
        Me.Lh2.Name = "Lh2"
        Me.Lh2.Size = New System.Drawing.Size(320, 40)
        Me.Lh2.TabIndex = 3
        Me.Lh2.Text = "数据初始化过程将会清空所选表的所有数据，不可恢复，操作前建议做好数据备份。"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(344, 24)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "第一步:初始化系统"
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.op2)
        Me.UltraTabPageControl3.Controls.Add(Me.op1)
        Me.UltraTabPageControl3.Controls.Add(Me.btSave)
        Me.UltraTabPageControl3.Controls.Add(Me.btDel)
        Me.UltraTabPageControl3.Controls.Add(Me.btAdd)
        Me.UltraTabPageControl3.Controls.Add(Me.Grid1)
        Me.UltraTabPageControl3.Controls.Add(Me.Label6)
        Me.UltraTabPageControl3.Controls.Add(Me.Label3)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(456, 416)
        '
        'op2
        '
        Me.op2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.op2.Location = New System.Drawing.Point(136, 88)
        Me.op2.Name = "op2"
        Me.op2.Size = New System.Drawing.Size(120, 16)
        Me.op2.TabIndex = 10
        Me.op2.Text = "以个人方式参赛"
        '
        'op1
        '
        Me.op1.Checked = True
        Me.op1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.op1.Location = New System.Drawing.Point(16, 88)
        Me.op1.Name = "op1"
        Me.op1.Size = New System.Drawing.Size(120, 16)
        Me.op1.TabIndex = 9
        Me.op1.TabStop = True
        Me.op1.Text = "以团队方式参赛"
        '
        'btSave
        '
        Me.btSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btSave.Location = New System.Drawing.Point(336, 376)
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(88, 26)
        Me.btSave.TabIndex = 8
        Me.btSave.Text = "保存(&S)"
        '
        'btDel
        '
        Me.btDel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btDel.Location = New System.Drawing.Point(112, 376)
        Me.btDel.Name = "btDel"
        Me.btDel.Size = New System.Drawing.Size(88, 26)
        Me.btDel.TabIndex = 7
        Me.btDel.Text = "删除(&D)"
        '
        'btAdd
        '
        Me.btAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btAdd.Location = New System.Drawing.Point(16, 376)
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(88, 26)
        Me.btAdd.TabIndex = 6
        Me.btAdd.Text = "添加(&A)"
        '
        'Grid1
        '
        Me.Grid1.CheckedImage = CType(resources.GetObject("Grid1.CheckedImage"), System.Drawing.Bitmap)
        Me.Grid1.DefaultFont = New System.Drawing.Font("宋体", 9.0!)
        Me.Grid1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Grid1.Location = New System.Drawing.Point(16, 112)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.Size = New System.Drawing.Size(408, 256)
        Me.Grid1.TabIndex = 3
        Me.Grid1.UncheckedImage = CType(resources.GetObject("Grid1.UncheckedImage"), System.Drawing.Bitmap)
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 48)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(288, 32)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "设置参赛选手，如果是以团队形式参赛，则选手名和团队名一致，均填为团队名。"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(344, 24)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "第二步:设置选手"
        '
        'UltraTabPageControl4
        '
        Me.UltraTabPageControl4.Controls.Add(Me.Label8)
        Me.UltraTabPageControl4.Controls.Add(Me.Label4)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(456, 416)
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(16, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(384, 48)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "在弹出的竞赛项目设置对话框中设置竞赛项目，每个项目保存时要立即设置其项目界面。"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(344, 24)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "第三步:设置竞赛项目"
        '
        'UltraTabPageControl5
        '
        Me.UltraTabPageControl5.Controls.Add(Me.Label9)
        Me.UltraTabPageControl5.Controls.Add(Me.Label5)
        Me.UltraTabPageControl5.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl5.Name = "UltraTabPageControl5"
        Me.UltraTabPageControl5.Size = New System.Drawing.Size(456, 416)
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(16, 48)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(384, 56)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "在弹出的竞赛题库设置对话框中设置竞赛题库，设置竞赛题库之前需设置好竞赛项目。"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(344, 24)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "第四步:设置竞赛题库"
        '
        'UTab
        '
        Me.UTab.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.UTab.Controls.Add(Me.UltraTabPageControl1)
        Me.UTab.Controls.Add(Me.UltraTabPageControl2)
        Me.UTab.Controls.Add(Me.UltraTabPageControl3)
        Me.UTab.Controls.Add(Me.UltraTabPageControl4)
        Me.UTab.Controls.Add(Me.UltraTabPageControl5)
        Me.UTab.Location = New System.Drawing.Point(160, 0)
        Me.UTab.Name = "UTab"
        Me.UTab.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.UTab.Size = New System.Drawing.Size(456, 416)
        Me.UTab.Style = CType(8, Infragistics.Win.UltraWinTabControl.UltraTabControlStyle)
        Me.UTab.TabIndex = 0
        UltraTab1.TabPage = Me.UltraTabPageControl1
        UltraTab1.Text = "tab1"
        UltraTab2.TabPage = Me.UltraTabPageControl2
        UltraTab2.Text = "tab2"
        UltraTab3.TabPage = Me.UltraTabPageControl3
        UltraTab3.Text = "tab3"
        UltraTab4.TabPage = Me.UltraTabPageControl4
        UltraTab4.Text = "tab4"
        UltraTab5.TabPage = Me.UltraTabPageControl5
        UltraTab5.Text = "tab5"
        Me.UTab.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4, UltraTab5})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(456, 416)
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(0, 416)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(616, 2)
        Me.Label1.TabIndex = 1
        '
        'btPre
        '
        Me.btPre.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btPre.Location = New System.Drawing.Point(24, 440)
        Me.btPre.Name = "btPre"
        Me.btPre.Size = New System.Drawing.Size(104, 32)
        Me.btPre.TabIndex = 2
        Me.btPre.Text = " 上一步(&P)"
        '
        'imgFirst
        '
        Me.imgFirst.Image = CType(resources.GetObject("imgFirst.Image"), System.Drawing.Image)
        Me.imgFirst.Location = New System.Drawing.Point(0, 0)
        Me.imgFirst.Name = "imgFirst"
        Me.imgFirst.Size = New System.Drawing.Size(160, 416)
        Me.imgFirst.TabIndex = 3
        '
        'btNext
        '
        Me.btNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btNext.Location = New System.Drawing.Point(136, 440)
        Me.btNext.Name = "btNext"
        Me.btNext.Size = New System.Drawing.Size(104, 32)
        Me.btNext.TabIndex = 4
        Me.btNext.Text = "下一步(&N)"
        '
        'btFinish
        '
        Me.btFinish.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btFinish.Location = New System.Drawing.Point(368, 440)
        Me.btFinish.Name = "btFinish"
        Me.btFinish.Size = New System.Drawing.Size(104, 32)
        Me.btFinish.TabIndex = 5
        Me.btFinish.Text = "完成(&F)"
        '
        'btCancel
        '
        Me.btCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btCancel.Location = New System.Drawing.Point(480, 440)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(104, 32)
        Me.btCancel.TabIndex = 6
        Me.btCancel.Text = "取消(&C)"
        '
        'frmCreateJS
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(616, 493)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btFinish)
        Me.Controls.Add(Me.btNext)
        Me.Controls.Add(Me.imgFirst)
        Me.Controls.Add(Me.btPre)
        Me.Controls.Add(Me.UTab)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmCreateJS"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "活动生成向导"
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.Panel0.ResumeLayout(False)
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.UltraTabPageControl3.ResumeLayout(False)
        Me.UltraTabPageControl4.ResumeLayout(False)
        Me.UltraTabPageControl5.ResumeLayout(False)
        CType(Me.UTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UTab.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
