Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Drawing.Printing
Partial Module mGen

#Region "公共变量"
    '变量加了字母，与数据库工具mSBase.vb的变量一致

#End Region

#Region "窗体,菜单,工具栏语言切换"
    ''' <summary>
    ''' Translates the form caption and the captions of its direct child controls whose runtime type
    ''' name is exactly Label, CheckBox, RadioButton, Button or GroupBox, passing each current text
    ''' through GetLanguage. The loop covers frm.Controls only, so controls placed inside a
    ''' container are not visited. A subclass whose type name differs is skipped.
    ''' </summary>
    Sub gSetLanguage(ByVal frm)
        Dim ctl As Control
        frm.Text = GetLanguage(frm.Text)
        For Each ctl In frm.Controls
            '框架处理标签
            If (ctl.GetType.Name = "Label" Or _
                ctl.GetType.Name = "CheckBox" Or _
                ctl.GetType.Name = "RadioButton" Or _
                ctl.GetType.Name = "Button" Or _
                ctl.GetType.Name = "GroupBox") Then
                ctl.Text = GetLanguage(ctl.Text)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Translates the top-level items of a context menu and their direct sub-items. Items nested
    ''' deeper than two levels keep their text.
    ''' </summary>
    Sub gSetLanguageM(ByVal conMnu As ContextMenu)
        Dim k As Integer
        Dim j As Integer
        For k = 0 To conMnu.MenuItems.Count - 1
            conMnu.MenuItems.Item(k).Text = GetLanguage(conMnu.MenuItems.Item(k).Text)
            If conMnu.MenuItems.Item(k).MenuItems.Count > 0 Then
                For j = 0 To conMnu.MenuItems.Item(k).MenuItems.Count - 1
                    conMnu.MenuItems.Item(k).MenuItems.Item(j).Text = GetLanguage(conMnu.MenuItems.Item(k).MenuItems.Item(j).Text)
                Next j
            End If
        Next
    End Sub

    ''' <summary>
    ''' The caption and the tooltip of every button each pass through GetLanguage separately.
    ''' </summary>
    Sub gSetLanguageT(ByVal tbar As ToolBar)
        Dim k As Integer
        For k = 0 To tbar.Buttons.Count - 1
            tbar.Buttons.Item(k).Text = GetLanguage(tbar.Buttons.Item(k).Text)
            tbar.Buttons.Item(k).ToolTipText = GetLanguage(tbar.Buttons.Item(k).ToolTipText)
        Next k
    End Sub
#End Region

#Region "'SQL语句的'换''"
    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal, so O'Neil
    ''' becomes O''Neil. Because s is ByRef, the caller's variable is changed too. Calling it twice
    ''' on the same variable doubles the quotes again.
    ''' </summary>
    Public Function gReplaceDot(ByRef s As String) As String
        Try
            '替换特殊符
            If Len(s) > 0 Then
                If InStr(s, "'") > 0 Then
                    s = Replace(s, "'", "''")
                End If
            End If
            gReplaceDot = s
        Catch er As Exception
            gReplaceDot = s
        End Try
    End Function
#End Region

#Region "验证输入的数字是:整数;数字;日期;"
    '---数字
    Public Sub TextNum(ByRef CTL As TextBox)
        ' Warns with MSG12 and puts focus back in the box when its text is not numeric. An empty
        ' box is accepted, so the field may be left blank.
        On Error Resume Next
        If Not IsNumeric(CTL.Text) And Len(CTL.Text) > 0 Then
            ShowMsgEIN(MSG12) : CTL.Focus()
            Exit Sub
        Else
        End If
    End Sub
    '---整数
    Public Sub TextINT(ByRef CTL As TextBox)
        ' Accepts an empty box. Otherwise non-numeric text gets MSG12, and numeric text containing
        ' a decimal point gets MSG7, so "12" passes and "12.0" is rejected even though its value
        ' is whole.
        On Error Resume Next
        If Len(CTL.Text) > 0 Then
            If Not IsNumeric(CTL.Text) Then
                ShowMsgEIN(MSG12) : CTL.Focus()
            Else
                If Not (InStr(CTL.Text, ".") <= 0) Then
                    ShowMsgEIN(MSG7) : CTL.Focus()
                    Exit Sub
                End If
            End If
        End If
    End Sub
    '---日期
    Public Sub TextDate(ByRef CTL As TextBox)
        ' Follows the same pattern as TextNum but uses IsDate and MSG13, and empty text passes.
        On Error Resume Next
        If Not IsDate(CTL.Text) And Len(CTL.Text) > 0 Then
            ShowMsgEIN(MSG13) : CTL.Focus()
            Exit Sub
        Else
        End If
    End Sub
