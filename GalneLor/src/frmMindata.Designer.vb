Option Strict Off
Option Explicit On
Partial Class frmMindata
#Region "Windows 窗体设计器生成的代码 "
	Inherits System.Windows.Forms.Form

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
	
	'Windows 窗体设计器所必需的
	Public Shared mTableName As String
	Private components As System.ComponentModel.IContainer
	Friend WithEvents GHead As System.Windows.Forms.GroupBox
	Friend WithEvents imgHead As System.Windows.Forms.Label
	Friend WithEvents Lh2 As System.Windows.Forms.Label
	Friend WithEvents Lh1 As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents TF1 As Infragistics.Win.UltraWinEditors.UltraTextEditor
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents lstSelect As System.Windows.Forms.ListBox
	Friend WithEvents bt1 As System.Windows.Forms.Button
	Friend WithEvents bt2 As System.Windows.Forms.Button
	Friend WithEvents bt3 As System.Windows.Forms.Button
	Friend WithEvents bt4 As System.Windows.Forms.Button
	Friend WithEvents lst1 As System.Windows.Forms.ListBox
	Friend WithEvents cboTable As System.Windows.Forms.ComboBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents PB As System.Windows.Forms.ProgressBar
	'注意:以下过程是 Windows 窗体设计器所必需的
	'可以使用 Windows 窗体设计器修改它。
	'不要使用代码编辑器修改它。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMindata))
		Dim EditorButton1 As Infragistics.Win.UltraWinEditors.EditorButton = New Infragistics.Win.UltraWinEditors.EditorButton
		Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Me.GHead = New System.Windows.Forms.GroupBox
		Me.imgHead = New System.Windows.Forms.Label
		Me.Lh2 = New System.Windows.Forms.Label
		Me.Lh1 = New System.Windows.Forms.Label
		Me.cmdOK = New System.Windows.Forms.Button
		Me.cmdClose = New System.Windows.Forms.Button
		Me.TF1 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
		Me.Label2 = New System.Windows.Forms.Label
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.bt2 = New System.Windows.Forms.Button
		Me.bt3 = New System.Windows.Forms.Button
		Me.bt4 = New System.Windows.Forms.Button
		Me.lstSelect = New System.Windows.Forms.ListBox
		Me.lst1 = New System.Windows.Forms.ListBox
		Me.bt1 = New System.Windows.Forms.Button
		Me.cboTable = New System.Windows.Forms.ComboBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.PB = New System.Windows.Forms.ProgressBar
		Me.GHead.SuspendLayout()
		CType(Me.TF1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		'
		'GHead
		'
		Me.GHead.BackColor = System.Drawing.Color.White
		Me.GHead.Controls.Add(Me.imgHead)
		Me.GHead.Controls.Add(Me.Lh2)
		Me.GHead.Controls.Add(Me.Lh1)
		Me.GHead.Location = New System.Drawing.Point(- 1, - 10)
		Me.GHead.Name = "GHead"
		Me.GHead.Size = New System.Drawing.Size(481, 74)
		Me.GHead.TabIndex = 21
		Me.GHead.TabStop = False
		'
		'imgHead
		'
		Me.imgHead.Image = CType(resources.GetObject("imgHead.Image"), System.Drawing.Image)
		Me.imgHead.Location = New System.Drawing.Point(384, 24)
		Me.imgHead.Name = "imgHead"
		Me.imgHead.Size = New System.Drawing.Size(48, 40)
		Me.imgHead.TabIndex = 3
		'
		'Lh2
		'
		Me.Lh2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.Lh2.Location = New System.Drawing.Point(24, 38)
		Me.Lh2.Name = "Lh2"
		Me.Lh2.Size = New System.Drawing.Size(328, 32)
		Me.Lh2.TabIndex = 2
		Me.Lh2.Text = "可选择部分字段导入，但要注意被忽略的字段是否可空，一般建议全选。"
		'
		'Lh1
		'
		Me.Lh1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.Lh1.Location = New System.Drawing.Point(16, 20)
		Me.Lh1.Name = "Lh1"
		Me.Lh1.Size = New System.Drawing.Size(128, 16)
		Me.Lh1.TabIndex = 1
		Me.Lh1.Text = "导入说明"
		'
		'cmdOK
		'
		Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdOK.Location = New System.Drawing.Point(248, 376)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.Size = New System.Drawing.Size(80, 22)
		Me.cmdOK.TabIndex = 3
		Me.cmdOK.Text = "确定(&O)"
		'
		'cmdClose
		'
		Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdClose.Location = New System.Drawing.Point(336, 376)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.Size = New System.Drawing.Size(80, 22)
		Me.cmdClose.TabIndex = 4
		Me.cmdClose.Text = "关闭(&C)"
		'
		'TF1
		'
		Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
		Appearance1.ImageHAlign = Infragistics.Win.HAlign.Center
		EditorButton1.Appearance = Appearance1
		Me.TF1.ButtonsRight.Add(EditorButton1)
		Me.TF1.Location = New System.Drawing.Point(80, 104)
		Me.TF1.MaxLength = 1000
		Me.TF1.Name = "TF1"
		Me.TF1.Size = New System.Drawing.Size(344, 21)
		Me.TF1.TabIndex = 0
		Me.TF1.Tag = ""
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(8, 104)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(66, 17)
		Me.Label2.TabIndex = 67
		Me.Label2.Text = "EXCEL文件:"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.bt2)
		Me.GroupBox1.Controls.Add(Me.bt3)
		Me.GroupBox1.Controls.Add(Me.bt4)
		Me.GroupBox1.Controls.Add(Me.lstSelect)
		Me.GroupBox1.Controls.Add(Me.lst1)
		Me.GroupBox1.Controls.Add(Me.bt1)
		Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.GroupBox1.Location = New System.Drawing.Point(16, 136)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(408, 200)
		Me.GroupBox1.TabIndex = 122
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "选择导入字段"
		'
		'bt2
		'
		Me.bt2.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.bt2.Location = New System.Drawing.Point(192, 64)
		Me.bt2.Name = "bt2"
		Me.bt2.Size = New System.Drawing.Size(32, 32)
		Me.bt2.TabIndex = 4
		Me.bt2.Text = ">"
		'
		'bt3
		'
		Me.bt3.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.bt3.Location = New System.Drawing.Point(192, 104)
		Me.bt3.Name = "bt3"
		Me.bt3.Size = New System.Drawing.Size(32, 32)
		Me.bt3.TabIndex = 5
		Me.bt3.Text = "<"
		'
		'bt4
		'
		Me.bt4.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.bt4.Location = New System.Drawing.Point(192, 136)
		Me.bt4.Name = "bt4"
		Me.bt4.Size = New System.Drawing.Size(32, 32)
		Me.bt4.TabIndex = 6
		Me.bt4.Text = "<<"
		'
		'lstSelect
		'
		Me.lstSelect.ItemHeight = 12
		Me.lstSelect.Location = New System.Drawing.Point(240, 24)
		Me.lstSelect.Name = "lstSelect"
		Me.lstSelect.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
		Me.lstSelect.Size = New System.Drawing.Size(152, 160)
		Me.lstSelect.TabIndex = 7
		'
		'lst1
		'
		Me.lst1.ItemHeight = 12
		Me.lst1.Location = New System.Drawing.Point(24, 24)
		Me.lst1.Name = "lst1"
		Me.lst1.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
		Me.lst1.Size = New System.Drawing.Size(152, 160)
		Me.lst1.TabIndex = 2
		'
		'bt1
		'
		Me.bt1.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.bt1.Location = New System.Drawing.Point(192, 32)
		Me.bt1.Name = "bt1"
		Me.bt1.Size = New System.Drawing.Size(32, 32)
		Me.bt1.TabIndex = 3
		Me.bt1.Text = ">>"
		'
		'cboTable
		'
		Me.cboTable.Location = New System.Drawing.Point(80, 80)
		Me.cboTable.Name = "cboTable"
		Me.cboTable.Size = New System.Drawing.Size(344, 20)
		Me.cboTable.TabIndex = 123
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(8, 80)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(60, 17)
		Me.Label1.TabIndex = 124
		Me.Label1.Text = "导入目标:"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'PB
		'
		Me.PB.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.PB.Location = New System.Drawing.Point(16, 344)
		Me.PB.Name = "PB"
		Me.PB.Size = New System.Drawing.Size(408, 16)
		Me.PB.TabIndex = 125
		'
		'frmMindata
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
		Me.ClientSize = New System.Drawing.Size(442, 415)
		Me.Controls.Add(Me.PB)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.cboTable)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.TF1)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.cmdClose)
		Me.Controls.Add(Me.GHead)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmMindata"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "数据导入"
		Me.GHead.ResumeLayout(False)
		CType(Me.TF1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
