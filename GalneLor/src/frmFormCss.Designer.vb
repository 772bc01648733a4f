<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFormCss
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lstCss As System.Windows.Forms.ListBox
    Friend WithEvents FP As System.Windows.Forms.PictureBox
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lstCss = New System.Windows.Forms.ListBox
        Me.FP = New System.Windows.Forms.PictureBox
        Me.lblNote = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lstCss
        '
        Me.lstCss.Location = New System.Drawing.Point(8, 8)
        Me.lstCss.Name = "lstCss"
        Me.lstCss.Size = New System.Drawing.Size(136, 316)
        Me.lstCss.TabIndex = 0
        '
        'FP
        '
        Me.FP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FP.Location = New System.Drawing.Point(152, 8)
        Me.FP.Name = "FP"
        Me.FP.Size = New System.Drawing.Size(320, 240)
        Me.FP.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.FP.TabIndex = 3
        Me.FP.TabStop = False
        '
        'lblNote
        '
        Me.lblNote.Location = New System.Drawing.Point(152, 256)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(320, 40)
        Me.lblNote.TabIndex = 4
        Me.lblNote.Tag = ""
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(304, 304)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 24)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "确定(&O)"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(392, 304)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(80, 24)
        Me.cmdClose.TabIndex = 2
        Me.cmdClose.Text = "关闭(&C)"
        '
        'frmFormCss
        '
        Me.ClientSize = New System.Drawing.Size(480, 336)
        Me.Controls.Add(Me.lstCss)
        Me.Controls.Add(Me.FP)
        Me.Controls.Add(Me.lblNote)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFormCss"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "选择显示样式"
        Me.ResumeLayout(False)

    End Sub

End Class
