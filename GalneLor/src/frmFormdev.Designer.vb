Partial Class frmFormdev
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

    Friend WithEvents TabItem4 As DevComponents.DotNetBar.TabItem
    Friend WithEvents sp3 As DevComponents.DotNetBar.ExpandableSplitter
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents tb2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents conMnuEdit As System.Windows.Forms.ContextMenu
    Friend WithEvents mnu11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents tb9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents sp1 As DevComponents.DotNetBar.ExpandableSplitter
    Friend WithEvents mnuCBack As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFull As System.Windows.Forms.MenuItem
    Friend WithEvents Tableft As DevComponents.DotNetBar.TabControl
    Friend WithEvents mnudsave As System.Windows.Forms.MenuItem
    Friend WithEvents tb8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuddelete As System.Windows.Forms.MenuItem
    Friend WithEvents mnuF2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnudedit As System.Windows.Forms.MenuItem
    Friend WithEvents mnu12 As System.Windows.Forms.MenuItem
    Friend WithEvents mnu13 As System.Windows.Forms.MenuItem
    Friend WithEvents Grid1 As FlexCell.Grid
    Friend WithEvents TabItem1 As DevComponents.DotNetBar.TabItem
    Friend WithEvents PForm As System.Windows.Forms.Panel
    Friend WithEvents TabControlPanel1 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuF1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents TabItem2 As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel2 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents mnuRename As System.Windows.Forms.MenuItem
    Friend WithEvents TabItem3 As DevComponents.DotNetBar.TabItem
    Friend WithEvents SBar As DevComponents.DotNetBar.SideBar
    Friend WithEvents Grid2 As FlexCell.Grid
    Friend WithEvents conMnu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents tb7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClose As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Public WithEvents tvwMnu As System.Windows.Forms.TreeView
    Friend WithEvents imgTree As System.Windows.Forms.ImageList
    Friend WithEvents tb3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents imgToolbar As System.Windows.Forms.ImageList
    Friend WithEvents mnuPase As System.Windows.Forms.MenuItem
    Friend WithEvents tbMain As System.Windows.Forms.ToolBar
    Friend WithEvents tb4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents conMnu As System.Windows.Forms.ContextMenu
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents bt1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Pbg As System.Windows.Forms.Panel
    Friend WithEvents tb1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuCopy As System.Windows.Forms.MenuItem
    Friend WithEvents tb0 As System.Windows.Forms.ToolBarButton
    Friend WithEvents sp2 As DevComponents.DotNetBar.ExpandableSplitter
    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它的
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmFormdev))
        Me.tvwMnu = New System.Windows.Forms.TreeView
        Me.conMnuEdit = New System.Windows.Forms.ContextMenu
        Me.mnu11 = New System.Windows.Forms.MenuItem
        Me.mnu12 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.mnu13 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.mnuRename = New System.Windows.Forms.MenuItem
        Me.imgTree = New System.Windows.Forms.ImageList(Me.components)
        Me.PForm = New System.Windows.Forms.Panel
        Me.SBar = New DevComponents.DotNetBar.SideBar
        Me.Grid1 = New FlexCell.Grid
        Me.Tableft = New DevComponents.DotNetBar.TabControl
        Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel
        Me.TabItem1 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel
        Me.TabItem2 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabItem3 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabItem4 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.sp1 = New DevComponents.DotNetBar.ExpandableSplitter
        Me.bt1 = New DevComponents.DotNetBar.ButtonItem
        Me.sp3 = New DevComponents.DotNetBar.ExpandableSplitter
        Me.imgToolbar = New System.Windows.Forms.ImageList(Me.components)
        Me.tbMain = New System.Windows.Forms.ToolBar
        Me.tb0 = New System.Windows.Forms.ToolBarButton
        Me.tb1 = New System.Windows.Forms.ToolBarButton
        Me.tb2 = New System.Windows.Forms.ToolBarButton
        Me.conMnu1 = New System.Windows.Forms.ContextMenu
        Me.mnuF1 = New System.Windows.Forms.MenuItem
        Me.mnuF2 = New System.Windows.Forms.MenuItem
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.tb4 = New System.Windows.Forms.ToolBarButton
        Me.tb3 = New System.Windows.Forms.ToolBarButton
        Me.tb7 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.tb8 = New System.Windows.Forms.ToolBarButton
        Me.tb9 = New System.Windows.Forms.ToolBarButton
        Me.Grid2 = New FlexCell.Grid
        Me.Pbg = New System.Windows.Forms.Panel
        Me.sp2 = New DevComponents.DotNetBar.ExpandableSplitter
        Me.conMnu = New System.Windows.Forms.ContextMenu
        Me.mnuCopy = New System.Windows.Forms.MenuItem
        Me.mnuPase = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnudedit = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuddelete = New System.Windows.Forms.MenuItem
        Me.mnudsave = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuFull = New System.Windows.Forms.MenuItem
        Me.mnuCBack = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuClose = New System.Windows.Forms.MenuItem
        CType(Me.Tableft, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tableft.SuspendLayout()
        Me.TabControlPanel1.SuspendLayout()
        Me.TabControlPanel2.SuspendLayout()
        Me.Pbg.SuspendLayout()
        Me.SuspendLayout()
        '
        'tvwMnu
        '
        Me.tvwMnu.BackColor = System.Drawing.SystemColors.Control
        Me.tvwMnu.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tvwMnu.ContextMenu = Me.conMnuEdit
        Me.tvwMnu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvwMnu.ImageList = Me.imgTree
        Me.tvwMnu.Location = New System.Drawing.Point(1, 1)
        Me.tvwMnu.Name = "tvwMnu"
        Me.tvwMnu.SelectedImageIndex = 1
        Me.tvwMnu.Size = New System.Drawing.Size(137, 412)
        Me.tvwMnu.TabIndex = 1
        '
        'conMnuEdit
        '
        Me.conMnuEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnu11, Me.mnu12, Me.MenuItem7, Me.mnu13, Me.MenuItem8, Me.mnuRename})
        '
        'mnu11
        '
        Me.mnu11.Index = 0
        Me.mnu11.MergeOrder = 1
        Me.mnu11.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        Me.mnu11.Text = "添加界面(&A)"
        '
        'mnu12
        '
        Me.mnu12.Index = 1
        Me.mnu12.MergeOrder = 2
        Me.mnu12.Shortcut = System.Windows.Forms.Shortcut.CtrlD
        Me.mnu12.Text = "删除界面(&D)"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 2
        Me.MenuItem7.Text = "-"
        '
        'mnu13
        '
        Me.mnu13.Index = 3
        Me.mnu13.MergeOrder = 3
        Me.mnu13.Text = "界面属性(&R)"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 4
        Me.MenuItem8.Text = "-"
        '
        'mnuRename
        '
        Me.mnuRename.Index = 5
        Me.mnuRename.MergeOrder = 4
        Me.mnuRename.Shortcut = System.Windows.Forms.Shortcut.CtrlR
        Me.mnuRename.Text = "重命名界面"
        '
        'imgTree
        '
        Me.imgTree.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgTree.ImageStream = CType(resources.GetObject("imgTree.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgTree.TransparentColor = System.Drawing.Color.Transparent
        '
        'PForm
        '
        Me.PForm.AutoScroll = True
        Me.PForm.BackColor = System.Drawing.Color.White
        Me.PForm.ContextMenu = Me.conMnu
        Me.PForm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PForm.Location = New System.Drawing.Point(0, 124)
        Me.PForm.Name = "PForm"
        Me.PForm.Size = New System.Drawing.Size(372, 290)
        Me.PForm.TabIndex = 2
        '
        'SBar
        '
        Me.SBar.AccessibleRole = System.Windows.Forms.AccessibleRole.ToolBar
        Me.SBar.BackColor = System.Drawing.SystemColors.Control
        Me.SBar.BorderStyle = CType(0, DevComponents.DotNetBar.eBorderType)
        Me.SBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SBar.ExpandedPanel = Nothing
        Me.SBar.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(134, Byte))
        Me.SBar.Images = Me.imgTree
        Me.SBar.Location = New System.Drawing.Point(1, 1)
        Me.SBar.Name = "SBar"
        Me.SBar.Size = New System.Drawing.Size(137, 412)
        Me.SBar.TabIndex = 107
        Me.SBar.Text = "SideBar1"
        '
        'Grid1
        '
        Me.Grid1.BackColorBkg = System.Drawing.Color.White
        Me.Grid1.BorderColor = System.Drawing.SystemColors.Control
        Me.Grid1.BorderStyle = CType(3, FlexCell.Grid.BorderStyleEnum)
        Me.Grid1.CellBorderColorFixed = System.Drawing.SystemColors.AppWorkspace
        Me.Grid1.CheckedImage = CType(resources.GetObject("Grid1.CheckedImage"), System.Drawing.Bitmap)
        Me.Grid1.DateFormat = CType(0, FlexCell.Grid.DateFormatEnum)
        Me.Grid1.DefaultFont = New System.Drawing.Font("宋体", 9.0!)
        Me.Grid1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Grid1.ExtendLastCol = True
        Me.Grid1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Grid1.Location = New System.Drawing.Point(548, 55)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.Rows = 1
        Me.Grid1.Size = New System.Drawing.Size(180, 414)
        Me.Grid1.TabIndex = 3
        Me.Grid1.UncheckedImage = CType(resources.GetObject("Grid1.UncheckedImage"), System.Drawing.Bitmap)
        '
        'Tableft
        '
        Me.Tableft.CanReorderTabs = True
        Me.Tableft.Controls.Add(Me.TabControlPanel1)
        Me.Tableft.Controls.Add(Me.TabControlPanel2)
        Me.Tableft.Dock = System.Windows.Forms.DockStyle.Left
        Me.Tableft.Location = New System.Drawing.Point(0, 55)
        Me.Tableft.Name = "Tableft"
        Me.Tableft.SelectedTabFont = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Tableft.SelectedTabIndex = 0
        Me.Tableft.Size = New System.Drawing.Size(168, 414)
        Me.Tableft.Style = CType(0, DevComponents.DotNetBar.eTabStripStyle)
        Me.Tableft.TabAlignment = CType(0, DevComponents.DotNetBar.eTabStripAlignment)
        Me.Tableft.TabIndex = 111
        Me.Tableft.TabLayoutType = CType(1, DevComponents.DotNetBar.eTabLayoutType)
        Me.Tableft.Tabs.Add(Me.TabItem1)
        Me.Tableft.Tabs.Add(Me.TabItem2)
        '
        'TabControlPanel1
        '
        Me.TabControlPanel1.AntiAlias = True
        Me.TabControlPanel1.Controls.Add(Me.tvwMnu)
        Me.TabControlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel1.DockPadding.All = 1
        Me.TabControlPanel1.Location = New System.Drawing.Point(29, 0)
        Me.TabControlPanel1.Name = "TabControlPanel1"
        Me.TabControlPanel1.Size = New System.Drawing.Size(139, 414)
        Me.TabControlPanel1.Style.BackColor1.Color = System.Drawing.SystemColors.Control
        Me.TabControlPanel1.Style.Border = CType(1, DevComponents.DotNetBar.eBorderType)
        Me.TabControlPanel1.Style.BorderColor.Color = System.Drawing.SystemColors.ControlDark
        Me.TabControlPanel1.Style.BorderSide = CType(14, DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel1.TabIndex = 1
        Me.TabControlPanel1.TabItem = Me.TabItem1
        '
        'TabItem1
        '
        Me.TabItem1.AttachedControl = Me.TabControlPanel1
        Me.TabItem1.Name = "TabItem1"
        Me.TabItem1.Text = "界面清单"
        '
        'TabControlPanel2
        '
        Me.TabControlPanel2.AntiAlias = True
        Me.TabControlPanel2.Controls.Add(Me.SBar)
        Me.TabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel2.DockPadding.All = 1
        Me.TabControlPanel2.Location = New System.Drawing.Point(29, 0)
        Me.TabControlPanel2.Name = "TabControlPanel2"
        Me.TabControlPanel2.Size = New System.Drawing.Size(139, 414)
        Me.TabControlPanel2.Style.BackColor1.Color = System.Drawing.SystemColors.Control
        Me.TabControlPanel2.Style.Border = CType(1, DevComponents.DotNetBar.eBorderType)
        Me.TabControlPanel2.Style.BorderColor.Color = System.Drawing.SystemColors.ControlDark
        Me.TabControlPanel2.Style.BorderSide = CType(14, DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel2.TabIndex = 2
        Me.TabControlPanel2.TabItem = Me.TabItem2
        '
        'TabItem2
        '
        Me.TabItem2.AttachedControl = Me.TabControlPanel2
        Me.TabItem2.Name = "TabItem2"
        Me.TabItem2.Text = "界面元素"
        '
        'TabItem3
        '
        Me.TabItem3.Name = "TabItem3"
        Me.TabItem3.Text = "设计"
        '
        'TabItem4
        '
        Me.TabItem4.Name = "TabItem4"
        Me.TabItem4.Text = "预览"
        '
        'sp1
        '
        Me.sp1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.sp1.BackColor2 = System.Drawing.Color.Empty
        Me.sp1.BackColor2SchemePart = CType(54, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp1.BackColorSchemePart = CType(54, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp1.ExpandableControl = Me.Tableft
        Me.sp1.ExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(144, Byte), Integer), CType(CType(156, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.sp1.ExpandFillColorSchemePart = CType(30, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp1.ExpandLineColor = System.Drawing.SystemColors.Highlight
        Me.sp1.ExpandLineColorSchemePart = CType(32, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp1.GripDarkColor = System.Drawing.SystemColors.Highlight
        Me.sp1.GripDarkColorSchemePart = CType(32, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp1.GripLightColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.sp1.GripLightColorSchemePart = CType(37, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp1.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.sp1.HotBackColor2 = System.Drawing.Color.Empty
        Me.sp1.HotBackColor2SchemePart = CType(54, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp1.HotBackColorSchemePart = CType(15, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp1.HotExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(144, Byte), Integer), CType(CType(156, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.sp1.HotExpandFillColorSchemePart = CType(30, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp1.HotExpandLineColor = System.Drawing.SystemColors.Highlight
        Me.sp1.HotExpandLineColorSchemePart = CType(32, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp1.HotGripDarkColor = System.Drawing.SystemColors.Highlight
        Me.sp1.HotGripDarkColorSchemePart = CType(32, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp1.HotGripLightColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.sp1.HotGripLightColorSchemePart = CType(37, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp1.Location = New System.Drawing.Point(168, 55)
        Me.sp1.Name = "sp1"
        Me.sp1.Size = New System.Drawing.Size(4, 414)
        Me.sp1.Style = CType(1, DevComponents.DotNetBar.eSplitterStyle)
        Me.sp1.TabIndex = 113
        Me.sp1.TabStop = False
        '
        'bt1
        '
        Me.bt1.Checked = True
        Me.bt1.Image = CType(resources.GetObject("bt1.Image"), System.Drawing.Image)
        Me.bt1.Name = "bt1"
        Me.bt1.Tag = "1"
        Me.bt1.Tooltip = "分类显示"
        '
        'sp3
        '
        Me.sp3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.sp3.BackColor2 = System.Drawing.Color.Empty
        Me.sp3.BackColor2SchemePart = CType(54, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp3.BackColorSchemePart = CType(54, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp3.Dock = System.Windows.Forms.DockStyle.Right
        Me.sp3.ExpandableControl = Me.Grid1
        Me.sp3.ExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(144, Byte), Integer), CType(CType(156, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.sp3.ExpandFillColorSchemePart = CType(30, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp3.ExpandLineColor = System.Drawing.SystemColors.Highlight
        Me.sp3.ExpandLineColorSchemePart = CType(32, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp3.GripDarkColor = System.Drawing.SystemColors.Highlight
        Me.sp3.GripDarkColorSchemePart = CType(32, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp3.GripLightColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.sp3.GripLightColorSchemePart = CType(37, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp3.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.sp3.HotBackColor2 = System.Drawing.Color.Empty
        Me.sp3.HotBackColor2SchemePart = CType(54, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp3.HotBackColorSchemePart = CType(15, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp3.HotExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(144, Byte), Integer), CType(CType(156, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.sp3.HotExpandFillColorSchemePart = CType(30, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp3.HotExpandLineColor = System.Drawing.SystemColors.Highlight
        Me.sp3.HotExpandLineColorSchemePart = CType(32, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp3.HotGripDarkColor = System.Drawing.SystemColors.Highlight
        Me.sp3.HotGripDarkColorSchemePart = CType(32, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp3.HotGripLightColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.sp3.HotGripLightColorSchemePart = CType(37, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp3.Location = New System.Drawing.Point(544, 55)
        Me.sp3.Name = "sp3"
        Me.sp3.Size = New System.Drawing.Size(4, 414)
        Me.sp3.Style = CType(1, DevComponents.DotNetBar.eSplitterStyle)
        Me.sp3.TabIndex = 114
        Me.sp3.TabStop = False
        '
        'imgToolbar
        '
        Me.imgToolbar.ImageSize = New System.Drawing.Size(32, 32)
        Me.imgToolbar.ImageStream = CType(resources.GetObject("imgToolbar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgToolbar.TransparentColor = System.Drawing.Color.Transparent
        '
        'tbMain
        '
        Me.tbMain.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tbMain.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tb0, Me.tb1, Me.tb2, Me.ToolBarButton5, Me.tb4, Me.tb3, Me.tb7, Me.ToolBarButton1, Me.tb8, Me.tb9})
        Me.tbMain.ButtonSize = New System.Drawing.Size(60, 28)
        Me.tbMain.Divider = False
        Me.tbMain.DropDownArrows = True
        Me.tbMain.ImageList = Me.imgToolbar
        Me.tbMain.Location = New System.Drawing.Point(0, 0)
        Me.tbMain.Name = "tbMain"
        Me.tbMain.ShowToolTips = True
        Me.tbMain.Size = New System.Drawing.Size(728, 55)
        Me.tbMain.TabIndex = 0
        Me.tbMain.Wrappable = False
        '
        'tb0
        '
        Me.tb0.ImageIndex = 0
        Me.tb0.Text = "新建界面"
        Me.tb0.ToolTipText = "新建界面"
        '
        'tb1
        '
        Me.tb1.ImageIndex = 1
        Me.tb1.Text = "修改界面"
        Me.tb1.ToolTipText = "修改界面"
        '
        'tb2
        '
        Me.tb2.DropDownMenu = Me.conMnu1
        Me.tb2.ImageIndex = 2
        Me.tb2.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.tb2.Text = "删除"
        Me.tb2.ToolTipText = "删除"
        '
        'conMnu1
        '
        Me.conMnu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuF1, Me.mnuF2})
        '
        'mnuF1
        '
        Me.mnuF1.Index = 0
        Me.mnuF1.MergeOrder = 1
        Me.mnuF1.Text = "删除界面(&D)"
        '
        'mnuF2
        '
        Me.mnuF2.Index = 1
        Me.mnuF2.MergeOrder = 2
        Me.mnuF2.Text = "删除所选元素"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tb4
        '
        Me.tb4.ImageIndex = 3
        Me.tb4.Text = "复制"
        Me.tb4.ToolTipText = "复制界面方案"
        '
        'tb3
        '
        Me.tb3.Enabled = False
        Me.tb3.ImageIndex = 4
        Me.tb3.Text = "保存"
        Me.tb3.ToolTipText = "保存界面"
        '
        'tb7
        '
        Me.tb7.ImageIndex = 7
        Me.tb7.Text = "刷新"
        Me.tb7.ToolTipText = "刷新界面树"
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tb8
        '
        Me.tb8.ImageIndex = 5
        Me.tb8.Text = "帮助"
        Me.tb8.ToolTipText = "帮助文档"
        '
        'tb9
        '
        Me.tb9.ImageIndex = 6
        Me.tb9.Text = "退出"
        Me.tb9.ToolTipText = "退出"
        '
        'Grid2
        '
        Me.Grid2.BorderStyle = CType(3, FlexCell.Grid.BorderStyleEnum)
        Me.Grid2.CheckedImage = CType(resources.GetObject("Grid2.CheckedImage"), System.Drawing.Bitmap)
        Me.Grid2.DefaultFont = New System.Drawing.Font("宋体", 9.0!)
        Me.Grid2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Grid2.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Grid2.Location = New System.Drawing.Point(0, 0)
        Me.Grid2.Name = "Grid2"
        Me.Grid2.Size = New System.Drawing.Size(372, 120)
        Me.Grid2.TabIndex = 116
        Me.Grid2.UncheckedImage = CType(resources.GetObject("Grid2.UncheckedImage"), System.Drawing.Bitmap)
        '
        'Pbg
        '
        Me.Pbg.Controls.Add(Me.PForm)
        Me.Pbg.Controls.Add(Me.sp2)
        Me.Pbg.Controls.Add(Me.Grid2)
        Me.Pbg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Pbg.Location = New System.Drawing.Point(172, 55)
        Me.Pbg.Name = "Pbg"
        Me.Pbg.Size = New System.Drawing.Size(372, 414)
        Me.Pbg.TabIndex = 117
        '
        'sp2
        '
        Me.sp2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.sp2.BackColor2 = System.Drawing.Color.Empty
        Me.sp2.BackColor2SchemePart = CType(54, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp2.BackColorSchemePart = CType(54, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp2.Dock = System.Windows.Forms.DockStyle.Top
        Me.sp2.ExpandableControl = Me.Grid2
        Me.sp2.ExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(144, Byte), Integer), CType(CType(156, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.sp2.ExpandFillColorSchemePart = CType(30, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp2.ExpandLineColor = System.Drawing.SystemColors.Highlight
        Me.sp2.ExpandLineColorSchemePart = CType(32, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp2.GripDarkColor = System.Drawing.SystemColors.Highlight
        Me.sp2.GripDarkColorSchemePart = CType(32, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp2.GripLightColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.sp2.GripLightColorSchemePart = CType(37, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp2.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.sp2.HotBackColor2 = System.Drawing.Color.Empty
        Me.sp2.HotBackColor2SchemePart = CType(54, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp2.HotBackColorSchemePart = CType(15, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp2.HotExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(144, Byte), Integer), CType(CType(156, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.sp2.HotExpandFillColorSchemePart = CType(30, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp2.HotExpandLineColor = System.Drawing.SystemColors.Highlight
        Me.sp2.HotExpandLineColorSchemePart = CType(32, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp2.HotGripDarkColor = System.Drawing.SystemColors.Highlight
        Me.sp2.HotGripDarkColorSchemePart = CType(32, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp2.HotGripLightColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.sp2.HotGripLightColorSchemePart = CType(37, DevComponents.DotNetBar.eColorSchemePart)
        Me.sp2.Location = New System.Drawing.Point(0, 120)
        Me.sp2.Name = "sp2"
        Me.sp2.Size = New System.Drawing.Size(372, 4)
        Me.sp2.Style = CType(1, DevComponents.DotNetBar.eSplitterStyle)
        Me.sp2.TabIndex = 117
        Me.sp2.TabStop = False
        '
        'conMnu
        '
        Me.conMnu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCopy, Me.mnuPase, Me.MenuItem1, Me.mnudedit, Me.MenuItem2, Me.mnuddelete, Me.mnudsave, Me.MenuItem3, Me.mnuFull, Me.mnuCBack, Me.MenuItem4, Me.mnuClose})
        '
        'mnuCopy
        '
        Me.mnuCopy.Index = 0
        Me.mnuCopy.MergeOrder = 4
        Me.mnuCopy.Shortcut = System.Windows.Forms.Shortcut.CtrlC
        Me.mnuCopy.Text = "复制(&C)"
        '
        'mnuPase
        '
        Me.mnuPase.Enabled = False
        Me.mnuPase.Index = 1
        Me.mnuPase.MergeOrder = 5
        Me.mnuPase.Shortcut = System.Windows.Forms.Shortcut.CtrlV
        Me.mnuPase.Text = "粘贴(&P)"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 2
        Me.MenuItem1.Text = "-"
        '
        'mnudedit
        '
        Me.mnudedit.Index = 3
        Me.mnudedit.MergeOrder = 1
        Me.mnudedit.Text = "修改标签(&E)"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 4
        Me.MenuItem2.Text = "-"
        '
        'mnuddelete
        '
        Me.mnuddelete.Index = 5
        Me.mnuddelete.MergeOrder = 2
        Me.mnuddelete.Text = "删除界面元素(&D)"
        '
        'mnudsave
        '
        Me.mnudsave.Index = 6
        Me.mnudsave.MergeOrder = 3
        Me.mnudsave.Text = "保存界面方案(&S)"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 7
        Me.MenuItem3.Text = "-"
        '
        'mnuFull
        '
        Me.mnuFull.Index = 8
        Me.mnuFull.MergeOrder = 6
        Me.mnuFull.Text = "全屏设计"
        '
        'mnuCBack
        '
        Me.mnuCBack.Index = 9
        Me.mnuCBack.Text = "改变元素设计背景"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 10
        Me.MenuItem4.Text = "-"
        '
        'mnuClose
        '
        Me.mnuClose.Index = 11
        Me.mnuClose.MergeOrder = 7
        Me.mnuClose.Text = "关闭设计窗口(&X)"
        '
        'frmFormdev
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(728, 469)
        Me.Controls.Add(Me.Pbg)
        Me.Controls.Add(Me.sp3)
        Me.Controls.Add(Me.sp1)
        Me.Controls.Add(Me.Grid1)
        Me.Controls.Add(Me.Tableft)
        Me.Controls.Add(Me.tbMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmFormdev"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "界面设计"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.Tableft, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tableft.ResumeLayout(False)
        Me.TabControlPanel1.ResumeLayout(False)
        Me.TabControlPanel2.ResumeLayout(False)
        Me.Pbg.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
