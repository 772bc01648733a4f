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
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lbNote2 As System.Windows.Forms.Label
    Friend WithEvents Tab1 As System.Windows.Forms.TabControl
    Friend WithEvents L1 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label19 As System.Windows.Forms.Label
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
    ''' A class-level Dim makes this field Private, and it holds Nothing until assigned.
    ''' </summary>
    Dim mTableName As String
    ''' <summary>
    ''' The bound 20 gives 21 slots, indexes 0 to 20. Each entry is Nothing until it is assigned,
    ''' and index 21 is out of range.
    ''' </summary>
    Dim mMsg(20) As String

    ''' <summary>
    ''' Every control field above is Nothing until InitializeComponent runs, so any setup that reads
    ''' values or wires handlers belongs after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form đè lên Dispose để làm sạch danh sách thành phần.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when no component needing a container was created, so the
        ' Nothing check is required. disposing is False when this runs from the finalizer, and
        ' other managed objects must not be touched on that path.
        If disposing AndAlso components IsNot Nothing Then
            ' Only the container's own components are released here; the controls on the form are
            ' released through the base call below.
            components.Dispose()
        End If
        ' This call has to stay outside the If so it runs on both paths; the base form then still
        ' releases its own window and child controls when disposing is False.
        MyBase.Dispose(disposing)
    End Sub
End Class
