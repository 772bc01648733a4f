<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFormcreate
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblProject As System.Windows.Forms.Label
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents N1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents N2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents N3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents N4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents N5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Each control gets its name, caption, place and width through SetCtl; the tab order follows the calls.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblProject = New System.Windows.Forms.Label : Me.lblNote = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label : Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label : Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.N1 = New System.Windows.Forms.NumericUpDown : Me.N2 = New System.Windows.Forms.NumericUpDown
        Me.N3 = New System.Windows.Forms.NumericUpDown : Me.N4 = New System.Windows.Forms.NumericUpDown
        Me.N5 = New System.Windows.Forms.NumericUpDown
        Me.cmdOK = New System.Windows.Forms.Button : Me.cmdClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        SetCtl(Me.lblProject, "lblProject", "活动项目：", 8, 12, 344)
        SetCtl(Me.lblNote, "lblNote", " ", 8, 36, 344) : Me.lblNote.Height = 40
        SetCtl(Me.Label1, "Label1", "题目数量:", 8, 88, 96) : SetCtl(Me.N1, "N1", "", 112, 86, 72)
        SetCtl(Me.Label2, "Label2", "每行按钮数:", 8, 116, 96) : SetCtl(Me.N2, "N2", "", 112, 114, 72)
        SetCtl(Me.Label5, "Label5", "字号:", 192, 116, 80) : SetCtl(Me.N5, "N5", "", 280, 114, 72)
        SetCtl(Me.Label3, "Label3", "按钮宽度:", 8, 144, 96) : SetCtl(Me.N3, "N3", "", 112, 142, 72)
        SetCtl(Me.Label4, "Label4", "按钮高度:", 192, 144, 80) : SetCtl(Me.N4, "N4", "", 280, 142, 72)
        SetCtl(Me.cmdOK, "cmdOK", "确定(&O)", 184, 184, 80) : SetCtl(Me.cmdClose, "cmdClose", "关闭(&C)", 272, 184, 80)
        Me.N1.Maximum = 500 : Me.N2.Minimum = 1 : Me.N2.Maximum = 20 : Me.N3.Maximum = 1000 : Me.N4.Maximum = 1000
        Me.N5.Minimum = 6 : Me.N5.Maximum = 200
        Me.N1.Value = 9 : Me.N2.Value = 6 : Me.N3.Value = 120 : Me.N4.Value = 80 : Me.N5.Value = 36
        '
        'frmFormcreate
        '
        Me.ClientSize = New System.Drawing.Size(360, 220)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblProject, Me.lblNote, Me.Label1, Me.N1, Me.Label2, Me.N2, Me.Label5, Me.N5, _
            Me.Label3, Me.N3, Me.Label4, Me.N4, Me.cmdOK, Me.cmdClose})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFormcreate"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "创建选题板界面"
        Me.ResumeLayout(False)

    End Sub

    Private mTabIndex As Integer
    Private Sub SetCtl(ByVal ctl As System.Windows.Forms.Control, ByVal name As String, ByVal caption As String, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer)
        ctl.Name = name
        If caption.Length > 0 Then ctl.Text = caption
        ctl.Location = New System.Drawing.Point(x, y)
        ctl.Width = w
        ctl.TabIndex = mTabIndex
        mTabIndex += 1
        If TypeOf ctl Is System.Windows.Forms.Label Then ctl.Height = 20
        If TypeOf ctl Is System.Windows.Forms.Button Then ctl.Height = 24
    End Sub

End Class
