' Lays out screens visually. The tree on the left lists screens from tzForm, and choosing one
' makes createForm load that screen's element rows from tzFormz1 into the hidden Grid2 and build a
' Label, TextBox or UltraPictureBox for each row on the PForm panel. New elements come from the
' side bar through FormCreat, which adds both a control and a Grid2 row marked "E". The mouse
' handlers drag and resize controls, and ProClick copies the clicked element's Grid2 row into the
' Grid1 property sheet, whose edits flow back into Grid2 and, for some properties, onto the live
' control. Selection is shared through mAcObj, mAcRow and mSelPicID, the current screen through
' mFormID, and unsaved work through mbEditFlag; saving hands Grid2 to gSaveEditGrid and then
' rebuilds the canvas from the database.
Imports FlexCell
Public Class frmFormdev
    ''' <summary>
    ''' Table whose F01 column the tree's rename command updates; set once in the Load handler.
    ''' </summary>
    Dim mTableName As String        '表名称
    Dim mbAddNewFlag As Boolean     '添加新记录?
    ''' <summary>
    ''' Unsaved-changes flag. Mouse down on an element, controls added to or removed from PForm,
    ''' FormCreat and property edits set it; RefreshDT clears it, and the Closing handler checks it.
    ''' </summary>
    Dim mbEditFlag As Boolean       '修改标记
    ''' <summary>
    ''' Gate for tvwMnu_AfterSelect: while it is False, selecting a tree node doesn't rebuild the
    ''' canvas. It is still False during the first RefreshTree in Load, and EditRefresh turns it off
    ''' around its rebuild.
    ''' </summary>
    Dim misRefreshData As Boolean   '是数据改变标识
    ''' <summary>
    ''' Key of the screen on the canvas: the selected node's text, matched against tzForm.F01 and
    ''' tzFormz1.AID. It is empty until a node is selected, and FormCreat refuses to add elements
    ''' while it is empty.
    ''' </summary>
    Dim mFormID As String           '界面标识
    ''' <summary>
    ''' FTY of the current screen as read by createForm. Its first two characters choose which
    ''' picker list the content button opens for elements of type "03".
    ''' </summary>
    Dim mFormType As String         '界面类型
    ''' <summary>
    ''' Name (A01) of the selected element, the value LoadGridByGrid looks for in Grid2 column 3.
    ''' </summary>
    Dim mSelPicID As String         '选择元素标签
    ''' <summary>
    ''' Grid2 row of the selected element. 0 is the header row, so 0 means no selection, and
    ''' Grid1_CellChanging then ignores edits.
    ''' </summary>
    Dim mAcRow As Int16             '当前行
    ''' <summary>
    ''' Grid2 row recorded by the copy command, 0 until something is copied. CopyObject finds the
    ''' row again by name before using it.
    ''' </summary>
    Dim mAcRowCopy As Int16
    ''' <summary>
    ''' Localisable text: index 0 is the title prefix and index 1 the title shown before any screen
    ''' is chosen.
    ''' </summary>
    Dim mMsg(10) As String
    ''' <summary>
    ''' Control of the selected element, shared by the click, property-sheet and menu handlers;
    ''' FormCreat replaces it with each new element.
    ''' </summary>
    Dim mAcObj As Control           '元素
    ''' <summary>
    ''' Control captured at copy time; CopyObject searches Grid2 for its Name.
    ''' </summary>
    Dim mAcObjCopy As Control
    ''' <summary>
    ''' Screen on the canvas at copy time; CopyObject won't paste into any other screen.
    ''' </summary>
    Dim mFormIDCopy As String       '复制元素的界面
    '鼠标指针的位置
    Enum EnumMousePointPosition
        ''' <summary>
        ''' Zone under the pointer as classified by MousePointPosition. While hovering, MyMouseMove
        ''' picks the cursor from it; while the left button is held, it picks the move or resize
        ''' rule.
        ''' </summary>
        MouseSizeNone = 0           '无
        MouseSizeRight = 1            '右边
        MouseSizeLeft = 2            '左边
        MouseSizeBottom = 3             '下边
        MouseSizeTop = 4      '上边
        MouseSizeTopLeft = 5     '左上
        MouseSizeTopRight = 6    '右上
        MouseSizeBottomLeft = 7 '左下
        MouseSizeBottomRight = 8 '右下
        MouseDrag = 9               '拖动
    End Enum
    ''' <summary>
    ''' Zone found on the last hover move. MyMouseMove doesn't recompute it while the left button is
    ''' down, so a drag that starts on an edge keeps resizing even if the pointer crosses into the
    ''' middle.
    ''' </summary>
    Private m_MousePointPosition As EnumMousePointPosition
    ''' <summary>
    ''' Pointer position at mouse down, in the element's own coordinates. When moving, or resizing
    ''' from the top or left, the element's origin shifts with the pointer, so the pointer returns
    ''' to p after each step and the offset from p is always the new step.
    ''' </summary>
    Private p As Point
    ''' <summary>
    ''' Last pointer position for resizes from the right or bottom edge. Those leave the origin in
    ''' place, so each step is measured from the previous event and p1 is then moved forward.
    ''' </summary>
    Private p1 As Point
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Rebuilds the side bar with two panels of element buttons. A button's name, such as "01-标签",
    ''' is what SBar_ItemClick passes to FormCreat, which reads its first two characters as the
    ''' element type; the last argument is an image index. Clearing first stops a second call from
    ''' doubling the panels.
    ''' </summary>
    Public Sub CreateSBar(ByVal sBar1 As DevComponents.DotNetBar.SideBar)
        sBar1.Panels.Clear()
        Dim objPanel As New DevComponents.DotNetBar.SideBarPanelItem("R01")
        objPanel.Text = "基本对象"
        sBar1.Panels.Add(objPanel)
        CreateSBarItem(objPanel, "01-标签", "标签", 3)
        CreateSBarItem(objPanel, "02-文本框", "文本框", 4)
        CreateSBarItem(objPanel, "03-按钮", "按钮", 5)
        CreateSBarItem(objPanel, "04-线条", "线条", 6)
        CreateSBarItem(objPanel, "05-图片", "图片", 7)

        objPanel = New DevComponents.DotNetBar.SideBarPanelItem("R02")
        objPanel.Text = "文件对象"
        sBar1.Panels.Add(objPanel)
        CreateSBarItem(objPanel, "07-网页文件", "网页文件", 9)
        CreateSBarItem(objPanel, "10-FLASH文件", "FLASH文件", 12)
        CreateSBarItem(objPanel, "11-其他类型文件", "其他类型文件", 13)
    End Sub
    Public Sub CreateSBarItem(ByVal bar As DevComponents.DotNetBar.SideBarPanelItem, ByVal strPtag As String, ByVal strPtext As String, ByVal inPic As Integer)
        ' The tag becomes the item's name, which SBar_ItemClick reads back as the element key.
        Dim objButton As New DevComponents.DotNetBar.ButtonItem(strPtag)
        objButton.ImageIndex = inPic
        objButton.ImagePosition = DevComponents.DotNetBar.eImagePosition.Left
        objButton.Text = strPtext
        objButton.ButtonStyle = CType(2, DevComponents.DotNetBar.eButtonStyle)
        bar.SubItems.Add(objButton)
    End Sub
    ''' <summary>
    ''' Turns a side bar click into a new element on the current screen, using the clicked item's
    ''' name as the type key.
    ''' </summary>
    Private Sub SBar_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SBar.ItemClick
        Dim myItem As DevComponents.DotNetBar.BaseItem = sender
        If myItem Is Nothing Then Exit Sub
        FormCreat(myItem.Name)
    End Sub
    ''' <summary>
    ''' Starts a move or resize. Both reference points are reset to the press position before
    ''' MyMouseMove uses them, and the screen is marked changed and tb3 enabled.
    ''' </summary>
    Private Sub MyMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        p = New Point(e.X, e.Y)
        p1 = New Point(e.X, e.Y)
        mbEditFlag = True
        tb3.Enabled = True
    End Sub
    ''' <summary>
    ''' Copies the element's final Top, Left, Width and Height into property-sheet rows 22–25, which
    ''' LoadGrid tagged W01–W04. Sender is late-bound, so any control with these members works.
    ''' </summary>
    Private Sub MyMouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim mTop, mLeft, mWidth, mHeight As Integer
        mTop = CInt(Sender.Top) : mLeft = CInt(Sender.Left)
        mWidth = CInt(Sender.Width) : mHeight = CInt(Sender.Height)
        Grid1.Cell(22, 3).Text = CStr(mTop)
        Grid1.Cell(23, 3).Text = CStr(mLeft)
        Grid1.Cell(24, 3).Text = CStr(mWidth)
        Grid1.Cell(25, 3).Text = CStr(mHeight)
    End Sub
    Private Sub MyMouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Forgets the hover zone and restores the form's arrow cursor, so the next entry starts
        ' from a fresh classification.
        m_MousePointPosition = EnumMousePointPosition.MouseSizeNone
        Me.Cursor = Cursors.Arrow
    End Sub
    Private Sub MyMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' With the left button held, the saved zone decides whether the element moves or which
        ' edges follow the pointer. Without it, the zone is recomputed and only the cursor
        ' changes.
        If e.Button = MouseButtons.Left Then
            Select Case m_MousePointPosition
                Case EnumMousePointPosition.MouseDrag
                    ' Move example: Left 50, pressed at p.X 20, pointer now at 25 gives Left 55.
                    ' After the move the pointer is back at 20 relative to the element.
                    sender.Location = New Point(sender.Left + e.X - p.X, sender.Top + e.Y - p.Y)
                Case EnumMousePointPosition.MouseSizeBottom
                    ' Bottom edge example: Height 30, p1.Y 28, pointer at 33 gives Height 35. p1
                    ' then moves to 33, so the next event adds only its own step.
                    sender.Size = New Size(sender.Width, sender.Height + e.Y - p1.Y)
                    p1 = New Point(e.X, e.Y)
                Case EnumMousePointPosition.MouseSizeBottomRight
                    sender.Size = New Size(sender.Width + e.X - p1.X, sender.Height + e.Y - p1.Y)
                    p1 = New Point(e.X, e.Y)
                Case EnumMousePointPosition.MouseSizeRight
                    sender.Size = New Size(sender.Width + e.X - p1.X, sender.Height)
                    p1 = New Point(e.X, e.Y)
                Case EnumMousePointPosition.MouseSizeTop
                    ' Top edge example: Top 40, Height 30, p.Y 1, pointer at -3 gives Top 36 and
                    ' Height 34, so the bottom edge stays where it was.
                    sender.Location = New Point(sender.Left, sender.Top + (e.Y - p.Y))
                    sender.Size = New Size(sender.Width, sender.Height - (e.Y - p.Y))
                Case EnumMousePointPosition.MouseSizeLeft
                    ' The left edge works like the top edge on the X axis: the element moves by
                    ' the step and narrows by the same amount, so its right edge stays put.
                    sender.Location = New Point(sender.Left + e.X - p.X, sender.Top)
                    sender.Size = New Size(sender.Width - (e.X - p.X), sender.Height)
                Case EnumMousePointPosition.MouseSizeBottomLeft
                    ' Bottom-left mixes both rules. X is measured from p because the origin moves,
                    ' and Y from p1 because the bottom edge doesn't move the origin.
                    sender.Location = New Point(sender.Left + e.X - p.X, sender.Top)
                    sender.Size = New Size(sender.Width - (e.X - p.X), sender.Height + e.Y - p1.Y)
                    p1 = New Point(e.X, e.Y)
                Case EnumMousePointPosition.MouseSizeTopRight
                    ' Top-right is the mirror case. Y is measured from p because the top moves,
                    ' and X from p1 because the right edge doesn't; only p1 is advanced.
                    sender.Location = New Point(sender.Left, sender.Top + (e.Y - p.Y))
                    sender.Size = New Size(sender.Width + (e.X - p1.X), sender.Height - (e.Y - p.Y))
                    p1 = New Point(e.X, e.Y)
                Case EnumMousePointPosition.MouseSizeTopLeft
                    ' Top-left moves both origin coordinates, so both steps are measured from p
                    ' and neither reference point changes.
                    sender.Location = New Point(sender.Left + e.X - p.X, sender.Top + (e.Y - p.Y))
                    sender.Size = New Size(sender.Width - (e.X - p.X), sender.Height - (e.Y - p.Y))
            End Select
        Else
            ' Hover: classifies the pointer against the element's current size and shows the
            ' matching cursor on the form. Diagonal corners use the NWSE and NESW arrows.
            m_MousePointPosition = MousePointPosition(sender.Size, e)
            Select Case m_MousePointPosition
                Case EnumMousePointPosition.MouseSizeNone
                    Me.Cursor = Cursors.Arrow
                Case EnumMousePointPosition.MouseDrag
                    Me.Cursor = Cursors.SizeAll
                Case EnumMousePointPosition.MouseSizeBottom
                    Me.Cursor = Cursors.SizeNS
                Case EnumMousePointPosition.MouseSizeTop
                    Me.Cursor = Cursors.SizeNS
                Case EnumMousePointPosition.MouseSizeLeft
                    Me.Cursor = Cursors.SizeWE
                Case EnumMousePointPosition.MouseSizeRight
                    Me.Cursor = Cursors.SizeWE
                Case EnumMousePointPosition.MouseSizeBottomLeft
                    Me.Cursor = Cursors.SizeNESW
                Case EnumMousePointPosition.MouseSizeBottomRight
                    Me.Cursor = Cursors.SizeNWSE
                Case EnumMousePointPosition.MouseSizeTopLeft
                    Me.Cursor = Cursors.SizeNWSE
                Case EnumMousePointPosition.MouseSizeTopRight
                    Me.Cursor = Cursors.SizeNESW
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Classifies a pointer position, given in the element's coordinates, as a 3-pixel edge band, a
    ''' corner, the middle (move) or outside. The X test runs first, so a corner wins over a plain
    ''' edge. Example for an 89×30 label: (1,15) is left, (88,15) is right, (88,29) is bottom-right
    ''' and (40,15) is move.
    ''' </summary>
    Private Function MousePointPosition(ByVal Size As Size, ByVal e As MouseEventArgs) As EnumMousePointPosition
        ' Points up to 3 pixels left of or above the element still count, but nothing beyond its
        ' width or height does; any other point gives MouseSizeNone.
        If e.X >= -3 And e.X <= Size.Width And e.Y >= -3 And e.Y <= Size.Height Then
            If e.X < 3 Then
                If e.Y < 3 Then
                    Return EnumMousePointPosition.MouseSizeTopLeft
                ElseIf e.Y > Size.Height - 3 Then
                    Return EnumMousePointPosition.MouseSizeBottomLeft
                Else
                    Return EnumMousePointPosition.MouseSizeLeft
                End If
            ElseIf e.X > Size.Width - 3 Then
                If e.Y < 3 Then
                    Return EnumMousePointPosition.MouseSizeTopRight
                ElseIf e.Y > Size.Height - 3 Then
                    Return EnumMousePointPosition.MouseSizeBottomRight
                Else
                    Return EnumMousePointPosition.MouseSizeRight
                End If
            Else
                ' For a thin element such as the 200×10 line, only Y from 3 to 7 is left for
                ' moving: 0–2 resizes from the top and 8–10 from the bottom.
                If e.Y < 3 Then
                    Return EnumMousePointPosition.MouseSizeTop
                ElseIf e.Y > Size.Height - 3 Then
                    Return EnumMousePointPosition.MouseSizeBottom
                Else
                    Return EnumMousePointPosition.MouseDrag
                End If
            End If
        End If
        Return EnumMousePointPosition.MouseSizeNone
    End Function
    ''' <summary>
    ''' Selects the clicked element. It becomes mAcObj and gets a visible border, and its Grid2 row
    ''' is found by name and shown in the property sheet. UltraPictureBox is recognised by type name
    ''' because its border takes the Infragistics border style rather than the WinForms one.
    ''' </summary>
    Private Sub ProClick(ByVal sender As Object, ByVal e As EventArgs)
        mAcObj = sender
        If mAcObj.GetType().Name = "UltraPictureBox" Then
            Dim uP As Infragistics.Win.UltraWinEditors.UltraPictureBox = mAcObj
            uP.BorderStyle = CType(4, Infragistics.Win.UIElementBorderStyle)
        Else
            ' Late-bound, so this works for Label and TextBox alike.
            sender.BorderStyle = BorderStyle.FixedSingle
        End If
        mSelPicID = mAcObj.Name
        Call LoadGridByGrid(mSelPicID)
    End Sub
    ''' <summary>
    ''' Removes the selection border when the element loses focus. The element stays mAcObj until
    ''' another one is clicked or created.
    ''' </summary>
    Private Sub ProLeave(ByVal sender As Object, ByVal e As EventArgs)
        sender.BorderStyle = BorderStyle.None
    End Sub
    Private Sub frmFormdev_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A failing step is skipped and the next line runs, so a missing image or translation
        ' doesn't stop the form from opening.
        On Error Resume Next

        Dim i As Integer

        Me.Location = New Point(3, 3)
        Me.Size = New Size(790, 570)
        '载入语言
        mMsg(0) = "界面设计-" : mMsg(1) = "(未选择)"
        ' Both strings go through GetLanguage only when gLanguageID is above 0.
        If gLanguageID > 0 Then
            For i = 0 To 1 : mMsg(i) = GetLanguage(mMsg(i)) : Next
        End If
        Me.Text = mMsg(0) & mMsg(1)

        gSetLanguageM(conMnu)
        gSetLanguageM(conMnu1)
        gSetLanguageM(conMnuEdit)

        CreateSBar(SBar)
        ' Grid2 is the hidden working copy of the current screen's tzFormz1 rows, with one row per
        ' element and one column per field. Grid1_CellChanging uses the header tags set below to
        ' find the column for a property-sheet field.
        With Grid2
            .Visible = False
            .DisplayFocusRect = False
            .DisplayRowNumber = True
            '绑定
            .Cols = 29 : .Rows = 1
            ' With 29 columns the indexes run from 0 to 28. Column 0 is the row-number column,
            ' whose Tag marks edited rows with "E"; column 1 is ID and column 2 is AID (the
            ' screen), and both are hidden.
            .Column(1).Visible = False : .Column(2).Visible = False

            ' Column layout: 3–8 element fields A01–A06, 9–17 font fields F01–F09, 18–24 picture
            ' fields P01–P07, 25–28 position W01–W04. FormCreat, CopyObject, LoadGridByGrid and
            ' Grid2_ButtonClick address these by number.
            .Cell(0, 1).Tag = "ID" : .Cell(0, 2).Tag = "AID"
            .Cell(0, 3).Tag = "A01" : .Cell(0, 4).Tag = "A02" : .Cell(0, 5).Tag = "A03" : .Cell(0, 6).Tag = "A04" : .Cell(0, 7).Tag = "A05" : .Cell(0, 8).Tag = "A06"
            .Cell(0, 9).Tag = "F01" : .Cell(0, 10).Tag = "F02" : .Cell(0, 11).Tag = "F03" : .Cell(0, 12).Tag = "F04" : .Cell(0, 13).Tag = "F05" : .Cell(0, 14).Tag = "F06" : .Cell(0, 15).Tag = "F07"
            .Cell(0, 16).Tag = "F08" : .Cell(0, 17).Tag = "F09" : .Cell(0, 18).Tag = "P01" : .Cell(0, 19).Tag = "P02" : .Cell(0, 20).Tag = "P03" : .Cell(0, 21).Tag = "P04" : .Cell(0, 22).Tag = "P05" : .Cell(0, 23).Tag = "P06" : .Cell(0, 24).Tag = "P07"
            .Cell(0, 25).Tag = "W01" : .Cell(0, 26).Tag = "W02" : .Cell(0, 27).Tag = "W03" : .Cell(0, 28).Tag = "W04"

            .Cell(0, 1).Text = "ID" : .Cell(0, 2).Text = "AID"
            .Cell(0, 3).Text = "名称" : .Column(3).Width = 100
            .Cell(0, 4).Text = "格式" : .Cell(0, 5).Text = "内容" : .Column(5).CellType = 4
            .Cell(0, 6).Text = "文件" : .Column(6).CellType = 4

            ' Combo columns store the whole item text, such as "2-从左往右". For F08, F09 and P07,
            ' createForm reads the digit before the dash with Left(…, 1).
            .Cell(0, 7).Text = "进入方式" : .Column(7).CellType = 1
            With .ComboBox(7).Items
                .Add("0-从下往上")
                .Add("1-从上往下")
                .Add("2-从左往右")
                .Add("3-从右往左")
            End With

            .Cell(0, 8).Text = "退出方式" : .Column(8).CellType = 1
            With .ComboBox(8).Items
                .Add("0-从上往下")
                .Add("1-从下往上")
                .Add("2-从左往右")
                .Add("3-从右往左")
            End With

            .Cell(0, 9).Text = "字体" : .Column(9).CellType = 4
            .Cell(0, 10).Text = "字体大小" : .Column(10).Mask = 6
            .Cell(0, 11).Text = "字体颜色" : .Column(11).Width = 120
            ' Style columns 12–15 hold 0 or 1, the F04–F07 flags that createForm turns into a
            ' FontStyle.
            .Cell(0, 12).Text = "加粗" : .Column(12).Width = 30 : .Column(12).CellType = 2

            .Cell(0, 13).Text = "斜体" : .Column(13).Width = 30 : .Column(13).CellType = 2
            .Cell(0, 14).Text = "下划线" : .Column(14).Width = 40 : .Column(14).CellType = 2
            .Cell(0, 15).Text = "中划线" : .Column(15).Width = 40 : .Column(15).CellType = 2

            .Cell(0, 16).Text = "水平位置" : .Column(16).CellType = 1
            With .ComboBox(16).Items
                .Add("0-左")
                .Add("1-中")
                .Add("2-右")
            End With

            .Cell(0, 17).Text = "垂直位置" : .Column(17).CellType = 1
            With .ComboBox(17).Items
                .Add("0-上")
                .Add("1-中")
                .Add("2-下")
            End With
            .Cell(0, 18).Text = "背景图片" : .Column(18).CellType = 4
            .Cell(0, 19).Text = "感应时图片" : .Column(19).CellType = 4
            .Cell(0, 20).Text = "按下时图片" : .Column(20).CellType = 4
            .Cell(0, 21).Text = "选择后图片" : .Column(21).CellType = 4
            .Cell(0, 22).Text = "图片加阴影" : .Column(22).CellType = 2
            .Cell(0, 23).Text = "背景色" : .Column(23).Width = 120
            .Cell(0, 24).Text = "滚动方式" : .Column(24).CellType = 1
            With .ComboBox(24).Items
                .Add("0-不滚动")
                .Add("1-垂直滚动")
                .Add("2-水平滚动")
                .Add("3-水平垂直滚动")
            End With
            .Cell(0, 25).Text = "顶端位置" : .Column(25).Mask = 6
            .Cell(0, 26).Text = "左端位置" : .Column(26).Mask = 6
            .Cell(0, 27).Text = "宽度" : .Column(27).Mask = 6
            .Cell(0, 28).Text = "高度" : .Column(28).Mask = 6

        End With
        mTableName = "tzForm"
        ' Order matters. The tree is filled while misRefreshData is still False, so no node
        ' selection loads a screen before the property sheet exists; the flag is turned on
        ' afterwards.
        RefreshTree()
        LoadGrid()
        misRefreshData = True
        MsgBar(Nothing, False)
    End Sub
    Private Sub tvwMnu_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwMnu.AfterSelect
        ' On Error Resume Next covers a Nothing SelectedNode. The node's text becomes the screen
        ' key, and RefreshDT rebuilds the canvas without checking mbEditFlag first.
        On Error Resume Next
        If misRefreshData = True Then
            Dim strTemp As String = tvwMnu.SelectedNode.Text
            mFormID = strTemp
            RefreshDT()
        End If
    End Sub
    Private Sub frmFormdev_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        On Error Resume Next

        '送出是否取消的信息

        If mbEditFlag = True Then
            '是否保存记录
            If ShowMsgQ(MSG75) = False Then
                ' cmdSave_Click(True) saves Grid2, reports the result and reloads the canvas. The
                ' handler never sets e.Cancel, so the close goes ahead either way.
                cmdSave_Click(True)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Adding or removing any control on PForm counts as an edit. This also fires while createForm
    ''' rebuilds the canvas, which is why RefreshDT resets the flag after createForm returns.
    ''' </summary>
    Private Sub PForm_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles PForm.ControlAdded
        On Error Resume Next
        mbEditFlag = True
        tb3.Enabled = True
    End Sub
    Private Sub PForm_ControlRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles PForm.ControlRemoved
        On Error Resume Next
        mbEditFlag = True
        tb3.Enabled = True
    End Sub
    ''' <summary>
    ''' Reloads the screen tree from tzForm, ordered by F02. Elsewhere a node's Text is used as the
    ''' screen's F01 value.
    ''' </summary>
    Private Sub RefreshTree()
        GetAllTree(tvwMnu.Nodes, "F01", "F01", "FUP", "tzForm", "NONE", "ORDER BY F02")
    End Sub
    ''' <summary>
    ''' Rebuilds the canvas for mFormID from the database, then clears the edit state. The reset
    ''' must come after createForm, because clearing and re-adding controls sets mbEditFlag through
    ''' the PForm handlers.
    ''' </summary>
    Private Sub RefreshDT()
        createForm(mFormID)
        mbEditFlag = False
        mbAddNewFlag = False
        tb3.Enabled = False
    End Sub
    Private Function GetPFID() As String
        ' Returns a timestamp to the second, 14 digits with the year first, used as the name of a
        ' new or pasted element. Two calls within the same second return the same string.
        Return Now.ToString("yyyyMMddHHmmss")
    End Function
    Private Function SqlStr(ByVal strValue As String) As String
        ' Doubles each single quote so the value can sit inside a quoted SQL literal: it's becomes
        ' it''s.
        Return Replace(strValue, "'", "''")
    End Function
    '复制
    Private Sub CopyObject()

        ' Row 0 is the header, so 0 means nothing has been copied yet. An element is pasted only
        ' on its own screen.
        If mAcRowCopy = 0 Or mFormIDCopy <> mFormID Then Exit Sub
        Dim i, j As Integer
        Dim RAID As String
        ' A reload since the copy may have moved the row, so it is found again by the copied
        ' element's name.
        For i = 1 To Grid2.Rows - 1
            If Grid2.Cell(i, 3).Text = mAcObjCopy.Name Then j = i
        Next
        ' A zero here means the copied element is no longer in Grid2, for example because it was
        ' deleted, so nothing is pasted.
        If j = 0 Then Exit Sub
        mAcRowCopy = j
        ' The copy gets a new timestamp name so the two rows don't share an A01.
        RAID = GetPFID()
        With Grid2
            .AddItem("", True)
            j = .Rows - 1
            ' Starting at column 2 leaves ID empty, so the row is a new record, while AID keeps
            ' the screen.
            For i = 2 To Grid2.Cols - 1 '第一列ID不取
                Select Case i
                    Case 3
                        .Cell(j, i).Text = RAID
                    ' Top and Left are reset to 10, 10, where FormCreat places new elements,
                    ' instead of keeping the source position.
                    Case 25
                        .Cell(j, i).Text = "10"
                    Case 26
                        .Cell(j, i).Text = "10"
                    Case Else
                        .Cell(j, i).Text = .Cell(mAcRowCopy, i).Text
                End Select
            Next
            '设置标志
            .Cell(j, 0).Tag = "E"
        End With
        ' No control is created here. The silent save is followed by RefreshDT, which rebuilds the
        ' canvas and brings in the pasted element from the database; if the save fails, the row
        ' exists only in Grid2.
        cmdSave_Click(False)
    End Sub
    ''' <summary>
    ''' Rebuilds the canvas for one screen: background first, then Grid2, then one control per
    ''' tzFormz1 row. Under On Error Resume Next a bad row value or a missing file skips only that
    ''' statement, and the loop carries on.
    ''' </summary>
    Private Sub createForm(ByVal strFormName As String)
        On Error Resume Next
        Dim dt As New DataSet
        Dim dr As DataRow
        Dim strType As String
        Dim picData As String   '指向数据库
        Dim InStrtmps As String
        Dim cmdSQL As String
        '清空背景 并把背景颜色设为白色
        PForm.Controls.Clear()
        PForm.BackgroundImage = Nothing
        PForm.BackColor = Color.White
        Me.Text = mMsg(0) & strFormName
        '画面图片

        cmdSQL = "select F05,FTY from tzForm where F01='" & SqlStr(strFormName) & "' and LEFT(F03,1)='1'"

        ' The query returns F05 and FTY only when the screen's F03 starts with '1'. The first call
        ' supplies the background image path, and the second, with index 1, supplies mFormType.
        picData = ReadDataOne(gstrConnSQL, cmdSQL)
        mFormType = ReadDataOneF(gstrConnSQL, cmdSQL, 1)
        ' A background image takes precedence; the F04 colour is read only when there is no image.
        If Len(picData) > 0 Then
            PForm.BackgroundImage = System.Drawing.Image.FromFile(gFilePath(picData))
        Else
            cmdSQL = "select F04 from tzForm WHERE F01='" & SqlStr(strFormName) & "'"
            InStrtmps = ReadDataOne(gstrConnSQL, cmdSQL)
            If Len(InStrtmps) > 0 Then
                ' Colour strings such as "255, 0, 0, 0" are split by gColorA/R/G/B into alpha,
                ' red, green and blue.
                PForm.BackColor = Color.FromArgb(gColorA(InStrtmps), gColorR(InStrtmps), gColorG(InStrtmps), gColorB(InStrtmps))
            End If
        End If
        cmdSQL = "select * from tzFormz1 where AID='" & SqlStr(strFormName) & "'"
        ' The same rows are loaded twice: into Grid2 as the editable copy and into a DataSet to
        ' build the controls. A01 links them, since it becomes the control Name and sits in Grid2
        ' column 3.
        gLoadTGrid(Grid2, cmdSQL, gstrConnSQL)
        dt = GetDataFromDB(gstrConnSQL, cmdSQL)
        If dt.Tables(0).Rows.Count > 0 Then
            For Each dr In dt.Tables(0).Rows
                ' Appending "" turns a null A02 into an empty string, and rows whose type key is
                ' shorter than two characters get no control.
                strType = dr("A02") & ""
                If Len(strType) >= 2 Then
                    ' Placeholder: a type code that none of the cases below handles ends up on the
                    ' canvas as a bare Control.
                    Dim objData As Control = New Control()
                    Select Case Microsoft.VisualBasic.Left(strType, 2)
                        ' Labels stand in for labels, buttons, lines and the file elements, and
                        ' P01 becomes the label's Image.
                        Case "01", "03", "04", "06", "07", "08", "09", "10", "11"   '01标签 03按钮 04线条 07网页文件
                            Dim objData0 As New Label
                            objData = objData0
                            With objData0
                                InStrtmps = dr("P01") & ""
                                If Len(InStrtmps) > 0 Then
                                    .Image = System.Drawing.Image.FromFile(gFilePath(InStrtmps))
                                End If
                                Dim F08 As String = dr("F08") & ""
                                Dim F09 As String = dr("F09") & ""
                                ' Alignment needs both combo values in their "n-text" form. F08
                                ' picks the column (0 left, 1 centre, 2 right) and F09 the row (0
                                ' top, 1 middle, 2 bottom), so "2-右" with "0-上" gives TopRight.
                                If Len(F08) > 1 And Len(F09) > 1 Then
                                    Select Case Microsoft.VisualBasic.Left(F08, 1)
                                        Case "0"
                                            Select Case Microsoft.VisualBasic.Left(F09, 1)
                                                Case "0"
                                                    .TextAlign = ContentAlignment.TopLeft
                                                Case "1"
                                                    .TextAlign = ContentAlignment.MiddleLeft
                                                Case "2"
                                                    .TextAlign = ContentAlignment.BottomLeft
                                            End Select
                                        Case "1"
                                            Select Case Microsoft.VisualBasic.Left(F09, 1)
                                                Case "0"
                                                    .TextAlign = ContentAlignment.TopCenter
                                                Case "1"
                                                    .TextAlign = ContentAlignment.MiddleCenter
                                                Case "2"
                                                    .TextAlign = ContentAlignment.BottomCenter
                                            End Select
                                        Case "2"
                                            Select Case Microsoft.VisualBasic.Left(F09, 1)
                                                Case "0"
                                                    .TextAlign = ContentAlignment.TopRight
                                                Case "1"
                                                    .TextAlign = ContentAlignment.MiddleRight
                                                Case "2"
                                                    .TextAlign = ContentAlignment.BottomRight
                                            End Select
                                    End Select
                                End If
                            End With
                        Case "02"
                            Dim objData1 As New TextBox
                            objData = objData1
                            With objData1
                                .Multiline = True
                                Dim F08 As String = dr("F08") & ""
                                ' A text box has only horizontal alignment, so F09 is not read for
                                ' it.
                                If Len(F08) > 1 Then
                                    Select Case Microsoft.VisualBasic.Left(F08, 1)
                                        Case "0"
                                            .TextAlign = HorizontalAlignment.Left
                                        Case "1"
                                            .TextAlign = HorizontalAlignment.Center
                                        Case "2"
                                            .TextAlign = HorizontalAlignment.Right
                                    End Select
                                End If
                                Dim P07 As String = dr("P07") & ""
                                ' P07 "0-不滚动" matches no case, so the text box gets no scroll
                                ' bars.
                                If Len(P07) > 1 Then
                                    Select Case Microsoft.VisualBasic.Left(P07, 1)
                                        Case "1"
                                            .ScrollBars = ScrollBars.Vertical
                                        Case "2"
                                            .ScrollBars = ScrollBars.Horizontal
                                        Case "3"
                                            .ScrollBars = ScrollBars.Both
                                    End Select
                                End If
                            End With
                        Case "05"
                            Dim objData2 As New Infragistics.Win.UltraWinEditors.UltraPictureBox
                            objData = objData2
                            With objData2
                                InStrtmps = dr("P01") & ""
                                If Len(InStrtmps) > 0 Then
                                    .Image = System.Drawing.Image.FromFile(gFilePath(InStrtmps))
                                End If
                                ' P05 holds 0 or 1 from the checkbox column and is converted
                                ' implicitly to the shadow flag.
                                .DrawBorderShadow = dr("P05")
                            End With
                    End Select
                    ' The control is added before its properties are set. This raises
                    ' PForm_ControlAdded, so mbEditFlag stays set until RefreshDT clears it.
                    PForm.Controls.Add(objData)
                    With objData
                        ' Tag keeps the full type key and Name the A01 value; LoadGridByGrid and
                        ' the element delete both rely on that name.
                        .Tag = strType : .Name = dr("A01") : .Text = dr("A03") & ""
                        Dim Fn As String
                        Dim Fs, F4, F5, F6, F7 As Integer
                        ' F02 is the size, and F04–F07 are the bold, italic, underline and
                        ' strikeout flags as 0 or 1. Any combination not listed below, such as
                        ' bold with underline only, gets its style built from the four flags.
                        Fn = dr("F01") & "" : Fs = dr("F02") : F4 = dr("F04") : F5 = dr("F05") : F6 = dr("F06") : F7 = dr("F07")
                        ' Example: F04 1, F05 0, F06 1, F07 0 has no branch of its own, so it
                        ' reaches the last branch and gets Bold Or Underline. Fs is an Integer, so
                        ' a stored size such as 10.5 is rounded to a whole number.
                        If F4 = 0 And F5 = 0 And F6 = 0 And F7 = 0 Then
                            .Font = New Font(Fn, Fs)
                        ElseIf F4 = 1 And F5 = 0 And F6 = 0 And F7 = 0 Then
                            .Font = New Font(Fn, Fs, FontStyle.Bold)
                        ElseIf F4 = 1 And F5 = 1 And F6 = 0 And F7 = 0 Then
                            .Font = New Font(Fn, Fs, FontStyle.Bold Or FontStyle.Italic)
                        ElseIf F4 = 1 And F5 = 1 And F6 = 1 And F7 = 0 Then
                            .Font = New Font(Fn, Fs, FontStyle.Bold Or FontStyle.Italic Or FontStyle.Underline)
                        ElseIf F4 = 1 And F5 = 1 And F6 = 1 And F7 = 1 Then
                            .Font = New Font(Fn, Fs, FontStyle.Bold Or FontStyle.Italic Or FontStyle.Underline Or FontStyle.Strikeout)
                        ElseIf F4 = 0 And F5 = 1 And F6 = 0 And F7 = 0 Then
                            .Font = New Font(Fn, Fs, FontStyle.Italic)
                        ElseIf F4 = 0 And F5 = 1 And F6 = 1 And F7 = 0 Then
                            .Font = New Font(Fn, Fs, FontStyle.Italic Or FontStyle.Underline)
                        ElseIf F4 = 0 And F5 = 1 And F6 = 0 And F7 = 1 Then
                            .Font = New Font(Fn, Fs, FontStyle.Italic Or FontStyle.Strikeout)
                        ElseIf F4 = 0 And F5 = 0 And F6 = 1 And F7 = 0 Then
                            .Font = New Font(Fn, Fs, FontStyle.Underline)
                        ElseIf F4 = 0 And F5 = 0 And F6 = 1 And F7 = 1 Then
                            .Font = New Font(Fn, Fs, FontStyle.Underline Or FontStyle.Strikeout)
                        ElseIf F4 = 0 And F5 = 0 And F6 = 0 And F7 = 1 Then
                            .Font = New Font(Fn, Fs, FontStyle.Strikeout)
                        Else
                            .Font = New Font(Fn, Fs, CType(IIf(F4 = 1, FontStyle.Bold, 0) Or IIf(F5 = 1, FontStyle.Italic, 0) Or IIf(F6 = 1, FontStyle.Underline, 0) Or IIf(F7 = 1, FontStyle.Strikeout, 0), FontStyle))
                        End If
                        InStrtmps = dr("F03") & ""
                        If Len(InStrtmps) > 0 Then
                            .ForeColor = Color.FromArgb(gColorA(InStrtmps), gColorR(InStrtmps), gColorG(InStrtmps), gColorB(InStrtmps))
                        End If
                        '背景色
                        '09/12/02文本框及按钮不赋值
                        Select Case Microsoft.VisualBasic.Left(strType, 2)
                            ' File elements 06–10 keep the system control colour whatever P06
                            ' says, the same colour FormCreat gives them.
                            Case "06", "07", "08", "09", "10"
                                .BackColor = SystemColors.Control
                            Case Else
                                InStrtmps = dr("P06") & ""
                                If Len(InStrtmps) > 0 Then
                                    ' Alpha 0 means transparent. Text boxes are skipped because a
                                    ' WinForms TextBox doesn't accept a transparent back colour,
                                    ' so they keep their default; the default P06 "0, 23, 56, 78"
                                    ' therefore gives a transparent label.
                                    If gColorA(InStrtmps) = 0 Then
                                        If Microsoft.VisualBasic.Left(strType, 2) <> "02" Then
                                            .BackColor = Color.Transparent
                                        End If
                                    Else
                                        .BackColor = Color.FromArgb(gColorA(InStrtmps), gColorR(InStrtmps), gColorG(InStrtmps), gColorB(InStrtmps))
                                    End If

                                End If
                        End Select

                        .ContextMenu = conMnu
                        ' Geometry comes from W01–W04 in the order Top, Left, Width, Height, the
                        ' same order MyMouseUp writes to the property sheet.
                        .Top = dr("W01") : .Left = dr("W02") : .Width = dr("W03") : .Height = dr("W04")
                        ' These are the same six handlers FormCreat attaches, so loaded and newly
                        ' created elements are moved, resized and selected the same way.
                        AddHandler .MouseDown, AddressOf MyMouseDown
                        AddHandler .MouseUp, AddressOf MyMouseUp
                        AddHandler .MouseMove, AddressOf MyMouseMove
                        AddHandler .MouseLeave, AddressOf MyMouseLeave
                        '输入事件
                        AddHandler .Click, AddressOf ProClick
                        AddHandler .Leave, AddressOf ProLeave
                    End With
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Adds a new element of the type named by strKey to the current screen: a control of default
    ''' size at 10, 10, plus a matching Grid2 row marked "E" for the next save. Nothing reaches the
    ''' database until cmdSave_Click runs.
    ''' </summary>
    Private Sub FormCreat(ByVal strKey As String)
        On Error Resume Next
        Dim intRow As Int32
        Dim PFN As String
        ' An empty mFormID means no screen is chosen, and the new row would have no AID.
        If Len(mFormID) = 0 Then
            ShowMsgEIN("尚未选择任何界面，设计界面之前请选择界面。")
            Exit Sub
        End If
        PFN = GetPFID()
        ' Placeholder that stays in place when the key's first two characters match no case.
        mAcObj = New Control()
        '创建空间
        Select Case Microsoft.VisualBasic.Left(strKey, 2)
            Case "01"
                Dim objData0 As New Label
                mAcObj = objData0
                With objData0
                    .Text = ""
                    .Size = New Size(89, 30)
                    .BorderStyle = BorderStyle.FixedSingle
                End With
            ' File elements are grey boxes with a caption on the canvas, and createForm gives
            ' these types the same system colour.
            Case "06", "07", "08", "09", "10"
                Dim objData0 As New Label
                mAcObj = objData0
                With objData0
                    Select Case Microsoft.VisualBasic.Left(strKey, 2)
                        Case "06" : .Text = "OFFICE文档"
                        Case "07" : .Text = "网页文件"
                        Case "08" : .Text = "PPT文档"
                        Case "09" : .Text = "视频文件"
                        Case "10" : .Text = "FLASH文件"
                    End Select
                    .Size = New Size(89, 30)
                    .BorderStyle = BorderStyle.FixedSingle
                    .BackColor = SystemColors.Control
                    .TextAlign = ContentAlignment.MiddleCenter
                End With
            Case "11"
                Dim objData0 As New Label
                mAcObj = objData0
                With objData0
                    .Text = "点击打开文件" : .Size = New Size(89, 30)
                    .BorderStyle = BorderStyle.FixedSingle
                End With
            Case "02"
                Dim objData2 As New TextBox
                mAcObj = objData2
                With objData2
                    .Text = ""
                    .Multiline = True
                    .BorderStyle = BorderStyle.FixedSingle
                    .Size = New Size(89, 30)
                End With
            Case "03"
                Dim objData0 As New Label
                mAcObj = objData0
                With objData0
                    .Text = "" : .Size = New Size(200, 30)
                    .BorderStyle = BorderStyle.FixedSingle
                End With
            ' A line is a thin black label. Its Grid2 row also gets an opaque black background
            ' value, so it stays black after a reload.
            Case "04"
                Dim objData0 As New Label
                mAcObj = objData0
                With objData0
                    .Text = "" : .Size = New Size(200, 10)
                    .BackColor = Color.Black
                End With
            ' The border style is the Infragistics enum value 4, the same value ProClick uses to
            ' highlight a picture.
            Case "05"
                Dim objData0 As New Infragistics.Win.UltraWinEditors.UltraPictureBox
                mAcObj = objData0
                With objData0
                    .Size = New Size(300, 300)
                    .BorderStyle = CType(4, Infragistics.Win.UIElementBorderStyle)
                End With
        End Select
        ' Adding the control raises PForm_ControlAdded.
        PForm.Controls.Add(mAcObj)
        '设置属性
        With mAcObj
            ' Name is the timestamp from GetPFID, which also becomes A01 in the Grid2 row below.
            .Tag = strKey : .Name = PFN : .ContextMenu = conMnu
            .Show()
            .Location = New Point(10, 10)
            AddHandler .MouseDown, AddressOf MyMouseDown
            AddHandler .MouseUp, AddressOf MyMouseUp
            AddHandler .MouseMove, AddressOf MyMouseMove
            AddHandler .MouseLeave, AddressOf MyMouseLeave
            '输入事件
            AddHandler .Click, AddressOf ProClick
            AddHandler .Leave, AddressOf ProLeave
        End With
        With Grid2
            ' ID (column 1) stays empty, which marks a record that doesn't exist in tzFormz1 yet.
            .AddItem("", True)
            intRow = .Rows - 1 : .Cell(intRow, 0).Tag = "E"
            .Cell(intRow, 2).Text = mFormID : .Cell(intRow, 3).Text = PFN : .Cell(intRow, 4).Text = strKey
            .Cell(intRow, 5).Text = mAcObj.Text
            ' The font columns take the new control's default font.
            .Cell(intRow, 9).Text = mAcObj.Font.Name : .Cell(intRow, 10).Text = mAcObj.Font.Size
            ' These defaults must match how createForm reads them. "255, 0, 0, 0" is opaque black
            ' text, the style flags are 0, alignment "1-中" is centred, and background "0, 23, 56,
            ' 78" has alpha 0 and is read as transparent; a line keeps its opaque black instead.
            .Cell(intRow, 11).Text = "255, 0, 0, 0" : .Cell(intRow, 12).Text = "0"
            .Cell(intRow, 13).Text = "0" : .Cell(intRow, 14).Text = "0" : .Cell(intRow, 15).Text = "0"
            .Cell(intRow, 16).Text = "1-中" : .Cell(intRow, 17).Text = "1-中"
            .Cell(intRow, 22).Text = "0" : .Cell(intRow, 23).Text = IIf(Microsoft.VisualBasic.Left(strKey, 2) = "04", "255, 0, 0, 0", "0, 23, 56, 78")
            .Cell(intRow, 24).Text = "0-不滚动"
            ' Position and size are read back from the control, so Grid2 matches what is on the
            ' canvas.
            .Cell(intRow, 25).Text = mAcObj.Top : .Cell(intRow, 26).Text = mAcObj.Left
            .Cell(intRow, 27).Text = mAcObj.Width : .Cell(intRow, 28).Text = mAcObj.Height
        End With
        ' The new element becomes the selection, so property edits go to its row. Grid1 itself is
        ' refilled only when the element is clicked and LoadGridByGrid runs.
        mAcRow = intRow : mSelPicID = PFN
        mbEditFlag = True
        tb3.Enabled = True
    End Sub
    ''' <summary>
    ''' Rebuilds the tree with misRefreshData off, so tvwMnu_AfterSelect doesn't reload the canvas
    ''' while nodes are recreated, then turns it back on.
    ''' </summary>
    Private Sub EditRefresh()
        misRefreshData = False
        RefreshTree()
        misRefreshData = True
    End Sub
    ''' <summary>
    ''' Opens frmFormset for the selected screen, passing its name through frmFormset.mstrFID and
    ''' the C11 box; after OK the tree is rebuilt.
    ''' </summary>
    Private Sub cmdEdit_Click()
        On Error Resume Next
        '修改记录                '编辑
        Dim frm As frmFormset
        Dim tNode As TreeNode = tvwMnu.SelectedNode
        frm = New frmFormset
        frmFormset.mstrFID = tNode.Text
        frm.C11.Text = tNode.Text
        frm.ShowDialog()
        If frm.DialogResult = DialogResult.OK Then
            EditRefresh()
        End If
        '释放
        frm.Dispose()
    End Sub
    ''' <summary>
    ''' Opens the same dialog for a new screen: mstrFID is empty, and C11 gets the selected node's
    ''' Tag instead of its text.
    ''' </summary>
    Private Sub cmdDadd_Click()
        On Error Resume Next
        Dim frm As frmFormset
        Dim tNode As TreeNode = tvwMnu.SelectedNode
        frm = New frmFormset
        frmFormset.mstrFID = ""
        frm.C11.Text = tNode.Tag
        frm.ShowDialog()
        If frm.DialogResult = DialogResult.OK Then
            EditRefresh()
        End If
        '释放
        frm.Dispose()
    End Sub
    ''' <summary>
    ''' Deletes the selected screen and its elements. Confirmation comes first, and a screen with
    ''' child nodes is then refused. The tzFormz1 rows are deleted only after the tzForm delete
    ''' succeeds, and the node is removed without rebuilding the tree.
    ''' </summary>
    Private Sub cmdDelete_Click()
        On Error Resume Next
        Dim RID As String
        Dim cmdSQL As String
        Dim tNode As TreeNode = tvwMnu.SelectedNode
        If ShowMsgQ("界面删除后不可恢复，真的要删除吗？") = False Then Exit Sub
        If tNode.Nodes.Count > 0 Then ShowMsgEIN("此界面有子界面，请先删除子界面。") : Exit Sub

        RID = tNode.Text
        cmdSQL = "DELETE FROM tzForm WHERE F01='" & SqlStr(RID) & "'"
        If UpdateData(gstrConnSQL, cmdSQL) = False Then
            Exit Sub
        Else
            cmdSQL = "DELETE FROM tzFormz1 WHERE AID='" & SqlStr(RID) & "'"
            UpdateData(gstrConnSQL, cmdSQL)
            tNode.Remove()
        End If

    End Sub
    Private Sub cmdDeletez_Click()
        On Error Resume Next

        Dim RID As String
        Dim cmdSQL As String
        ' Only an element selected on the canvas is deleted: none is after a delete or a reload.
        If mAcRow = 0 Or Not PForm.Controls.Contains(mAcObj) Then Exit Sub
        If ShowMsgQ("界面元素删除后不可恢复，真的要删除吗？") = False Then Exit Sub
        ' The control Name is the element's A01 value.
        RID = mAcObj.Name.ToString()
        ' An element that was never saved has no matching row, so the DELETE changes nothing and
        ' only the control and the Grid2 row are removed.
        cmdSQL = "DELETE FROM tzFormz1 WHERE AID='" & SqlStr(mFormID) & "' AND A01='" & SqlStr(RID) & "'"
        UpdateData(gstrConnSQL, cmdSQL)
        PForm.Controls.Remove(mAcObj)
        ' Removing the control raises PForm_ControlRemoved, which marks the screen changed; the
        ' Grid2 rows below mAcRow move up by one.
        Grid2.RemoveItem(mAcRow)
    End Sub
    ''' <summary>
    ''' Saves Grid2 to tzFormz1 through gSaveEditGrid and, on success, rebuilds the canvas with
    ''' RefreshDT, which also clears the edit flag. With isMsgBox True the user is told of success
    ''' or failure; False is the silent form that paste uses.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal isMsgBox As Boolean)
        On Error Resume Next
        If isMsgBox = True Then
            If gSaveEditGrid(Grid2, "tzFormz1", False, False) = True Then
                ShowMsgIN("成功保存界面方案。")
                Call RefreshDT()
            Else
                ShowMsgEIN("界面方案保存失败。")
            End If
        Else
            ' Silent path: a failed save leaves Grid2 and the canvas as they are, still marked
            ' changed.
            If gSaveEditGrid(Grid2, "tzFormz1", False, False) = True Then
                Call RefreshDT()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Toolbar buttons are dispatched by position; indices 3 and 7 have no case and do nothing
    ''' here.
    ''' </summary>
    Private Sub tbMain_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbMain.ButtonClick
        On Error Resume Next
        Dim tNode As TreeNode = tvwMnu.SelectedNode
        Select Case tbMain.Buttons.IndexOf(e.Button)
            Case 0  '添加
                cmdDadd_Click()
            Case 1  '编辑
                cmdEdit_Click()
            Case 2  '删除
                cmdDelete_Click()
            Case 4  '复制
                Dim frm As New frmMdatacopy
                frm.ShowDialog()
                frm.Dispose()
            Case 5  '保存
                '从保存按扭来
                cmdSave_Click(True)
            Case 6  '刷新树
                RefreshTree()
            Case 8  '帮助
                gOpenHelp(3)
            Case 9
                Me.Close()
        End Select
    End Sub
    ''' <summary>
    ''' Element context menu, dispatched by each item's MergeOrder (read late-bound), so those
    ''' values must stay 1 to 5 as below.
    ''' </summary>
    Private Sub editClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCopy.Click, mnuPase.Click, mnudedit.Click, mnuddelete.Click, mnudsave.Click
        On Error Resume Next
        Select Case sender.mergeorder
            ' frmGwrite returns its text through gFindSQL, and an empty result leaves the element
            ' unchanged. Only the control's Text is set here, not Grid2 column 5.
            Case 1
                Dim frm As New frmGwrite
                With frm
                    .T1.Text = mAcObj.Text
                    .ShowDialog()
                    If Len(gFindSQL) > 0 Then mAcObj.Text = gFindSQL
                End With
                frm.Dispose()
            Case 2
                cmdDeletez_Click()
            Case 3
                cmdSave_Click(True)

            Case 4
                ' The row index and the element are kept; the values are read from the element's
                ' row at paste time.
                mAcRowCopy = mAcRow : mAcObjCopy = mAcObj : mFormIDCopy = mFormID
                ' Enables paste and puts the same menu on the empty canvas, so paste can be chosen
                ' there.
                mnuPase.Enabled = True
                PForm.ContextMenu = conMnu
            Case 5
                CopyObject()

        End Select
    End Sub
    ''' <summary>
    ''' Tree context menu, also dispatched by MergeOrder.
    ''' </summary>
    Private Sub MnuEditClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRename.Click, mnu13.Click, mnu12.Click, mnu11.Click
        On Error Resume Next

        Dim tNode As TreeNode = tvwMnu.SelectedNode
        Select Case sender.mergeorder
            Case 1 '添加
                cmdDadd_Click()
            Case 2  '删除
                cmdDelete_Click()
            Case 3  '树节点编辑
                cmdEdit_Click()
            Case 4  '树重命名
                Dim strName, strSQL As String
                ' An empty or cancelled input leaves everything unchanged.
                strName = InputBox("请输入新的界面名称：", "提示", "", -1, -1)
                If Len(strName) > 0 Then
                    strSQL = "UPDATE " & mTableName & " SET F01='" & SqlStr(strName) & "' WHERE F01='" & SqlStr(tNode.Text) & "'"
                    '变化树文件
                    If UpdateData(gstrConnSQL, strSQL) = True Then
                        '更新界面方案
                        strSQL = "UPDATE tzFormz1 SET AID='" & SqlStr(strName) & "' WHERE AID='" & SqlStr(tNode.Text) & "'"
                        ' Runs only if the tzForm rename succeeded, so the elements follow their
                        ' screen's new key. The tree is then rebuilt without an ORDER BY and
                        ' without the misRefreshData guard that EditRefresh uses.
                        UpdateData(gstrConnSQL, strSQL)
                        GetAllTree(tvwMnu.Nodes, "F01", "F01", "FUP", "tzForm", "NONE", "")
                    End If
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Grid context menu: MergeOrder 1 deletes the selected screen, 2 the selected element.
    ''' </summary>
    Private Sub RightGClick1(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuF2.Click, mnuF1.Click
        Select Case sender.mergeorder
            Case 1
                cmdDelete_Click()
            Case 2
                cmdDeletez_Click()

        End Select
    End Sub
    ''' <summary>
    ''' Toggles a full-canvas view by hiding the toolbar, property sheet, splitters and left tab.
    ''' Grid2 stays hidden on both paths, as Load left it.
    ''' </summary>
    Private Sub mnuFull_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFull.Click
        If mnuFull.Checked = False Then
            mnuFull.Checked = True
            tbMain.Visible = False
            Grid1.Visible = False
            Grid2.Visible = False
            sp1.Visible = False
            sp2.Visible = False
            sp3.Visible = False
            Tableft.Visible = False
        Else
            mnuFull.Checked = False
            tbMain.Visible = True
            Grid1.Visible = True
            sp1.Visible = True
            sp2.Visible = True
            sp3.Visible = True
            Tableft.Visible = True

        End If

    End Sub
    ''' <summary>
    ''' Sets the back colour of the selected element's control only. Neither grid records it, so the
    ''' next reload restores the stored P06 colour.
    ''' </summary>
    Private Sub mnuCBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCBack.Click
        Dim frm As New System.Windows.Forms.ColorDialog

        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            mAcObj.BackColor = frm.Color
        End If
        frm.Dispose()
    End Sub
    Private Sub mnuClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Fills the property sheet from the selected element's Grid2 row. The row is matched on column
    ''' 3 against mSelPicID, and strPName is checked only for emptiness; ProClick sets both to the
    ''' same name. Each Grid1 row's field tag in column 2 picks the Grid2 column, and rows without a
    ''' tag get an empty value.
    ''' </summary>
    Private Sub LoadGridByGrid(ByVal strPName As String)    '载入元素
        On Error Resume Next
        Dim intRow, intGrid2Row As Int16
        Dim strTag As String
        If Len(strPName) = 0 Then Exit Sub
        For intGrid2Row = 1 To Grid2.Rows - 1
            If Grid2.Cell(intGrid2Row, 3).Text = mSelPicID Then
                ' If two Grid2 rows share the name, each match rewrites the sheet, and the last
                ' one becomes mAcRow.
                mAcRow = intGrid2Row
                With Grid1
                    ' Drawing is suspended while the rows are filled, then resumed with a single
                    ' refresh.
                    .AutoRedraw = False
                    For intRow = 0 To .Rows - 1
                        strTag = "" & .Cell(intRow, 2).Tag & ""
                        If strTag.Length > 0 Then
                            Select Case strTag
                                Case "A01"
                                    .Cell(intRow, 3).Text = Grid2.Cell(intGrid2Row, 3).Text
                                Case "A02"
                                    .Cell(intRow, 3).Text = Grid2.Cell(intGrid2Row, 4).Text
                                Case "A03"
                                    .Cell(intRow, 3).Text = Grid2.Cell(intGrid2Row, 5).Text
                                Case "A04"
                                    .Cell(intRow, 3).Text = Grid2.Cell(intGrid2Row, 6).Text
                                Case "A05"
                                    .Cell(intRow, 3).Text = Grid2.Cell(intGrid2Row, 7).Text
                                Case "A06"
                                    .Cell(intRow, 3).Text = Grid2.Cell(intGrid2Row, 8).Text


                                Case "F01"
                                    ' The font row shows the name, size and four style flags
                                    ' joined by commas, e.g. "Tahoma,8,1,0,0,0" for bold. F02 and
                                    ' F04–F07 have no rows of their own.
                                    .Cell(intRow, 3).Text = Grid2.Cell(intGrid2Row, 9).Text & "," & Grid2.Cell(intGrid2Row, 10).Text & "," & Grid2.Cell(intGrid2Row, 12).Text & "," & Grid2.Cell(intGrid2Row, 13).Text & "," & Grid2.Cell(intGrid2Row, 14).Text & "," & Grid2.Cell(intGrid2Row, 15).Text
                                Case "F03"
                                    .Cell(intRow, 3).Text = Grid2.Cell(intGrid2Row, 11).Text
                                Case "F08"
                                    .Cell(intRow, 3).Text = Grid2.Cell(intGrid2Row, 16).Text
                                Case "F09"
                                    .Cell(intRow, 3).Text = Grid2.Cell(intGrid2Row, 17).Text


                                Case "P01"
                                    .Cell(intRow, 3).Text = Grid2.Cell(intGrid2Row, 18).Text
                                Case "P02"
                                    .Cell(intRow, 3).Text = Grid2.Cell(intGrid2Row, 19).Text
                                Case "P03"
                                    .Cell(intRow, 3).Text = Grid2.Cell(intGrid2Row, 20).Text
                                Case "P04"
                                    .Cell(intRow, 3).Text = Grid2.Cell(intGrid2Row, 21).Text
                                Case "P05"
                                    .Cell(intRow, 3).Text = Grid2.Cell(intGrid2Row, 22).Text
                                Case "P06"
                                    .Cell(intRow, 3).Text = Grid2.Cell(intGrid2Row, 23).Text
                                Case "P07"
                                    .Cell(intRow, 3).Text = Grid2.Cell(intGrid2Row, 24).Text


                                Case "W01"
                                    .Cell(intRow, 3).Text = Grid2.Cell(intGrid2Row, 25).Text
                                Case "W02"
                                    .Cell(intRow, 3).Text = Grid2.Cell(intGrid2Row, 26).Text
                                Case "W03"
                                    .Cell(intRow, 3).Text = Grid2.Cell(intGrid2Row, 27).Text
                                Case "W04"
                                    .Cell(intRow, 3).Text = Grid2.Cell(intGrid2Row, 28).Text

                            End Select
                        Else
                            .Cell(intRow, 3).Text = ""
                        End If
                    Next
                    .AutoRedraw = True : .Refresh()
                End With
            End If
        Next
    End Sub
    ''' <summary>
    ''' Shows or hides Grid1 rows Row1 to Row2 inclusive, with a single repaint.
    ''' </summary>
    Private Sub SetRowVisible(ByVal Row1 As Integer, ByVal Row2 As Integer, ByVal Value As Boolean)
        Dim intCnt As Integer
        Grid1.AutoRedraw = False
        For intCnt = Row1 To Row2 : Grid1.Row(intCnt).Visible = Value : Next
        Grid1.AutoRedraw = True : Grid1.Refresh()
    End Sub
    ''' <summary>
    ''' Builds the property sheet once: 26 rows, 4 columns. Column 0 is hidden, column 1 holds the
    ''' expand or collapse image for group headers, column 2 the label with the field name as its
    ''' Tag, and column 3 the value. Grid1_Click, Grid1_ButtonClick, Grid1_ComboDropDown,
    ''' Grid1_CellChanging and MyMouseUp all rely on these fixed row numbers.
    ''' </summary>
    Private Sub LoadGrid()
        On Error Resume Next
        Cursor.Current = Cursors.WaitCursor
        Dim intRow As Integer
        With Grid1
            .AutoRedraw = False : .Cols = 4 : .Rows = 26 : .Column(0).Visible = False
            .Range(0, 1, 0, 3).Merge()
            .Cell(0, 1).Text = "元素属性" : .Cell(0, 1).Alignment = 6
            .SelectionMode = 3
            .DisplayFocusRect = False : .ReadonlyFocusRect = 0
            .ExtendLastCol = True : .BorderStyle = 3
            .ScrollBars = 2

            .BackColorBkg = SystemColors.Control
            .DefaultFont = New Font("Tahoma", 8)
            With .Range(1, 1, .Rows - 1, 1)
                .Alignment = 10
                .BackColor = SystemColors.Control
            End With
            ' Image1 marks a collapsed group and Image2 an expanded one; the groups start
            ' expanded.
            .Images.Add(gstrAppPath & "\images\other\imgAdd.bmp", "Image1")
            .Images.Add(gstrAppPath & "\images\other\imgDel.bmp", "Image2")
            ' Row layout: 1 basic header, 2–7 A01–A06; 8 font header, 9 F01, 10 F03, 11 F08, 12
            ' F09; 13 picture header, 14–20 P01–P07; 21 position header, 22–25 W01–W04.
            intRow = 1
            .Cell(intRow, 1).SetImage("Image2")
            .Cell(intRow, 2).Text = "基本信息" : .Cell(intRow, 2).FontBold = True
            .Range(intRow, 2, intRow, 3).Merge()
            .Range(intRow, 2, intRow, 3).BackColor = SystemColors.Control

            intRow = intRow + 1
            .Cell(intRow, 2).Text = "名称" : .Cell(intRow, 2).Tag = "A01" : .Cell(intRow, 3).Text = "" : .Cell(intRow, 3).CellType = 4
            intRow = intRow + 1
            ' The type key is locked, so an element can't change type after creation.
            .Cell(intRow, 2).Text = "格式" : .Cell(intRow, 2).Tag = "A02" : .Cell(intRow, 3).Text = "" : .Cell(intRow, 3).Locked = True
            intRow = intRow + 1
            .Cell(intRow, 2).Text = "内容" : .Cell(intRow, 2).Tag = "A03" : .Cell(intRow, 3).Text = "" : .Cell(intRow, 3).CellType = 4

            intRow = intRow + 1
            .Cell(intRow, 2).Text = "文件" : .Cell(intRow, 2).Tag = "A04" : .Cell(intRow, 3).Text = "" : .Cell(intRow, 3).CellType = 4
            intRow = intRow + 1
            .Cell(intRow, 2).Text = "进入方式" : .Cell(intRow, 2).Tag = "A05" : .Cell(intRow, 3).Text = "" : .Cell(intRow, 3).CellType = 1

            intRow = intRow + 1
            .Cell(intRow, 2).Text = "退出方式" : .Cell(intRow, 2).Tag = "A06" : .Cell(intRow, 3).Text = "" : .Cell(intRow, 3).CellType = 1

            intRow = intRow + 1
            .Cell(intRow, 1).SetImage("Image2")
            .Cell(intRow, 2).Text = "字体属性" : .Cell(intRow, 2).FontBold = True
            .Range(intRow, 2, intRow, 3).Merge()
            .Range(intRow, 2, intRow, 3).BackColor = SystemColors.Control
            intRow = intRow + 1
            .Cell(intRow, 2).Text = "字体" : .Cell(intRow, 2).Tag = "F01" : .Cell(intRow, 3).Text = "(样本)" : .Cell(intRow, 3).CellType = 4

            intRow = intRow + 1
            .Cell(intRow, 2).Text = "字体颜色" : .Cell(intRow, 2).Tag = "F03" : .Cell(intRow, 3).Text = "(样本)" : .Cell(intRow, 3).CellType = 4

            intRow = intRow + 1
            .Cell(intRow, 2).Text = "水平位置" : .Cell(intRow, 2).Tag = "F08" : .Cell(intRow, 3).Text = "0-左" : .Cell(intRow, 3).CellType = 1

            intRow = intRow + 1
            .Cell(intRow, 2).Text = "垂直位置" : .Cell(intRow, 2).Tag = "F09" : .Cell(intRow, 3).Text = "0-上" : .Cell(intRow, 3).CellType = 1
            intRow = intRow + 1
            .Cell(intRow, 1).SetImage("Image2")
            .Cell(intRow, 2).Text = "图片属性" : .Cell(intRow, 2).FontBold = True
            .Range(intRow, 2, intRow, 3).Merge()
            .Range(intRow, 2, intRow, 3).BackColor = SystemColors.Control
            intRow = intRow + 1
            .Cell(intRow, 2).Text = "背景图片" : .Cell(intRow, 2).Tag = "P01" : .Cell(intRow, 3).Text = "" : .Cell(intRow, 3).CellType = 4

            intRow = intRow + 1
            .Cell(intRow, 2).Text = "感应图片" : .Cell(intRow, 2).Tag = "P02" : .Cell(intRow, 3).Text = "" : .Cell(intRow, 3).CellType = 4
            intRow = intRow + 1
            .Cell(intRow, 2).Text = "按下图片" : .Cell(intRow, 2).Tag = "P03" : .Cell(intRow, 3).Text = "" : .Cell(intRow, 3).CellType = 4

            intRow = intRow + 1
            .Cell(intRow, 2).Text = "选择后图片" : .Cell(intRow, 2).Tag = "P04" : .Cell(intRow, 3).Text = "" : .Cell(intRow, 3).CellType = 4

            intRow = intRow + 1
            .Cell(intRow, 2).Text = "图片加阴影" : .Cell(intRow, 2).Tag = "P05" : .Cell(intRow, 3).Text = "0" : .Cell(intRow, 3).CellType = 2
            intRow = intRow + 1
            ' Same default as the P06 value FormCreat writes; alpha 0 is read as transparent.
            .Cell(intRow, 2).Text = "背景色" : .Cell(intRow, 2).Tag = "P06" : .Cell(intRow, 3).Text = "0, 23, 56, 78" : .Cell(intRow, 3).CellType = 4

            intRow = intRow + 1
            .Cell(intRow, 2).Text = "滚动方式" : .Cell(intRow, 2).Tag = "P07" : .Cell(intRow, 3).Text = "0-不滚动" : .Cell(intRow, 3).CellType = 1

            intRow = intRow + 1
            .Cell(intRow, 1).SetImage("Image2")
            .Cell(intRow, 2).Text = "位置大小" : .Cell(intRow, 2).FontBold = True
            .Range(intRow, 2, intRow, 3).Merge()
            .Range(intRow, 2, intRow, 3).BackColor = SystemColors.Control
            intRow = intRow + 1
            .Cell(intRow, 2).Text = "顶端位置" : .Cell(intRow, 2).Tag = "W01"
            .Cell(intRow, 3).Text = "10" : .Cell(intRow, 3).Mask = 6
            intRow = intRow + 1
            .Cell(intRow, 2).Text = "左端位置" : .Cell(intRow, 2).Tag = "W02"
            .Cell(intRow, 3).Text = "10" : .Cell(intRow, 3).Mask = 6
            intRow = intRow + 1
            .Cell(intRow, 2).Text = "宽度" : .Cell(intRow, 2).Tag = "W03"
            .Cell(intRow, 3).Text = "10" : .Cell(intRow, 3).Mask = 6
            intRow = intRow + 1
            .Cell(intRow, 2).Text = "高度" : .Cell(intRow, 2).Tag = "W04"
            .Cell(intRow, 3).Text = "10" : .Cell(intRow, 3).Mask = 6
            .Column(1).Width = 18 : .Column(2).Width = 70 : .Column(3).Width = 80
            ' Columns 1 and 2 are locked, so only the values in column 3 can be edited.
            .Column(1).Locked = True : .Column(2).Locked = True
            .Column(1).TabStop = False : .Column(2).TabStop = False
            .AutoRedraw = True : .Refresh()
            Cursor.Current = Cursors.Default
        End With
    End Sub

    ''' <summary>
    ''' Clicking a group header's image toggles its rows: Image1 expands the group and Image2
    ''' collapses it. Header rows 1, 8, 13 and 21 cover rows 2–7, 9–12, 14–20 and 22–25.
    ''' </summary>
    Private Sub Grid1_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Grid1.Click
        On Error Resume Next
        If Grid1.ActiveCell.ImageKey = "Image1" Then        '展开

            Grid1.ActiveCell.SetImage("Image2")
            Select Case Grid1.ActiveCell.Row
                Case 1
                    SetRowVisible(2, 7, True)
                Case 8
                    SetRowVisible(9, 12, True)

                Case 13
                    SetRowVisible(14, 20, True)
                Case 21
                    SetRowVisible(22, 25, True)
            End Select
        ElseIf Grid1.ActiveCell.ImageKey = "Image2" Then
            Grid1.ActiveCell.SetImage("Image1")
            Select Case Grid1.ActiveCell.Row
                Case 1
                    SetRowVisible(2, 7, False)
                Case 8
                    SetRowVisible(9, 12, False)
                Case 13
                    SetRowVisible(14, 20, False)
                Case 21
                    SetRowVisible(22, 25, False)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Handles the button in a property-sheet value cell, chosen by row: 2 name, 4 content, 9 font,
    ''' 10 text colour, 19 back colour, and 5 and 14–17 files. Each result is written to the cell
    ''' and, where it is visible, to mAcObj. frmGwrite and frmMdatasel return their result in
    ''' gFindSQL, where empty means nothing was chosen.
    ''' </summary>
    Private Sub Grid1_ButtonClick(ByVal Sender As Object, ByVal e As FlexCell.Grid.ButtonClickEventArgs) Handles Grid1.ButtonClick
        On Error Resume Next
        Dim frm As frmGwrite
        Dim frm1 As frmMdatasel
        Dim dlgFont As System.Windows.Forms.FontDialog
        Dim dlgForeColor, dlgBackColor As System.Windows.Forms.ColorDialog
        Dim dlgFile As System.Windows.Forms.OpenFileDialog
        Dim RID, strTemp As String
        Select Case e.Row
            Case 2
                frm = New frmGwrite
                frm.T1.Text = Grid1.ActiveCell.Text
                frm.ShowDialog()
                ' The control is renamed too, so its Name keeps matching the A01 text.
                If Len(gFindSQL) > 0 Then mAcObj.Name = gFindSQL : Grid1.ActiveCell.Text = gFindSQL

                frm.Dispose()
            Case 4
                ' Row 3 holds the type key. For a "03" element on a screen of type "03" or "04",
                ' the content is picked from a list instead of typed.
                RID = Grid1.Cell(3, 3).Text
                If Len(RID) > 2 Then
                    If Microsoft.VisualBasic.Left(RID, 2) = "03" Then
                        Select Case Microsoft.VisualBasic.Left(mFormType, 2)
                            ' Screen type 03: the choice is among tzProject rows with A09 = 0.
                            Case "03"
                                frm1 = New frmMdatasel
                                With frm1
                                    gLoadLvSelData(.lstSel, "select A02,A03,A04,B01 from tzProject WHERE A09=0 ORDER BY A03", False, "项目名称", "顺序", "计分方式", "答题方式", "", "")
                                End With
                                frm1.ShowDialog()
                                If Len(gFindSQL) > 0 Then mAcObj.Text = gFindSQL : Grid1.ActiveCell.Text = gFindSQL
                                frm1.Dispose()
                                Exit Sub
                            Case "04"
                                frm1 = New frmMdatasel
                                ' Screen type 04: the first character of the project's C01 (0 if
                                ' empty) picks the column layout. 3 or 4 lists the subject label
                                ' first; any other value lists the group number first.
                                strTemp = ReadDataOne(gstrConnSQL, "select C01 from tzProject where A02='" & SqlStr(mFormID) & "'")
                                If Len(strTemp) = 0 Then strTemp = "0"
                                strTemp = Microsoft.VisualBasic.Left(strTemp, 1)
                                If strTemp = "3" Or strTemp = "4" Then
                                    With frm1
                                        gLoadLvSelData(.lstSel, "select F03,FID,F01,F04,F05,F07 from tzSubject WHERE F02='" & SqlStr(mFormID) & "' ORDER BY FID", False, "题目标签", "题号", "主题", "题型", "界面样式", "内容格式")
                                    End With
                                Else
                                    With frm1
                                        gLoadLvSelData(.lstSel, "select F00,F03,F01,F04,F05,F07 from tzSubject WHERE F02='" & SqlStr(mFormID) & "' ORDER BY FID", False, "题组号", "题目标签", "主题", "题型", "界面样式", "内容格式")
                                    End With
                                End If
                                frm1.ShowDialog()
                                If Len(gFindSQL) > 0 Then mAcObj.Text = gFindSQL : Grid1.ActiveCell.Text = gFindSQL
                                frm1.Dispose()
                                Exit Sub
                        End Select
                    End If
                End If
                ' Any other element, and any screen type without a list case, falls through to the
                ' free-text editor.
                frm = New frmGwrite
                frm.T1.Text = Grid1.ActiveCell.Text
                frm.ShowDialog()
                If Len(gFindSQL) > 0 Then mAcObj.Text = gFindSQL : Grid1.ActiveCell.Text = gFindSQL
                frm.Dispose()


            Case 9
                dlgFont = New System.Windows.Forms.FontDialog
                dlgFont.Font = mAcObj.Font
                If dlgFont.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' CInt of a Boolean is -1 for True, so Math.Abs gives 1 or 0, and bold italic
                    ' Tahoma 9 becomes "Tahoma,9,1,1,0,0". The parts also go straight into Grid2
                    ' columns 9, 10 and 12–15, because Grid1_CellChanging skips the F01 row.
                    Grid1.ActiveCell.Text = dlgFont.Font.Name & "," & dlgFont.Font.Size.ToString & "," & Math.Abs(CInt(dlgFont.Font.Bold)) & "," & Math.Abs(CInt(dlgFont.Font.Italic)) & "," & Math.Abs(CInt(dlgFont.Font.Underline)) & "," & Math.Abs(CInt(dlgFont.Font.Strikeout))
                    Grid2.Cell(mAcRow, 9).Text = dlgFont.Font.Name : Grid2.Cell(mAcRow, 10).Text = dlgFont.Font.Size
                    Grid2.Cell(mAcRow, 12).Text = Math.Abs(CInt(dlgFont.Font.Bold))
                    Grid2.Cell(mAcRow, 13).Text = Math.Abs(CInt(dlgFont.Font.Italic))
                    Grid2.Cell(mAcRow, 14).Text = Math.Abs(CInt(dlgFont.Font.Underline))
                    Grid2.Cell(mAcRow, 15).Text = Math.Abs(CInt(dlgFont.Font.Strikeout))

                    mAcObj.Font = dlgFont.Font
                End If
                dlgFont.Dispose()
            Case 10
                dlgForeColor = New System.Windows.Forms.ColorDialog
                If dlgForeColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' The colour is written as "A,R,G,B" without spaces, e.g. "255,0,0,255" for
                    ' opaque blue, and applied to the control at once.
                    Grid1.ActiveCell.Text = dlgForeColor.Color.A & "," & dlgForeColor.Color.R & "," & dlgForeColor.Color.G & "," & dlgForeColor.Color.B
                    mAcObj.ForeColor = Color.FromArgb(dlgForeColor.Color.A, dlgForeColor.Color.R, dlgForeColor.Color.G, dlgForeColor.Color.B)
                End If
                dlgForeColor.Dispose()
            Case 19
                dlgBackColor = New System.Windows.Forms.ColorDialog
                If dlgBackColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Grid1.ActiveCell.Text = dlgBackColor.Color.A & "," & dlgBackColor.Color.R & "," & dlgBackColor.Color.G & "," & dlgBackColor.Color.B
                    mAcObj.BackColor = Color.FromArgb(dlgBackColor.Color.A, dlgBackColor.Color.R, dlgBackColor.Color.G, dlgBackColor.Color.B)
                End If
                dlgBackColor.Dispose()
            ' File rows store the chosen path. Only the background image row 14 also shows the
            ' picture on the element, as an UltraPictureBox's Image or a Label's BackgroundImage.
            Case 5, 14, 15, 16, 17    '图片类型
                dlgFile = New System.Windows.Forms.OpenFileDialog
                If dlgFile.ShowDialog = Windows.Forms.DialogResult.OK Then
                    strTemp = dlgFile.FileName
                    Grid1.ActiveCell.Text = strTemp
                    If Len(strTemp) > 0 Then
                        Select Case e.Row
                            Case 14
                                If mAcObj.GetType().Name = "UltraPictureBox" Then
                                    Dim uP As Infragistics.Win.UltraWinEditors.UltraPictureBox = mAcObj
                                    uP.Image = System.Drawing.Image.FromFile(strTemp)
                                ElseIf mAcObj.GetType().Name = "Label" Then
                                    mAcObj.BackgroundImage = System.Drawing.Image.FromFile(strTemp)

                                End If
                        End Select
                    End If
                End If
                dlgFile.Dispose()
        End Select
    End Sub
    ''' <summary>
    ''' Does the same as Grid1_ButtonClick, addressed by Grid2 column instead of property-sheet row:
    ''' 5 content, 9 font, 11 text colour, 23 back colour, and 6 and 18–21 files. Results go to the
    ''' active Grid2 cell and to mAcObj.
    ''' </summary>
    Private Sub Grid2_ButtonClick(ByVal Sender As Object, ByVal e As FlexCell.Grid.ButtonClickEventArgs) Handles Grid2.ButtonClick
        On Error Resume Next
        Dim frm As frmGwrite
        Dim frm1, frm1a As frmMdatasel
        Dim dlgFont As System.Windows.Forms.FontDialog
        Dim dlgForeColor, dlgBackColor As System.Windows.Forms.ColorDialog
        Dim dlgFile As System.Windows.Forms.OpenFileDialog
        Dim RID, strTemp As String
        Select Case e.Col
            Case 5
                ' The type key is in column 4 of the clicked row, and the list choices match those
                ' of Grid1_ButtonClick's row 4.
                RID = Grid2.Cell(e.Row, 4).Text
                If Len(RID) > 2 Then
                    If Microsoft.VisualBasic.Left(RID, 2) = "03" Then
                        Select Case Microsoft.VisualBasic.Left(mFormType, 2)
                            Case "03"
                                frm1 = New frmMdatasel
                                With frm1
                                    gLoadLvSelData(.lstSel, "select A02,A03,A04,B01 from tzProject WHERE A09=0 ORDER BY A03", False, "项目名称", "顺序", "计分方式", "答题方式", "", "")
                                End With
                                frm1.ShowDialog()
                                If Len(gFindSQL) > 0 Then mAcObj.Text = gFindSQL : Grid2.ActiveCell.Text = gFindSQL
                                frm1.Dispose()
                                Exit Sub
                            Case "04"
                                frm1a = New frmMdatasel
                                strTemp = ReadDataOne(gstrConnSQL, "select C01 from tzProject where A02='" & SqlStr(mFormID) & "'")
                                If Len(strTemp) = 0 Then strTemp = "0"
                                strTemp = Microsoft.VisualBasic.Left(strTemp, 1)
                                If strTemp = "3" Or strTemp = "4" Then
                                    With frm1a
                                        gLoadLvSelData(.lstSel, "select F03,FID,F01,F04,F05,F07 from tzSubject WHERE F02='" & SqlStr(mFormID) & "' ORDER BY FID", False, "题目标签", "题号", "主题", "题型", "界面样式", "内容格式")
                                    End With
                                Else
                                    With frm1a
                                        gLoadLvSelData(.lstSel, "select F00,F03,F01,F04,F05,F07 from tzSubject WHERE F02='" & SqlStr(mFormID) & "' ORDER BY FID", False, "题组号", "题目标签", "主题", "题型", "界面样式", "内容格式")
                                    End With
                                End If
                                frm1a.ShowDialog()
                                If Len(gFindSQL) > 0 Then mAcObj.Text = gFindSQL : Grid2.ActiveCell.Text = gFindSQL
                                frm1a.Dispose()
                                Exit Sub
                        End Select
                    End If
                End If
                frm = New frmGwrite
                frm.T1.Text = Grid2.ActiveCell.Text
                frm.ShowDialog()
                If Len(gFindSQL) > 0 Then mAcObj.Text = gFindSQL : Grid2.ActiveCell.Text = gFindSQL
                frm.Dispose()
            Case 9
                dlgFont = New System.Windows.Forms.FontDialog
                ' The dialog starts from the font of Grid1's active cell, and the chosen parts are
                ' written into the font columns of the clicked row.
                dlgFont.Font = Grid1.ActiveCell.Font
                If dlgFont.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Grid2.Cell(e.Row, 9).Text = dlgFont.Font.Name : Grid2.Cell(e.Row, 10).Text = dlgFont.Font.Size
                    Grid2.Cell(e.Row, 12).Text = Math.Abs(CInt(dlgFont.Font.Bold))
                    Grid2.Cell(e.Row, 13).Text = Math.Abs(CInt(dlgFont.Font.Italic))
                    Grid2.Cell(e.Row, 14).Text = Math.Abs(CInt(dlgFont.Font.Underline))
                    Grid2.Cell(e.Row, 15).Text = Math.Abs(CInt(dlgFont.Font.Strikeout))
                    mAcObj.Font = dlgFont.Font
                End If
                dlgFont.Dispose()
            Case 11
                dlgForeColor = New System.Windows.Forms.ColorDialog
                If dlgForeColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Grid2.ActiveCell.Text = dlgForeColor.Color.A & "," & dlgForeColor.Color.R & "," & dlgForeColor.Color.G & "," & dlgForeColor.Color.B
                    mAcObj.ForeColor = Color.FromArgb(dlgForeColor.Color.A, dlgForeColor.Color.R, dlgForeColor.Color.G, dlgForeColor.Color.B)
                End If
                dlgForeColor.Dispose()
            Case 23
                dlgBackColor = New System.Windows.Forms.ColorDialog
                If dlgBackColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Grid2.ActiveCell.Text = dlgBackColor.Color.A & "," & dlgBackColor.Color.R & "," & dlgBackColor.Color.G & "," & dlgBackColor.Color.B
                    mAcObj.BackColor = Color.FromArgb(dlgBackColor.Color.A, dlgBackColor.Color.R, dlgBackColor.Color.G, dlgBackColor.Color.B)
                End If
                dlgBackColor.Dispose()
            Case 6, 18, 19, 20, 21    '图片类型
                dlgFile = New System.Windows.Forms.OpenFileDialog
                If dlgFile.ShowDialog = Windows.Forms.DialogResult.OK Then
                    strTemp = dlgFile.FileName
                    Grid2.ActiveCell.Text = strTemp
                    If Len(strTemp) > 0 Then
                        Select Case e.Row
                            Case 18
                                If mAcObj.GetType().Name = "UltraPictureBox" Then
                                    Dim uP As Infragistics.Win.UltraWinEditors.UltraPictureBox = mAcObj
                                    uP.Image = System.Drawing.Image.FromFile(strTemp)
                                ElseIf mAcObj.GetType().Name = "Label" Then
                                    mAcObj.BackgroundImage = System.Drawing.Image.FromFile(strTemp)
                                End If

                        End Select
                    End If
                End If
                dlgFile.Dispose()
        End Select
    End Sub
    ''' <summary>
    ''' Grid1 shares one drop-down list, ComboBox(0), so it is cleared and refilled for the row
    ''' being opened: 6 (A05), 7 (A06), 11 (F08), 12 (F09) and 20 (P07). The items match Grid2's
    ''' combo columns, so a stored value reads the same in both grids.
    ''' </summary>
    Private Sub Grid1_ComboDropDown(ByVal Sender As Object, ByVal e As FlexCell.Grid.ComboDropDownEventArgs) Handles Grid1.ComboDropDown
        On Error Resume Next

        Grid1.ComboBox(0).Items.Clear()
        Select Case e.Row
            Case 6
                Grid1.ComboBox(0).DropDownWidth = 0
                Grid1.ComboBox(0).Items.Add("0-从下往上")
                Grid1.ComboBox(0).Items.Add("1-从上往下")
                Grid1.ComboBox(0).Items.Add("2-从左往右")
                Grid1.ComboBox(0).Items.Add("3-从右往左")
            Case 7
                Grid1.ComboBox(0).DropDownWidth = 0
                Grid1.ComboBox(0).Items.Add("0-从上往下")
                Grid1.ComboBox(0).Items.Add("1-从下往上")
                Grid1.ComboBox(0).Items.Add("2-从左往右")
                Grid1.ComboBox(0).Items.Add("3-从右往左")
            Case 11
                Grid1.ComboBox(0).DropDownWidth = 0
                Grid1.ComboBox(0).Items.Add("0-左")
                Grid1.ComboBox(0).Items.Add("1-中")
                Grid1.ComboBox(0).Items.Add("2-右")
            Case 12
                Grid1.ComboBox(0).DropDownWidth = 0
                Grid1.ComboBox(0).Items.Add("0-上")
                Grid1.ComboBox(0).Items.Add("1-中")
                Grid1.ComboBox(0).Items.Add("2-下")
            Case 20
                Grid1.ComboBox(0).DropDownWidth = 0
                Grid1.ComboBox(0).Items.Add("0-不滚动")
                Grid1.ComboBox(0).Items.Add("1-垂直滚动")
                Grid1.ComboBox(0).Items.Add("2-水平滚动")
                Grid1.ComboBox(0).Items.Add("3-水平垂直滚动")
        End Select
    End Sub

    ''' <summary>
    ''' Pushes an edit in the value column back to the selected element. Header rows have no field
    ''' tag, and nothing happens without a selection (mAcRow 0). Otherwise the row is marked "E" for
    ''' saving, the text is copied into the Grid2 column whose header Tag equals the field, and some
    ''' rows also change the control at once.
    ''' </summary>
    Private Sub Grid1_CellChanging(ByVal Sender As Object, ByVal e As FlexCell.Grid.CellChangingEventArgs) Handles Grid1.CellChanging
        On Error Resume Next
        Dim strTmp As String
        Dim intRow, i As Integer
        Dim strField As String
        Select Case e.Col
            Case 3
                intRow = e.Row : strField = Grid1.Cell(intRow, 2).Tag
                If Len(strField) = 0 Then Exit Sub
                If mAcRow = 0 Then Exit Sub
                Grid2.Cell(mAcRow, 0).Tag = "E" : mbEditFlag = True

                ' F01 is a composite text rather than a single column; font changes reach Grid2
                ' through the font dialog in Grid1_ButtonClick.
                If strField <> "F01" Then
                    For i = 1 To Grid2.Cols - 1
                        If Grid2.Cell(0, i).Tag = strField Then Grid2.Cell(mAcRow, i).Text = Grid1.Cell(intRow, 3).Text : Exit For
                    Next
                End If
                Select Case intRow
                    Case 2
                        ' The name also updates mSelPicID, so the next LoadGridByGrid still finds
                        ' the row by its new A01.
                        mAcObj.Name = Grid1.Cell(intRow, 3).Text : mSelPicID = Grid1.Cell(intRow, 3).Text
                    Case 4
                        mAcObj.Text = Grid1.Cell(intRow, 3).Text
                    Case 10     '字体颜色
                        strTmp = Grid1.Cell(intRow, 3).Text
                        If Len(strTmp) > 0 Then mAcObj.ForeColor = Color.FromArgb(gColorA(strTmp), gColorR(strTmp), gColorG(strTmp), gColorB(strTmp))
                    Case 14    '背景图片
                        strTmp = Grid1.Cell(intRow, 3).Text
                        ' An empty path clears the image; otherwise gFilePath turns the stored
                        ' value into a file path before the image is loaded.
                        If mAcObj.GetType().Name = "UltraPictureBox" Then
                            Dim uP As Infragistics.Win.UltraWinEditors.UltraPictureBox = mAcObj
                            If Len(strTmp) = 0 Then
                                uP.Image = Nothing
                            Else
                                strTmp = gFilePath(strTmp)
                                uP.Image = System.Drawing.Image.FromFile(strTmp)
                            End If

                        ElseIf mAcObj.GetType().Name = "Label" Then
                            If Len(strTmp) = 0 Then
                                mAcObj.BackgroundImage = Nothing
                            Else
                                strTmp = gFilePath(strTmp)
                                mAcObj.BackgroundImage = Image.FromFile(strTmp)

                            End If

                        End If
                    Case 18
                        If mAcObj.GetType().Name = "UltraPictureBox" Then
                            Dim uP As Infragistics.Win.UltraWinEditors.UltraPictureBox = mAcObj
                            ' The P05 checkbox text, 0 or 1, becomes the shadow flag; other
                            ' element types ignore it.
                            uP.DrawBorderShadow = CInt(Grid1.Cell(intRow, 3).Text)


                        End If
                    Case 19
                        strTmp = Grid1.Cell(intRow, 3).Text
                        If Len(strTmp) > 0 Then
                            ' Alpha 0 gives a transparent background, the same reading createForm
                            ' applies to P06.
                            If gColorA(strTmp) = 0 Then
                                mAcObj.BackColor = Color.Transparent
                            Else
                                mAcObj.BackColor = Color.FromArgb(gColorA(strTmp), gColorR(strTmp), gColorG(strTmp), gColorB(strTmp))
                            End If
                        End If
                End Select

        End Select
    End Sub
    ''' <summary>
    ''' An edit typed into Grid2 marks its row with the same "E" flag that FormCreat, CopyObject and
    ''' Grid1_CellChanging set.
    ''' </summary>
    Private Sub Grid2_EditRow(ByVal Sender As Object, ByVal e As FlexCell.Grid.EditRowEventArgs) Handles Grid2.EditRow
        Grid2.Cell(e.Row, 0).Tag = "E"
    End Sub
End Class
