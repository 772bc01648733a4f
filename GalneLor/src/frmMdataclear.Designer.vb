<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMdataclear
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents Lh2 As System.Windows.Forms.Label

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PB As System.Windows.Forms.ProgressBar
    Friend WithEvents C1 As System.Windows.Forms.CheckBox
    Friend WithEvents C3 As System.Windows.Forms.CheckBox
    Friend WithEvents C6 As System.Windows.Forms.CheckBox
    Friend WithEvents C5 As System.Windows.Forms.CheckBox
    Friend WithEvents C4 As System.Windows.Forms.CheckBox
    Friend WithEvents C7 As System.Windows.Forms.CheckBox
    Friend WithEvents C2 As System.Windows.Forms.CheckBox
    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMdataclear))
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.Lh2 = New System.Windows.Forms.Label
        Me.C1 = New System.Windows.Forms.CheckBox
        Me.C3 = New System.Windows.Forms.CheckBox
        Me.C6 = New System.Windows.Forms.CheckBox
        Me.C5 = New System.Windows.Forms.CheckBox
        Me.C4 = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.C7 = New System.Windows.Forms.CheckBox
        Me.PB = New System.Windows.Forms.ProgressBar
        Me.C2 = New System.Windows.Forms.CheckBox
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
        Me.cmdClose.Text = "取消(&C)"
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
        Me.Lh2.Size = New System.Drawing.Size(240, 40)
        Me.Lh2.TabIndex = 2
        Me.Lh2.Text = "数据初始化过程将会清空所选表的所有数据，不可恢复，操作前建议做好数据备份。"
        '
        'C1
        '
        Me.C1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.C1.Location = New System.Drawing.Point(168, 64)
        Me.C1.Name = "C1"
        Me.C1.Size = New System.Drawing.Size(216, 16)
        Me.C1.TabIndex = 1
        Me.C1.Text = "活动项目(建议不要初始化)"
        '
        'C3
        '
        Me.C3.Checked = True
        Me.C3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.C3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.C3.Location = New System.Drawing.Point(168, 96)
        Me.C3.Name = "C3"
        Me.C3.Size = New System.Drawing.Size(224, 16)
        Me.C3.TabIndex = 3
        Me.C3.Text = "活动题库"
        '
        'C6
        '
        Me.C6.Checked = True
        Me.C6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.C6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.C6.Location = New System.Drawing.Point(168, 144)
        Me.C6.Name = "C6"
        Me.C6.Size = New System.Drawing.Size(224, 16)
        Me.C6.TabIndex = 6
        Me.C6.Text = "用户设置资料"
        '
        'C5
        '
        Me.C5.Checked = True
        Me.C5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.C5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.C5.Location = New System.Drawing.Point(168, 128)
        Me.C5.Name = "C5"
        Me.C5.Size = New System.Drawing.Size(224, 16)
        Me.C5.TabIndex = 5
        Me.C5.Text = "抽奖名单"
        '
        'C4
        '
        Me.C4.Checked = True
        Me.C4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.C4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.C4.Location = New System.Drawing.Point(168, 112)
        Me.C4.Name = "C4"
        Me.C4.Size = New System.Drawing.Size(224, 16)
        Me.C4.TabIndex = 4
        Me.C4.Text = "奖项设置资料"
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
        'C7
        '
        Me.C7.Checked = True
        Me.C7.CheckState = System.Windows.Forms.CheckState.Checked
        Me.C7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.C7.Location = New System.Drawing.Point(168, 160)
        Me.C7.Name = "C7"
        Me.C7.Size = New System.Drawing.Size(224, 16)
        Me.C7.TabIndex = 7
        Me.C7.Text = "评分及成绩"
        '
        'PB
        '
        Me.PB.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PB.Location = New System.Drawing.Point(168, 224)
        Me.PB.Name = "PB"
        Me.PB.Size = New System.Drawing.Size(240, 16)
        Me.PB.TabIndex = 34
        '
        'C2
        '
        Me.C2.Checked = True
        Me.C2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.C2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.C2.Location = New System.Drawing.Point(168, 80)
        Me.C2.Name = "C2"
        Me.C2.Size = New System.Drawing.Size(224, 16)
        Me.C2.TabIndex = 2
        Me.C2.Text = "选手排号"
        '
        'frmMdataclear
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(434, 319)
        Me.Controls.Add(Me.C2)
        Me.Controls.Add(Me.PB)
        Me.Controls.Add(Me.C7)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.C4)
        Me.Controls.Add(Me.C5)
        Me.Controls.Add(Me.C6)
        Me.Controls.Add(Me.C3)
        Me.Controls.Add(Me.C1)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.Lh2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMdataclear"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "初始化数据"
        Me.ResumeLayout(False)

    End Sub

End Class
