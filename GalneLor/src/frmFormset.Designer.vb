<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFormset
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
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents T11 As System.Windows.Forms.TextBox
    Friend WithEvents C11 As System.Windows.Forms.ComboBox
    Friend WithEvents C12 As System.Windows.Forms.ComboBox
    Friend WithEvents N11 As System.Windows.Forms.NumericUpDown
    Friend WithEvents C13 As System.Windows.Forms.ComboBox
    Friend WithEvents T12 As System.Windows.Forms.TextBox
    Friend WithEvents T13 As System.Windows.Forms.TextBox
    Friend WithEvents T14 As System.Windows.Forms.TextBox
    Friend WithEvents bt12 As System.Windows.Forms.Button
    Friend WithEvents bt13 As System.Windows.Forms.Button
    Friend WithEvents bt14 As System.Windows.Forms.Button
    Friend WithEvents N12 As System.Windows.Forms.NumericUpDown
    Friend WithEvents N13 As System.Windows.Forms.NumericUpDown
    Friend WithEvents N14 As System.Windows.Forms.NumericUpDown
    Friend WithEvents N15 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Ch1 As System.Windows.Forms.CheckBox
    Friend WithEvents Ch2 As System.Windows.Forms.CheckBox
    Friend WithEvents Ch3 As System.Windows.Forms.CheckBox
    Friend WithEvents Ch4 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Each control gets its name, caption, place and width through SetCtl; the tab order follows the calls.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label : Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label : Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label : Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label : Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label : Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label : Me.Label12 = New System.Windows.Forms.Label
        Me.T11 = New System.Windows.Forms.TextBox : Me.C11 = New System.Windows.Forms.ComboBox
        Me.C12 = New System.Windows.Forms.ComboBox : Me.N11 = New System.Windows.Forms.NumericUpDown
        Me.C13 = New System.Windows.Forms.ComboBox : Me.T12 = New System.Windows.Forms.TextBox
        Me.T13 = New System.Windows.Forms.TextBox : Me.T14 = New System.Windows.Forms.TextBox
        Me.bt12 = New System.Windows.Forms.Button : Me.bt13 = New System.Windows.Forms.Button
        Me.bt14 = New System.Windows.Forms.Button : Me.N12 = New System.Windows.Forms.NumericUpDown
        Me.N13 = New System.Windows.Forms.NumericUpDown : Me.N14 = New System.Windows.Forms.NumericUpDown
        Me.N15 = New System.Windows.Forms.NumericUpDown
        Me.Ch1 = New System.Windows.Forms.CheckBox : Me.Ch2 = New System.Windows.Forms.CheckBox
        Me.Ch3 = New System.Windows.Forms.CheckBox : Me.Ch4 = New System.Windows.Forms.CheckBox
        Me.cmdOK = New System.Windows.Forms.Button : Me.cmdClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        SetCtl(Me.Label1, "Label1", "界面名称:", 8, 16, 80) : SetCtl(Me.T11, "T11", "", 96, 14, 296)
        SetCtl(Me.Label2, "Label2", "上级界面:", 8, 44, 80) : SetCtl(Me.C11, "C11", "", 96, 42, 296)
        SetCtl(Me.Label3, "Label3", "界面类型:", 8, 72, 80) : SetCtl(Me.C12, "C12", "", 96, 70, 296)
        SetCtl(Me.Label4, "Label4", "顺序:", 8, 100, 80) : SetCtl(Me.N11, "N11", "", 96, 98, 80)
        SetCtl(Me.Label5, "Label5", "背景类型:", 200, 100, 80) : SetCtl(Me.C13, "C13", "", 288, 98, 104)
        SetCtl(Me.Label6, "Label6", "背景颜色:", 8, 128, 80) : SetCtl(Me.T12, "T12", "", 96, 126, 264)
        SetCtl(Me.bt12, "bt12", "...", 364, 125, 28)
        SetCtl(Me.Label7, "Label7", "背景文件:", 8, 156, 80) : SetCtl(Me.T13, "T13", "", 96, 154, 264)
        SetCtl(Me.bt13, "bt13", "...", 364, 153, 28)
        SetCtl(Me.Label8, "Label8", "背景音乐:", 8, 184, 80) : SetCtl(Me.T14, "T14", "", 96, 182, 264)
        SetCtl(Me.bt14, "bt14", "...", 364, 181, 28)
        SetCtl(Me.Label9, "Label9", "播放次数:", 8, 212, 80) : SetCtl(Me.N12, "N12", "", 96, 210, 80)
        SetCtl(Me.Ch4, "Ch4", "自动播放音乐", 200, 212, 192)
        SetCtl(Me.Label10, "Label10", "进入效果:", 8, 240, 80) : SetCtl(Me.N13, "N13", "", 96, 238, 80)
        SetCtl(Me.Label11, "Label11", "退出效果:", 200, 240, 80) : SetCtl(Me.N14, "N14", "", 288, 238, 80)
        SetCtl(Me.Ch3, "Ch3", "自动换页", 8, 268, 88)
        SetCtl(Me.Label12, "Label12", "换页秒数:", 200, 268, 80) : SetCtl(Me.N15, "N15", "", 288, 266, 80)
        SetCtl(Me.Ch1, "Ch1", "不在菜单中显示", 8, 296, 180) : SetCtl(Me.Ch2, "Ch2", "列出子界面菜单", 200, 296, 192)
        SetCtl(Me.cmdOK, "cmdOK", "确定(&O)", 224, 332, 80) : SetCtl(Me.cmdClose, "cmdClose", "关闭(&C)", 312, 332, 80)
        For Each nBox As System.Windows.Forms.NumericUpDown In New System.Windows.Forms.NumericUpDown() {Me.N11, Me.N12, Me.N13, Me.N14, Me.N15}
            nBox.Maximum = 100000
        Next
        Me.C13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'frmFormset
        '
        Me.ClientSize = New System.Drawing.Size(404, 368)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.T11, Me.Label2, Me.C11, Me.Label3, Me.C12, Me.Label4, Me.N11, _
            Me.Label5, Me.C13, Me.Label6, Me.T12, Me.bt12, Me.Label7, Me.T13, Me.bt13, Me.Label8, Me.T14, Me.bt14, Me.Label9, Me.N12, Me.Ch4, _
            Me.Label10, Me.N13, Me.Label11, Me.N14, Me.Ch3, Me.Label12, Me.N15, Me.Ch1, Me.Ch2, Me.cmdOK, Me.cmdClose})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFormset"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "界面属性"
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
