<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGBMsgBox
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblXS As System.Windows.Forms.Label
    Friend WithEvents lblRAll As System.Windows.Forms.Label
    Friend WithEvents lblRLast As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblXS = New System.Windows.Forms.Label
        Me.lblRAll = New System.Windows.Forms.Label
        Me.lblRLast = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblXS
        '
        Me.lblXS.Font = New System.Drawing.Font("黑体", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblXS.ForeColor = System.Drawing.Color.White
        Me.lblXS.Location = New System.Drawing.Point(16, 12)
        Me.lblXS.Name = "lblXS"
        Me.lblXS.Size = New System.Drawing.Size(448, 40)
        Me.lblXS.TabIndex = 1
        Me.lblXS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRAll
        '
        Me.lblRAll.Font = New System.Drawing.Font("宋体", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblRAll.ForeColor = System.Drawing.Color.Yellow
        Me.lblRAll.Location = New System.Drawing.Point(16, 56)
        Me.lblRAll.Name = "lblRAll"
        Me.lblRAll.Size = New System.Drawing.Size(448, 104)
        Me.lblRAll.TabIndex = 2
        Me.lblRAll.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRLast
        '
        Me.lblRLast.Font = New System.Drawing.Font("黑体", 48.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblRLast.ForeColor = System.Drawing.Color.Red
        Me.lblRLast.Location = New System.Drawing.Point(16, 164)
        Me.lblRLast.Name = "lblRLast"
        Me.lblRLast.Size = New System.Drawing.Size(448, 80)
        Me.lblRLast.TabIndex = 3
        Me.lblRLast.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Location = New System.Drawing.Point(200, 256)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 28)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "确定(&O)"
        '
        'frmGBMsgBox
        '
        Me.BackColor = System.Drawing.Color.FromArgb(0, 23, 56)
        Me.ClientSize = New System.Drawing.Size(480, 296)
        Me.Controls.Add(Me.lblXS)
        Me.Controls.Add(Me.lblRAll)
        Me.Controls.Add(Me.lblRLast)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGBMsgBox"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "选手得分"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