#End Region

#Region "金额转化为中文大写"
    ''' <summary>
    ''' Converts an amount to capital Chinese numerals. The amount is formatted with two decimals
    ''' and split into an integer part and two decimal digits, and the result is built from right to
    ''' left by prepending characters. For 1234.56 the decimals give 伍角陆分 and the integer digits
    ''' give 壹仟贰佰叁拾肆元, so the result is 壹仟贰佰叁拾肆元伍角陆分. It gets no 整 because it ends in 分.
    ''' </summary>
    Function Num2Chi(ByVal txtJE As Double) As String
        ' 转换
        Dim strMon As String = Trim(Format(txtJE, "##0.00"))
        Dim strY1, strY2, strY3, strY As String
        ' Read from the right, position 16 - kk of this string gives the unit for the digit kk
        ' places left of the units digit: 拾 for kk 1, 佰 for 2 and 仟 for 3.
        strY1 = "仟佰拾万仟佰拾亿仟佰拾万仟佰拾元"
        ' 整数个数
        strY2 = "角分"
        ' 小数个数
        strY3 = "玖捌柒陆伍肆叁贰壹"
        ' 中文大写
        If strMon = 0 Then
            ' With Option Strict Off the string is compared numerically, so any amount that rounds
            ' to 0.00 returns 零元整 straight away.
            strY = "零元整"
            GoTo outmyproc
        Else
            strY = ""
        End If
        Dim strM1 As String
        ' The integer part is everything before the last three characters, which are the point and
        ' two decimals. For "1005.50" that is "1005", and strM1 below is "50".
        Dim strM2 As String = Left(strMon, Len(strMon) - 3)
        Dim k As Integer
        Dim c As String
        strM1 = Mid(strMon, Len(strM2) + 2, 2)
        ' Zero decimal digits are skipped, so 0.50 yields only 伍角. 整 is appended later, giving
        ' 伍角整.
        If Val(strM1) <> 0 Then
            ' 判读有没有角或分
            For k = Len(strM1) To 1 Step -1
                c = Mid(strM1, k, 1)
                If c <> "0" Then
                    ' 判读数字是否是零
                    ' 创建单位
                    strY = Mid(strY2, k, 1) & strY
                    ' strY3 lists the digits from 9 down to 1, so digit c sits at position
                    ' Len(strY3) - c + 1; for example 6 is at 9 - 6 + 1 = 4. A zero never reaches
                    ' this line.
                    strY = Mid(strY3, Len(strY3) - c + 1, 1) & strY
                End If
            Next
        End If
        ' 创建中文大写
        Dim kk As Integer = 0
        ' 零的个数
        If Val(strM2) <> 0 Then
            strY = "元" & strY
            ' 判断有没有元
            For k = Len(strM2) To 1 Step -1
                ' At 4, 8 and 12 places from the right, the section marker 万, 亿 or 万 is prepended
                ' before that digit is examined, even when the digit is 0. That keeps the marker
                ' for 100000, which gives 壹拾万元整.
                If Len(strM2) - k = 4 Then
                    strY = "万" & strY
                Else
                    If Len(strM2) - k = 8 Then
                        strY = "亿" & strY
                    Else
                        If Len(strM2) - k = 12 Then
                            strY = "万" & strY
                        End If
                    End If
                End If
                c = Mid(strM2, k, 1)
                ' 测试相对应的拾佰仟万亿
                If c <> "0" Then
                    ' The units digit takes no place unit because 元 already stands in front.
                    If k = Len(strM2) Then
                        strY = Mid(strY3, Len(strY3) - c + 1, 1) & strY
                    Else
                        ' At the section positions the marker is already prepended, so no second
                        ' unit is added.
                        If Not Len(strM2) - k = 4 And Not Len(strM2) - k = 8 And Not Len(strM2) - k = 12 Then
                            ' 判断进位
                            strY = Mid(strY1, Len(strY1) - kk, 1) & strY
                        End If
                        strY = Mid(strY3, Len(strY3) - c + 1, 1) & strY
                        ' 这里是数字
                    End If
                Else
                    ' A zero adds 零 only when the text so far does not start with a section marker
                    ' or with 零, so a run of zeros yields a single 零. 1005 gives 壹仟零伍元整.
                    If Not Mid(strY, 1, 1) = "元" And Not Mid(strY, 1, 1) = "万" And Not Mid(strY, 1, 1) = "亿" Then
                        If Not Mid(strY, 1, 1) = "零" Then
                            strY = "零" & strY
                        End If
                    End If
                End If
                ' kk counts places from the right and drives the unit lookup in strY1.
                kk = kk + 1
            Next
        End If
        ' 添加中文大写 整
        If Not Right(Trim(strY), 1) = "分" Then
            ' 整 is appended whenever the result does not end in 分, including when it ends in 角 or
            ' 元.
            strY = strY & "整"
        End If
