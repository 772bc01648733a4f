Partial Class frmMproject
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents N12 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Ch11 As System.Windows.Forms.CheckBox
    Friend WithEvents N32 As System.Windows.Forms.NumericUpDown
    Friend WithEvents N33 As System.Windows.Forms.NumericUpDown
    Friend WithEvents C31 As System.Windows.Forms.ComboBox
    Friend WithEvents C22 As System.Windows.Forms.ComboBox
    Friend WithEvents C21 As System.Windows.Forms.ComboBox
    Friend WithEvents C41 As System.Windows.Forms.ComboBox
    Friend WithEvents Tip As System.Windows.Forms.ToolTip
    Friend WithEvents G31 As System.Windows.Forms.GroupBox
    Friend WithEvents G21 As System.Windows.Forms.GroupBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents N13 As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents Ch31 As System.Windows.Forms.CheckBox
    Friend WithEvents Ch32 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents N14 As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Grid1 As FlexCell.Grid
    Friend WithEvents btDel As System.Windows.Forms.Button
    Friend WithEvents btAdd As System.Windows.Forms.Button
    Friend WithEvents C12 As System.Windows.Forms.ComboBox
    Friend WithEvents Ch13 As System.Windows.Forms.CheckBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents C13 As System.Windows.Forms.ComboBox
    Friend WithEvents Ch12 As System.Windows.Forms.CheckBox
    Friend WithEvents btCreate As System.Windows.Forms.Button
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents T16 As System.Windows.Forms.TextBox
    Friend WithEvents Ch21 As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents Grid2 As FlexCell.Grid
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents btDel1 As System.Windows.Forms.Button
    Friend WithEvents btAdd1 As System.Windows.Forms.Button
    Friend WithEvents btAll As System.Windows.Forms.Button
    Friend WithEvents T13 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents N21 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents T03 As System.Windows.Forms.ComboBox
    Friend WithEvents T01 As System.Windows.Forms.CheckBox
    Friend WithEvents T02 As System.Windows.Forms.CheckBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
#End Region

End Class
