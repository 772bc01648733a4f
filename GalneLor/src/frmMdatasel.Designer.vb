Partial Class frmMdatasel
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents GHead As System.Windows.Forms.GroupBox
    Friend WithEvents imgHead As System.Windows.Forms.Label
    Friend WithEvents Lh2 As System.Windows.Forms.Label
    Friend WithEvents Lh1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lstSel As System.Windows.Forms.ListView
    
    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMdatasel))
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.GHead = New System.Windows.Forms.GroupBox
        Me.Lh2 = New System.Windows.Forms.Label
        Me.Lh1 = New System.Windows.Forms.Label
        Me.imgHead = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lstSel = New System.Windows.Forms.ListView
        Me.GHead.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(360, 304)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(80, 24)
        Me.cmdClose.TabIndex = 2
        Me.cmdClose.Text = "取消(&C)"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(272, 304)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 24)
        Me.cmdOK.TabIndex = 1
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
        Me.Lh2.Size = New System.Drawing.Size(288, 32)
        Me.Lh2.TabIndex = 2
        Me.Lh2.Text = "从下面列表框选择您想要的数据。"
        '
        'Lh1
        '
        Me.Lh1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Lh1.Location = New System.Drawing.Point(24, 16)
        Me.Lh1.Name = "Lh1"
        Me.Lh1.Size = New System.Drawing.Size(96, 14)
        Me.Lh1.TabIndex = 1
        Me.Lh1.Text = "选择说明"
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
        Me.GroupBox1.Location = New System.Drawing.Point(0, 288)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(504, 8)
        Me.GroupBox1.TabIndex = 24
        Me.GroupBox1.TabStop = False
        '
        'lstSel
        '
        Me.lstSel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSel.Location = New System.Drawing.Point(8, 64)
        Me.lstSel.Name = "lstSel"
        Me.lstSel.Size = New System.Drawing.Size(440, 224)
        Me.lstSel.TabIndex = 0
        '
        'frmMdatasel
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(458, 351)
        Me.Controls.Add(Me.lstSel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GHead)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMdatasel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "数据选择"
        Me.GHead.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
