' Loads the base-settings form: fills a message table (translated when a language is active),
' fills combo lists, copies one settings row into the controls, then sets up two FlexCell grids
' and loads them from the award-setup and main-page tables. A failure while reading the settings
' row stops the copying at that point and calls ShowError. The remaining handlers let an editor's
' button pick a font or a file, and let Close cancel the dialog.
Imports cFlex = FlexCell.Grid
Partial Public Class frmMsetup
    Inherits System.Windows.Forms.Form

#Region "FORM_E01"
    Private Sub frmMsetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Slots 6, 7 and 11 become the award-method choices in Grid1 column 6. Slots 8 and 9 are
        ' not read in this handler.
        mMsg(0) = "基础设置"
        mMsg(1) = "奖项名称"
        mMsg(2) = "奖励内容"
        mMsg(3) = "人数"
        mMsg(4) = "产生方式"
        mMsg(5) = "每次抽取数"
        mMsg(6) = "0-抽奖"
        mMsg(7) = "1-团体成绩"
        mMsg(8) = "系统基础参数设置成功。"
        mMsg(9) = "系统基础参数设置失败。"
        mMsg(10) = "顺序"
        mMsg(11) = "2-个人成绩"
        ' Translation runs only when gLanguageID is above zero. The loop bound 11 covers every
        ' slot set above, so a new slot 12 would stay untranslated unless the bound is raised.
        If gLanguageID > 0 Then
            For I As Integer = 0 To 11
                mMsg(I) = GetLanguage(mMsg(I))
            Next
        End If

        Me.Text = mMsg(0)
        gSetLanguage(Me.TabPage1)
        gSetLanguage(Me.TabPage2)
        gSetLanguage(Me.TabPage3)
        gSetLanguage(Me.TabPage4)
        gSetLanguage(Me.TabPage5)

        ' mTableName is not read anywhere in this file.
        mTableName = "tzMsysSetup"

        '---A
        With A15.Items
            .Clear()
            .Add("默认")
            .Add("科技")
            .Add("党政")
            .Add("教育")
            .Add("节日")
        End With

        '--B
        C11.Items.Clear()
        C11.Items.Add("0-手动换页")
        C11.Items.Add("1-自动跳转换页")
        C11.Items.Add("2-从下往上滚动")
        C11.Items.Add("3-从右往左滚动")

        ' C13 gets the same four entries as C11. The stored A04 and A07 values are written to
        ' their Text later.
        C13.Items.Clear()
        C13.Items.Add("0-手动换页")
        C13.Items.Add("1-自动跳转换页")
        C13.Items.Add("2-从下往上滚动")
        C13.Items.Add("3-从右往左滚动")

        Try
            ' Only the first row of the first table is used. If there are no rows, Rows(0) throws
            ' and control jumps to the Catch, leaving this and every later control at its designer
            ' value.
            Dim mR As DataRow = GetDataFromDB(gstrConnSQL, GalneLor.mMSG.SQL1).Tables(0).Rows(0)

            '----A
            T11.Text = mR.Item("A01") & ""
            T12.Value = mR.Item("A02")
            T121.Value = mR.Item("A021")
            T122.Value = mR.Item("A022")
            T123.Value = mR.Item("A023")
            A15.Text = mR.Item("A15") & ""
            T13.Value = mR.Item("A03")

            C11.Text = mR.Item("A04") & ""
            N11.Value = mR.Item("A05")

            C13.Text = mR.Item("A07") & ""
            N12.Value = mR.Item("A08")
            N13.Text = mR.Item("A09")
            N14.Text = mR.Item("A10")
            N15.Value = mR.Item("A11")
            C14.Text = mR.Item("A12") & ""
            N16.Value = mR.Item("A13")
            N17.Value = mR.Item("D10")
            N18.Value = mR.Item("D11")
            N19.Value = mR.Item("A14")

            '----B
            T21.Text = mR.Item("B01") & ""
            T22.Text = mR.Item("B02") & ""
            T23.Text = mR.Item("B03") & ""
            T24.Text = mR.Item("B04") & ""
            T25.Text = mR.Item("B05") & ""
            T26.Text = mR.Item("B06") & ""
            T27.Text = mR.Item("B07") & ""

            '-----C
            T31.Text = mR.Item("C01") & ""
            T32.Text = mR.Item("C02") & ""
            T33.Text = mR.Item("C03") & ""

            NumC04.Value = mR.Item("C04")
            NumC05.Value = mR.Item("C05")

            '-----D
            T41.Value = mR.Item("D01")
            C41.Text = mR.Item("D02") & ""
            C42.Text = mR.Item("D03") & ""
            ' Integer flags map to checkboxes: any nonzero value checks the box and 0 clears it.
            Ch41.Checked = CInt(mR.Item("D04")) <> 0
            Ch42.Checked = CInt(mR.Item("D05")) <> 0
            Ch43.Checked = CInt(mR.Item("D06")) <> 0
            Ch44.Checked = CInt(mR.Item("D12")) <> 0
            Ch45.Checked = CInt(mR.Item("D13")) <> 0
            Ch47.Checked = CInt(mR.Item("D14")) <> 0
            Ch48.Checked = CInt(mR.Item("D15")) <> 0

            D17.Value = mR.Item("D17")
            D18.Value = mR.Item("D18")
            D19.Checked = CInt(mR.Item("D19")) <> 0
            D22.Checked = CInt(mR.Item("D22")) <> 0
            D20.Value = mR.Item("D20")


            '---基本信息
            T42.Text = mR.Item("D07") & ""
            T43.Text = mR.Item("D08") & ""
            T44.Text = mR.Item("D09") & ""
            T45.Text = mR.Item("D091") & ""


            '-----T
            T01.Text = mR.Item("T01")
            T02.Checked = CInt(mR.Item("T02")) <> 0
            T09.Checked = CInt(mR.Item("T09")) <> 0
            T03.Text = mR.Item("T03") & ""
            T04.Text = mR.Item("T04") & ""
            T05.Text = mR.Item("T05") & ""
            T06.Text = mR.Item("T06") & ""

        Catch ex As Exception
            ShowError()
        End Try

        ' Redraw stays off during setup and is turned back on, with a Refresh, once the columns
        ' are configured.
        With Grid1
            .AutoRedraw = False
            .DisplayFocusRect = False
            .AllowUserSort = True
            .DisplayRowNumber = True
            ' Only the header row is kept here. gLoadTGrid adds the data rows after this block.
            .Rows = 1
            .Cols = 10
            .Column(1).Visible = False
            .Column(2).Width = 80
            .Column(3).Width = 90
            .Column(4).Width = 160
            .Column(5).Width = 30
            .Column(6).Width = 80
            .Column(7).Width = 60
            .Column(8).Width = 90
            .Column(9).Width = 100

            ' Row-0 tags carry the field name for each column, with ID in hidden column 1.
            .Cell(0, 1).Tag = "ID"
            .Cell(0, 2).Tag = "F01"
            .Cell(0, 3).Tag = "FJC"
            .Cell(0, 4).Tag = "F02"
            .Cell(0, 5).Tag = "F03"
            .Cell(0, 6).Tag = "F04"
            .Cell(0, 7).Tag = "F05"
            .Cell(0, 8).Tag = "F06"
            .Cell(0, 9).Tag = "F07"

            .Cell(0, 2).Text = "奖项名称"
            .Cell(0, 3).Text = "奖品标题"
            .Cell(0, 4).Text = "奖品"
            .Cell(0, 5).Text = "人数"
            .Cell(0, 6).Text = "产生方式"
            .Cell(0, 7).Text = "顺序"
            .Cell(0, 8).Text = "每次抽取人数"
            .Cell(0, 9).Text = "备注"

            .Column(5).Mask = cFlex.MaskEnum.GeneralNumber
            .Column(5).Alignment = cFlex.AlignmentEnum.RightCenter

            .Column(6).CellType = cFlex.CellTypeEnum.ComboBox
            .Column(7).Mask = cFlex.MaskEnum.GeneralNumber
            .Column(7).Alignment = cFlex.AlignmentEnum.RightCenter

            .Column(8).Mask = cFlex.MaskEnum.GeneralNumber
            .Column(8).Alignment = cFlex.AlignmentEnum.RightCenter
            .Column(9).CellType = cFlex.CellTypeEnum.ComboBox
            ' The choices come from the message table, so they appear in the active language, in
            ' the order 0, 1, 2.
            With .ComboBox(6).Items
                .Add(mMsg(6))
                .Add(mMsg(7))
                .Add(mMsg(11))
            End With
            ' Column 9's list starts with "(全部)", followed by every distinct F02 found in
            ' tzMaward. A null F02 becomes an empty entry.
            With .ComboBox(9).Items
                .Add("(全部)")
                Dim mDataS As New DataSet
                mDataS = GetDataFromDB(gstrConnSQL, "select Distinct F02 from tzMaward")
                If mDataS.Tables(0).Rows.Count > 0 Then
                    Dim mR As DataRow
                    For Each mR In mDataS.Tables(0).Rows
                        .Add(mR.Item("F02") & "")
                    Next
                End If
            End With
            .AutoRedraw = True
            .Refresh()
        End With
        ' The grid is loaded only after its columns, tags and combo lists exist.
        gLoadTGrid(Grid1, "SELECT * FROM tzMawardsetup", gstrConnSQL)
        ''主界面名称设置
        With Grid2
            .AutoRedraw = False
            .DisplayFocusRect = False
            .AllowUserSort = True
            .DisplayRowNumber = True
            .ExtendLastCol = True
            .Rows = 1
            .Cols = 5
            .Column(1).Visible = False
            .Column(2).Width = 130
            .Column(3).Width = 60
            .Column(4).Width = 100

            .Cell(0, 1).Tag = "ID"
            .Cell(0, 2).Tag = "F01"
            .Cell(0, 3).Tag = "F02"
            .Cell(0, 4).Tag = "F03"

            .Cell(0, 2).Text = "界面名称"
            .Cell(0, 3).Text = "顺序号"
            .Cell(0, 4).Text = "备注"
            ' Column 2 of Grid2 shows button cells. Their clicks are not handled in this file.
            .Column(2).CellType = cFlex.CellTypeEnum.Button

            .Column(3).Mask = cFlex.MaskEnum.GeneralNumber
            .Column(3).Alignment = cFlex.AlignmentEnum.RightCenter
            .AutoRedraw = True
            .Refresh()
        End With
        gLoadTGrid(Grid2, "SELECT * FROM tzMinpage", gstrConnSQL)

        cmdOK.Text = GalneLor.mMSG.MSG28
        cmdClose.Text = GalneLor.mMSG.MSG26
        ' With CancelButton set to cmdClose, pressing Esc runs cmdClose_Click, the same as
        ' clicking it.
        Me.CancelButton = cmdClose

        MsgBar(Nothing, False)
    End Sub

    ''' <summary>
    ''' One handler serves T11 and T21–T27 and branches on the sender's tag, which is read
    ''' late-bound. On Error Resume Next skips any failing statement instead of raising it.
    ''' </summary>
    Private Sub T2_EditorButtonClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinEditors.EditorButtonEventArgs) Handles T21.EditorButtonClick, T22.EditorButtonClick, T23.EditorButtonClick, T24.EditorButtonClick, T25.EditorButtonClick, T26.EditorButtonClick, T27.EditorButtonClick, T11.EditorButtonClick
        On Error Resume Next
        Select Case sender.tag
            ' This branch writes the chosen font to T13 rather than to the sender. It runs only if
            ' a listed editor carries the tag "13".
            Case "13"
                Dim mFD As New FontDialog
                If mFD.ShowDialog = Windows.Forms.DialogResult.OK Then
                    T13.Font = mFD.Font
                    T13.Text = mFD.Font.Name
                End If
                mFD.Dispose()
            Case Else
                ' The chosen path replaces the sender's text. Cancelling the dialog leaves the
                ' text unchanged.
                Dim mFD As New OpenFileDialog
                If mFD.ShowDialog = Windows.Forms.DialogResult.OK Then
                    sender.Text = mFD.FileName
                End If
                mFD.Dispose()
        End Select

    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' Setting DialogResult on a form shown modally closes it, and the caller receives Cancel.
        Me.DialogResult = DialogResult.Cancel
    End Sub


#End Region
End Class
