Partial Class frmMcj
	Inherits System.Windows.Forms.Form
#Region " Windows 窗体设计器生成的代码 "

	'窗体重写 Dispose，以清理组件列表。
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

	'注意:以下过程是 Windows 窗体设计器所必需的
	'可以使用 Windows 窗体设计器修改它。  不要使用代码编辑器修改它。
	Friend WithEvents cmdSave As System.Windows.Forms.Button
	Friend WithEvents cmdAdd As System.Windows.Forms.Button
	Friend WithEvents cmdClose As System.Windows.Forms.Button
	Friend WithEvents cmdDelete As System.Windows.Forms.Button
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents imgTree As System.Windows.Forms.ImageList
	Friend WithEvents lblHead As System.Windows.Forms.Label
	Friend WithEvents Grid1 As FlexCell.Grid
	Friend WithEvents conMnu As System.Windows.Forms.ContextMenu
	Friend WithEvents mnuOut As System.Windows.Forms.MenuItem
	Friend WithEvents mnuOut1 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuOut2 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuP1 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuP2 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuP3 As System.Windows.Forms.MenuItem
	Friend WithEvents tvwMnu As System.Windows.Forms.TreeView
	Friend WithEvents btINdata As System.Windows.Forms.Button
	Friend WithEvents btZX As System.Windows.Forms.Button
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMcj))
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.imgTree = New System.Windows.Forms.ImageList(Me.components)
        Me.lblHead = New System.Windows.Forms.Label()
        Me.Grid1 = New FlexCell.Grid()
        Me.conMnu = New System.Windows.Forms.ContextMenu()
        Me.mnuOut = New System.Windows.Forms.MenuItem()
        Me.mnuOut1 = New System.Windows.Forms.MenuItem()
        Me.mnuOut2 = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.mnuP1 = New System.Windows.Forms.MenuItem()
        Me.mnuP2 = New System.Windows.Forms.MenuItem()
        Me.mnuP3 = New System.Windows.Forms.MenuItem()
        Me.tvwMnu = New System.Windows.Forms.TreeView()
        Me.btINdata = New System.Windows.Forms.Button()
        Me.btZX = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSave.Location = New System.Drawing.Point(472, 416)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(88, 24)
        Me.cmdSave.TabIndex = 4
        Me.cmdSave.Text = "保存(&S)"
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAdd.Location = New System.Drawing.Point(280, 416)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(88, 24)
        Me.cmdAdd.TabIndex = 2
        Me.cmdAdd.Text = "添加(&A)"
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(568, 416)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(88, 24)
        Me.cmdClose.TabIndex = 5
        Me.cmdClose.Text = "关闭(&C)"
        '
        'cmdDelete
        '
        Me.cmdDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDelete.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdDelete.Location = New System.Drawing.Point(376, 416)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(88, 24)
        Me.cmdDelete.TabIndex = 3
        Me.cmdDelete.Text = "删除(&D)"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Location = New System.Drawing.Point(-8, 394)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(686, 8)
        Me.GroupBox1.TabIndex = 22
        Me.GroupBox1.TabStop = False
        '
        'imgTree
        '
        Me.imgTree.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgTree.ImageStream = CType(resources.GetObject("imgTree.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgTree.TransparentColor = System.Drawing.Color.Transparent
        '
        'lblHead
        '
        Me.lblHead.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHead.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblHead.ForeColor = System.Drawing.Color.White
        Me.lblHead.Location = New System.Drawing.Point(184, 8)
        Me.lblHead.Name = "lblHead"
        Me.lblHead.Size = New System.Drawing.Size(480, 24)
        Me.lblHead.TabIndex = 25
        Me.lblHead.Text = "全部名单"
        Me.lblHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Grid1
        '
        Me.Grid1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid1.CheckedImage = CType(resources.GetObject("Grid1.CheckedImage"), System.Drawing.Bitmap)
        Me.Grid1.DefaultFont = New System.Drawing.Font("宋体", 9.0!)
        Me.Grid1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Grid1.Location = New System.Drawing.Point(184, 40)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.Size = New System.Drawing.Size(480, 352)
        Me.Grid1.TabIndex = 1
        Me.Grid1.UncheckedImage = CType(resources.GetObject("Grid1.UncheckedImage"), System.Drawing.Bitmap)
        '
        'conMnu
        '
        Me.conMnu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOut, Me.MenuItem2, Me.mnuP1, Me.mnuP2, Me.mnuP3})
        '
        'mnuOut
        '
        Me.mnuOut.Index = 0
        Me.mnuOut.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOut1, Me.mnuOut2})
        Me.mnuOut.Text = "数据导出"
        '
        'mnuOut1
        '
        Me.mnuOut1.Index = 0
        Me.mnuOut1.Text = "导出成EXCEL文件"
        '
        'mnuOut2
        '
        Me.mnuOut2.Index = 1
        Me.mnuOut2.MergeOrder = 1
        Me.mnuOut2.Text = "导出成HTML文件"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "-"
        '
        'mnuP1
        '
        Me.mnuP1.Index = 2
        Me.mnuP1.MergeOrder = 2
        Me.mnuP1.Shortcut = System.Windows.Forms.Shortcut.CtrlU
        Me.mnuP1.Text = "页面设置"
        '
        'mnuP2
        '
        Me.mnuP2.Index = 3
        Me.mnuP2.MergeOrder = 3
        Me.mnuP2.Shortcut = System.Windows.Forms.Shortcut.CtrlV
        Me.mnuP2.Text = "打印预览"
        '
        'mnuP3
        '
        Me.mnuP3.Index = 4
        Me.mnuP3.MergeOrder = 4
        Me.mnuP3.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.mnuP3.Text = "打印(&P)..."
        '
        'tvwMnu
        '
        Me.tvwMnu.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tvwMnu.ImageList = Me.imgTree
        Me.tvwMnu.Location = New System.Drawing.Point(8, 8)
        Me.tvwMnu.Name = "tvwMnu"
        Me.tvwMnu.SelectedImageIndex = 1
        Me.tvwMnu.Size = New System.Drawing.Size(168, 384)
        Me.tvwMnu.TabIndex = 26
        '
        'btINdata
        '
        Me.btINdata.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btINdata.BackColor = System.Drawing.SystemColors.Control
        Me.btINdata.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btINdata.Location = New System.Drawing.Point(16, 416)
        Me.btINdata.Name = "btINdata"
        Me.btINdata.Size = New System.Drawing.Size(96, 24)
        Me.btINdata.TabIndex = 35
        Me.btINdata.Text = "批量导入"
        '
        'btZX
        '
        Me.btZX.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btZX.BackColor = System.Drawing.SystemColors.Control
        Me.btZX.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btZX.Location = New System.Drawing.Point(120, 416)
        Me.btZX.Name = "btZX"
        Me.btZX.Size = New System.Drawing.Size(96, 24)
        Me.btZX.TabIndex = 36
        Me.btZX.Text = "捐献此奖"
        '
        'frmMcj
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(672, 461)
        Me.ContextMenu = Me.conMnu
        Me.Controls.Add(Me.btZX)
        Me.Controls.Add(Me.btINdata)
        Me.Controls.Add(Me.tvwMnu)
        Me.Controls.Add(Me.Grid1)
        Me.Controls.Add(Me.lblHead)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdDelete)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMcj"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "抽奖名单"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