outmyproc: '
        Num2Chi = strY
    End Function
#End Region

#Region "计算年龄"
    '-------------计算年龄
    Public Function CalAge(ByVal Day1 As Object) As Integer
        ' DateDiff with a Year interval counts calendar-year boundaries between Day1 and today,
        ' not completed birthdays, so before this year's birthday the result is one higher than
        ' the full years. Under On Error Resume Next, a Day1 that cannot be converted leaves the
        ' default 0.
        On Error Resume Next
        CalAge = DateDiff(DateInterval.Year, CType(Day1, Date), DateAndTime.Today.Date)
    End Function
#End Region

#Region "今年以来的第N个月"
    '-------------今年以来的第N个月
    Public Function GetDate(ByVal DT2 As Date, ByVal n As Integer) As Date
        ' Steps DT2 back one month, keeping the day number, and month 1 wraps to month 12 of the
        ' previous year. It then returns that date plus n days, so day 15 of month 3 with n = 3
        ' gives day 18 of month 2. Only n from 0 to 31 is matched by the loop, and any other n
        ' returns the default Date value.
        On Error Resume Next
        Dim DD(31) As Date
        Dim ReDate As Date
        Dim jj As Double, mm As Double, yy As Double, i As Integer, tmpd As Double
        tmpd = DT2.Day
        mm = Month(DT2)
        yy = Year(DT2)
        If mm - 1 > 0 Then
            jj = tmpd : yy = yy : mm = mm - 1
        ElseIf mm - 1 = 0 Then
            yy = yy - 1 : jj = tmpd : mm = 12
        End If
        Dim DT1 As DateTime = CDate(yy & "-" & mm & "-" & jj)
        For i = 0 To 31
            ' The "y" interval is day of year, which DateAdd treats as adding whole days.
            DD(i) = DateAdd("y", i, DT1)
            If i = n Then
                ReDate = DD(i)
                Exit For
            End If
        Next
        GetDate = ReDate
        Exit Function
    End Function
