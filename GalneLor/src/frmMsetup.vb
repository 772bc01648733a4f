Option Strict Off
Option Explicit On

Partial Public Class frmMsetup
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents L2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' The Load handler passes TabPage1 to TabPage3 to gSetLanguage.
    ''' </summary>
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lbNote2 As System.Windows.Forms.Label
    Friend WithEvents Tab1 As System.Windows.Forms.TabControl
    Friend WithEvents L1 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label19 As System.Windows.Forms.Label
    ''' <summary>
    ''' Load makes this the CancelButton, so Esc closes a modal form with DialogResult Cancel.
    ''' </summary>
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label

    'Yêu cầu bởi Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Set to tzMsysSetup by the Load handler.
    ''' </summary>
    Dim mTableName As String
    ''' <summary>
    ''' Upper bound 20 gives 21 slots; the Load handler fills indices 0 to 11, and the rest stay
    ''' Nothing.
    ''' </summary>
    Dim mMsg(20) As String

    ''' <summary>
    ''' Controls are created here, before the Load handler fills them from the database.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form đè lên Dispose để làm sạch danh sách thành phần.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is Nothing when the designer added no components; it is disposed only when
        ' disposing is True, not from the finalizer.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form releases its own resources in both cases.
        MyBase.Dispose(disposing)
    End Sub
End Class
