Option Strict Off
Option Explicit On

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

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

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    Friend WithEvents conMnu As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuSetup As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSytem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetup4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetup5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetup1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetup2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetup3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetup6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClose As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem29 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem30 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSytem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSytem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem33 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRun As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRun1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRun2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRun7 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRun8 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRun9 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRun10 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRun12 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAtt As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAtt1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAtt2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAtt4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAtt5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAtt3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMax As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditFen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCJS As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.conMnu = New System.Windows.Forms.ContextMenu
        Me.mnuCJS = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuSetup = New System.Windows.Forms.MenuItem
        Me.mnuSetup1 = New System.Windows.Forms.MenuItem
        Me.mnuSetup2 = New System.Windows.Forms.MenuItem
        Me.mnuSetup3 = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.mnuSetup5 = New System.Windows.Forms.MenuItem
        Me.mnuSetup4 = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.mnuSetup6 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuRun = New System.Windows.Forms.MenuItem
        Me.mnuRun1 = New System.Windows.Forms.MenuItem
        Me.MenuItem33 = New System.Windows.Forms.MenuItem
        Me.mnuRun2 = New System.Windows.Forms.MenuItem
        Me.MenuItem21 = New System.Windows.Forms.MenuItem
        Me.mnuRun7 = New System.Windows.Forms.MenuItem
        Me.mnuEditFen = New System.Windows.Forms.MenuItem
        Me.mnuRun8 = New System.Windows.Forms.MenuItem
        Me.MenuItem19 = New System.Windows.Forms.MenuItem
        Me.mnuRun9 = New System.Windows.Forms.MenuItem
        Me.mnuRun10 = New System.Windows.Forms.MenuItem
        Me.MenuItem18 = New System.Windows.Forms.MenuItem
        Me.mnuRun12 = New System.Windows.Forms.MenuItem
        Me.mnuAtt = New System.Windows.Forms.MenuItem
        Me.mnuAtt1 = New System.Windows.Forms.MenuItem
        Me.mnuAtt2 = New System.Windows.Forms.MenuItem
        Me.MenuItem29 = New System.Windows.Forms.MenuItem
        Me.mnuAtt4 = New System.Windows.Forms.MenuItem
        Me.mnuAtt3 = New System.Windows.Forms.MenuItem
        Me.MenuItem30 = New System.Windows.Forms.MenuItem
        Me.mnuAtt5 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mnuSytem = New System.Windows.Forms.MenuItem
        Me.mnuSytem1 = New System.Windows.Forms.MenuItem
        Me.mnuSytem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuMax = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuClose = New System.Windows.Forms.MenuItem
        '
        'conMnu
        '
        Me.conMnu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCJS, Me.MenuItem3, Me.mnuSetup, Me.MenuItem2, Me.mnuRun, Me.mnuAtt, Me.MenuItem5, Me.mnuSytem, Me.MenuItem4, Me.mnuMax, Me.mnuHelp, Me.mnuAbout, Me.MenuItem1, Me.mnuClose})
        '
        'mnuCJS
        '
        Me.mnuCJS.Index = 0
        Me.mnuCJS.Text = "活动生成向导"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "-"
        '
        'mnuSetup
        '
        Me.mnuSetup.Index = 2
        Me.mnuSetup.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSetup1, Me.mnuSetup2, Me.mnuSetup3, Me.MenuItem12, Me.mnuSetup5, Me.mnuSetup4, Me.MenuItem11, Me.mnuSetup6})
        Me.mnuSetup.Text = "基础管理"
        '
        'mnuSetup1
        '
        Me.mnuSetup1.Index = 0
        Me.mnuSetup1.Text = "基础设置"
        '
        'mnuSetup2
        '
        Me.mnuSetup2.Index = 1
        Me.mnuSetup2.Text = "活动项目"
        '
        'mnuSetup3
        '
        Me.mnuSetup3.Index = 2
        Me.mnuSetup3.Text = "题库设置"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 3
        Me.MenuItem12.Text = "-"
        '
        'mnuSetup5
        '
        Me.mnuSetup5.Index = 4
        Me.mnuSetup5.Text = "抽奖名单管理"
        '
        'mnuSetup4
        '
        Me.mnuSetup4.Index = 5
        Me.mnuSetup4.Text = "选手/评委设置"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 6
        Me.MenuItem11.Text = "-"
        '
        'mnuSetup6
        '
        Me.mnuSetup6.Index = 7
        Me.mnuSetup6.Text = "界面设计"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 3
        Me.MenuItem2.Text = "-"
        '
        'mnuRun
        '
        Me.mnuRun.Index = 4
        Me.mnuRun.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRun1, Me.MenuItem33, Me.mnuRun2, Me.MenuItem21, Me.mnuRun7, Me.mnuEditFen, Me.mnuRun8, Me.MenuItem19, Me.mnuRun9, Me.mnuRun10, Me.MenuItem18, Me.mnuRun12})
        Me.mnuRun.MergeOrder = 7
        Me.mnuRun.Text = "活动管理"
        '
        'mnuRun1
        '
        Me.mnuRun1.Index = 0
        Me.mnuRun1.Text = "活动开始"
        '
        'MenuItem33
        '
        Me.MenuItem33.Index = 1
        Me.MenuItem33.Text = "-"
        '
        'mnuRun2
        '
        Me.mnuRun2.Index = 2
        Me.mnuRun2.Text = "活动项目"
        '
        'MenuItem21
        '
        Me.MenuItem21.Index = 3
        Me.MenuItem21.Text = "-"
        '
        'mnuRun7
        '
        Me.mnuRun7.Index = 4
        Me.mnuRun7.Text = "分数处理"
        '
        'mnuEditFen
        '
        Me.mnuEditFen.Index = 5
        Me.mnuEditFen.Text = "分数修改"
        '
        'mnuRun8
        '
        Me.mnuRun8.Index = 6
        Me.mnuRun8.Text = "分数查询"
        '
        'MenuItem19
        '
        Me.MenuItem19.Index = 7
        Me.MenuItem19.Text = "-"
        '
        'mnuRun9
        '
        Me.mnuRun9.Index = 8
        Me.mnuRun9.Text = "成绩公布板"
        '
        'mnuRun10
        '
        Me.mnuRun10.Index = 9
        Me.mnuRun10.Text = "成绩排行榜"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 10
        Me.MenuItem18.Text = "-"
        '
        'mnuRun12
        '
        Me.mnuRun12.Index = 11
        Me.mnuRun12.Text = "活动结束"
        '
        'mnuAtt
        '
        Me.mnuAtt.Index = 5
        Me.mnuAtt.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAtt1, Me.mnuAtt2, Me.MenuItem29, Me.mnuAtt4, Me.mnuAtt3, Me.MenuItem30, Me.mnuAtt5})
        Me.mnuAtt.MergeOrder = 8
        Me.mnuAtt.Text = "铺助活动"
        '
        'mnuAtt1
        '
        Me.mnuAtt1.Index = 0
        Me.mnuAtt1.Text = "中途休息"
        '
        'mnuAtt2
        '
        Me.mnuAtt2.Index = 1
        Me.mnuAtt2.Text = "广告宣传"
        '
        'MenuItem29
        '
        Me.MenuItem29.Index = 2
        Me.MenuItem29.Text = "-"
        '
        'mnuAtt4
        '
        Me.mnuAtt4.Index = 3
        Me.mnuAtt4.Text = "颁奖典礼"
        '
        'mnuAtt3
        '
        Me.mnuAtt3.Index = 4
        Me.mnuAtt3.Text = "娱乐节目"
        '
        'MenuItem30
        '
        Me.MenuItem30.Index = 5
        Me.MenuItem30.Text = "-"
        '
        'mnuAtt5
        '
        Me.mnuAtt5.Index = 6
        Me.mnuAtt5.Text = "其他项目"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 6
        Me.MenuItem5.Text = "-"
        '
        'mnuSytem
        '
        Me.mnuSytem.Index = 7
        Me.mnuSytem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSytem1, Me.mnuSytem2})
        Me.mnuSytem.MergeOrder = 9
        Me.mnuSytem.Text = "系统管理"
        '
        'mnuSytem1
        '
        Me.mnuSytem1.Index = 0
        Me.mnuSytem1.Text = "系统初始化"
        '
        'mnuSytem2
        '
        Me.mnuSytem2.Index = 1
        Me.mnuSytem2.Text = "活动初始化"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 8
        Me.MenuItem4.Text = "-"
        '
        'mnuMax
        '
        Me.mnuMax.Checked = True
        Me.mnuMax.Index = 9
        Me.mnuMax.Text = "屏幕最大化"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 10
        Me.mnuHelp.MergeOrder = 5
        Me.mnuHelp.Shortcut = System.Windows.Forms.Shortcut.F1
        Me.mnuHelp.Text = "帮助文档"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 11
        Me.mnuAbout.MergeOrder = 6
        Me.mnuAbout.Text = "关于本系统"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 12
        Me.MenuItem1.Text = "-"
        '
        'mnuClose
        '
        Me.mnuClose.Index = 13
        Me.mnuClose.Text = "退出(&X)"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.Navy
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(1024, 740)
        Me.ContextMenu = Me.conMnu
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "GalneLor"

    End Sub

End Class
