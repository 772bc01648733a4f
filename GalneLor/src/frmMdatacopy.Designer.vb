<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMdatacopy
#Region "Windows 窗体设计器生成的代码 "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form 重写 Dispose，以清理组件列表。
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
	Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents GHead As System.Windows.Forms.GroupBox
    Friend WithEvents imgHead As System.Windows.Forms.Label
    Friend WithEvents Lh2 As System.Windows.Forms.Label
	Friend WithEvents Lh1 As System.Windows.Forms.Label
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents L1 As System.Windows.Forms.Label
    Friend WithEvents LN2 As System.Windows.Forms.Label
    Friend WithEvents L2 As System.Windows.Forms.Label
	Friend WithEvents CB1 As System.Windows.Forms.ComboBox
	Friend WithEvents imgTree As System.Windows.Forms.ImageList
	Public WithEvents tvwMnu As System.Windows.Forms.TreeView
    Friend WithEvents CB2 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMdatacopy))
        Dim EditorButton1 As Infragistics.Win.UltraWinEditors.EditorButton = New Infragistics.Win.UltraWinEditors.EditorButton
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.GHead = New System.Windows.Forms.GroupBox
        Me.Lh2 = New System.Windows.Forms.Label
        Me.Lh1 = New System.Windows.Forms.Label
        Me.imgHead = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.L1 = New System.Windows.Forms.Label
        Me.CB1 = New System.Windows.Forms.ComboBox
        Me.LN2 = New System.Windows.Forms.Label
        Me.L2 = New System.Windows.Forms.Label
        Me.imgTree = New System.Windows.Forms.ImageList(Me.components)
        Me.tvwMnu = New System.Windows.Forms.TreeView
        Me.CB2 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.GHead.SuspendLayout()
        CType(Me.CB2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(360, 428)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(80, 24)
        Me.cmdClose.TabIndex = 5
        Me.cmdClose.Text = "取消(&C)"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(272, 428)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 24)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "确定(&O)"
        '
        'GHead
        '
        Me.GHead.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GHead.BackColor = System.Drawing.Color.White
        Me.GHead.Controls.Add(Me.Lh2)
        Me.GHead.Controls.Add(Me.Lh1)
        Me.GHead.Controls.Add(Me.imgHead)
        Me.GHead.Location = New System.Drawing.Point(-8, -8)
        Me.GHead.Name = "GHead"
        Me.GHead.Size = New System.Drawing.Size(520, 66)
        Me.GHead.TabIndex = 22
        Me.GHead.TabStop = False
        '
        'Lh2
        '
        Me.Lh2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Lh2.Location = New System.Drawing.Point(32, 32)
        Me.Lh2.Name = "Lh2"
        Me.Lh2.Size = New System.Drawing.Size(344, 32)
        Me.Lh2.TabIndex = 2
        Me.Lh2.Text = "此过程可复制已完成的界面，如果此界面方案已设计，则会清空原数据。"
        '
        'Lh1
        '
        Me.Lh1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Lh1.Location = New System.Drawing.Point(24, 16)
        Me.Lh1.Name = "Lh1"
        Me.Lh1.Size = New System.Drawing.Size(96, 14)
        Me.Lh1.TabIndex = 1
        Me.Lh1.Text = "复制说明"
        '
        'imgHead
        '
        Me.imgHead.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgHead.Image = CType(resources.GetObject("imgHead.Image"), System.Drawing.Image)
        Me.imgHead.Location = New System.Drawing.Point(408, 16)
        Me.imgHead.Name = "imgHead"
        Me.imgHead.Size = New System.Drawing.Size(48, 40)
        Me.imgHead.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 412)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(504, 8)
        Me.GroupBox1.TabIndex = 24
        Me.GroupBox1.TabStop = False
        '
        'L1
        '
        Me.L1.AutoSize = True
        Me.L1.Location = New System.Drawing.Point(24, 72)
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(320, 17)
        Me.L1.TabIndex = 25
        Me.L1.Text = "选择被复制的界面(注:此界面方案必须是已设计完成的。)"
        '
        'CB1
        '
        Me.CB1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB1.Location = New System.Drawing.Point(24, 96)
        Me.CB1.Name = "CB1"
        Me.CB1.Size = New System.Drawing.Size(408, 20)
        Me.CB1.TabIndex = 1
        '
        'LN2
        '
        Me.LN2.Location = New System.Drawing.Point(24, 368)
        Me.LN2.Name = "LN2"
        Me.LN2.Size = New System.Drawing.Size(408, 40)
        Me.LN2.TabIndex = 30
        Me.LN2.Text = "注:此界面方案可以是未设计的或还未定义此界面，如果此界面方案已设计，则会清空原数据。"
        '
        'L2
        '
        Me.L2.AutoSize = True
        Me.L2.Location = New System.Drawing.Point(24, 328)
        Me.L2.Name = "L2"
        Me.L2.Size = New System.Drawing.Size(147, 17)
        Me.L2.TabIndex = 28
        Me.L2.Text = "选择或输入要复制的界面:"
        '
        'imgTree
        '
        Me.imgTree.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgTree.ImageStream = CType(resources.GetObject("imgTree.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgTree.TransparentColor = System.Drawing.Color.Transparent
        '
        'tvwMnu
        '
        Me.tvwMnu.BackColor = System.Drawing.Color.White
        Me.tvwMnu.ImageList = Me.imgTree
        Me.tvwMnu.Location = New System.Drawing.Point(24, 120)
        Me.tvwMnu.Name = "tvwMnu"
        Me.tvwMnu.SelectedImageIndex = 1
        Me.tvwMnu.Size = New System.Drawing.Size(408, 200)
        Me.tvwMnu.TabIndex = 2
        '
        'CB2
        '
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        Appearance1.ImageHAlign = Infragistics.Win.HAlign.Center
        EditorButton1.Appearance = Appearance1
        EditorButton1.Width = 16
        Me.CB2.ButtonsRight.Add(EditorButton1)
        Me.CB2.Location = New System.Drawing.Point(24, 344)
        Me.CB2.MaxLength = 200
        Me.CB2.Name = "CB2"
        Me.CB2.Size = New System.Drawing.Size(408, 21)
        Me.CB2.TabIndex = 32
        Me.CB2.Tag = "3"
        '
        'frmMdatacopy
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(458, 475)
        Me.Controls.Add(Me.CB2)
        Me.Controls.Add(Me.tvwMnu)
        Me.Controls.Add(Me.LN2)
        Me.Controls.Add(Me.L2)
        Me.Controls.Add(Me.CB1)
        Me.Controls.Add(Me.L1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GHead)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMdatacopy"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "界面复制"
        Me.GHead.ResumeLayout(False)
        CType(Me.CB2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
