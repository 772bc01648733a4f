' Sets up one grid editor form for one of three tables, chosen by the shared table name, which
' must be assigned before the form loads. Load picks a table, builds Grid1's columns and pick
' lists for it, then fills the rows. Each header cell's Tag holds a database column name, and
' column 1 holds the hidden row ID. Edits mark a row by setting its column-0 Tag to "E". Save
' passes the grid and table name to gSaveEditGrid, and Delete removes the selected rows from the
' database by ID and then from the grid.
Option Strict Off
Option Explicit On
Imports FlexCell.Grid
Public Class frmMgrid

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Shared, so callers set frmMgrid.mTableName before showing the form. It selects the grid
    ''' layout, the load query and the button behaviour, and it names the table that save and delete
    ''' act on. Any value other than the three handled in Load leaves the grid unconfigured and
    ''' empty.
    ''' </summary>
    Public Shared mTableName As String

    Dim mstrType As String
    ''' <summary>
    ''' Written only by Grid1_EnterRow, with the row index most recently entered.
    ''' </summary>
    Dim mActiveRow As Short
    Private Sub frmMgrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With errors ignored, a failing setup or load statement is skipped and the form still
        ' opens, possibly with a partly built grid.
        On Error Resume Next
        cmdAdd.Text = MSG23
        cmdDelete.Text = MSG24
        cmdSave.Text = MSG25
        cmdClose.Text = MSG26
        ' Makes Esc close the form through the same handler as the Close button.
        Me.CancelButton = cmdClose
        ' Each branch lays out columns before loading rows, so the layout is already in place when
        ' gLoadTGrid fills the grid.
        If mTableName = "tzMsort" Then
            Me.Text = "手工排号"
            Call loadGrid()
            Call gLoadTGrid(Grid1, "SELECT * FROM [" + mTableName + "]", gstrConnSQL)
        ElseIf mTableName = "tzMsort1" Then
            Me.Text = "设置摇奖号"
            Call loadGrid1()
            Call gLoadTGrid(Grid1, "SELECT * FROM [" + mTableName + "]", gstrConnSQL)
        ElseIf mTableName = "tzSubject" Then
            Me.Text = "题库编辑"
            Call loadGrid2()
            ' The explicit column list follows the same order as the header Tags set in loadGrid2:
            ' ID in column 1, FID in column 2, through F031 in column 19.
            Call gLoadTGrid(Grid1, "SELECT ID,FID,F03,F00,F02,F04,F05,F07,F01,F06,A,B,C,D,E,F,F08,F10,F031 FROM [" + mTableName + "]", gstrConnSQL)
        End If
        Call MsgBar(Nothing, False)
    End Sub
    ''' <summary>
    ''' Builds a 6-column layout: column 0 shows row numbers, column 1 holds the hidden ID, and
    ''' columns 2 to 5 map to F01 to F04. AutoRedraw stays off during setup and is restored with a
    ''' Refresh at the end.
    ''' </summary>
    Private Sub loadGrid()
        With Grid1
            .AutoRedraw = False
            .DisplayFocusRect = False
            .DisplayRowNumber = True
            .AllowUserSort = True
            .Rows = 1
            .Cols = 6
            .Column(1).Visible = False
            .Column(0).Width = 30
            .Column(2).Width = 160
            .Column(3).Width = 130
            .Column(4).Width = 80
            .Column(5).Width = 200
            .Cell(0, 1).Tag = "ID" : .Cell(0, 2).Tag = "F01"
            .Cell(0, 3).Tag = "F02" : .Cell(0, 4).Tag = "F03"
            .Cell(0, 5).Tag = "F04"
            .Cell(0, 1).Text = "ID" : .Cell(0, 2).Text = "竞赛项目"
            .Cell(0, 3).Text = "选手" : .Cell(0, 4).Text = "顺序号"
            .Cell(0, 5).Text = "备注"
            .Column(2).CellType = CellTypeEnum.ComboBox
            .Column(3).CellType = CellTypeEnum.ComboBox
            ' The order number column accepts integers only.
            .Column(4).Mask = MaskEnum.Integer
            ' Column 2 draws its choices from tzProject rows whose B01 starts with '0' and whose
            ' A09 is 0, sorted by A03. Column 3 draws the FID of tzMuser rows whose F03 starts
            ' with '1'.
            Call ReadDataFromDBF(gstrConnSQL, "select A02,A03 from tzProject WHERE LEFT(B01,1)='0' AND A09=0 ORDER BY A03", Grid1, 2, MSG79, "")
            Call ReadDataFromDBF(gstrConnSQL, "select FID from tzMuser where LEFT(F03,1)='1'", Grid1, 3, "", "")
            .AutoRedraw = True
            .Refresh()
        End With
    End Sub
    ''' <summary>
    ''' Same column count and Tags as loadGrid, but column 3 is free text and column 4 is a
    ''' checkbox. Column 2's combo gets a single fixed choice instead of a database list.
    ''' </summary>
    Private Sub loadGrid1()
        With Grid1
            .AutoRedraw = False
            .DisplayFocusRect = False

            .DisplayRowNumber = True
            .AllowUserSort = True
            .Rows = 1
            .Cols = 6
            .Column(1).Visible = False
            .Column(0).Width = 30
            .Column(2).Width = 120
            .Column(3).Width = 90
            .Column(4).Width = 60
            .Column(5).Width = 200
            .Cell(0, 1).Tag = "ID" : .Cell(0, 2).Tag = "F01"
            .Cell(0, 3).Tag = "F02" : .Cell(0, 4).Tag = "F03"
            .Cell(0, 5).Tag = "F04"
            .Cell(0, 1).Text = "ID" : .Cell(0, 2).Text = "项目"
            .Cell(0, 3).Text = "标签" : .Cell(0, 4).Text = "抽中否"
            .Cell(0, 5).Text = "备注"
            .Column(2).CellType = CellTypeEnum.ComboBox
            .Column(4).CellType = CellTypeEnum.CheckBox
            ' Items are added through the combo's own collection. Setting the local to Nothing
            ' afterwards only drops this reference.
            Dim list As ListBox.ObjectCollection
            list = .ComboBox(2).Items
            list.Add("1-摇奖")
            list = Nothing

            .AutoRedraw = True
            .Refresh()
        End With
    End Sub
    ''' <summary>
    ''' Builds a 20-column layout in which columns 1 to 19 line up with the explicit SELECT in Load.
    ''' Columns 10 to 17 become buttons edited through frmGwrite in Grid1_ButtonClick. Columns 2, 18
    ''' and 19 accept integers only.
    ''' </summary>
    Private Sub loadGrid2()
        With Grid1
            .AutoRedraw = False
            .DisplayFocusRect = False
            .DisplayRowNumber = True
            .AllowUserSort = True
            .Rows = 1
            .Cols = 20
            .Column(1).Visible = False
            .Column(0).Width = 30
            .Column(2).Width = 30
            .Column(3).Width = 30
            .Column(4).Width = 50
            .Cell(0, 1).Tag = "ID" : .Cell(0, 2).Tag = "FID"
            .Cell(0, 3).Tag = "F03" : .Cell(0, 4).Tag = "F00"
            .Cell(0, 5).Tag = "F02" : .Cell(0, 6).Tag = "F04"
            .Cell(0, 7).Tag = "F05" : .Cell(0, 8).Tag = "F07"
            .Cell(0, 9).Tag = "F01" : .Cell(0, 10).Tag = "F06"
            .Cell(0, 11).Tag = "A" : .Cell(0, 12).Tag = "B"
            .Cell(0, 13).Tag = "C" : .Cell(0, 14).Tag = "D"
            .Cell(0, 15).Tag = "E" : .Cell(0, 16).Tag = "F"
            .Cell(0, 17).Tag = "F08" : .Cell(0, 18).Tag = "F10"
            .Cell(0, 19).Tag = "F031"
            .Cell(0, 1).Text = "ID" : .Cell(0, 2).Text = "题号"
            .Cell(0, 3).Text = "标签" : .Cell(0, 4).Text = "组别"
            .Cell(0, 5).Text = "活动项目"
            .Cell(0, 6).Text = "题目类型" : .Cell(0, 7).Text = "界面样式"
            .Cell(0, 8).Text = "题目格式" : .Cell(0, 9).Text = "主题"
            .Cell(0, 10).Text = "题目内容" : .Cell(0, 11).Text = "选项A"
            .Cell(0, 12).Text = "选项B" : .Cell(0, 13).Text = "选项C"
            .Cell(0, 14).Text = "选项D" : .Cell(0, 15).Text = "选项E"
            .Cell(0, 16).Text = "选项F" : .Cell(0, 17).Text = "答案"
            .Cell(0, 18).Text = "分值" : .Cell(0, 19).Text = "答题时间"
            .Column(2).Mask = MaskEnum.Integer
            .Column(18).Mask = MaskEnum.Integer
            .Column(19).Mask = MaskEnum.Integer
            .Column(5).CellType = CellTypeEnum.ComboBox
            .Column(6).CellType = CellTypeEnum.ComboBox
            .Column(7).CellType = CellTypeEnum.ComboBox
            .Column(8).CellType = CellTypeEnum.ComboBox
            .Column(10).CellType = CellTypeEnum.Button
            .Column(11).CellType = CellTypeEnum.Button
            .Column(12).CellType = CellTypeEnum.Button
            .Column(13).CellType = CellTypeEnum.Button
            .Column(14).CellType = CellTypeEnum.Button
            .Column(15).CellType = CellTypeEnum.Button
            .Column(16).CellType = CellTypeEnum.Button
            .Column(17).CellType = CellTypeEnum.Button
            ' Every tzProject A02 value is offered for column 5, with no filter.
            Call ReadDataFromDBF(gstrConnSQL, "SELECT A02 FROM tzProject", Grid1, 5, "", "")
            Dim listTypes As ListBox.ObjectCollection
            Dim listStyles As ListBox.ObjectCollection
            Dim listFormats As ListBox.ObjectCollection
            listTypes = .ComboBox(6).Items
            ' The question types offered depend on gSystemVer. Version 2 gets all eight (0 to 7),
            ' 0 and 1 get only 0 to 4, and 3 and 4 get only 5 and 7. Any other value leaves the
            ' list empty.
            If gSystemVer = 1 Or gSystemVer = 2 Or gSystemVer = 0 Then
                listTypes.Add("0-单选题")
                listTypes.Add("1-多选题")
                listTypes.Add("2-判断题")
                listTypes.Add("3-填空题")
                listTypes.Add("4-问答题")
            End If
            If gSystemVer = 2 Or gSystemVer = 3 Or gSystemVer = 4 Then
                listTypes.Add("5-表演题")
            End If
            If gSystemVer = 2 Then
                listTypes.Add("6-连线题")
            End If
            If gSystemVer = 2 Or gSystemVer = 3 Or gSystemVer = 4 Then
                listTypes.Add("7-猜猜看题")
            End If
            listTypes = Nothing
            ' The sixteen style names carry no numeric prefix, unlike the type and format lists.
            listStyles = .ComboBox(7).Items
            listStyles.Add("显题板一")
            listStyles.Add("显题板二")
            listStyles.Add("显题板三")
            listStyles.Add("显题板四")
            listStyles.Add("显题板五")
            listStyles.Add("显题板六")
            listStyles.Add("显题板七")
            listStyles.Add("显题板八")
            listStyles.Add("显题板九")
            listStyles.Add("显题板十")
            listStyles.Add("显题板十一")
            listStyles.Add("显题板十二")
            listStyles.Add("显题板十三")
            listStyles.Add("显题板十四")
            listStyles.Add("显题板十五")
            listStyles.Add("显题板十六")
            listStyles = Nothing
            listFormats = .ComboBox(8).Items
            listFormats.Add("0-文本")
            listFormats.Add("1-图片")
            ' Versions 1 to 4 add the formats 2 to 6 and 9 after text and image. Version 0, or any
            ' other value, offers only 0-文本 and 1-图片.
            If gSystemVer = 1 Or gSystemVer = 2 Or gSystemVer = 3 Or gSystemVer = 4 Then
                listFormats.Add("2-Office")
                listFormats.Add("3-Flash")
                listFormats.Add("4-网页")
                listFormats.Add("5-音频")
                listFormats.Add("6-视频")
                listFormats.Add("9-其他")
            End If
            listFormats = Nothing
            .AutoRedraw = True
            .Refresh()

        End With
    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    Private Sub Grid1_EditRow(ByVal Sender As Object, ByVal e As FlexCell.Grid.EditRowEventArgs) Handles Grid1.EditRow
        ' Any in-grid edit marks its row with "E" in the column-0 Tag. The button handler sets the
        ' same mark when it changes a cell.
        Grid1.Cell(e.Row, 0).Tag = "E"
    End Sub
    ''' <summary>
    ''' Errors are ignored here, so a failure in a dialog leaves the cell unchanged without any
    ''' message.
    ''' </summary>
    Private Sub Grid1_ButtonClick(ByVal Sender As Object, ByVal e As FlexCell.Grid.ButtonClickEventArgs) Handles Grid1.ButtonClick
        On Error Resume Next
        ' For tzMsort, column 6 takes a file path from an open-file dialog and column 7 takes text
        ' from frmGwrite. No other table or column has a button action here except the tzSubject
        ' columns below.
        If mTableName = "tzMsort" Then
            Select Case e.Col
                Case 6
                    Dim cd As New OpenFileDialog
                    If cd.ShowDialog() = DialogResult.OK Then
                        Grid1.ActiveCell.Text = cd.FileName
                        Grid1.Cell(e.Row, 0).Tag = "E"
                    End If
                    ' A form shown with ShowDialog is not disposed when it closes, so each dialog
                    ' is disposed explicitly.
                    cd.Dispose()
                Case 7
                    Dim frm As New frmGwrite()
                    frm.T1.Text = Grid1.ActiveCell.Text
                    frm.ShowDialog()
                    ' frmGwrite hands its result back through the shared gFindSQL. An empty value
                    ' leaves the cell and the row's edit mark untouched.
                    If Len(gFindSQL) > 0 Then
                        Grid1.ActiveCell.Text = gFindSQL
                        Grid1.Cell(e.Row, 0).Tag = "E"
                    End If
                    frm.Dispose()
            End Select
        ElseIf mTableName = "tzSubject" Then
            Select Case e.Col
                ' These are the eight button columns set up in loadGrid2, from the question
                ' content (10) through the answer (17).
                Case 10, 11, 12, 13, 14, 15, 16, 17
                    Dim frm As New frmGwrite()
                    frm.T1.Text = Grid1.ActiveCell.Text
                    frm.ShowDialog()
                    If Len(gFindSQL) > 0 Then
                        Grid1.ActiveCell.Text = gFindSQL
                        Grid1.Cell(e.Row, 0).Tag = "E"
                    End If
                    frm.Dispose()
            End Select
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' MSG21 is shown when gSaveEditGrid returns True and MSG8 when it returns False. Nothing
        ' on the form is reset in either case.
        If gSaveEditGrid(Grid1, mTableName, False, False) Then
            Call ShowMsgIN(MSG21)
        Else
            Call ShowMsgEIN(MSG8)
        End If
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        ' The new row starts blank, including the hidden ID in column 1.
        Grid1.AddItem("", True)
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        On Error Resume Next
        Dim i, iFirst, iLast As Long
        ' The delete steps are skipped for an empty grid. When the selection ends on row 0 (the
        ' header), MSG16 is shown, and nothing is deleted unless the MSG15 question is confirmed.
        If Grid1.Rows = 0 Then Exit Sub
        iFirst = Grid1.Selection.FirstRow
        iLast = Grid1.Selection.LastRow
        If iLast = 0 Then Call ShowMsgEIN(MSG16) : Exit Sub
        If Not ShowMsgQ(MSG15) Then
            Exit Sub
        End If
        For i = iFirst To iLast
            ' One DELETE is sent per selected row, using the ID from column 1. For example,
            ' selecting rows 2 to 4 with IDs 7, 8 and 9 sends three statements. A blank ID, such
            ' as a row added but not saved, goes through Val as 0 and becomes "WHERE ID=0".
            Call UpdateData(gstrConnSQL, "DELETE FROM " & mTableName & " WHERE ID=" & CLng(Val(Grid1.Cell(i, 1).Text)))
        Next
        ' The rows leave the grid even if a DELETE failed, because errors are ignored for the
        ' whole handler.
        Grid1.Selection.DeleteByRow()
    End Sub

    Private Sub RightGClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOut1.Click, mnuOut2.Click, mnuP1.Click, mnuP2.Click, mnuP3.Click
        ' Errors are ignored, so a failed export or print gives no message.
        On Error Resume Next
        ' Each menu item's MergeOrder picks the action, from 0 (mnuOut1, left at its default) to
        ' 4. Changing a MergeOrder in the designer changes what that item does.
        Select Case sender.mergeorder
            Case 0
                Call gOutGridToExcel(Grid1)
            Case 1
                Call gOutGridToHTML(Grid1)
            Case 2
                Call gGridPSetup(Grid1)
            Case 3
                Call gGridPV(Grid1)
            Case 4
                Call gGridPrint(Grid1)
        End Select
    End Sub
    Private Sub Grid1_EnterRow(ByVal Sender As Object, ByVal e As FlexCell.Grid.EnterRowEventArgs) Handles Grid1.EnterRow
        ' Keeps the row just entered in mActiveRow.
        mActiveRow = e.Row
    End Sub
End Class
