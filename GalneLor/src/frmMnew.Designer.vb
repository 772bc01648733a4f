<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMnew
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents Lh2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PB As System.Windows.Forms.ProgressBar
    Friend WithEvents lstStau As System.Windows.Forms.ListBox
    Friend WithEvents C1 As System.Windows.Forms.CheckBox
    Friend WithEvents C2 As System.Windows.Forms.CheckBox
    Friend WithEvents CXM As System.Windows.Forms.CheckedListBox
    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMnew))
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.Lh2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PB = New System.Windows.Forms.ProgressBar()
        Me.lstStau = New System.Windows.Forms.ListBox()
        Me.C1 = New System.Windows.Forms.CheckBox()
        Me.C2 = New System.Windows.Forms.CheckBox()
        Me.CXM = New System.Windows.Forms.CheckedListBox()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(328, 272)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(80, 24)
        Me.cmdClose.TabIndex = 9
        Me.cmdClose.Text = "关闭(&C)"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(240, 272)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 24)
        Me.cmdOK.TabIndex = 8
        Me.cmdOK.Text = "确定(&O)"
        '
        'Lh2
        '
        Me.Lh2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Lh2.Location = New System.Drawing.Point(168, 16)
        Me.Lh2.Name = "Lh2"
        Me.Lh2.Size = New System.Drawing.Size(240, 32)
        Me.Lh2.TabIndex = 2
        Me.Lh2.Text = "初始化活动过程将会清空活动过程中产生的重要数据，不可恢复。"
        '
        'Label1
        '
        Me.Label1.Image = CType(resources.GetObject("Label1.Image"), System.Drawing.Image)
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(152, 256)
        Me.Label1.TabIndex = 31
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(0, 256)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(432, 2)
        Me.Label2.TabIndex = 32
        '
        'PB
        '
        Me.PB.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PB.Location = New System.Drawing.Point(168, 224)
        Me.PB.Name = "PB"
        Me.PB.Size = New System.Drawing.Size(248, 16)
        Me.PB.TabIndex = 34
        '
        'lstStau
        '
        Me.lstStau.ItemHeight = 12
        Me.lstStau.Location = New System.Drawing.Point(168, 144)
        Me.lstStau.Name = "lstStau"
        Me.lstStau.Size = New System.Drawing.Size(248, 76)
        Me.lstStau.TabIndex = 39
        '
        'C1
        '
        Me.C1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.C1.Location = New System.Drawing.Point(168, 120)
        Me.C1.Name = "C1"
        Me.C1.Size = New System.Drawing.Size(136, 24)
        Me.C1.TabIndex = 40
        Me.C1.Text = "初始化排号抽签数据"
        '
        'C2
        '
        Me.C2.Checked = True
        Me.C2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.C2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.C2.Location = New System.Drawing.Point(304, 120)
        Me.C2.Name = "C2"
        Me.C2.Size = New System.Drawing.Size(120, 24)
        Me.C2.TabIndex = 41
        Me.C2.Text = "初始化抽奖名单"
        '
        'CXM
        '
        Me.CXM.Location = New System.Drawing.Point(168, 48)
        Me.CXM.Name = "CXM"
        Me.CXM.Size = New System.Drawing.Size(248, 68)
        Me.CXM.TabIndex = 42
        '
        'frmMnew
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(434, 319)
        Me.Controls.Add(Me.CXM)
        Me.Controls.Add(Me.C2)
        Me.Controls.Add(Me.C1)
        Me.Controls.Add(Me.lstStau)
        Me.Controls.Add(Me.PB)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.Lh2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMnew"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "初始化活动"
        Me.ResumeLayout(False)

    End Sub

End Class
