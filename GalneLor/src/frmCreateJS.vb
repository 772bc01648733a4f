''' <summary>
''' Runs a five-step setup wizard on the UTab tabs. btPre and btNext move mTabIndex between 0 and 4,
''' and arriving at some steps triggers database work: step 1 points tzForm background images at the
''' folder picked in cboCss, step 3 opens the project dialog, and step 4 builds the project panel
''' with CreateJX before opening the subject dialog. Contestants or teams typed into Grid1 are saved
''' to tzMuser by btSave, which then rebuilds the board and ranking layout rows in tzFormz1 and a
''' numbered draw order in tzMsort. cmdOK1 empties whichever tables are ticked, and btFinish resets
''' session fields and recomputes results before closing with OK. mstrCss is set on reaching step 1
''' and read later by CreateJX, so step 1 must always be passed before step 4.
''' </summary>
Public Class frmCreateJS
    Inherits System.Windows.Forms.Form
#Region " Windows 窗体设计器生成的代码 "

    Public Sub New()
        ' The base Form constructor and InitializeComponent must both run before the Load handler,
        ' because Load touches designer-created controls such as UTab, cboCss and Grid1.
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

#End Region

    Private Sub frmCreateJS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Step 0 has no earlier step, and Finish is only enabled once btNext reaches step 4, so
        ' both buttons start disabled.
        btPre.Enabled = False
        btFinish.Enabled = False
        cboCss.SelectedIndex = 0        '默认
        mTabIndex = 0                   '步数从0开始
        UTab.SelectedTab = UTab.Tabs(mTabIndex)
        ' Builds the empty grid in team mode (intP 0), where column 2 is hidden and the team name
        ' typed in column 5 fills the other columns.
        loadGrid1(0)
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Current wizard step, kept in the range 0 to 4 by btPre and btNext and also used directly as
    ''' the index into UTab.Tabs.
    ''' </summary>
    Private mTabIndex As Integer        '步数
    ''' <summary>
    ''' Background folder name taken from cboCss on reaching step 1. "默认" is the fallback whenever
    ''' the chosen folder is missing, and CreateJX reads this value again later.
    ''' </summary>
    Private mstrCss As String
    Private Sub btPre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPre.Click
        ' Leaving any step means the last step is no longer shown, so Finish is disabled and Next
        ' is re-enabled; Previous is disabled only on arriving back at step 0.
        If mTabIndex > 0 Then
            mTabIndex = mTabIndex - 1
            UTab.SelectedTab = UTab.Tabs(mTabIndex)
            If mTabIndex = 0 Then     '第一步
                btPre.Enabled = False
            End If
            btFinish.Enabled = False
            btNext.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds Grid1 as a header row plus eight columns. Only the row-number column, column 5 and,
    ''' when intP is not 0, column 2 stay visible. Each header cell's Tag holds a tzMuser field
    ''' name, and btSave later passes this grid to gSaveEditGrid with that table.
    ''' </summary>
    Private Sub loadGrid1(ByVal intP As Integer)
        With Me.Grid1
            .AutoRedraw = False     'SPEED GRID DISPLAY
            .DisplayFocusRect = False
            .AllowUserSort = True
            .DisplayRowNumber = True       '显示行号
            ' Setting Rows to 1 leaves only the header, so any rows typed but not saved are
            ' discarded on every rebuild.
            .Rows = 1
            .Cols = 8
            '隐藏列
            .Column(1).Visible = False
            .Column(3).Visible = False
            .Column(4).Visible = False      '类别1=选手
            .Column(6).Visible = False
            .Column(7).Visible = False
            '设置列宽
            .Column(2).Width = 160
            .Column(5).Width = 160
            ' intP 0 is team mode and anything else is individual mode. In individual mode column
            ' 2 (FID) is typed directly instead of being copied from the team name.
            If intP = 0 Then
                .Column(2).Visible = False
            Else
                .Column(2).Visible = True
            End If

            .Cell(0, 1).Tag = "ID"
            .Cell(0, 2).Tag = "FID"
            .Cell(0, 3).Tag = "F01"
            .Cell(0, 4).Tag = "F03"
            .Cell(0, 5).Tag = "F04"
            .Cell(0, 6).Tag = "F09"
            .Cell(0, 7).Tag = "F06"
            .Cell(0, 2).Text = "选手编号"
            .Cell(0, 3).Text = "选手名"
            .Cell(0, 4).Text = "类别"
            .Cell(0, 5).Text = "团队名"      '投票时，等于选手
            .Cell(0, 6).Text = "对应数字键"
            .Cell(0, 7).Text = "选手介绍"   'rem 类型为1选手
            ' Turning AutoRedraw back on only after all property changes lets the grid repaint
            ' once instead of after each setting.
            .AutoRedraw = True      '最后设置为True，可开始显示
            .Refresh()
        End With
    End Sub
    Private Sub btNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNext.Click
        ' With On Error Resume Next, a failing statement is skipped and the remaining steps,
        ' including the later database updates, still run.
        On Error Resume Next
        ' The step actions below test the index after it has been advanced, so each one runs on
        ' arrival at that step.
        If mTabIndex < 4 Then
            mTabIndex = mTabIndex + 1
            UTab.SelectedTab = UTab.Tabs(mTabIndex)
            If mTabIndex = 4 Then     '最后一步
                btNext.Enabled = False
                btFinish.Enabled = True
            End If
            btPre.Enabled = True
        End If
        If mTabIndex = 1 Then       '背景设置
            mstrCss = Me.cboCss.Text
            ' If the chosen folder does not exist under the application path, the default set is
            ' used. The "&App&" token is replaced only for this existence check, and the stored
            ' paths keep the token.
            If Not mstrCss = "默认" Then
                Dim strF As String = "&App&\images\back\" & mstrCss
                If Not System.IO.Directory.Exists(Replace(strF, "&App&", mGen.gstrAppPath)) Then   '检查是否存在
                    mstrCss = "默认"
                End If
            End If
            ' Base path for every image below. For example, choosing folder "X" makes back2.gif be
            ' stored as "&App&\images\back\X\back2.gif".
            Dim strF1 As String = "&App&\images\back\" & mstrCss & "\"

            ' There is no WHERE clause, so A15 is overwritten on every tzMsysSetup row with the
            ' chosen folder name.
            mGen.UpdateData(mGen.gstrConnSQL, "UPDATE tzMsysSetup SET A15='" & mstrCss & "'")

            Dim strFP As String      '主
            Dim strSQL As String
            ' Each following pair assigns one image file to F05 of the tzForm rows whose F01
            ' matches the listed form names. Groups of forms share back2, back11, back6, back8 and
            ' back9.
            strFP = strF1 & "back2.gif"
            Cursor.Current = Cursors.WaitCursor
            strSQL = "update tzForm set F05='" + strFP + "' where F01 IN ('个人成绩公布板','个人成绩排行榜','团体成绩公布板','团体成绩排行榜','活动规则','项目面板','撞大运','评委打分卡片录入','评委打分列表录入','在线答题成绩表')"
            mGen.UpdateData(mGen.gstrConnSQL, strSQL)
            strFP = strF1 & "back11.gif"
            strSQL = "update tzForm set F05='" + strFP + "' where F01 IN ('排号抽签','现场抽奖')"
            mGen.UpdateData(mGen.gstrConnSQL, strSQL)
            strFP = strF1 & "back6.gif"
            strSQL = "update tzForm set F05='" + strFP + "' where F01='结束致谢'"
            mGen.UpdateData(mGen.gstrConnSQL, strSQL)
            strFP = strF1 & "back8.gif"
            strSQL = "update tzForm set F05='" + strFP + "' where F01='设计单位'"
            mGen.UpdateData(mGen.gstrConnSQL, strSQL)
            strFP = strF1 & "back9.gif"
            strSQL = "update tzForm set F05='" + strFP + "' where F01='鸣谢赞助单位'"
            mGen.UpdateData(mGen.gstrConnSQL, strSQL)


            Dim strFT1 As String
            strFT1 = strF1 & "bakt1.gif"

            ' Question-board forms get bakt1 to bakt6 and back7 from the same folder. A board name
            ' missing from the tzForm table simply updates no row.
            strSQL = "update tzForm set F05='" + strFT1 + "' where F01='显题板一'"
            mGen.UpdateData(mGen.gstrConnSQL, strSQL)
            strFT1 = strF1 & "bakt2.gif"
            strSQL = "update tzForm set F05='" + strFT1 + "' where F01 IN ('显题板二','显题板六','显题板三','显题板十二','显题板十三','显题板四')"
            mGen.UpdateData(mGen.gstrConnSQL, strSQL)

            strFT1 = strF1 & "bakt3.gif"
            strSQL = "update tzForm set F05='" + strFT1 + "' where F01 IN ('显题板八','显题板十一','显题板五')"
            mGen.UpdateData(mGen.gstrConnSQL, strSQL)

            strFT1 = strF1 & "bakt4.gif"
            strSQL = "update tzForm set F05='" + strFT1 + "' where F01 IN ('显题板九','显题板七','显题板十')"
            mGen.UpdateData(mGen.gstrConnSQL, strSQL)

            strFT1 = strF1 & "bakt5.gif"
            strSQL = "update tzForm set F05='" + strFT1 + "' where F01 IN ('显题板十四')"
            mGen.UpdateData(mGen.gstrConnSQL, strSQL)

            strFT1 = strF1 & "bakt6.gif"
            strSQL = "update tzForm set F05='" + strFT1 + "' where F01 IN ('显题板十五')"
            mGen.UpdateData(mGen.gstrConnSQL, strSQL)

            strFT1 = strF1 & "back7.gif"
            strSQL = "update tzForm set F05='" + strFT1 + "' where F01 IN ('显题板十六')"
            mGen.UpdateData(mGen.gstrConnSQL, strSQL)
            Cursor.Current = Cursors.Default
        ElseIf mTabIndex = 3 Then   '3.进入竞赛项目设置
            ' Step 3 opens the project editor modally. Dispose is called because a form shown with
            ' ShowDialog is not disposed when it closes.
            Cursor.Current = Cursors.WaitCursor
            Dim dialog As New frmMproject
            dialog.ShowDialog()
            dialog.Dispose()
        ElseIf mTabIndex = 4 Then   '4.进入题库设置
            Cursor.Current = Cursors.WaitCursor
            ' CreateJX runs before the subject dialog so the project panel reflects the projects
            ' entered at step 3; it also uses the mstrCss captured at step 1.
            Call CreateJX()     '生成表单
            Dim dialog As New frmMsubject
            dialog.ShowDialog()
            dialog.Dispose()
        End If
    End Sub

    Private Sub btFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFinish.Click
        On Error Resume Next
        Dim strSQL As String
        ' Empties F05 to F07 on every award row and resets the tzMsystem selection and status
        ' fields, so the next session starts without a selected user, question or project.
        strSQL = "UPDATE tzMaward SET F05='',F06='',F07=''"
        mGen.UpdateData(mGen.gstrConnSQL, strSQL)
        strSQL = "UPDATE tzMsystem SET SelUser='',SelTi='',SelProject='',Start='0',DTiType='',JFType='',SSGB='0'"
        mGen.UpdateData(mGen.gstrConnSQL, strSQL)

        ' Results are recomputed only after the resets. Setting DialogResult then closes the form
        ' when it was shown modally.
        Call mGen.gSumResultData()      '生成成绩信息

        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        ' Closes a modally shown wizard with Cancel and performs no database change of its own.
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Deletes the data groups whose C1 to C7 boxes are ticked, after a confirmation. Each deleted
    ''' table advances PB by one: C1 to C6 add one each and C7 adds four, so at most 10 steps
    ''' against a Maximum of 11.
    ''' </summary>
    Private Sub cmdOK1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK1.Click
        On Error Resume Next
        If mGen.ShowMsgQ("数据初始化过程将会清空所选表的数据，不可恢复。继续吗？") = False Then
            Exit Sub
        End If
        Dim intMax As Integer
        Dim strSQL As String
        intMax = 11
        Me.PB.Maximum = intMax
        If C1.Checked Then
            '1.竞赛项目
            strSQL = "DELETE FROM tzProject"
            mGen.UpdateData(mGen.gstrConnSQL, strSQL)
            ' Besides the project rows, removes project intro forms and every form under the
            ' project group except the project panel itself, which CreateJX refills later.
            strSQL = "delete from tzForm where FTY='14-活动项目介绍'"
            mGen.UpdateData(mGen.gstrConnSQL, strSQL)
            strSQL = "delete from tzForm where FUP='活动项目' AND F01<>'项目面板'"
            mGen.UpdateData(mGen.gstrConnSQL, strSQL)
            If Me.PB.Value < intMax + 1 Then Me.PB.Value = Me.PB.Value + 1
        End If
        If C2.Checked Then
            '2.竞赛排号
            strSQL = "DELETE FROM tzMsort"
            mGen.UpdateData(mGen.gstrConnSQL, strSQL)
            If Me.PB.Value < intMax + 1 Then Me.PB.Value = Me.PB.Value + 1
        End If
        If C3.Checked Then
            '3.竞赛题库
            strSQL = "DELETE FROM tzSubject where F02<>'撞大运'"
            mGen.UpdateData(mGen.gstrConnSQL, strSQL)
            If Me.PB.Value < intMax + 1 Then Me.PB.Value = Me.PB.Value + 1
        End If
        If C4.Checked Then
            '4.奖项设置
            strSQL = "DELETE FROM tzMawardsetup"
            mGen.UpdateData(mGen.gstrConnSQL, strSQL)
            If Me.PB.Value < intMax + 1 Then Me.PB.Value = Me.PB.Value + 1
        End If
        If C5.Checked Then
            '5.抽奖名单
            strSQL = "DELETE FROM tzMaward"
            mGen.UpdateData(mGen.gstrConnSQL, strSQL)
            If Me.PB.Value < intMax + 1 Then Me.PB.Value = Me.PB.Value + 1
        End If
        If C6.Checked Then
            '6.选手评委资料
            strSQL = "delete from tzMuser where LEFT(F03,1) IN ('1','2')"
            mGen.UpdateData(mGen.gstrConnSQL, strSQL)
            If Me.PB.Value < intMax + 1 Then Me.PB.Value = Me.PB.Value + 1
        End If
        If C7.Checked Then
            '7.竞赛评分及成绩
            strSQL = "DELETE FROM tzRdetail"
            mGen.UpdateData(mGen.gstrConnSQL, strSQL)
            If Me.PB.Value < intMax + 1 Then Me.PB.Value = Me.PB.Value + 1
            strSQL = "DELETE FROM tzRdetailz1"
            mGen.UpdateData(mGen.gstrConnSQL, strSQL)
            If Me.PB.Value < intMax + 1 Then Me.PB.Value = Me.PB.Value + 1
            strSQL = "DELETE FROM tzRtotal_O"
            mGen.UpdateData(mGen.gstrConnSQL, strSQL)
            If Me.PB.Value < intMax + 1 Then Me.PB.Value = Me.PB.Value + 1
            strSQL = "DELETE FROM tzRtotal_P"
            mGen.UpdateData(mGen.gstrConnSQL, strSQL)
            If Me.PB.Value < intMax + 1 Then Me.PB.Value = Me.PB.Value + 1
        End If
        ' The bar is reset to 0 once all ticked deletions have run, whatever count it reached.
        Me.PB.Value = 0
        mGen.ShowMsgIN("系统初始化过程完成。")
    End Sub
    Private Sub btAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdd.Click
        ' Adds a blank row. Its derived columns are filled by Grid1_CellChange once the user types
        ' the name.
        Me.Grid1.AddItem("", True)
    End Sub

    Private Sub btDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDel.Click
        ' Deletes the database rows first, then removes the same rows from the grid.
        On Error Resume Next
        If Me.Grid1.Rows = 0 Then
            Exit Sub
        End If
        Dim strSQL As String
        Dim FRowCur, LRowCur, i As Long
        FRowCur = Me.Grid1.Selection.FirstRow
        LRowCur = Me.Grid1.Selection.LastRow
        ' Row 0 is the header, so a selection ending at row 0 contains no data row and shows the
        ' error message instead.
        If LRowCur = 0 Then
            mGen.ShowMsgEIN(mMSG.MSG16)
            Exit Sub
        End If
        If (mGen.ShowMsgQ(mMSG.MSG15)) Then
            For i = FRowCur To LRowCur
                ' Each row is matched by the hidden ID in column 1 (header Tag "ID"), so only rows
                ' that already carry a saved ID can match a tzMuser record.
                strSQL = "DELETE FROM tzMuser WHERE ID=" & CInt(Me.Grid1.Cell(i, 1).Text)
                mGen.UpdateData(mGen.gstrConnSQL, strSQL)
            Next i
            Me.Grid1.Selection.DeleteByRow()
        End If
    End Sub

    Private Sub op1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles op1.CheckedChanged
        ' op1 checked selects team mode (0) and op2 checked selects individual mode (1). Each
        ' rebuild clears the rows already typed.
        If Me.op1.Checked Then
            loadGrid1(0)
        Else
            loadGrid1(1)
        End If
    End Sub

    Private Sub op2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles op2.CheckedChanged
        If Me.op2.Checked Then
            loadGrid1(1)
        Else
            loadGrid1(0)
        End If
    End Sub

    Private Sub Grid1_EditRow(ByVal Sender As Object, ByVal e As FlexCell.Grid.EditRowEventArgs) Handles Grid1.EditRow
        ' Marks the edited row by setting Tag "E" on its row-number cell, column 0.
        Me.Grid1.Cell(e.Row, 0).Tag = "E"
    End Sub

    Private Sub Grid1_CellChange(ByVal Sender As Object, ByVal e As FlexCell.Grid.CellChangeEventArgs) Handles Grid1.CellChange
        On Error Resume Next
        ' Row 0 is the header and is never filled in.
        If e.Row = 0 Then
            Exit Sub
        End If
        ' Every edited row is typed as a contestant and gets its own row number as the digit key
        ' in column 6. For example, editing row 3 stores 3.
        Me.Grid1.Cell(e.Row, 4).Text = "1-选手"
        Me.Grid1.Cell(e.Row, 6).Text = e.Row    '对应数字键
        If op1.Checked Then     '团队
            ' Team mode: typing team name "A" in column 5 sets FID and F01 to "A" and the intro to
            ' "介绍A". An empty name leaves those cells untouched.
            If e.Col = 5 Then
                Dim strV As String = Me.Grid1.Cell(e.Row, 5).Text       '团队名
                If Len(strV) > 0 Then
                    Me.Grid1.Cell(e.Row, 2).Text = strV
                    Me.Grid1.Cell(e.Row, 3).Text = strV
                    Me.Grid1.Cell(e.Row, 7).Text = "介绍" & strV
                End If
            End If
        Else
            ' Individual mode: the typed FID becomes the player name and intro seed, while column
            ' 5 (team) is entered separately.
            If e.Col = 2 Then
                Dim strV As String = Me.Grid1.Cell(e.Row, 2).Text
                If Len(strV) > 0 Then
                    Me.Grid1.Cell(e.Row, 3).Text = strV
                    Me.Grid1.Cell(e.Row, 7).Text = "介绍" & strV
                End If
            End If
        End If
    End Sub

    '保存数据
    Private Sub btSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSave.Click
        On Error Resume Next
        ' Layout rows are rebuilt only after a successful save. Team mode needs only the team
        ' board and team ranking; individual mode also builds the individual ones.
        If (mGen.gSaveEditGrid(Grid1, "tzMuser", False, False)) Then
            '设置成功，开始修改成绩信息
            If op1.Checked Then
                Call CreateGB1()     '生成表单
                Call CreatePH1()     '生成表单
            Else
                Call CreateGB1()     '生成表单
                Call CreateGB2()     '生成表单
                Call CreatePH1()     '生成表单
                Call CreatePH2()     '生成表单
            End If
            '生成排号顺序
            Dim MyData As New DataSet
            Dim strSQL As String
            Dim rowCount, I, intId As Integer
            Dim currRow As DataRow
            ' Rewrites the unified draw order: old '统一排号' rows are deleted first, so saving twice
            ' does not duplicate them. Contestants are then numbered from 1 in ID order; for
            ' example, IDs 7, 9 and 12 get F03 values 1, 2 and 3.
            strSQL = "select F01,ID from tzMuser where LEFT(F03,1)='1' order by ID"
            MyData = GetDataFromDB(gstrConnSQL, strSQL)
            rowCount = MyData.Tables(0).Rows.Count
            UpdateData(gstrConnSQL, "DELETE FROM tzMsort WHERE F01='统一排号'")
            For I = 0 To rowCount - 1
                currRow = MyData.Tables(0).Rows(I)
                intId = I + 1
                ' Appending "" turns the field value into a string, and SqlText doubles any quote
                ' so the name fits inside the quoted literal.
                strSQL = "INSERT INTO tzMsort (F01,F02,F03,LEuser,LEtime) VALUES ('统一排号','" & SqlText(currRow(0) & "") & "','" & _
                    intId & "','" & SqlText(gJoinName) & "','" & Now() & "')"
                UpdateData(gstrConnSQL, strSQL)
            Next
            mGen.ShowMsgIN("数据保存成功，关于选手更多资料（如相片和介绍等），请到系统基础设置的用户设置中修改。")
        Else
            mGen.ShowMsgEIN("数据保存失败，请检查是否有录入错误。")
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds the team ranking board, keeping its title row. Each distinct team in F04 gets a
    ''' name label "orgn-j" and a rank label "orgr-j" initialised to "000", with j starting at 1 and
    ''' no upper limit on the count.
    ''' </summary>
    Private Sub CreatePH1()
        Dim strSQL As String
        Dim j, intL, intT, intW, intH, intF, intCount As Integer
        Dim strFID As String
        strSQL = "delete from tzFormz1 where AID='团体成绩排行榜' and A01<>'title'"  '按排行榜
        mGen.UpdateData(mGen.gstrConnSQL, strSQL)
        '开始插入
        intCount = mGen.ReadDataCount(mGen.gstrConnSQL, "select distinct F04 from tzMuser where LEFT(F03,1)='1'")  '按位置
        strFID = "团体成绩排行榜"
        For j = 1 To intCount   '各团队
            Dim strID, strN As String
            '团队名
            strID = "orgn-" & j      '各团队名称
            strN = "" '前段
            intF = 20           '字体
            intW = 434
            intH = 48           '行
            ' intL, intT, intW and intH go into W01 to W04 in that order. Each team moves intL by
            ' 20+48=68, so teams 1, 2 and 3 get 130, 198 and 266, while intT is 30 for names and
            ' 465 for ranks.
            intL = 130 + (j - 1) * (20 + intH)
            intT = 30
            strSQL = "INSERT INTO tzFormz1 (AID,A01,A02,A03,F01,F02,F03,F04,F05,F08,F09,P01,P06,W01,W02,W03,W04,LEuser,LEtime) VALUES ('" & strFID & "','" & strID & _
                "','01-标签','" & strN & "','黑体'," & intF & ",'255,255,255,0',0,0,'0-左','1-中','','0,255,0,0'," & intL & "," & intT & "," & intW & "," & intH & ",'" & SqlText(gJoinName) & "','" & Now() & "')"
            UpdateData(gstrConnSQL, strSQL)
            '排名
            strID = "orgr-" & j
            strN = "000" '前段
            intF = 30           '字体
            intW = 150
            intH = 48           '行
            intL = 130 + (j - 1) * (20 + intH)
            intT = 465                  '465，单列
            strSQL = "INSERT INTO tzFormz1 (AID,A01,A02,A03,F01,F02,F03,F04,F05,F08,F09,P01,P06,W01,W02,W03,W04,LEuser,LEtime) VALUES ('" & strFID & "','" & strID & _
                "','01-标签','" & strN & "','DigifaceWide'," & intF & ",'255,255,255,128',0,0,'0-左','1-中','','0,255,0,0'," & intL & "," & intT & "," & intW & "," & intH & ",'" & SqlText(gJoinName) & "','" & Now() & "')"
            UpdateData(gstrConnSQL, strSQL)
        Next
    End Sub
    ''' <summary>
    ''' Same layout as CreatePH1 but for the individual ranking board, with one row pair per
    ''' contestant, ids "pern-j" and "perr-j", and P01 and P06 set to 1 instead of 0.
    ''' </summary>
    Private Sub CreatePH2()
        Dim strSQL As String
        Dim j, intL, intT, intW, intH, intF, intCount As Integer
        Dim strFID As String
        strSQL = "delete from tzFormz1 where AID='个人成绩排行榜' and A01<>'title'"  '按排行榜
        mGen.UpdateData(mGen.gstrConnSQL, strSQL)
        '开始插入
        intCount = mGen.ReadDataCount(mGen.gstrConnSQL, "select ID from tzMuser where LEFT(F03,1)='1'")  '按位置
        strFID = "个人成绩排行榜"
        For j = 1 To intCount   '各选手
            Dim strID, strN As String
            '选手名
            strID = "pern-" & j
            strN = "" '前段
            intF = 20           '字体
            intW = 434
            intH = 48           '行
            intL = 130 + (j - 1) * (20 + intH)
            intT = 30
            strSQL = "INSERT INTO tzFormz1 (AID,A01,A02,A03,F01,F02,F03,F04,F05,F08,F09,P01,P06,W01,W02,W03,W04,LEuser,LEtime) VALUES ('" & strFID & "','" & strID & _
                "','01-标签','" & strN & "','黑体'," & intF & ",'255,255,255,0',1,1,'0-左','1-中','','0,255,0,0'," & intL & "," & intT & "," & intW & "," & intH & ",'" & SqlText(gJoinName) & "','" & Now() & "')"
            UpdateData(gstrConnSQL, strSQL)
            '排名
            strID = "perr-" & j
            strN = "000" '前段
            intF = 30           '字体
            intW = 150
            intH = 48           '行
            intL = 130 + (j - 1) * (20 + intH)
            intT = 465                  '465，单列
            strSQL = "INSERT INTO tzFormz1 (AID,A01,A02,A03,F01,F02,F03,F04,F05,F08,F09,P01,P06,W01,W02,W03,W04,LEuser,LEtime) VALUES ('" & strFID & "','" & strID & _
                "','01-标签','" & strN & "','DigifaceWide'," & intF & ",'255,255,255,128',1,1,'0-左','1-中','','0,255,0,0'," & intL & "," & intT & "," & intW & "," & intH & ",'" & SqlText(gJoinName) & "','" & Now() & "')"
            UpdateData(gstrConnSQL, strSQL)
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds the team score board, keeping its title row, as a grid of at most 4 by 4 teams. The
    ''' method returns as soon as every team is placed, so any team after the 16th gets no label,
    ''' and zero teams inserts nothing.
    ''' </summary>
    Private Sub CreateGB1()
        Dim strSQL As String
        Dim myData As DataSet
        Dim intF, j, intL, intT, intW, intH, i, I1, intCount As Integer
        Dim strFID As String
        strSQL = "delete from tzFormz1 where AID='团体成绩公布板' and A01<>'title'"
        mGen.UpdateData(mGen.gstrConnSQL, strSQL)
        '开始插入
        myData = New DataSet
        strSQL = "select distinct F04 from tzMuser where LEFT(F03,1)='1'"
        myData = GetDataFromDB(gstrConnSQL, strSQL)
        intCount = myData.Tables(0).Rows.Count
        If intCount = 0 Then
            Exit Sub
        End If
        strFID = "团体成绩公布板"
        i = 0
        For I1 = 0 To 3          '显示4列
            For j = 0 To 3
                Dim strID, strTeam, strN As String
                ' i walks the team list across both loops, advancing after each team and
                ' independent of I1 and j.
                strTeam = myData.Tables(0).Rows(i)("F04") & ""
                '团队名
                strID = "orggb-" & i      '编号
                strN = strTeam '前段
                intF = 35           '字体
                intW = 190
                intH = 66           '行
                ' I1 moves intL by (20+66)*2=172 and j moves intT by 210. For example, i=5 gives
                ' I1=1 and j=1, so the name label gets intL 302, the score label 388 (86 more),
                ' and both get intT 230.
                intL = 130 + I1 * (20 + intH) * 2
                intT = 20 + j * (20 + intW)
                strSQL = "INSERT INTO tzFormz1 (AID,A01,A02,A03,F01,F02,F03,F04,F05,F08,F09,P01,P06,W01,W02,W03,W04,LEuser,LEtime) VALUES ('" & strFID & "','" & strID & _
                    "','01-标签','" & SqlText(strN) & "','黑体'," & intF & ",'255,255,255,128',0,0,'1-中','1-中','','0,23,56,78'," & intL & "," & intT & "," & intW & "," & intH & ",'" & SqlText(gJoinName) & "','" & Now() & "')"
                UpdateData(gstrConnSQL, strSQL)
                '分数
                strID = strTeam       '编号
                strN = "000" '前段
                intF = 40           '字体
                intW = 190
                intH = 66           '行
                intL = 130 + 86 + I1 * (20 + intH) * 2
                intT = 20 + j * (20 + intW)
                strSQL = "INSERT INTO tzFormz1 (AID,A01,A02,A03,F01,F02,F03,F04,F05,F08,F09,P01,P06,W01,W02,W03,W04,LEuser,LEtime) VALUES ('" & strFID & "','" & SqlText(strID) & _
                    "','01-标签','" & strN & "','DigifaceWide'," & intF & ",'255,255,255,0',0,0,'1-中','1-中','','100,255,0,0'," & intL & "," & intT & "," & intW & "," & intH & ",'" & SqlText(gJoinName) & "','" & Now() & "')"
                UpdateData(gstrConnSQL, strSQL)
                i = i + 1
                If i > intCount - 1 Then
                    Exit Sub
                End If
            Next j
        Next I1
    End Sub
    ''' <summary>
    ''' Individual version of CreateGB1. It uses tzMuser FID as the score label's key and F01 as the
    ''' shown name. With no ORDER BY, placement follows the order the query returns.
    ''' </summary>
    Private Sub CreateGB2()
        Dim strSQL As String
        Dim myData As DataSet
        Dim intF, j, intL, intT, intW, intH, i, I1, intCount As Integer
        Dim strFID As String
        strSQL = "delete from tzFormz1 where AID='个人成绩公布板' and A01<>'title'"
        mGen.UpdateData(mGen.gstrConnSQL, strSQL)
        '开始插入
        myData = New DataSet
        strSQL = "select FID,F01 from tzMuser where LEFT(F03,1)='1'"
        myData = GetDataFromDB(gstrConnSQL, strSQL)
        intCount = myData.Tables(0).Rows.Count
        If intCount = 0 Then
            Exit Sub
        End If
        strFID = "个人成绩公布板"
        i = 0
        For I1 = 0 To 3          '显示4列
            For j = 0 To 3
                Dim strID, strUserID, strN As String
                strUserID = myData.Tables(0).Rows(i)(0) & ""
                '选手名
                strID = "pergb-" & i      '编号
                strN = myData.Tables(0).Rows(i)(1) & "" '前段
                intF = 35           '字体
                intW = 190
                intH = 66           '行
                intL = 130 + I1 * (20 + intH) * 2
                intT = 20 + j * (20 + intW)
                strSQL = "INSERT INTO tzFormz1 (AID,A01,A02,A03,F01,F02,F03,F04,F05,F08,F09,P01,P06,W01,W02,W03,W04,LEuser,LEtime) VALUES ('" & strFID & "','" & strID & _
                    "','01-标签','" & SqlText(strN) & "','黑体'," & intF & ",'255,255,255,128',0,0,'1-中','1-中','','0,23,56,78'," & intL & "," & intT & "," & intW & "," & intH & ",'" & SqlText(gJoinName) & "','" & Now() & "')"
                UpdateData(gstrConnSQL, strSQL)
                '分数
                strID = strUserID       '编号
                strN = "000" '前段
                intF = 40           '字体
                intW = 190
                intH = 66           '行
                intL = 130 + 86 + I1 * (20 + intH) * 2
                intT = 20 + j * (20 + intW)
                strSQL = "INSERT INTO tzFormz1 (AID,A01,A02,A03,F01,F02,F03,F04,F05,F08,F09,P01,P06,W01,W02,W03,W04,LEuser,LEtime) VALUES ('" & strFID & "','" & SqlText(strID) & _
                    "','01-标签','" & strN & "','DigifaceWide'," & intF & ",'255,255,255,0',0,0,'1-中','1-中','','100,255,0,0'," & intL & "," & intT & "," & intW & "," & intH & ",'" & SqlText(gJoinName) & "','" & Now() & "')"
                UpdateData(gstrConnSQL, strSQL)
                i = i + 1
                If i > intCount - 1 Then
                    Exit Sub
                End If
            Next j
        Next I1
    End Sub
    ''' <summary>
    ''' Rebuilds the project panel from tzProject in A03 order, keeping its title row, as up to 16
    ''' buttons using bt6.gif. Projects after the 16th get no button.
    ''' </summary>
    Private Sub CreateJX()
        Dim strSQL As String
        Dim myData As DataSet
        Dim intF, j, intL, intT, intW, intH, i, I1, intCount As Integer
        Dim strFID As String
        strSQL = "delete from tzFormz1 where AID='项目面板' and A01<>'title'"
        mGen.UpdateData(mGen.gstrConnSQL, strSQL)
        '开始插入
        myData = New DataSet
        strSQL = "select A02,A03 from tzProject order by A03"
        myData = GetDataFromDB(gstrConnSQL, strSQL)
        intCount = myData.Tables(0).Rows.Count
        If intCount = 0 Then
            Exit Sub
        End If
        strFID = "项目面板"
        i = 0
        For I1 = 0 To 3          '显示4列
            For j = 0 To 3
                Dim strID, strProject, strN As String
                strProject = myData.Tables(0).Rows(i)("A02") & ""
                '项目名
                strID = "project-" & i      '编号
                strN = strProject '前段
                intF = 18           '字体
                intW = 222
                intH = 86           '行
                ' Spacing is 20+86=106 per I1 step and 20+222=242 per j step, so project i=5
                ' (I1=1, j=1) gets intL 236 and intT 262.
                intL = 130 + I1 * (20 + intH)
                intT = 20 + j * (20 + intW)
                strSQL = "INSERT INTO tzFormz1 (AID,A01,A02,A03,F01,F02,F03,F04,F05,F08,F09,P01,P06,W01,W02,W03,W04,LEuser,LEtime) VALUES ('" & strFID & "','" & strID & _
                    "','03-按钮','" & SqlText(strN) & "','Tahoma'," & intF & ",'255,255,255,0',1,1,'1-中','1-中','&App&\images\buttons\bt6.gif','0,23,56,78'," & intL & "," & intT & "," & intW & "," & intH & ",'" & SqlText(gJoinName) & "','" & Now() & "')"
                UpdateData(gstrConnSQL, strSQL)
                'Update 背景 strN
                Dim strF As String
                Dim strFP As String
                ' Repeats the folder-existence fallback for each project, then points the tzForm
                ' row named after the project at back2.gif from that folder. A project with no
                ' matching tzForm row updates nothing.
                If Not mstrCss = "默认" Then
                    strF = "&App&\images\back\" & mstrCss
                    If Not System.IO.Directory.Exists(Replace(strF, "&App&", mGen.gstrAppPath)) Then   '检查是否存在
                        mstrCss = "默认"
                    End If
                End If
                strF = "&App&\images\back\" & mstrCss & "\"
                strFP = strF & "back2.gif"
                strSQL = "update tzForm set F05='" + strFP + "' where F01='" + SqlText(strN) + "'"
                mGen.UpdateData(mGen.gstrConnSQL, strSQL)

                i = i + 1
                If i > intCount - 1 Then
                    Exit Sub
                End If
            Next j
        Next I1
    End Sub

    '转义SQL字符串中的单引号
    Private Function SqlText(ByVal strV As String) As String
        ' Doubling single quotes lets a value sit inside a quoted SQL literal; for example, O'Neil
        ' becomes O''Neil.
        Return Replace(strV, "'", "''")
    End Function
End Class
