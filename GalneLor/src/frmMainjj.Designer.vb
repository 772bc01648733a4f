<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMainjj
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'One button per job, two to a row; each button's Name (bt1..bt12) picks its job in bt_Click.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim captions() As String = {"活动生成向导", "基础设置", "活动项目", "题库设置", "选手/评委设置", "抽奖名单管理", _
            "界面设计", "系统初始化", "活动初始化", "帮助文档", "关于本系统", "退出(&X)"}
        Dim i As Integer
        Me.lblTitle = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("黑体", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(16, 12)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(352, 36)
        Me.lblTitle.Text = "竞赛制作"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Controls.Add(Me.lblTitle)
        '
        'bt1..bt12
        '
        For i = 0 To captions.Length - 1
            Dim bt As New System.Windows.Forms.Button
            bt.Name = "bt" & (i + 1)
            bt.Text = captions(i)
            bt.Location = New System.Drawing.Point(24 + (i Mod 2) * 176, 60 + (i \ 2) * 40)
            bt.Size = New System.Drawing.Size(160, 32)
            bt.TabIndex = i
            AddHandler bt.Click, AddressOf bt_Click
            Me.Controls.Add(bt)
        Next
        '
        'frmMainjj
        '
        Me.ClientSize = New System.Drawing.Size(384, 308)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmMainjj"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "竞赛制作界面"
        Me.ResumeLayout(False)

    End Sub

End Class
