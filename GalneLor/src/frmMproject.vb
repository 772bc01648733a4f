' Keeps a set of project records in the tzProject table, together with each project's rows in
' tzProjectz1 and tzProjectz2. On load it localizes the captions, fills the choice lists according
' to gSystemVer, sets up both grids and lists the stored project names, creating a new project
' when none exist. ShowData finds one record by its name in A02 and copies it into the tab
' controls and grids. cmdAdd_Click inserts a new record and then resets the controls to defaults.
' cmdDelete_Click removes a project and its related rows, then reloads the list. The project name
' is the key that links all these tables, so the related rows are read through mProject and
' deleted through T12.
Partial Public Class frmMproject
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' mDataID and mProject hold the ID and name of the record last loaded by ShowData. mTableName
    ''' is set in Load before cmdAdd_Click uses it. mMsg holds the window title, the name given to
    ''' new projects and a success message.
    ''' </summary>
    Private mDataID As Long, mTableName As String, mMsg(2) As String, mProject As String

    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents N11 As System.Windows.Forms.NumericUpDown
    Friend WithEvents C11 As System.Windows.Forms.ComboBox
    Friend WithEvents Ch43 As System.Windows.Forms.CheckBox
    Friend WithEvents Ch42 As System.Windows.Forms.CheckBox
    Friend WithEvents lstProject As System.Windows.Forms.ListBox
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents T11 As System.Windows.Forms.TextBox
    Friend WithEvents T12 As System.Windows.Forms.TextBox
    Friend WithEvents T14 As System.Windows.Forms.TextBox
    Friend WithEvents T15 As System.Windows.Forms.TextBox

    Private Sub frmMproject_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim rData As DataRow, i As Integer

        ' The three messages are written in Chinese and go through GetLanguage only when a
        ' non-zero language is selected.
        mMsg(0) = "活动项目设置"
        mMsg(1) = "新活动项目"
        mMsg(2) = "活动项目设置成功。"
        If gLanguageID > 0 Then
            For i = 0 To 2
                mMsg(i) = GetLanguage(mMsg(i))
            Next

        End If
        Me.Text = mMsg(0)
        gSetLanguage(TabPage1)
        gSetLanguage(TabPage2)
        gSetLanguage(TabPage3)
        gSetLanguage(TabPage4)
        gSetLanguage(TabPage5)
        gSetLanguage(G21)
        gSetLanguage(G31)
        cmdAdd.Text = GalneLor.mMSG.MSG23
        cmdDelete.Text = GalneLor.mMSG.MSG24
        cmdOK.Text = GalneLor.mMSG.MSG28
        cmdClose.Text = GalneLor.mMSG.MSG26
        ' Each entry begins with a numeric code before the dash, and gSystemVer decides which
        ' entries appear; version 2 gets every entry. For example, gSystemVer = 3 adds only the
        ' two entries under the second condition.
        With C11.Items
            .Clear()
            If gSystemVer = 0 Or gSystemVer = 1 Or gSystemVer = 2 Then
                .Add("1-主持人打分")
            End If
            If gSystemVer = 2 Or gSystemVer = 3 Then
                .Add("2-评委打分(0-手工写分)")
                .Add("2-评委打分(2-无线评分器评分)")
            End If
            If gSystemVer = 2 Or gSystemVer = 4 Then
                .Add("3-手工唱票")
                .Add("5-手持投票器投票")
                .Add("6-手机短信投票")
            End If
        End With
        ' The first entry is added for every version; the second needs version 0, 1 or 2.
        With C21.Items
            .Clear()
            .Add("0-指定答题")
            If gSystemVer = 0 Or gSystemVer = 1 Or gSystemVer = 2 Then
                .Add("1-抢答题")
            End If
        End With
        With C22.Items
            .Clear()
            .Add("0-主持人叫开始时抢")
            .Add("1-主持人叫预备，倒数3秒后抢")
        End With
        ' Several entries share the leading code 2 or 9 and differ only in the text in
        ' parentheses, so the whole text identifies a choice, not the code alone. Version 2 gets
        ' every entry, while gSystemVer = 0 yields only three entries.
        With C31.Items
            .Clear()
            If gSystemVer = 0 Or gSystemVer = 1 Or gSystemVer = 2 Then
                .Add("0-主持人读题，界面不显示任何题目")
            End If
            If gSystemVer = 1 Or gSystemVer = 2 Then
                .Add("1-在显题板上逐题下翻选题")
                .Add("2-电脑随机跳动题号选题(0-单个题目)")
                .Add("2-电脑随机跳动题号选题(5-题组，未规定时间,逐题下翻答题")
                .Add("2-电脑随机跳动题号选题(6-题组，每题规定时间,逐到时间后自动跳到下一题)")
                .Add("2-电脑随机跳动题号选题(7-题组，规定了总时间，总时间到后不可再答题)")
                .Add("2-电脑随机跳动题号选题(8-题组，规定了总时间和过关题数，在规定时间里答对规定题数算过关)")
            End If
            If gSystemVer = 0 Or gSystemVer = 1 Or gSystemVer = 2 Then
                .Add("3-题板上列出此项目所有题号，选过的题号变为不同样式")
                .Add("4-风险选题，每组题的分数不一样，其余同3")
            End If
            If gSystemVer = 2 Then
                .Add("5-题板上先显示此项目题组号，选择某组题后，逐题下翻选题")
                .Add("6-选择的题组每题规定了时间，到时间后自动跳到下一题")
                .Add("7-选择的题组规定了总时间，总时间到后不可再答题")
                .Add("8-选择的题组规定了总时间和过关题数，在规定时间里答对规定题数算过关")
            End If
            If gSystemVer = 3 Or gSystemVer = 4 Or gSystemVer = 2 Then
                .Add("9-选手在赛前已确定了的题目(0-单个题目)")
            End If
            If gSystemVer = 2 Then
                .Add("9-选手在赛前已确定了的题目(5-题组，在规定时间，逐题下翻答题)")
                .Add("9-选手在赛前已确定了的题目(6-题组，每题规定时间，逐到时间后自动跳到下一题)")
                .Add("9-选手在赛前已确定了的题目(7-题组，规定了总时间，总时间到后不可再答题)")
                .Add("9-选手在赛前已确定了的题目(8-题组，规定了总时间和过关题数，在规定时间里答对规定题数算过关)")
            End If
        End With
        ' This must be set before cmdAdd_Click runs, and Load may call cmdAdd_Click below when no
        ' project exists.
        mTableName = "tzProject"
        ' C12, C13 and T03 are filled from tzForm rows whose FTY starts with 14, 10 and 19
        ' respectively, sorted by F02.
        ReadDataFromDBC(gstrConnSQL, "SELECT F01,F02 FROM tzForm WHERE LEFT(FTY,2)='14' ORDER BY F02", C12)
        ReadDataFromDBC(gstrConnSQL, "SELECT F01,F02 FROM tzForm WHERE LEFT(FTY,2)='10' ORDER BY F02", C13)
        ReadDataFromDBC(gstrConnSQL, "SELECT F01,F02 FROM tzForm WHERE LEFT(FTY,2)='19' ORDER BY F02", T03)
        ' Drawing is suspended while the grid is configured, then resumed before a single Refresh.
        ' Column 0 shows row numbers and columns 1 and 2 are hidden. Each header Tag carries a
        ' field name (ID, F01, F02, F03) matching the fields of the tzProjectz1 rows read in
        ' ShowData.
        With Grid1
            .AutoRedraw = False
            .AllowUserSort = True
            .DisplayFocusRect = False
            .DisplayRowNumber = True
            .ExtendLastCol = True
            .Rows = 1
            .Cols = 5
            .Column(1).Visible = False
            .Column(2).Visible = False
            .Column(3).Width = 80
            .Column(4).Width = 80
            .Cell(0, 1).Tag = "ID"
            .Cell(0, 2).Tag = "F01"
            .Cell(0, 3).Tag = "F02"
            .Cell(0, 4).Tag = "F03"

            .Cell(0, 3).Text = "名次"
            .Cell(0, 4).Text = "额外加分"
            .Column(4).Mask = FlexCell.Grid.MaskEnum.GeneralNumber
            .Column(4).Alignment = FlexCell.Grid.AlignmentEnum.RightCenter

            .Column(3).Mask = FlexCell.Grid.MaskEnum.GeneralNumber
            .Column(4).Alignment = FlexCell.Grid.AlignmentEnum.RightCenter
            .AutoRedraw = True

            .Refresh()

        End With
        ' Grid2 has the same layout. Its third column is a drop-down filled by ReadDataFromDBF
        ' with FID values of tzMuser rows whose F03 starts with 1, and its fourth column is a
        ' button cell.
        With Grid2
            .AutoRedraw = False
            .AllowUserSort = True
            .DisplayFocusRect = False
            .DisplayRowNumber = True
            .ExtendLastCol = True
            .Rows = 1
            .Cols = 5
            .Column(1).Visible = False
            .Column(2).Visible = False
            .Column(3).Width = 80
            .Column(4).Width = 80
            .Cell(0, 1).Tag = "ID"
            .Cell(0, 2).Tag = "F01"
            .Cell(0, 3).Tag = "F02"
            .Cell(0, 4).Tag = "F03"

            .Cell(0, 3).Text = "选手"
            .Cell(0, 4).Text = "题目标签"
            .Column(3).CellType = FlexCell.Grid.CellTypeEnum.ComboBox
            .Column(4).CellType = FlexCell.Grid.CellTypeEnum.Button

            ReadDataFromDBF(gstrConnSQL, "select FID from tzMuser where LEFT(F03,1)='1'", Grid2, 3, "", "")
            .AutoRedraw = True
            .Refresh()

        End With
        Dim dsData As New DataSet
        Try
            dsData = GetDataFromDB(gstrConnSQL, GalneLor.mMSG.SQL2)
            ' When no project is stored, a new one is inserted and loaded into the controls, but
            ' the list itself is not refilled on that path.
            If dsData.Tables(0).Rows.Count > 0 Then
                For Each rData In dsData.Tables(0).Rows
                    lstProject.Items.Add(rData.Item("A02") & "")
                Next

            Else
                ' Called directly: PerformClick does nothing while the form is not yet shown (Mono).
                cmdAdd_Click(cmdAdd, EventArgs.Empty)
            End If
            ' This is skipped on an empty list, where SelectedIndex 0 would throw.
            If lstProject.Items.Count > 0 Then lstProject.SelectedIndex = 0
        Catch ex As Exception
            ShowError()
        End Try
        ' Pressing Escape now clicks cmdClose.
        CancelButton = cmdClose
        MsgBar(Nothing, False)
    End Sub

    ''' <summary>
    ''' Loads the first tzProject row whose A02 equals strPName, doubling any quotes so the name
    ''' stays a valid SQL literal. If several rows share the name, only the first one returned is
    ''' shown. When no row matches, a new project is added through the Add button instead.
    ''' </summary>
    Private Sub ShowData(ByVal strPName As String)
        Dim rData As DataRow, dsData As New DataSet
        Dim strSQL As String
        Try
            strSQL = "SELECT * FROM tzProject where A02='" & Replace(strPName, "'", "''") & "'"
            dsData = GetDataFromDB(gstrConnSQL, strSQL)
            If dsData.Tables(0).Rows.Count > 0 Then
                rData = dsData.Tables(0).Rows(0)
                mDataID = rData.Item("ID")
                ' Appending an empty string turns a DBNull text field into an empty string;
                ' several numeric and check-box fields below are assigned without it.
                mProject = rData.Item("A02") & ""
                T12.Text = mProject
                T11.Text = rData.Item("A01") & ""
                N11.Value = rData.Item("A03") & ""
                C11.Text = rData.Item("A04") & ""
                C12.Text = rData.Item("A10") & ""
                C13.Text = rData.Item("A11") & ""
                T13.Text = rData.Item("A05") & ""
                N12.Value = rData.Item("A051")
                N13.Value = rData.Item("A06")
                N14.Value = rData.Item("A052")
                T14.Text = rData.Item("A08") & ""
                T15.Text = rData.Item("A07") & ""
                T16.Text = rData.Item("A081") & ""
                ' Flags are stored as numbers, and any non-zero value checks the box.
                Ch11.Checked = CInt(rData.Item("A09")) <> 0
                Ch12.Checked = CInt(rData.Item("A12")) <> 0
                Ch13.Checked = CInt(rData.Item("A061")) <> 0
                C21.Text = rData.Item("B01") & ""
                C22.Text = rData.Item("B02") & ""
                N21.Value = rData.Item("B03")
                Ch21.Checked = CInt(rData.Item("B04")) <> 0
                C31.Text = rData.Item("C01") & ""
                N32.Value = rData.Item("C03")
                N33.Value = rData.Item("C04")
                Ch31.Checked = CInt(rData.Item("C05")) <> 0
                Ch32.Checked = CInt(rData.Item("C02")) <> 0
                C41.Text = rData.Item("D01") & ""
                Ch42.Checked = CInt(rData.Item("D03")) <> 0
                Ch43.Checked = CInt(rData.Item("D04")) <> 0
                T01.Checked = CInt(rData.Item("T01")) <> 0
                T02.Checked = CInt(rData.Item("T02")) <> 0
                T03.Text = rData.Item("T03") & ""
                ' Both grids load the rows whose F01 holds the project name, so they rely on
                ' mProject being set just above.
                gLoadTGrid(Grid1, "SELECT * FROM tzProjectz1 WHERE F01='" & Replace(mProject, "'", "''") & "'", gstrConnSQL)
                gLoadTGrid(Grid2, "SELECT * FROM tzProjectz2 WHERE F01='" & Replace(mProject, "'", "''") & "'", gstrConnSQL)
            Else
                cmdAdd.PerformClick()
            End If
        Catch ex As Exception
            ShowError()
        End Try
    End Sub
    ''' <summary>
    ''' The sender's Tag chooses the dialog. Tag 13 opens a font dialog and writes the chosen font
    ''' and its name into T13; any other tag opens a file dialog and puts the chosen path into the
    ''' sender's Text. Cancelling leaves the control unchanged. The sender is used late-bound, and
    ''' On Error Resume Next skips any failing line.
    ''' </summary>
    Private Sub T2_EditorButtonClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinEditors.EditorButtonEventArgs)
        On Error Resume Next

        Dim mFontDlg As System.Windows.Forms.FontDialog, fileDlg As System.Windows.Forms.OpenFileDialog
        Select Case sender.tag
            Case "13"
                mFontDlg = New FontDialog()
                If mFontDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    T13.Font = mFontDlg.Font
                    T13.Text = mFontDlg.Font.Name
                End If
                ' The dialog is disposed whether or not the user confirmed.
                mFontDlg.Dispose()
            Case Else
                fileDlg = New OpenFileDialog()
                If fileDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    sender.Text = fileDlg.FileName
                End If
                fileDlg.Dispose()

        End Select


    End Sub
    ''' <summary>
    ''' The record is inserted with only A01 and A02, then read back by name through ShowData, which
    ''' sets mDataID. The controls are afterwards overwritten with defaults, so most of what
    ''' ShowData loaded does not stay on screen. Clicking twice inserts two rows with the same name,
    ''' and ShowData shows the first one returned.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        mProject = mMsg(1)
        T12.Text = mProject
        T11.Text = "新项目描述"
        Dim strSQL As String
        strSQL = "INSERT INTO " & mTableName & " (A01,A02) VALUES ('" & Replace(T11.Text, "'", "''") & "','" & Replace(T12.Text, "'", "''") & "')"
        If UpdateData(gstrConnSQL, strSQL) = True Then ShowData(T12.Text)
        ' The order number is one more than the count ReadDataCount gives for the table's IDs.
        ' Because the insert ran first, that count can already include the new row.
        N11.Value = ReadDataCount(gstrConnSQL, "select ID from [" & mTableName & "]") + 1
        T13.Value = 9
        N12.Value = 10
        N13.Value = 0
        N14.Value = 0
        T14.Text = ""
        T15.Text = ""
        T16.Text = ""
        Ch11.Checked = False
        Ch13.Checked = False
        C22.Text = ""
        N21.Value = 0
        Ch31.Checked = False
        Ch32.Checked = False
        N32.Value = 200
        N33.Value = 6
        C41.Text = ""
        Ch42.Checked = False
        Ch43.Checked = False
        C11.Text = "1-主持人打分"
        C21.Text = "0-指定答题"
        ' Every gSystemVer value from 0 to 4 puts at least one entry in C31 during Load, so index
        ' 0 exists for those versions.
        C31.SelectedIndex = 0
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' After confirmation through ShowMsgQ, the project row named in T12 is deleted. Only if that
    ''' succeeds are the related rows removed from the two grid tables, tzForm, tzFormz1 and
    ''' tzSubject, each matched on the project name in its own column. The results of those later
    ''' deletes are not checked, and On Error Resume Next carries on past any failing line.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        On Error Resume Next
        If ShowMsgQ(GalneLor.mMSG.MSG15) = False Then Exit Sub
        Dim strSQL As String, strProject As String
        strProject = Replace(T12.Text, "'", "''")
        strSQL = "delete from tzProject where A02='" & strProject & "'"
        If UpdateData(gstrConnSQL, strSQL) = True Then
            strSQL = "delete from tzProjectz1 where F01='" & strProject & "'"
            UpdateData(gstrConnSQL, strSQL)
            strSQL = "delete from tzProjectz2 where F01='" & strProject & "'"
            UpdateData(gstrConnSQL, strSQL)
            strSQL = "delete from tzForm WHERE F01='" & strProject & "'"
            UpdateData(gstrConnSQL, strSQL)
            strSQL = "delete from tzFormz1 WHERE AID='" & strProject & "'"
            UpdateData(gstrConnSQL, strSQL)

            ' A second tzFormz1 delete covers rows with a fixed AID value whose A03 holds the
            ' project name.
            strSQL = "delete from tzFormz1 WHERE AID='项目面板' AND A03='" & strProject & "'"
            UpdateData(gstrConnSQL, strSQL)
            strSQL = "delete from tzSubject WHERE F02='" & strProject & "'"
            UpdateData(gstrConnSQL, strSQL)


            Dim dsData As New DataSet
            ' The list is rebuilt from the same query Load uses, and the first remaining name is
            ' selected if any are left.
            dsData = GetDataFromDB(gstrConnSQL, GalneLor.mMSG.SQL2)
            lstProject.Items.Clear()
            If dsData.Tables(0).Rows.Count > 0 Then
                Dim rData As DataRow
                For Each rData In dsData.Tables(0).Rows
                    lstProject.Items.Add(rData.Item("A02") & "")
                Next
            End If
            If lstProject.Items.Count > 0 Then lstProject.SelectedIndex = 0
        End If

    End Sub



End Class
