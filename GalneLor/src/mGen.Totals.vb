' Turns stored paths into usable file paths, edits list boxes and status output, toggles dock-bar
' auto-hide, and rebuilds the score summary tables. gSumResultData is the main routine and runs as
' one ordered pass over the database through the shared connection string gstrConnSQL. It first
' optionally seeds a "基础分" row per user, then sums tzRdetail into per-group rows of tzRtotal_P,
' then ranks each group. Next it builds one total row per FID under the MSG78 group and ranks
' those rows. Finally it fills and ranks the per-name table tzRtotal_O. Each stage reads rows the
' earlier stages wrote, so their order must be kept.
Partial Module mGen
    ''' <summary>
    ''' 获取文件的有效路径
    ''' </summary>
    ''' <param name="rPath">原路径</param>
    ''' <returns>有效路径,若文件不存在则返回空</returns>
    Public Function gFilePath(ByVal rPath As String) As String
        ' Any runtime error goes on to the next statement instead of reaching the caller, so the
        ' function returns whatever it last assigned, or an empty string if nothing was assigned.
        On Error Resume Next
        '------------------------------------------------------
        If Len(rPath) = 0 Then
            gFilePath = ""
            Exit Function
        End If
        ' A "&App&" prefix is replaced by gstrAppPath; for example "&App&\db\a.mdb" becomes
        ' gstrAppPath & "\db\a.mdb". The Len > 5 test means a bare "&App&" is left unchanged.
        If Len(rPath) > 5 Then
            If Left(rPath, 5) = "&App&" Then
                rPath = gstrAppPath & Mid(rPath, 6, Len(rPath) - 5)
            End If
        End If
        ' The stored "\" separators become this platform's.
        rPath = Replace(rPath, "\", IO.Path.DirectorySeparatorChar)
        '------------------------------------------------------
        If Not IO.File.Exists(rPath) Then
            gFilePath = ""
            Exit Function
        End If
        gFilePath = rPath
    End Function
    ''' <summary>
    ''' 向上、向下、删除、清空
    ''' </summary>
    Public Sub gMoveList(ByVal lstBox As System.Windows.Forms.ListBox, ByVal strMove As String)
        Dim strTemp As String
        Dim strChoice As String
        Dim intIndex As Integer

        ' The selected text is captured before any swap, because the swaps overwrite the slot it
        ' came from; SelectedIndex is -1 when nothing is selected.
        strChoice = lstBox.SelectedItem
        intIndex = lstBox.SelectedIndex
        ' Only the exact lowercase commands "up", "dn", "del" and "clear" act; any other string
        ' leaves the list unchanged.
        Select Case strMove
            Case "up"
                ' Index 0 cannot move up, and -1 (no selection) fails this test too.
                If intIndex > 0 Then
                    strTemp = lstBox.Items(intIndex - 1)
                    lstBox.Items(intIndex - 1) = strChoice
                    lstBox.Items(intIndex) = strTemp
                    ' Moving the selection along with the item keeps the same entry selected, so
                    ' repeated "up" calls keep moving it.
                    lstBox.SelectedIndex = intIndex - 1
                End If
            Case "dn"
                ' A next item must exist; with 3 items only indexes 0 and 1 can move down.
                If intIndex >= 0 And intIndex < lstBox.Items.Count - 1 Then
                    strTemp = lstBox.Items(intIndex + 1)
                    lstBox.Items(intIndex + 1) = strChoice
                    lstBox.Items(intIndex) = strTemp
                    lstBox.SelectedIndex = intIndex + 1
                End If
            Case "del"
                ' Removal goes through the item object at the selected index rather than the index
                ' itself.
                If intIndex >= 0 Then lstBox.Items.Remove(lstBox.Items(intIndex))
            Case "clear"
                lstBox.Items.Clear()
        End Select
    End Sub
    ''' <summary>
    '''  状态列表提示信息  
    ''' </summary>
    Public Sub GetStatusByTextBoxList(ByVal txtStau As TextBox, ByVal strMsg As String)
        ' Errors are ignored so that a status message can never interrupt the work that reports
        ' it.
        On Error Resume Next
        ' The message text passes through GetLanguage before it is appended on a new line.
        txtStau.Text = txtStau.Text & vbCrLf & GetLanguage(strMsg)
        ' Selecting the last character and then scrolling to the caret keeps the newest line
        ' visible; the text is never empty here because a line break was just appended.
        txtStau.Select(Len(txtStau.Text) - 1, 1)
        txtStau.ScrollToCaret()
        ' DoEvents lets the form repaint during long loops such as the summary pass, so each
        ' message shows as soon as it is added.
        Application.DoEvents()
    End Sub
    ''' <summary>
    '''  状态列表提示信息 
    ''' </summary>
    Public Sub GetStatusByList(ByVal lstStau As ListBox, ByVal strMsg As String)
        On Error Resume Next
        ' Unlike the text-box variant, the message is added as given, without GetLanguage.
        lstStau.Items.Add(strMsg)
        ' Selecting the last item scrolls the list so the newest message stays in view.
        lstStau.SelectedIndex = lstStau.Items.Count - 1
        Application.DoEvents()
    End Sub

    Public Sub gAutoHideDockBar(ByVal barManager As DevComponents.DotNetBar.DotNetBarManager, ByVal strGroup As String, ByVal blnAutoHide As Boolean)
        Dim ABar As DevComponents.DotNetBar.Bar
        ' The bar is looked up by the name passed in strGroup, and AutoHide is written only when
        ' it differs from the requested state.
        ABar = barManager.Bars.Item(strGroup)
        If blnAutoHide = True Then
            If ABar.AutoHide = False Then
                ABar.AutoHide = True
            End If
        Else
            If ABar.AutoHide = True Then
                ABar.AutoHide = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Doubling each single quote lets a value sit inside a quoted SQL literal; for example O'Neil
    ''' becomes O''Neil.
    ''' </summary>
    Private Function EscapeSqlText(ByVal strValue As String) As String
        Return Replace(strValue, "'", "''")
    End Function
    ''' <summary>
    ''' 汇总成绩
    ''' </summary>
    Public Sub gSumResultData()
        Dim ADataSet As New DataSet
        Dim BDataSet As New DataSet
        Dim ARow As DataRow
        Dim BRow As DataRow
        Dim strSql As String
        Dim sngTotal As Single
        Dim sngOld As Single
        Dim sngNew As Single
        Dim sngValue As Single
        Dim sngScore As Single
        Dim intIndex As Integer
        Dim intRank As Integer
        Dim strGroup As String
        Dim strName As String
        Dim strValue As String
        Dim strFID As String
        Dim expParser As clsExpressionParser
        '------------------------------------------------------
        If gBasicFen > 0 Then
            strGroup = "基础分"
            strSql = "select ID from tzRtotal_P where F02='" & strGroup & "'"
            If ReadDataCount(gstrConnSQL, strSql) = 0 Then
                strSql = "select FID,F04 from tzMuser where LEFT(F03,1)='1'"
                ADataSet = GetDataFromDB(gstrConnSQL, strSql)
                For Each ARow In ADataSet.Tables(0).Rows
                    strFID = ARow("FID") & ""
                    ' When gisFBJF = 1, the F01 name column holds the user's F04; otherwise it
                    ' repeats the FID. The same rule is used in every later stage.
                    If gisFBJF = 1 Then
                        strName = ARow("F04") & ""
                    Else
                        strName = strFID
                    End If
                    strSql = "select ID from tzRtotal_P where FID='" & EscapeSqlText(strFID) & "' and F02='" & strGroup & "'"
                    If ReadDataCount(gstrConnSQL, strSql) = 0 Then
                        strSql = "insert into tzRtotal_P (FID,F01,F02,F03,LEuser,LEtime) values ('" & EscapeSqlText(strFID) & "','" & EscapeSqlText(strName) & "','" & strGroup & "'," & gBasicFen & ",'" & EscapeSqlText(gJoinName) & "','" & Now & "')"
                    Else
                        strSql = "UPDATE tzRtotal_P SET F03=" & gBasicFen & ",LEuser='" & EscapeSqlText(gJoinName) & "',LEtime='" & Now & "' where FID='" & EscapeSqlText(strFID) & "' and F02='" & strGroup & "'"
                    End If
                    UpdateData(gstrConnSQL, strSql)
                Next
            End If
        End If
        '重新刷新
        strSql = "UPDATE tzRdetail SET F08=F05"
        ' F08 is reset to F05 on every detail row before summing, so each run starts from the
        ' stored F05 values.
        UpdateData(gstrConnSQL, strSql)
        ' Here F01 of tzRdetail is the group; each FID and group pair becomes one tzRtotal_P row
        ' with F02 = group and F03 = sum.
        strSql = "select FID,F01,SUM(F08) AS SUMFEN from tzRdetail group by FID,F01"
        ADataSet = GetDataFromDB(gstrConnSQL, strSql)
        If ADataSet.Tables(0).Rows.Count > 0 Then '如果有数据进行更新
            For Each ARow In ADataSet.Tables(0).Rows
                strFID = ARow("FID") & ""
                strGroup = ARow("F01") & ""
                sngValue = ARow("SUMFEN")
                If gisFBJF = 1 Then
                    strName = ReadDataOne(gstrConnSQL, "select F04 from tzMuser where LEFT(F03,1)='1' AND FID='" & EscapeSqlText(strFID) & "'")
                Else
                    strName = strFID
                End If
                ' Each write is an insert when no row matches the FID and group, otherwise an
                ' update, so running the pass again refreshes rows rather than duplicating them.
                strSql = "select ID from tzRtotal_P where FID='" & EscapeSqlText(strFID) & "' and F02='" & EscapeSqlText(strGroup) & "'"
                If ReadDataCount(gstrConnSQL, strSql) = 0 Then
                    strSql = "insert into tzRtotal_P (FID,F01,F02,F03,LEuser,LEtime) values ('" & EscapeSqlText(strFID) & "','" & EscapeSqlText(strName) & "','" & EscapeSqlText(strGroup) & "'," & sngValue & ",'" & EscapeSqlText(gJoinName) & "','" & Now & "')"
                Else
                    strSql = "UPDATE tzRtotal_P SET F03=" & sngValue & ",LEuser='" & EscapeSqlText(gJoinName) & "',LEtime='" & Now & "' where FID='" & EscapeSqlText(strFID) & "' and F02='" & EscapeSqlText(strGroup) & "'"
                End If
                UpdateData(gstrConnSQL, strSql)
            Next
        End If
        '------------------------------------------------------
        strSql = "select Distinct F02 from tzRtotal_P"
        BDataSet = GetDataFromDB(gstrConnSQL, strSql)
        If BDataSet.Tables(0).Rows.Count > 0 Then
            For Each BRow In BDataSet.Tables(0).Rows
                strGroup = BRow("F02") & ""
                ' Ranks every group, including any MSG78 rows left from a previous run; those are
                ' ranked again after their totals are rebuilt.
                strSql = "select ID,F03 from tzRtotal_P where F02='" & EscapeSqlText(strGroup) & "' order by F03 desc"
                ADataSet = GetDataFromDB(gstrConnSQL, strSql)
                If ADataSet.Tables(0).Rows.Count > 0 Then
                    sngOld = 0
                    intIndex = 0
                    intRank = 0
                    For Each ARow In ADataSet.Tables(0).Rows
                        sngNew = ARow("F03")
                        ' F04 is the running position and F06 a dense rank. For scores 90, 90, 85
                        ' this gives F04 1, 2, 3 and F06 1, 1, 2. The intIndex = 0 test starts the
                        ' first row at rank 1 even when its score equals the initial sngOld of 0.
                        If sngNew <> sngOld Or intIndex = 0 Then
                            sngOld = sngNew
                            intRank = intRank + 1
                            intIndex = intIndex + 1
                            strSql = "UPDATE tzRtotal_P SET F04=" & intIndex & ",F06=" & intRank & " where ID=" & ARow("ID")
                            UpdateData(gstrConnSQL, strSql)
                        Else
                            intIndex = intIndex + 1
                            strSql = "UPDATE tzRtotal_P SET F04=" & intIndex & ",F06=" & intRank & " where ID=" & ARow("ID")
                            UpdateData(gstrConnSQL, strSql)
                        End If
                    Next
                End If
            Next
        End If
        '合格总分
        If Len(gSumGS) = 0 Then
            ' With no formula, the total is the sum of the FID's F03 across every group except
            ' MSG78, so a "基础分" row, where one exists, is counted here.
            strSql = "select Distinct FID,F01 from tzRtotal_P"
            BDataSet = GetDataFromDB(gstrConnSQL, strSql)
            If BDataSet.Tables(0).Rows.Count > 0 Then
                For Each BRow In BDataSet.Tables(0).Rows
                    strFID = BRow("FID") & ""
                    If gisFBJF = 1 Then
                        strName = BRow("F01") & ""
                    Else
                        strName = strFID
                    End If
                    strSql = "select F03 from tzRtotal_P where F02<>'" & MSG78 & "' AND FID='" & EscapeSqlText(strFID) & "'"
                    ADataSet = GetDataFromDB(gstrConnSQL, strSql)
                    If ADataSet.Tables(0).Rows.Count > 0 Then
                        sngTotal = 0
                        For Each ARow In ADataSet.Tables(0).Rows
                            sngScore = ARow("F03")
                            sngTotal = sngTotal + sngScore
                        Next
                    End If
                    ' The total is stored under group MSG78 with the same insert-or-update rule as
                    ' the group rows.
                    strSql = "select ID from tzRtotal_P where F02='" & MSG78 & "' AND FID='" & EscapeSqlText(strFID) & "'"
                    If ReadDataCount(gstrConnSQL, strSql) = 0 Then
                        strSql = "insert into tzRtotal_P (FID,F01,F02,F03,LEuser,LEtime) values ('" & EscapeSqlText(strFID) & "','" & EscapeSqlText(strName) & "','" & MSG78 & "'," & sngTotal & ",'" & EscapeSqlText(gJoinName) & "','" & Now & "')"
                    Else
                        strSql = "UPDATE tzRtotal_P SET F03=" & sngTotal & ",LEuser='" & EscapeSqlText(gJoinName) & "',LEtime='" & Now & "' where FID='" & EscapeSqlText(strFID) & "' and F02='" & MSG78 & "'"
                    End If
                    UpdateData(gstrConnSQL, strSql)
                Next
            End If
        Else
            strSql = "select Distinct FID,F01 from tzRtotal_P"
            BDataSet = GetDataFromDB(gstrConnSQL, strSql)
            If BDataSet.Tables(0).Rows.Count > 0 Then
                For Each BRow In BDataSet.Tables(0).Rows
                    ' Each FID starts from a fresh copy of the formula, because group names are
                    ' replaced by that FID's scores inside it.
                    strValue = gSumGS & ""
                    strFID = BRow("FID") & ""
                    If gisFBJF = 1 Then
                        strName = BRow("F01") & ""
                    Else
                        strName = strFID
                    End If
                    strSql = "select A02 from tzProject"
                    ADataSet = GetDataFromDB(gstrConnSQL, strSql)
                    If ADataSet.Tables(0).Rows.Count > 0 Then
                        For Each ARow In ADataSet.Tables(0).Rows
                            strGroup = ARow("A02") & ""
                            sngScore = ReadDataOne(gstrConnSQL, "select F03 from tzRtotal_P where F02='" & EscapeSqlText(strGroup) & "' AND FID='" & EscapeSqlText(strFID) & "'")
                            ' Every tzProject A02 name found in the formula is replaced by the
                            ' FID's F03 for that group. For example, "A*0.6+B*0.4" with A = 80 and
                            ' B = 90 becomes "80*0.6+90*0.4".
                            If InStr(strValue, strGroup) > 0 Then
                                strValue = Replace(strValue, strGroup, sngScore)
                            End If
                        Next
                    End If
                    ' A formula the parser rejects shows a message and counts as 0 for that FID;
                    ' the loop then continues with the next FID.
                    expParser = New clsExpressionParser
                    Try
                        sngTotal = expParser.ParseExpression(strValue)
                    Catch ex As Exception
                        ShowMsgEIN("成绩汇总公式设置错误，请联系系统管理员。")
                        sngTotal = 0
                    End Try
                    ' In the formula path gBasicFen is added directly, so in the example above a
                    ' gBasicFen of 5 gives 84 + 5 = 89.
                    sngTotal = sngTotal + gBasicFen
                    strSql = "select ID from tzRtotal_P where F02='" & MSG78 & "' AND FID='" & EscapeSqlText(strFID) & "'"
                    If ReadDataCount(gstrConnSQL, strSql) = 0 Then
                        strSql = "insert into tzRtotal_P (FID,F01,F02,F03,LEuser,LEtime) values ('" & EscapeSqlText(strFID) & "','" & EscapeSqlText(strName) & "','" & MSG78 & "'," & sngTotal & ",'" & EscapeSqlText(gJoinName) & "','" & Now & "')"
                    Else
                        strSql = "UPDATE tzRtotal_P SET F03=" & sngTotal & ",LEuser='" & EscapeSqlText(gJoinName) & "',LEtime='" & Now & "' where FID='" & EscapeSqlText(strFID) & "' and F02='" & MSG78 & "'"
                    End If
                    UpdateData(gstrConnSQL, strSql)
                Next
            End If
        End If
        '合格对象分数排序
        sngOld = 0
        ' Ranks the rebuilt MSG78 totals across all FIDs with the same position and dense-rank
        ' rule as the per-group ranking.
        strSql = "select ID,F03 from tzRtotal_P where F02='" & MSG78 & "' order by F03 desc"
        ADataSet = GetDataFromDB(gstrConnSQL, strSql)
        If ADataSet.Tables(0).Rows.Count > 0 Then
            intIndex = 0
            intRank = 0
            For Each ARow In ADataSet.Tables(0).Rows
                sngNew = ARow("F03")
                If sngNew <> sngOld Or intIndex = 0 Then
                    sngOld = sngNew
                    intRank = intRank + 1
                    intIndex = intIndex + 1
                    strSql = "UPDATE tzRtotal_P SET F04=" & intIndex & ",F06=" & intRank & " where ID=" & ARow("ID")
                    UpdateData(gstrConnSQL, strSql)
                Else
                    intIndex = intIndex + 1
                    strSql = "UPDATE tzRtotal_P SET F04=" & intIndex & ",F06=" & intRank & " where ID=" & ARow("ID")
                    UpdateData(gstrConnSQL, strSql)
                End If
            Next
        End If

        '机构成绩
        If gisFBJF = 1 Then
            ' Sums F03 by name and group, MSG78 totals included, into tzRtotal_O. This runs only
            ' when gisFBJF = 1, because only then does F01 hold F04 rather than the FID.
            strSql = "select F01,F02,SUM(F03) AS SUMFEN from tzRtotal_P group by F01,F02"
            ADataSet = GetDataFromDB(gstrConnSQL, strSql)
            If ADataSet.Tables(0).Rows.Count > 0 Then
                For Each ARow In ADataSet.Tables(0).Rows
                    strName = ARow("F01") & ""
                    strGroup = ARow("F02") & ""
                    sngValue = ARow("SUMFEN")
                    strSql = "select ID from tzRtotal_O where F01='" & EscapeSqlText(strName) & "' and F02='" & EscapeSqlText(strGroup) & "'"
                    If ReadDataCount(gstrConnSQL, strSql) = 0 Then
                        strSql = "insert into tzRtotal_O (F01,F02,F03,LEuser,LEtime) values ('" & EscapeSqlText(strName) & "','" & EscapeSqlText(strGroup) & "'," & sngValue & ",'" & EscapeSqlText(gJoinName) & "','" & Now & "')"
                    Else
                        strSql = "UPDATE tzRtotal_O SET F03=" & sngValue & ",LEuser='" & EscapeSqlText(gJoinName) & "',LEtime='" & Now & "' where F01='" & EscapeSqlText(strName) & "' and F02='" & EscapeSqlText(strGroup) & "'"
                    End If
                    UpdateData(gstrConnSQL, strSql)
                Next
            End If
        End If
        ' The tzRtotal_O ranking runs even when gisFBJF is not 1, so rows from an earlier run are
        ' re-ranked.
        strSql = "select Distinct F02 from tzRtotal_O"
        BDataSet = GetDataFromDB(gstrConnSQL, strSql)
        If BDataSet.Tables(0).Rows.Count > 0 Then
            For Each BRow In BDataSet.Tables(0).Rows
                strGroup = BRow("F02") & ""
                strSql = "select ID,F03 from tzRtotal_O where F02='" & EscapeSqlText(strGroup) & "' order by F03 desc"
                ADataSet = GetDataFromDB(gstrConnSQL, strSql)
                sngOld = 0
                intIndex = 0
                intRank = 0
                For Each ARow In ADataSet.Tables(0).Rows
                    sngNew = ARow("F03")
                    ' Same rule as before: scores 70, 70, 60 give F04 1, 2, 3 and F06 1, 1, 2.
                    If sngNew <> sngOld Or intIndex = 0 Then
                        sngOld = sngNew
                        intRank = intRank + 1
                        intIndex = intIndex + 1
                        strSql = "UPDATE tzRtotal_O SET F04=" & intIndex & ",F06=" & intRank & " where ID=" & ARow("ID")
                        UpdateData(gstrConnSQL, strSql)
                    Else
                        intIndex = intIndex + 1
                        strSql = "UPDATE tzRtotal_O SET F04=" & intIndex & ",F06=" & intRank & " where ID=" & ARow("ID")
                        UpdateData(gstrConnSQL, strSql)
                    End If
                Next
            Next
        End If
    End Sub
End Module
