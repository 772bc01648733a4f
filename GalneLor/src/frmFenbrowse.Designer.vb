<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFenbrowse
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents C11 As System.Windows.Forms.ComboBox
    Friend WithEvents lblP As System.Windows.Forms.Label
    Friend WithEvents Grid1 As FlexCell.Grid
    Friend WithEvents lblO As System.Windows.Forms.Label
    Friend WithEvents Grid2 As FlexCell.Grid
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.C11 = New System.Windows.Forms.ComboBox
        Me.lblP = New System.Windows.Forms.Label
        Me.Grid1 = New FlexCell.Grid
        Me.lblO = New System.Windows.Forms.Label
        Me.Grid2 = New FlexCell.Grid
        Me.cmdClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 20)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "成绩类别："
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'C11
        '
        Me.C11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.C11.Location = New System.Drawing.Point(80, 12)
        Me.C11.Name = "C11"
        Me.C11.Size = New System.Drawing.Size(200, 20)
        Me.C11.TabIndex = 0
        '
        'lblP
        '
        Me.lblP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblP.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblP.ForeColor = System.Drawing.Color.White
        Me.lblP.Location = New System.Drawing.Point(8, 40)
        Me.lblP.Name = "lblP"
        Me.lblP.Size = New System.Drawing.Size(744, 20)
        Me.lblP.TabIndex = 6
        Me.lblP.Text = "个人成绩与名次"
        Me.lblP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Grid1
        '
        Me.Grid1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid1.DefaultFont = New System.Drawing.Font("宋体", 9.0!)
        Me.Grid1.Location = New System.Drawing.Point(8, 60)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.Size = New System.Drawing.Size(744, 240)
        Me.Grid1.TabIndex = 1
        '
        'lblO
        '
        Me.lblO.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblO.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblO.ForeColor = System.Drawing.Color.White
        Me.lblO.Location = New System.Drawing.Point(8, 308)
        Me.lblO.Name = "lblO"
        Me.lblO.Size = New System.Drawing.Size(744, 20)
        Me.lblO.TabIndex = 7
        Me.lblO.Text = "团体成绩与名次"
        Me.lblO.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Grid2
        '
        Me.Grid2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid2.DefaultFont = New System.Drawing.Font("宋体", 9.0!)
        Me.Grid2.Location = New System.Drawing.Point(8, 328)
        Me.Grid2.Name = "Grid2"
        Me.Grid2.Size = New System.Drawing.Size(744, 160)
        Me.Grid2.TabIndex = 2
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(664, 496)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(88, 24)
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.Text = "关闭(&C)"
        '
        'frmFenbrowse
        '
        Me.ClientSize = New System.Drawing.Size(760, 528)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.C11)
        Me.Controls.Add(Me.lblP)
        Me.Controls.Add(Me.Grid1)
        Me.Controls.Add(Me.lblO)
        Me.Controls.Add(Me.Grid2)
        Me.Controls.Add(Me.cmdClose)
        Me.Name = "frmFenbrowse"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "分数查询"
        Me.ResumeLayout(False)

    End Sub

End Class
