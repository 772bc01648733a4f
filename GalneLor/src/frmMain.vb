' Main window: it places and sizes itself at load, builds submenus from the tzForm table, and
' sends menu clicks and function keys to forms. CreateMenu walks child rows recursively, and every
' item it adds, plus the ten root items wired in Load, uses OpenFormClick, which passes the item
' text to OpenForm. The fixed setup, system and about items each open one modal dialog and dispose
' it once it closes. Closing asks for confirmation, calls gDelFile and then ends the whole
' process.
Option Strict Off
Option Explicit On

Public Class frmMain

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With errors resumed, a failing menu query or a missing value skips only that step and
        ' the rest of the load still runs.
        On Error Resume Next
        Me.Left = 0
        Me.Top = 0
        ' A zero gisAutoScreen uses the stored screen size and unchecks the maximize item; any
        ' other value maximizes the window.
        If gisAutoScreen = 0 Then
            Me.Height = gScreenHeight
            Me.Width = gScreenWidth
            mnuMax.Checked = False
        Else
            Me.WindowState = FormWindowState.Maximized
        End If
        '
        Call CreateMenu(Me.mnuRun1)
        Call CreateMenu(Me.mnuRun2)
        Call CreateMenu(Me.mnuRun9)
        Call CreateMenu(Me.mnuRun10)
        Call CreateMenu(Me.mnuRun12)
        Call CreateMenu(Me.mnuAtt1)
        Call CreateMenu(Me.mnuAtt2)
        Call CreateMenu(Me.mnuAtt3)
        Call CreateMenu(Me.mnuAtt4)
        Call CreateMenu(Me.mnuAtt5)

        ' Root items open a form by their own text too, just like the items CreateMenu adds
        ' beneath them.
        AddHandler Me.mnuRun1.Click, AddressOf OpenFormClick
        AddHandler Me.mnuRun2.Click, AddressOf OpenFormClick
        AddHandler Me.mnuRun9.Click, AddressOf OpenFormClick
        AddHandler Me.mnuRun10.Click, AddressOf OpenFormClick
        AddHandler Me.mnuRun12.Click, AddressOf OpenFormClick
        AddHandler Me.mnuAtt1.Click, AddressOf OpenFormClick
        AddHandler Me.mnuAtt2.Click, AddressOf OpenFormClick
        AddHandler Me.mnuAtt3.Click, AddressOf OpenFormClick
        AddHandler Me.mnuAtt4.Click, AddressOf OpenFormClick
        AddHandler Me.mnuAtt5.Click, AddressOf OpenFormClick

        Call gSetLanguageM(Me.conMnu)
        Call MsgBar(Nothing, False)

    End Sub

    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        On Error Resume Next
        ' The second button (No) is the default, so pressing Enter keeps the program running.
        If MsgBox("真的要退出星海活动管理系统吗？", (vbYesNo + vbDefaultButton2 + vbQuestion), "请回答") = vbYes Then
            ' gDelFile must come before End, because End stops the process at once and nothing
            ' after it in this handler runs.
            Call gDelFile()
            End
            e.Cancel = False
        Else
            ' Cancelling the event keeps the window open.
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Adds one child item for each matching tzForm row, then recurses into each new item, so the
    ''' tree follows the FUP links until a lookup returns 0 or a row has no children.
    ''' </summary>
    Public Sub CreateMenu(ByVal RootMenu As MenuItem)
        On Error Resume Next
        Dim strMenuName As String = RootMenu.Text
        Dim strSql As String
        Dim rsf As DataSet = New DataSet
        Dim rstRow As DataRow
        ' Single quotes are doubled for the SQL literal, so a menu text a'b is matched as 'a''b'.
        strSql = "select F11 from tzForm WHERE F01='" & Replace(strMenuName, "'", "''") & "'"
        ' When the lookup for the menu's own row returns 0, the menu is left without children.
        If ReadDataOne(gstrConnSQL, strSql) = 0 Then Exit Sub
        ' Only rows with F08 = 0 become items, and they are added in F02 order.
        strSql = "select F01,F02,F11 from tzForm WHERE FUP='" & Replace(RootMenu.Text, "'", "''") & "' AND F08=0 ORDER BY F02"
        rsf = GetDataFromDB(gstrConnSQL, strSql)
        If rsf.Tables(0).Rows.Count = 0 Then Exit Sub
        For Each rstRow In rsf.Tables(0).Rows
            strMenuName = rstRow.Item("F01") & ""
            ' Appending "" turns a null F01 into an empty string, so empty and null names are both
            ' skipped.
            If Len(strMenuName) > 0 Then
                Dim mnuTemp As MenuItem = New MenuItem
                ' The new item's text becomes the FUP value for the recursive call below, which
                ' builds its own children.
                RootMenu.MenuItems.Add(mnuTemp)
                mnuTemp.Text = strMenuName
                AddHandler mnuTemp.Click, AddressOf OpenFormClick
                CreateMenu(mnuTemp)
            End If
        Next
    End Sub

    Private Sub OpenFormClick(ByVal sender As Object, ByVal e As EventArgs)
        ' The menu text is the form key, so renaming an item changes what it opens.
        OpenForm(sender.text)
    End Sub

    ''' <summary>
    ''' The keys handled below return True; any other key goes to the base method, which runs the
    ''' menu shortcuts.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        On Error Resume Next
        ' keyData includes modifier flags, so Ctrl+F2 does not equal Keys.F2 and falls through to
        ' the base method.
        Select Case (keyData)
            Case Keys.F1
                Call gOpenHelp(0)
            Case Keys.F2
                Call OpenForm("活动项目")
            Case Keys.F3
                ' Result data is summed before the browse window opens, as with mnuRun7.
                Dim frmFen As frmFenbrowse
                Cursor.Current = Cursors.WaitCursor
                Call gSumResultData()
                frmFen = New frmFenbrowse
                frmFen.ShowDialog()
                frmFen.Dispose()
            Case Keys.F4
                Call OpenForm("成绩公布板")
            Case Keys.F5
                Call OpenForm("成绩排行榜")
            Case Keys.F6
                Call OpenForm("中途休息")
            Case Keys.F7
                Call OpenForm("广告宣传")
            Case Keys.F8
                Call OpenForm("颁奖典礼")
            Case Keys.F9
                Call OpenForm("娱乐节目")
            Case Keys.Home
                Call OpenForm("活动开始")
            Case Keys.End
                Call OpenForm("活动结束")
            ' Escape goes through Close, so the exit confirmation in frmMain_Closing still
            ' appears.
            Case Keys.Escape
                Me.Close()
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
        ' Returning True marks the key as handled, so it is not processed again.
        Return True
    End Function

    Private Sub mnuClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClose.Click
        Me.Close()
    End Sub
    Private Sub mnuSetup1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetup1.Click
        ' Each dialog handler follows one pattern: show the form modally, then dispose it, since a
        ' form shown with ShowDialog is only hidden, not disposed, when it closes.
        Dim frmMs As frmMsetup
        ' The wait cursor covers the time taken to construct and load the dialog.
        Cursor.Current = Cursors.WaitCursor
        frmMs = New frmMsetup
        frmMs.ShowDialog()
        frmMs.Dispose()
    End Sub

    Private Sub mnuSetup2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetup2.Click
        Dim frmMpro As frmMproject
        Cursor.Current = Cursors.WaitCursor
        frmMpro = New frmMproject
        frmMpro.ShowDialog()
        frmMpro.Dispose()
    End Sub

    Private Sub mnuSetup3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetup3.Click
        Dim frmMsub As frmMsubject
        Cursor.Current = Cursors.WaitCursor
        frmMsub = New frmMsubject
        frmMsub.ShowDialog()
        frmMsub.Dispose()
    End Sub

    Private Sub mnuSetup4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetup4.Click
        Dim frmMuserDlg As frmMuser
        Cursor.Current = Cursors.WaitCursor
        frmMuserDlg = New frmMuser
        frmMuserDlg.ShowDialog()
        frmMuserDlg.Dispose()
    End Sub

    Private Sub mnuSetup5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetup5.Click
        Dim frmMccj As frmMcj
        Cursor.Current = Cursors.WaitCursor
        frmMccj = New frmMcj
        frmMccj.ShowDialog()
        frmMccj.Dispose()
    End Sub
    Private Sub mnuSetup6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetup6.Click
        Dim frmFor As frmFormdev
        Cursor.Current = Cursors.WaitCursor
        frmFor = New frmFormdev
        frmFor.ShowDialog()
        frmFor.Dispose()
    End Sub
    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim frmAbo As frmMabout
        Cursor.Current = Cursors.WaitCursor
        frmAbo = New frmMabout
        frmAbo.ShowDialog()
        frmAbo.Dispose()
    End Sub
    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        ' Opens the same help as F1.
        On Error Resume Next
        Call gOpenHelp(0)
    End Sub
    Private Sub mnuSytem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSytem1.Click
        ' Unlike the setup handlers above, errors here are resumed, so a failure while opening the
        ' dialog is passed over silently.
        On Error Resume Next
        Dim frmM As frmMdataclear
        Cursor.Current = Cursors.WaitCursor
        frmM = New frmMdataclear
        frmM.ShowDialog()
        frmM.Dispose()
    End Sub
    Private Sub mnuSytem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSytem2.Click
        On Error Resume Next
        Dim frmM As frmMnew
        Cursor.Current = Cursors.WaitCursor
        frmM = New frmMnew
        frmM.ShowDialog()
        frmM.Dispose()
    End Sub
    ''' <summary>
    ''' Does the same as F3: recompute with gSumResultData, then browse.
    ''' </summary>
    Private Sub mnuRun7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRun7.Click
        On Error Resume Next
        Dim frmFen As frmFenbrowse
        Cursor.Current = Cursors.WaitCursor
        Call gSumResultData()
        frmFen = New frmFenbrowse
        frmFen.ShowDialog()
        frmFen.Dispose()
    End Sub
    ''' <summary>
    ''' Opens the same browse window as mnuRun7 but without calling gSumResultData first.
    ''' </summary>
    Private Sub mnuRun8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRun8.Click
        On Error Resume Next
        Dim frmFen As frmFenbrowse
        Cursor.Current = Cursors.WaitCursor
        frmFen = New frmFenbrowse
        frmFen.ShowDialog()
        frmFen.Dispose()
    End Sub
    ''' <summary>
    ''' The stored size from Load is not reapplied here; leaving the maximized state falls back to
    ''' the form's normal bounds.
    ''' </summary>
    Private Sub mnuMax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMax.Click
        On Error Resume Next
        Cursor.Current = Cursors.WaitCursor
        ' The window state decides, and the check mark follows it, so the next click reverses it.
        If Me.WindowState = FormWindowState.Maximized Then
            mnuMax.Checked = False
            Me.WindowState = FormWindowState.Normal
        Else
            mnuMax.Checked = True
            Me.WindowState = FormWindowState.Maximized
        End If
    End Sub
    Private Sub mnuEditFen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditFen.Click
        On Error Resume Next
        Dim frmM As frmMeditfen
        Cursor.Current = Cursors.WaitCursor
        frmM = New frmMeditfen
        frmM.ShowDialog()
        frmM.Dispose()
    End Sub
    Private Sub mnuCJS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCJS.Click
        On Error Resume Next
        Dim frmM As frmCreateJS
        Cursor.Current = Cursors.WaitCursor
        frmM = New frmCreateJS
        frmM.ShowDialog()
        frmM.Dispose()
    End Sub

    Private Sub mnuRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRun.Click

    End Sub
End Class
