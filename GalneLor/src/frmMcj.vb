''' <summary>
''' A form that shows the rows of table tzMaward in Grid1 and edits them. On load, the grid's
''' columns are tied to field names, every row is loaded, and tvwMnu is filled with filter nodes
''' built from the data. Picking a node rebuilds the query in mstrSQL and reloads the grid. The same
''' query is used again after prizes are marked as donated, so the current filter stays in place.
''' Rows are added and edited in the grid and written back in one batch through gSaveEditGrid.
''' Deletes go straight to the database, one SQL statement per selected row, using the hidden ID
''' column.
''' </summary>
Public Class frmMcj
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'Windows 窗体设计器所必需的
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Shared, so every instance of the form reads the same table name. Load sets it, and then
    ''' delete, save and the tree filters all use it.
    ''' </summary>
    Public Shared mTableName As String
    Private mstrType As String
    Private mActiveRow As Short
    ''' <summary>
    ''' Holds the last query loaded into the grid, so a later reload keeps the current tree filter.
    ''' </summary>
    Private mstrSQL As String

    Private Sub frmMcj_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        cmdAdd.Text = MSG23
        cmdDelete.Text = MSG24
        cmdSave.Text = MSG25
        cmdClose.Text = MSG26
        Me.CancelButton = cmdClose
        mTableName = "tzMaward"
        ' Columns and their field tags are set up before any data is loaded into the grid.
        Call loadGrid1()
        mstrSQL = "SELECT * FROM [" & mTableName & "]"
        gLoadTGrid(Grid1, mstrSQL, gstrConnSQL)
        Call InTreefl(tvwMnu)
        Call MsgBar(Nothing, False)
    End Sub

    Private Sub loadGrid1()
        With Me.Grid1
            .AutoRedraw = False
            .DisplayFocusRect = False
            .DisplayRowNumber = True
            .AllowUserSort = True
            ' Rows = 1 keeps only header row 0. Column 0 shows row numbers, column 1 holds the
            ' hidden ID, and columns 2 to 9 show the data.
            .Rows = 1
            .Cols = 10
            .Column(1).Visible = False
            .Column(0).Width = 30
            .Column(2).Width = 120
            .Column(3).Width = 90
            .Column(4).Width = 120
            .Column(5).Width = 180
            .Column(6).Width = 90
            .Column(7).Width = 120
            .Column(8).Width = 180
            .Column(9).Width = 180
            ' The row-0 tags name the database field behind each column. Delete and donate read
            ' the record key from column 1.
            .Cell(0, 1).Tag = "ID"
            .Cell(0, 2).Tag = "FID"
            .Cell(0, 3).Tag = "F01"
            .Cell(0, 4).Tag = "F02"
            .Cell(0, 5).Tag = "F03"
            .Cell(0, 6).Tag = "F04"
            .Cell(0, 7).Tag = "F05"
            .Cell(0, 8).Tag = "F06"
            .Cell(0, 9).Tag = "F07"
            .Cell(0, 2).Text = "证件号"
            .Cell(0, 3).Text = "姓名"
            .Cell(0, 4).Text = "单位"
            .Cell(0, 5).Text = "地址"
            .Cell(0, 6).Text = "电话"
            .Cell(0, 7).Text = "中奖项目"
            .Cell(0, 8).Text = "奖励内容"
            .Cell(0, 9).Text = "备注"
            .AutoRedraw = True
            .Refresh()
        End With
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub Grid1_EditRow(ByVal Sender As Object, ByVal e As FlexCell.Grid.EditRowEventArgs) Handles Grid1.EditRow
        ' Writes an edit marker into column 0 of the changed row. The grid then goes to
        ' gSaveEditGrid when saving.
        Grid1.Cell(e.Row, 0).Tag = "E"
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If gSaveEditGrid(Grid1, mTableName, False, False) Then
            ShowMsgIN(MSG21)
        Else
            ShowMsgEIN(MSG8)
        End If
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        ' The new row is blank and goes to the database only when Save is clicked.
        Grid1.AddItem("", True)
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        On Error Resume Next
        Dim strSQL As String
        Dim lngR, lngR1, j As Long
        If Grid1.Rows = 0 Then Exit Sub
        lngR = Grid1.Selection.FirstRow
        lngR1 = Grid1.Selection.LastRow
        ' If the selection ends on header row 0, no data row is selected.
        If lngR1 = 0 Then
            ShowMsgEIN(MSG16)
            Exit Sub
        End If
        If ShowMsgQ(MSG15) Then
            ' Each row gets its own DELETE, and the loop stops at the first failure. Rows leave
            ' the grid only after every statement has succeeded.
            For j = lngR To lngR1
                ' Val turns blank text into 0, so a new unsaved row produces "WHERE ID=0".
                strSQL = "DELETE FROM " & mTableName & " WHERE ID=" & Val(Grid1.Cell(j, 1).Text)
                If Not UpdateData(gstrConnSQL, strSQL) Then
                    ShowMsgEIN("数据删除失败。")
                    Exit Sub
                End If
            Next
            Grid1.Selection.DeleteByRow()
        End If
    End Sub

    Private Sub RightGClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOut1.Click, mnuOut2.Click, mnuP1.Click, mnuP2.Click, mnuP3.Click
        On Error Resume Next
        ' The five menu items share this handler and are told apart by their late-bound MergeOrder
        ' value: 0 exports to Excel, 1 exports to HTML, 2 opens print setup, 3 shows a preview,
        ' and 4 prints.
        Select Case sender.mergeorder
            Case 0
                gOutGridToExcel(Grid1)
            Case 1
                gOutGridToHTML(Grid1)
            Case 2
                gGridPSetup(Grid1)
            Case 3
                gGridPV(Grid1)
            Case 4
                gGridPrint(Grid1)
        End Select
    End Sub

    Private Sub Grid1_EnterRow(ByVal Sender As Object, ByVal e As FlexCell.Grid.EnterRowEventArgs) Handles Grid1.EnterRow
        mActiveRow = e.Row
    End Sub

    Private Sub btINdata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btINdata.Click
        Dim frm As New frmMindata
        ' The table name is set through the class because the field is shared, before the instance
        ' is shown.
        frmMindata.mTableName = "tzMaward"
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Builds three top-level nodes tagged "RootF", each with children. Children are tagged "Root1"
    ''' for distinct F02 values, "Root2" for F01 values from tzMawardsetup, and "Root5" or "Root6"
    ''' for two fixed lists. AfterSelect reads these tags.
    ''' </summary>
    Public Sub InTreefl(ByRef tvwDept As TreeView)
        On Error Resume Next
        Call MsgBar(MSG17, True)
        Cursor.Current = Cursors.WaitCursor
        tvwDept.Nodes.Clear()

        Dim strSQL As String, mTreeNode As TreeNode, objRs As DataRow
        Dim objrec As DataSet, strGroupName As String, xTNode As TreeNode
        Dim mRoot As TreeNode

        mRoot = New TreeNode("按单位分类")
        tvwDept.Nodes.Add(mRoot)
        mRoot.Tag = "RootF"
        mRoot.ImageIndex = 0

        strSQL = "select Distinct F02 from tzMaward"
        objrec = New DataSet
        objrec = GetDataFromDB(gstrConnSQL, strSQL)
        For Each objRs In objrec.Tables(0).Rows
            ' Concatenating with "" turns a DBNull F02 into an empty node label.
            strGroupName = objRs(0) & ""
            xTNode = New TreeNode(strGroupName)
            xTNode.Tag = "Root1"                '将标志写入TAG属性。
            mRoot.Nodes.Add(xTNode)
            xTNode.ImageIndex = 2
        Next

        mRoot = New TreeNode("中奖情况查询")
        tvwDept.Nodes.Add(mRoot)
        mRoot.Tag = "RootF"
        mRoot.ImageIndex = 0

        ' The node shows F01, but AfterSelect matches its text against F05 of tzMaward. Rows where
        ' F01 is blank are left out, and the list is sorted by F05.
        strSQL = "select Distinct F01,F05 from tzMawardsetup where F01<>'' order by F05"
        objrec = GetDataFromDB(gstrConnSQL, strSQL)
        For Each objRs In objrec.Tables(0).Rows
            strGroupName = CStr(objRs(0))
            xTNode = New TreeNode(strGroupName)
            xTNode.Tag = "Root2"                '将标志写入TAG属性。
            mRoot.Nodes.Add(xTNode)
            xTNode.ImageIndex = 2
        Next

        mRoot = New TreeNode("中奖情况统计")
        tvwDept.Nodes.Add(mRoot)
        mRoot.Tag = "RootF"
        mRoot.ImageIndex = 0

        mTreeNode = New TreeNode("中奖人员名单")
        mTreeNode.Tag = "Root5"
        mRoot.Nodes.Add(mTreeNode)
        mTreeNode.ImageIndex = 2

        mTreeNode = New TreeNode("未中奖人员名单")
        mTreeNode.Tag = "Root6"
        mRoot.Nodes.Add(mTreeNode)
        mTreeNode.ImageIndex = 2

        tvwDept.ExpandAll()
        Call MsgBar(Nothing, False)
    End Sub

    Private Sub tvwMnu_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwMnu.AfterSelect
        On Error Resume Next
        Dim objNode As TreeNode
        objNode = e.Node
        Dim strType As String
        strType = objNode.Tag
        ' Clicking a top-level node leaves the grid as it is.
        If strType = "RootF" Then
            Exit Sub
        Else
            Dim strTempName As String
            strTempName = objNode.Text
            lblHead.Text = strTempName
            ' Single quotes in the node text are doubled, so O'Neil becomes 'O''Neil' inside the
            ' SQL literal.
            If strType = "Root1" Then
                mstrSQL = "SELECT * FROM [" & mTableName & "] where F02='" & Replace(strTempName, "'", "''") & "'"
            ElseIf strType = "Root2" Then
                mstrSQL = "SELECT * FROM [" & mTableName & "] where F05='" & Replace(strTempName, "'", "''") & "'"
            ElseIf strType = "Root5" Then
                mstrSQL = "SELECT * FROM [" & mTableName & "] where F05<>''"
            ElseIf strType = "Root6" Then
                mstrSQL = "SELECT * FROM [" & mTableName & "] where F05=''"
            End If
        End If
        ' If the tag matches no case, mstrSQL keeps the previous query, and that query is
        ' reloaded.
        gLoadTGrid(Grid1, mstrSQL, gstrConnSQL)
    End Sub


    Private Sub btZX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btZX.Click
        On Error Resume Next
        Dim strSQL As String
        Dim lngR, lngR1, j As Long
        Dim blnUpdated As Boolean
        If Grid1.Rows = 0 Then Exit Sub
        lngR = Grid1.Selection.FirstRow
        lngR1 = Grid1.Selection.LastRow
        ' A LastRow of 0 means only the header is selected.
        If lngR1 = 0 Then
            ShowMsgEIN("未选择任何记录。")
            Exit Sub
        End If
        If ShowMsgQ("真要捐献所选获奖人的奖品吗？") Then
            For j = lngR To lngR1
                ' Donating clears F05 and F06 and writes the marker into F07. Because of the
                ' F05<>'' condition, a row that was already donated, with F05 now empty, is not
                ' changed again.
                strSQL = "UPDATE " & mTableName & " set F05='',F06='',F07='已捐献' WHERE F05<>'' and ID=" & CInt(Grid1.Cell(j, 1).Text)
                If UpdateData(gstrConnSQL, strSQL) Then
                    blnUpdated = True
                End If
            Next
            ' The grid is reloaded only if at least one update succeeded. Reloading with mstrSQL
            ' keeps the active tree filter.
            If blnUpdated Then
                gLoadTGrid(Grid1, mstrSQL, gstrConnSQL)
            End If
        End If
    End Sub

End Class