#End Region

    ''' <summary>
    ''' Counts days on a basis of 30-day months and 360-day years. A start day of 31 counts as 30,
    ''' and an end day of 31 counts as 30 only when the start day is 30 or 31. Day 31 of month 1 to
    ''' day 31 of month 3 in one year gives 2 * 30 + (30 - 30) = 60, and day 15 to day 31 of the
    ''' same month gives 31 - 15 = 16.
    ''' </summary>
    Public Function days360(ByVal DT1 As Date, ByVal DT2 As Date) As Long
        On Error Resume Next
        Dim m1d As Long, m1m As Long, m1y As Long, m2d As Long, m2m As Long, m2y As Long
        Dim i1 As Long, i2 As Long
        m1d = DT1.Day
        m1m = DT1.Month
        m1y = DT1.Year
        m2d = DT2.Day
        m2m = DT2.Month
        m2y = DT2.Year
        If m1d = 31 Then i1 = 30 Else i1 = m1d
        If m2d = 31 And m1d >= 30 Then i2 = 30 Else i2 = m2d
        days360 = (m2y - m1y) * 360 + (m2m - m1m) * 30 + (i2 - i1)
    End Function
    '小时数
    Public Function Timeh(ByVal T1 As String, ByVal T2 As String) As Single
        ' DateDiff counts hour boundaries crossed, not full elapsed hours, so 08:59 to 09:01 gives
        ' 1. Both strings must parse with CDate, and a T2 earlier than T1 gives a negative result.
        Timeh = DateDiff(DateInterval.Hour, CDate(T1), CDate(T2))
    End Function
    '分钟数
    Public Function Times(ByVal T1 As String, ByVal T2 As String) As Long
        ' Works like Timeh but counts minute boundaries.
        Times = DateDiff(DateInterval.Minute, CDate(T1), CDate(T2))
    End Function
    '秒数
    Public Function Timess(ByVal T1 As String, ByVal T2 As String) As Long
        ' Works like Timeh but counts second boundaries, and the result is negative when T2 is
        ' earlier.
        Timess = DateDiff(DateInterval.Second, CDate(T1), CDate(T2))
    End Function
    '通过TREEVIEW：遍历子节点
    Public Sub gClearTreeNodes(ByRef Nds As TreeNodeCollection)
        ' Removes the childless nodes of this collection only, without recursing. Walking the
        ' indexes from the end means a removal never shifts an index still to be visited.
        Dim nd As TreeNode
        Dim i As Integer
        For i = Nds.Count - 1 To 0 Step -1
            nd = Nds(i)
            If nd.Nodes.Count = 0 Then
                nd.Remove()
            End If
        Next
    End Sub
    '复选==全选
    Public Sub gCheckTreeNode(ByVal selNd As TreeNode)
        ' Copies the checked state of selNd to every descendant depth-first, so checking a parent
        ' checks its whole subtree.
        Dim nd As TreeNode
        For Each nd In selNd.Nodes
            nd.Checked = selNd.Checked
            gCheckTreeNode(nd)
        Next
    End Sub
    ''' <summary>
    ''' Looks up F19 of the tzMmnuz1 row whose F02 equals strTN. Appending "" turns a Nothing result
    ''' into an empty string.
    ''' </summary>
    Public Function GetTreeRoot(ByVal strTN As String) As String
        Dim Sqlstr As String
        Sqlstr = "select F19 from tzMmnuz1 where F02='" & Replace(strTN, "'", "''") & "'"
        GetTreeRoot = ReadDataOne(gstrConnSQL, Sqlstr) & ""
    End Function
    '通过TREEVIEW：遍历子节点
    Public Sub GetAllTree(ByRef Nds As TreeNodeCollection, ByRef FX As String, ByRef FID As String, ByRef FUPID As String, ByRef tName As String, ByVal Froot As String, ByVal strWhere As String)
        ' Fills Nds with the rows whose FUPID equals Froot and recurses with each row's FID as the
        ' new parent, so the tree follows the parent links stored in tName. strWhere is appended
        ' straight after the FID<>'' condition, so it has to begin with a connector such as "and".
        ' Each call reruns the full query and filters it in a DataView, and each node costs one
        ' more query to count its children.
        On Error Resume Next
        Dim mySQL As String
        Dim dsDP As New DataSet
        Dim dvDP1 As New DataView
        Dim drDP As DataRowView
        Dim selFX As String
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        '创建一棵树
        selFX = FID & "," & FX & "," & FUPID
        If Len(strWhere) = 0 Then
            mySQL = "select " & selFX & " from " & tName & " WHERE " & FID & "<>''"
        Else
            mySQL = "select " & selFX & " from " & tName & " WHERE " & FID & "<>'' " & strWhere
        End If
        Dim strF As String
        Dim nd As TreeNode
        Nds.Clear()
        dsDP.Clear()
        dsDP = GetDataFromDB(gstrConnSQL, mySQL)
        dvDP1.Table = dsDP.Tables(0)
        ' The root value is quoted for the filter expression, so a parent key containing an
        ' apostrophe still matches.
        dvDP1.RowFilter = FUPID & "='" & Replace(Froot, "'", "''") & "'"
        For Each drDP In dvDP1
            nd = New TreeNode
            strF = drDP(FID)
            nd.Tag = strF
            nd.Text = drDP(FX)
            ' Image 2 marks a node with no child rows in tName and image 0 one that has children.
            ' This count does not apply strWhere.
            If ReadDataCount(gstrConnSQL, "select ID from " & tName & " where " & FUPID & "='" & Replace(strF, "'", "''") & "'") = 0 Then
                nd.ImageIndex = 2
            Else
                nd.ImageIndex = 0
            End If
            Nds.Add(nd)
            ' The node just added is the last one in Nds, so its Nodes collection receives the
            ' children.
            Call GetAllTree(Nds(Nds.Count - 1).Nodes, FX, FID, FUPID, tName, strF, strWhere)
        Next
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    '由文件路径寻找出文件节点
    Public Sub gInTreefl1(ByRef tvwDept As TreeView, ByRef lblName As String, ByRef FL As String, ByRef tName As String, ByRef strWhere As String)
        ' Builds a two-level tree. The root is labelled lblName and tagged "RootF", and under it
        ' is one node tagged "Root" with image 2 for each distinct FL value. Here strWhere is a
        ' complete condition placed after WHERE, unlike in GetAllTree. Any error jumps to
        ' ShowError.
        On Error GoTo ErrTree
        Dim Sqlstr As String
        MsgBar(MSG17, True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        tvwDept.Nodes.Clear()
        Dim tvwroot As TreeNode = New TreeNode(lblName)
        tvwDept.Nodes.Add(tvwroot)
        tvwroot.Tag = "RootF"
        tvwroot.ImageIndex = 0
        Dim myCmd As OleDb.OleDbCommand
        If Len(strWhere) = 0 Then
            ' Only the unfiltered query puts brackets around the table name.
            Sqlstr = "select Distinct " & FL & " from [" & tName & "]"
        Else
            Sqlstr = "select Distinct " & FL & " from " & tName & " WHERE " & strWhere
        End If
        Dim myConn As New OleDb.OleDbConnection()
        Dim myDR As OleDb.OleDbDataReader
        Dim nod As TreeNode
        myConn.ConnectionString = gstrConnSQL
        myCmd = New OleDb.OleDbCommand(Sqlstr, myConn)
        myConn.Open()
        myDR = myCmd.ExecuteReader()
        Do While (myDR.Read())
            nod = New TreeNode(myDR.Item(0))
            nod.Tag = "Root"
            tvwroot.Nodes.Add(nod)
            nod.ImageIndex = 2
        Loop
        myConn.Close()
        tvwDept.ExpandAll()
        MsgBar(Nothing, False)
        Exit Sub
ErrTree:
        ShowError()
    End Sub
    '由文件路径寻找出文件节点
    Public Sub gInTreefl(ByRef tvwDept As TreeView, ByRef lblName As String, ByRef FL As String, ByRef FX As String, ByRef tName As String, ByRef strWhere As String)
        ' Builds the same root and group level as gInTreefl1, but each group gets children from a
        ' second query: one leaf per distinct ID and FX pair, showing FX and tagged with the ID as
        ' text. Callers can therefore tell root ("RootF"), group ("Root") and record (ID) nodes
        ' apart by Tag. Group nodes use image 0 and leaves image 2.
        On Error GoTo ErrTree
        Dim Sqlstr As String
        MsgBar(MSG17, True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        tvwDept.Nodes.Clear()
        Dim tvwroot As TreeNode = New TreeNode(lblName)
        tvwDept.Nodes.Add(tvwroot)
        tvwroot.Tag = "RootF"
        tvwroot.ImageIndex = 0
        Dim myCmd As OleDb.OleDbCommand
        If Len(strWhere) = 0 Then
            Sqlstr = "select Distinct " & FL & " from [" & tName & "]"
        Else
            Sqlstr = "select Distinct " & FL & " from " & tName & " WHERE " & strWhere
        End If
        Dim myConn As New OleDb.OleDbConnection()
        Dim myDR As OleDb.OleDbDataReader
        Dim nod As TreeNode
        myConn.ConnectionString = gstrConnSQL
        myCmd = New OleDb.OleDbCommand(Sqlstr, myConn)
        myConn.Open()
        myDR = myCmd.ExecuteReader()
        Dim myRow As DataRow
        Dim dsdtl As New DataSet
        Dim nodfl As TreeNode
        Dim Sqlstr1 As String
        While (myDR.Read())
            nod = New TreeNode(myDR.Item(0))
            If strWhere.Length = 0 Then
                ' The group value read from the open reader is quoted into the detail query, and
                ' strWhere is joined with "and".
                Sqlstr1 = "select Distinct ID," & FX & " from " & tName & " where " & FL & "='" & Replace(myDR.Item(0) & "", "'", "''") & "'"
            Else
                Sqlstr1 = "select Distinct ID," & FX & " from " & tName & " where " & FL & "='" & Replace(myDR.Item(0) & "", "'", "''") & "' and " & strWhere
            End If
            dsdtl.Clear()
            dsdtl = GetDataFromDB(gstrConnSQL, Sqlstr1)
            If dsdtl.Tables(0).Rows.Count > 0 Then
                For Each myRow In dsdtl.Tables(0).Rows
                    nodfl = New TreeNode(myRow.Item(1))
                    nodfl.ImageIndex = 2
                    nodfl.Tag = CStr(myRow.Item(0))
                    nod.Nodes.Add(nodfl)
                Next
            End If
            nod.Tag = "Root"
            tvwroot.Nodes.Add(nod)
            nod.ImageIndex = 0
        End While
        myConn.Close()
        tvwDept.ExpandAll()
        MsgBar(Nothing, False)
        Exit Sub
ErrTree:
        ShowError()
    End Sub
    '由文件路径寻找出文件节点
    Public Sub gInTreefl2(ByRef tvwDept As TreeView, ByRef lblName As String, ByRef FL As String, ByRef FX As String, ByRef tName As String, ByRef strWhere As String)
        ' Works like gInTreefl, but its leaves are the distinct FX values only and are tagged
        ' "record" instead of an ID, so a leaf identifies a value rather than a row.
        On Error GoTo ErrTree
        Dim Sqlstr As String
        MsgBar(MSG17, True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        tvwDept.Nodes.Clear()
        Dim tvwroot As TreeNode = New TreeNode(lblName)
        tvwDept.Nodes.Add(tvwroot)
        tvwroot.Tag = "RootF"
        tvwroot.ImageIndex = 0
        Dim myCmd As OleDb.OleDbCommand
        If Len(strWhere) = 0 Then
            Sqlstr = "select Distinct " & FL & " from [" & tName & "]"
        Else
            Sqlstr = "select Distinct " & FL & " from " & tName & " WHERE " & strWhere
        End If
        Dim myConn As New OleDb.OleDbConnection()
        Dim myDR As OleDb.OleDbDataReader
        Dim nod As TreeNode
        myConn.ConnectionString = gstrConnSQL
        myCmd = New OleDb.OleDbCommand(Sqlstr, myConn)
        myConn.Open()
        myDR = myCmd.ExecuteReader()
        Dim myRow As DataRow
        Dim dsdtl As New DataSet
        Dim nodfl As TreeNode
        Dim Sqlstr1 As String
        While (myDR.Read())
            nod = New TreeNode(myDR.Item(0))
            If strWhere.Length = 0 Then
                Sqlstr1 = "select Distinct " & FX & " from " & tName & " where " & FL & "='" & Replace(myDR.Item(0) & "", "'", "''") & "'"
            Else
                Sqlstr1 = "select Distinct " & FX & " from " & tName & " where " & FL & "='" & Replace(myDR.Item(0) & "", "'", "''") & "' and " & strWhere
            End If
            dsdtl.Clear()
            dsdtl = GetDataFromDB(gstrConnSQL, Sqlstr1)
            If dsdtl.Tables(0).Rows.Count > 0 Then
                For Each myRow In dsdtl.Tables(0).Rows
                    nodfl = New TreeNode(myRow.Item(0))
                    nodfl.ImageIndex = 2
                    nodfl.Tag = "record"
                    nod.Nodes.Add(nodfl)
                Next
            End If
            nod.Tag = "Root"
            tvwroot.Nodes.Add(nod)
            nod.ImageIndex = 0
        End While
        myConn.Close()
        tvwDept.ExpandAll()
        MsgBar(Nothing, False)
        Exit Sub
ErrTree:
        ShowError()
    End Sub

#Region "打开之前，删除文件目录中的文件"
    ''' <summary>
    ''' Deletes every file directly in gMyFileFolder. Subfolders and their contents stay in place
    ''' because directory entries are skipped.
    ''' </summary>
    Sub gDelFile()
        Dim path As String = gMyFileFolder
        Dim tmpfiles As String()
        tmpfiles = System.IO.Directory.GetFileSystemEntries(path)
        Dim tmpfile As String
        For Each tmpfile In tmpfiles
            '   如果该项不是子目录，则返回
            If System.IO.Directory.Exists(tmpfile) = False Then
                '删除文件
                System.IO.File.Delete(tmpfile)
            End If
        Next
    End Sub
#End Region

    '获取格式化后的ID
    Public Function gGetFileID() As String
        '要先保证用户已登陆
        gGetFileID = "F" & UCase(gUserID) & Now.ToString("yyyyMMddHHmmss")

    End Function
    ''' <summary>
    ''' Writes a file's bytes to table strName over a SqlClient connection built from the server,
    ''' database and login globals rather than gstrConnSQL. isAdd = 1 inserts a row with all five
    ''' columns. Any other value updates tFtype and tFile of the rows matching tName and tFileID and
    ''' leaves tField unchanged. Any exception gives False.
    ''' </summary>
    Public Function UpdateFile(ByRef buffer() As Byte, ByVal strName As String, ByVal strTN As String, _
                                       ByVal strF As String, ByVal strFID As String, ByVal strFtype As String, ByVal isAdd As Integer) As Boolean
        'isAdd ==1 新增;否则是更新
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim ConnStr As String
        Dim sqlCmb As System.Data.SqlClient.SqlCommand
        Dim connection As System.Data.SqlClient.SqlConnection
        Dim strsql As String

        Try
            ConnStr = "data source=" & gServerName & ";initial catalog=" & gDatabase & _
                      ";user id=" & gLoginName & ";password=" & gLoginPass & ""
            connection = New System.Data.SqlClient.SqlConnection(ConnStr)

            connection.Open()
            If isAdd = 1 Then
                strsql = "INSERT INTO " & strName & " (tName,tField,tFileID,tFtype,tFile) VALUES (@tName,@tField,@tFileID,@tFtype,@tFile)"

            Else
                strsql = "UPDATE " & strName & " SET tFtype=@tFtype,tFile=@tFile " & _
                             "WHERE tName=@tName and tFileID=@tFileID"
            End If

            sqlCmb = New System.Data.SqlClient.SqlCommand(strsql, connection)
            ' Appending "" turns a Nothing argument into an empty string before it is bound.
            sqlCmb.Parameters.AddWithValue("@tName", strTN & "")
            sqlCmb.Parameters.AddWithValue("@tField", strF & "")
            sqlCmb.Parameters.AddWithValue("@tFileID", strFID & "")
            sqlCmb.Parameters.AddWithValue("@tFtype", strFtype & "")
            ' The Image type is set explicitly so the byte array is sent as binary data.
            sqlCmb.Parameters.Add("@tFile", System.Data.SqlDbType.Image).Value = buffer
            ' The affected-row count is not read, so an update that matches no row still returns
            ' True.
            sqlCmb.ExecuteNonQuery()
            connection.Close()
            connection = Nothing
            UpdateFile = True
        Catch ex As Exception
            UpdateFile = False
        End Try
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Function

End Module
