''' <summary>
''' Edits the rows of the tzSubject question table one record at a time. ShowData copies one row
''' into the form's controls. The tree lists the records, and selecting a node reloads that row
''' through ShowData. cmdSave_Click writes the controls back with an INSERT or an UPDATE. mDataID is
''' the shared state that picks the mode: 0 means the form holds an unsaved new record, and any
''' other value is the ID of the row being edited. The Save button's enabled state acts as a dirty
''' flag: the change handlers enable it, and it is disabled after a load or a successful update.
''' </summary>
Public Class frmMsubject

    ''' <summary>
    ''' Row count of the last query run by ShowData; only ShowData sets it.
    ''' </summary>
    Private mDataCount As Long
    ''' <summary>
    ''' Row position passed to ShowData; every caller in this form resets it to 0 first.
    ''' </summary>
    Private mDataIndex As Integer
    ''' <summary>
    ''' ID of the record on screen, or 0 for a new record not yet inserted; it decides insert versus
    ''' update in cmdSave_Click and triggers the save prompt in cmdAdd_Click and on closing.
    ''' </summary>
    Private mDataID As Long
    Private mTableName As String
    ''' <summary>
    ''' Default record query taken from mMSG.SQL3 at load, reused to redisplay the first row after a
    ''' delete.
    ''' </summary>
    Private mstrSQL As String
    ''' <summary>
    ''' Only indexes 0 to 2 are filled: the window title, the required-fields message and the
    ''' duplicate-number message.
    ''' </summary>
    Private mMsgText(10) As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a quoted SQL literal, e.g. O'Neil
    ''' becomes O''Neil; numeric values are concatenated without it.
    ''' </summary>
    Private Function SqlStr(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    Private Sub frmMsubject_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any failing step of the setup is skipped, so the remaining controls and lists are still
        ' prepared.
        On Error Resume Next
        mMsgText(0) = "题库管理"
        mMsgText(1) = "题号、主题、项目、题型不可空出不填。"
        mMsgText(2) = "同一项目的题号不可重复。"

        Dim ii As Integer
        ' The three texts go through GetLanguage only when gLanguageID is above zero; otherwise
        ' the built-in texts are used.
        If mGen.gLanguageID > 0 Then
            For ii = 0 To 2
                mMsgText(ii) = mGen.GetLanguage(mMsgText(ii))
            Next ii
        End If

        Me.Text = mMsgText(0)

        mGen.gSetLanguage(TabPage1)
        mGen.gSetLanguage(TabPage2)
        mGen.gSetLanguage(TabPage3)
        mGen.gSetLanguage(TabPage4)
        mGen.gSetLanguage(TabPage5)
        mGen.gSetLanguage(TabPage6)

        ' Fills the project list C11 from column A02 of tzProject; the chosen text is stored as
        ' F02.
        mGen.ReadDataFromDBC(mGen.gstrConnSQL, "SELECT A02 FROM tzProject", Me.C11)

        'Read Form
        mGen.ReadDataFromDBC(mGen.gstrConnSQL, "SELECT F01,F02 FROM tzForm WHERE FUP='题目显示板' ORDER BY F02", C61)

        ' The question type list depends on gSystemVer: versions 0 and 1 get types 0 to 4, version
        ' 2 gets all eight, and versions 3 and 4 get only types 5 and 7. C12_SelectedIndexChanged
        ' and the Leave handlers compare against these exact texts, so they must change together.
        With Me.C12.Items
            .Clear()
            If mGen.gSystemVer = 1 Or mGen.gSystemVer = 2 Or mGen.gSystemVer = 0 Then
                .Add("0-单选题")
                .Add("1-多选题")
                .Add("2-判断题")
                .Add("3-填空题")
                .Add("4-问答题")
            End If
            If mGen.gSystemVer = 2 Or mGen.gSystemVer = 3 Or mGen.gSystemVer = 4 Then
                .Add("5-表演题")
            End If
            If mGen.gSystemVer = 2 Then
                .Add("6-连线题")
            End If
            If mGen.gSystemVer = 2 Or mGen.gSystemVer = 3 Or mGen.gSystemVer = 4 Then
                .Add("7-猜猜看题")
            End If
        End With
        ' The media type list starts with a code digit that C13_SelectedIndexChanged and
        ' DeleteFile read, where "0" means text; version 0 gets only text and picture.
        With C13.Items
            .Clear()
            .Add("0-文本")
            .Add("1-图片")
            If mGen.gSystemVer = 1 Or mGen.gSystemVer = 2 Or mGen.gSystemVer = 3 Or mGen.gSystemVer = 4 Then
                .Add("2-Office")
                .Add("3-Flash")
                .Add("4-网页")
                .Add("5-音频")
                .Add("6-视频")
                .Add("9-其他")
            End If
        End With

        mTableName = "tzSubject"

        ' Shows the first row of the default query; if it returns no rows, ShowData clicks Add, so
        ' the form opens on a blank new record.
        mstrSQL = mMSG.SQL3
        mDataIndex = 0
        ShowData(mDataIndex, mstrSQL)
        RefreshTree()

        Me.cmdAdd.Text = mMSG.MSG23
        Me.cmdDelete.Text = mMSG.MSG24
        Me.cmdRefresh.Text = mMSG.MSG31
        Me.cmdSave.Text = mMSG.MSG25
        Me.cmdClose.Text = mMSG.MSG26

        mGen.gGetMsg()

        ' Lets the Esc key close the form.
        Me.CancelButton = Me.cmdClose

        mGen.MsgBar(Nothing, False)
    End Sub

    ''' <summary>
    ''' For an unsaved new record, a false answer to MSG14 runs the save handler; e.Cancel is never
    ''' set, so the form closes whatever the save outcome.
    ''' </summary>
    Private Sub frmMsubject_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If mDataID = 0 Then
            If mGen.ShowMsgQ(mMSG.MSG14) = False Then
                Call cmdSave_Click(Me.cmdSave, New System.EventArgs())
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills tvwMnu from this table using columns F02 and F01; tvwMnu_AfterSelect reads each node's
    ''' Tag as either a root marker or a record ID.
    ''' </summary>
    Public Sub RefreshTree()
        mGen.gInTreefl(Me.tvwMnu, "题目分类树", "F02", "F01", mTableName, "")
    End Sub

    ''' <summary>
    ''' Runs sqlstr and shows one row of the result. An index past the end wraps to 0 and a negative
    ''' one wraps to the last row: with 5 rows, 5 gives row 0 and -1 gives row 4. An empty result
    ''' clicks Add instead, which switches the form into new-record mode.
    ''' </summary>
    Public Sub ShowData(ByVal index As Integer, ByVal sqlstr As String)
        On Error Resume Next
        Dim oDataSet As New DataSet()
        Dim oData As DataRow

        oDataSet = mGen.GetDataFromDB(mGen.gstrConnSQL, sqlstr)

        mDataCount = oDataSet.Tables(0).Rows.Count
        If mDataCount = 0 Then
            cmdAdd.PerformClick()
            Exit Sub
        End If
        If index >= oDataSet.Tables(0).Rows.Count Then index = 0
        If index < 0 Then index = oDataSet.Tables(0).Rows.Count - 1
        oData = oDataSet.Tables(0).Rows(index)

        ' The Tags pair each control with its column name, matching the columns read below and
        ' written in cmdSave_Click.
        T11.Tag = "FID" : T12.Tag = "F01" : C11.Tag = "F02" : T13.Tag = "F03" : C12.Tag = "F04" : C13.Tag = "F07" : T14.Tag = "F10" : T15.Tag = "F00" : T16.Tag = "F031"
        T21.Tag = "F06" : T31.Tag = "A" : T32.Tag = "B" : T33.Tag = "C" : T34.Tag = "D" : T35.Tag = "E" : T36.Tag = "F" : T41.Tag = "F08" : T51.Tag = "F09"

        ' Text columns are joined with "" so that a DBNull shows as an empty string; the numeric
        ' columns FID, F10, F031 and F14 are assigned directly.
        mDataID = oData.Item("ID")
        T11.Value = oData.Item("FID") : T12.Text = oData.Item("F01") & "" : C11.Text = oData.Item("F02") & "" : C12.Text = oData.Item("F04") & "" : C13.Text = oData.Item("F07") & ""
        T13.Text = oData.Item("F03") & "" : T14.Value = oData.Item("F10") : T15.Text = oData.Item("F00") & "" : T16.Value = oData.Item("F031")
        T21.Text = oData.Item("F06") & ""
        T41.Text = oData.Item("F08") & "" : T51.Text = oData.Item("F09") & ""

        T31.Text = oData.Item("A") & ""
        T32.Text = oData.Item("B") & ""
        T33.Text = oData.Item("C") & ""
        T34.Text = oData.Item("D") & ""
        T35.Text = oData.Item("E") & ""
        T36.Text = oData.Item("F") & "" : C61.Text = oData.Item("F05") & "" : N61.Value = oData.Item("F14")
        T61.Text = oData.Item("F15") & "" : T62.Text = oData.Item("F16") & ""

        ' The assignments above fire the change handlers, which enable Save, so disabling it last
        ' marks the freshly loaded record as unchanged.
        Me.cmdSave.Enabled = False
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        On Error Resume Next
        ' Question number, F01, project and question type are required.
        If Len(T11.Text) = 0 Or Len(T12.Text) = 0 Or Len(C11.Text) = 0 Or Len(C12.Text) = 0 Then
            mGen.ShowMsgEIN(mMsgText(1))
            Exit Sub
        End If

        Dim strSQL As String

        ' A new record is refused when another row already has the same FID within the same
        ' project F02.
        If mDataID = 0 Then
            strSQL = "select ID from " & mTableName & " where FID='" & SqlStr(T11.Text) & "' AND F02='" & SqlStr(C11.Text) & "'"
            If mGen.ReadDataCount(mGen.gstrConnSQL, strSQL) > 0 Then
                mGen.ShowMsgEIN(mMsgText(2))
                Exit Sub
            End If
            ' Plain text fields go through SqlStr, while the content fields F06, F08, F09 and A to
            ' F go through gReplaceDot. Numeric values are unquoted. LEuser and LEtime record
            ' gJoinName and the current time.
            strSQL = "INSERT INTO " & mTableName & " (FID,F00,F01,F02,F03,F04,F05,F06,F07,F08,F09,F10,A,B,C,D,E,F,F14,F15,F16,F031,LEuser,LEtime) VALUES (" & T11.Value & ",'" & SqlStr(T15.Text) & "','" & SqlStr(T12.Text) & "','" & SqlStr(C11.Text) & "','" & SqlStr(T13.Text) & "','" & SqlStr(C12.Text) & "','" & SqlStr(C61.Text) & "','" & gReplaceDot(T21.Text) & "','" & SqlStr(C13.Text) & "','" & gReplaceDot(T41.Text) & "','" & gReplaceDot(T51.Text) & "'," & T14.Value & ",'" & gReplaceDot(T31.Text) & "','" & gReplaceDot(T32.Text) & "','" & gReplaceDot(T33.Text) & "','" & gReplaceDot(T34.Text) & "','" & gReplaceDot(T35.Text) & "','" & gReplaceDot(T36.Text) & "'," & N61.Value & ",'" & SqlStr(T61.Text) & "','" & SqlStr(T62.Text) & "'," & T16.Value & ",'" & SqlStr(gJoinName) & "','" & Now & "')"
            If mGen.UpdateData(mGen.gstrConnSQL, strSQL) = True Then
                ' Keeping the new row's ID makes the next save update this row instead of
                ' inserting it again.
                mDataID = mGen.ReadIDLastE(mTableName)
                mGen.ShowMsgIN(mMSG.MSG22)
            Else
                ' The subject row was not written, so DeleteFile removes the tzPfiles entry that
                ' btOpen_Click stored under T21's file ID.
                Call DeleteFile()
                mGen.ShowMsgEIN(mMSG.MSG8)
                Exit Sub
            End If
        Else
            ' Unlike the insert path, this path runs no duplicate check on FID and project.
            strSQL = "UPDATE " & mTableName & " SET FID=" & T11.Value & ",F00='" & SqlStr(T15.Text) & "',F01='" & SqlStr(T12.Text) & "',F02='" & SqlStr(C11.Text) & "',F03='" & SqlStr(T13.Text) & "',F031=" & T16.Value & ",F04='" & SqlStr(C12.Text) & "',F05='" & SqlStr(C61.Text) & "',F06='" & gReplaceDot(T21.Text) & "',F07='" & SqlStr(C13.Text) & "',F08='" & gReplaceDot(T41.Text) & "',F09='" & gReplaceDot(T51.Text) & "',F10=" & T14.Value & ",A='" & gReplaceDot(T31.Text) & "',B='" & gReplaceDot(T32.Text) & "',C='" & gReplaceDot(T33.Text) & "',D='" & gReplaceDot(T34.Text) & "',E='" & gReplaceDot(T35.Text) & "',F='" & gReplaceDot(T36.Text) & "',F14=" & N61.Value & ",F15='" & SqlStr(T61.Text) & "',F16='" & SqlStr(T62.Text) & "',LEuser='" & SqlStr(gJoinName) & "',LEtime='" & Now & "' WHERE ID=" & mDataID
            If mGen.UpdateData(mGen.gstrConnSQL, strSQL) = True Then
                Me.cmdSave.Enabled = False
                mGen.ShowMsgIN(mMSG.MSG22)
            Else
                mGen.ShowMsgEIN(mMSG.MSG8)
                Exit Sub
            End If
        End If
        ' Only the two successful paths reach this line, so the tree reloads to show the new or
        ' changed record.
        RefreshTree()
    End Sub

    ''' <summary>
    ''' If the current record is still new, this offers to save it first and then clears the form
    ''' for another new record. C61, N61, T61 and T62 are not cleared and keep the previous record's
    ''' values.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        On Error Resume Next
        If mDataID = 0 Then
            If mGen.ShowMsgQ(mMSG.MSG14) = False Then
                Me.cmdSave.PerformClick()
            End If
        End If

        mDataID = 0
        ' F10 defaults to 10 for a new question.
        T11.Value = 0 : T12.Text = "" : T13.Text = "" : T14.Text = 10 : T15.Text = "" : T16.Value = 0
        ' Selecting index 0 fires the combo handlers: C12 sets a default display board for the
        ' type, and C13 at text type disables the file controls. On an empty list the error is
        ' skipped.
        C11.SelectedIndex = 0
        C12.SelectedIndex = 0
        C13.SelectedIndex = 0 : T21.Text = ""
        T31.Text = "" : T32.Text = "" : T33.Text = "" : T34.Text = "" : T35.Text = "" : T36.Text = "" : T41.Text = "" : T51.Text = ""
    End Sub

    ''' <summary>
    ''' After confirmation with MSG15, this deletes the row with the current ID and its stored file.
    ''' It then shows the first row of the default query and reloads the tree.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        On Error Resume Next
        Dim strSQL As String

        If mGen.ShowMsgQ(mMSG.MSG15) = False Then Exit Sub

        strSQL = "DELETE FROM " & mTableName & " WHERE ID=" & mDataID
        If mGen.UpdateData(mGen.gstrConnSQL, strSQL) = True Then
            Call DeleteFile()
            mDataIndex = 0
            Call ShowData(mDataIndex, mstrSQL)
            Call RefreshTree()
        End If
    End Sub

    ''' <summary>
    ''' Acts only when the media code is not "0" and T21 holds a value; it deletes the tzPfiles row
    ''' matching this table name and that file ID. When a path was stored through OP2, T21 holds the
    ''' path and the match is made on that text.
    ''' </summary>
    Private Sub DeleteFile()
        On Error Resume Next
        Dim tFileID As String
        tFileID = Me.C13.Text
        If Len(tFileID) > 0 Then
            If Microsoft.VisualBasic.Left(tFileID, 1) <> "0" Then
                tFileID = Me.T21.Text
                If Len(tFileID) > 0 Then  '有原来的文件
                    Call mGen.UpdateData(mGen.gstrConnSQL, "DELETE FROM tzPfiles Where tName='" & mTableName & "' and tFileID='" & SqlStr(tFileID) & "'")
                End If
            End If
        End If
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        Call RefreshTree()
    End Sub

    ''' <summary>
    ''' Nodes tagged Root or RootF are group nodes and load nothing; any other tag is read as the
    ''' record ID to show.
    ''' </summary>
    Private Sub tvwMnu_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwMnu.AfterSelect
        On Error Resume Next
        Dim mTag, strSQL As String

        mTag = CType(tvwMnu.SelectedNode.Tag, String)
        If mTag = "Root" Or mTag = "RootF" Then
            Exit Sub
        End If
        strSQL = "SELECT * FROM " & mTableName & " WHERE ID=" & CLng(mTag)

        mDataIndex = 0
        ShowData(mDataIndex, strSQL)
    End Sub

    ''' <summary>
    ''' For text type, T21 is edited through gINtext instead of a file dialog. With OP1 checked, the
    ''' file's bytes are stored through UpdateFile: an empty T21 gets a new file ID and flag 1, and
    ''' the ID is cleared again if that store fails, while an existing ID is reused with flag 0.
    ''' With OP1 unchecked, only the chosen path goes into T21.
    ''' </summary>
    Private Sub btOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOpen.Click
        On Error Resume Next
        '选择文件判断文件大小，然后判断是放在数据库还是自己建立一个文件夹放在服务器上，有不同的模式
        If Me.C13.SelectedIndex = 0 Then  '文本
            Call mGen.gINtext(Me.T21)
            Exit Sub
        End If
        Dim fileName As String
        Dim dlg As New OpenFileDialog()
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            fileName = dlg.FileName
            If Len(fileName) > 0 Then
                If OP1.Checked = True Then  '放在数据库中
                    Dim fsize As Long
                    Dim fs As New System.IO.FileStream(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                    Dim ext As String = System.IO.Path.GetExtension(fileName)
                    fsize = fs.Length
                    ' Upper bound fsize - 1 gives exactly fsize bytes; a zero-length file yields
                    ' an empty array.
                    Dim btFileContent(fsize - 1) As Byte
                    fs.Read(btFileContent, 0, fsize)
                    If Len(Me.T21.Text) = 0 Then
                        Me.T21.Text = gGetFileID()
                        If Not mGen.UpdateFile(btFileContent, "tzPfiles", mTableName, "F06", Me.T21.Text, ext, 1) Then Me.T21.Text = ""  '新的文件
                    Else
                        Call mGen.UpdateFile(btFileContent, "tzPfiles", mTableName, "F06", Me.T21.Text, ext, 0)
                    End If
                    fs.Close()
                Else  '放在自己建立的文件夹中
                    T21.Text = fileName
                End If
            End If
        End If
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' The Minus and Plus buttons change T14 by 1, e.g. 10 becomes 11; any other key is ignored.
    ''' </summary>
    Private Sub T14_EditorButtonClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinEditors.EditorButtonEventArgs) Handles T14.EditorButtonClick
        On Error Resume Next
        Dim decValue As Decimal
        With e
            Dim varOffset As Integer

            Select Case e.Button.Key

                Case "Minus"
                    varOffset = -1
                Case "Plus"
                    varOffset = 1
                Case Else
                    Exit Sub
            End Select
            ' If the conversion below fails, the error is skipped and decValue keeps this 0, so
            ' Plus yields 1 and Minus yields -1.
            decValue = 0
            decValue = Convert.ToDecimal(e.Button.Editor.Value)
            decValue += varOffset

            e.Button.Editor.Value = decValue

        End With

    End Sub

    ''' <summary>
    ''' Shows a preview image for the chosen display board from images\forms under the application
    ''' path; boards 1, 16 and 17 share fp1.gif. An unmatched name leaves InForm empty, so the path
    ''' names the folder itself, File.Exists returns false and the old image stays. The old image is
    ''' disposed before it is replaced.
    ''' </summary>
    Private Sub C61_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles C61.SelectedIndexChanged
        On Error Resume Next
        Dim InForm As String
        Dim css As String = Me.C61.Text
        If Len(css) = 0 Then Exit Sub
        Select Case Me.C61.Text
            Case "显题板一", "显题板十六", "显题板十七"
                InForm = "fp1.gif"
            Case "显题板二"
                InForm = "fp2.gif"  '输入填空题和简答题
            Case "显题板三"
                InForm = "fp3.gif"  '单选题
            Case "显题板四"
                InForm = "fp4.gif"  '判断题
            Case "显题板五"
                InForm = "fp5.gif"  '单选的图片题
            Case "显题板六"
                InForm = "fp6.gif"  '判断带图片
            Case "显题板七"
                InForm = "fp7.gif"  '选择和填空题
            Case "显题板八"
                InForm = "fp8.gif"  '选择题带图片
            Case "显题板九"
                InForm = "fp9.gif"  '选择的图片题
            Case "显题板十"
                InForm = "fp10.gif"  '判断带图片
            Case "显题板十一"
                InForm = "fp11.gif"
            Case "显题板十二"
                InForm = "fp12.gif"
            Case "显题板十三"
                InForm = "fp13.gif"
            Case "显题板十四"
                InForm = "fp14.gif"
            Case "显题板十五"
                InForm = "fp15.gif"
        End Select
        InForm = mGen.gstrAppPath & "\images\forms\" & InForm
        If System.IO.File.Exists(InForm) = True Then
            If Me.FP.Image IsNot Nothing Then Me.FP.Image.Dispose()
            Me.FP.Image = Image.FromFile(InForm)
        End If
        Me.cmdSave.Enabled = True
    End Sub

    Private Sub C11_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles C11.SelectedIndexChanged
        Me.cmdSave.Enabled = True
    End Sub

    ''' <summary>
    ''' Picks a default display board for the chosen question type, e.g. true/false gets board 4 and
    ''' single or multiple choice gets board 7.
    ''' </summary>
    Private Sub C12_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles C12.SelectedIndexChanged
        Me.cmdSave.Enabled = True
        Dim tTYPE As String = Me.C12.Text
        Select Case tTYPE
            Case "2-判断题"  '判断题对应的显示格式
                C61.Text = "显题板四"
            Case "3-填空题", "4-问答题", "6-连线题"  '填空和问答题
                C61.Text = "显题板二"
            Case "5-表演题"
                C61.Text = "显题板十六"
            Case "7-猜猜看题"
                C61.Text = "显题板十七"
            Case "0-单选题", "1-多选题"  '单选和多选题
                C61.Text = "显题板七"
        End Select
    End Sub

    ''' <summary>
    ''' Each change checks OP2 again. The file controls are enabled for every media code except "0",
    ''' which is text.
    ''' </summary>
    Private Sub C13_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles C13.SelectedIndexChanged
        On Error Resume Next
        Me.cmdSave.Enabled = True
        Dim tTYPE As String = Me.C13.Text
        If Len(tTYPE) = 0 Then Exit Sub
        tTYPE = Microsoft.VisualBasic.Left(tTYPE, 1)
        OP2.Checked = True  '默认放在自己建立的文件夹中
        If tTYPE = "0" Then  '文本
            Me.OP1.Enabled = False : Me.OP2.Enabled = False : Me.btOpen.Enabled = False
        Else
            Me.OP1.Enabled = True : Me.OP2.Enabled = True : Me.btOpen.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' One handler for all the edit controls; any change re-enables Save.
    ''' </summary>
    Private Sub TChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T11.TextChanged, T12.TextChanged, T13.TextChanged, T14.TextChanged, T15.TextChanged, T16.TextChanged, T21.TextChanged, T31.TextChanged, T32.TextChanged, T33.TextChanged, T34.TextChanged, T35.TextChanged, T36.TextChanged, T41.TextChanged, T51.TextChanged, N61.TextChanged, C61.TextChanged, T61.TextChanged, T62.TextChanged
        Me.cmdSave.Enabled = True
    End Sub

    ''' <summary>
    ''' Serves both T61 and T62; the chosen path is written to whichever editor raised the event,
    ''' through late binding on sender.
    ''' </summary>
    Private Sub T612_EditorButtonClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinEditors.EditorButtonEventArgs) Handles T61.EditorButtonClick, T62.EditorButtonClick
        On Error Resume Next
        Dim dlg As New OpenFileDialog()
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            sender.Text = dlg.FileName
        End If
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' mTableName is assigned through the type name, so it is a shared field and must be set before
    ''' ShowDialog.
    ''' </summary>
    Private Sub btINdata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btINdata.Click
        Dim dialog As New frmMindata
        frmMindata.mTableName = "tzSubject"
        dialog.ShowDialog()
        dialog.Dispose()
    End Sub

    Private Sub btGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btGrid.Click
        Dim dialog As New frmMgrid
        frmMgrid.mTableName = "tzSubject"
        dialog.ShowDialog()
        dialog.Dispose()
    End Sub

    ''' <summary>
    ''' For a new single or multiple choice question, leaving a filled option sets the display
    ''' board: B gives board 3, C gives 5, D gives 7, E gives 9 and F gives 10. Filling A to F in
    ''' order therefore ends on the board for the highest filled option.
    ''' </summary>
    Private Sub T32_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles T32.Leave
        If Len(Me.T32.Text) > 0 And mDataID = 0 AndAlso (Me.C12.Text = "0-单选题" Or Me.C12.Text = "1-多选题") Then
            Me.C61.Text = "显题板三"
        End If
    End Sub
    Private Sub T33_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles T33.Leave
        If Len(Me.T33.Text) > 0 And mDataID = 0 AndAlso (Me.C12.Text = "0-单选题" Or Me.C12.Text = "1-多选题") Then
            Me.C61.Text = "显题板五"
        End If
    End Sub
    Private Sub T34_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles T34.Leave
        If Len(Me.T34.Text) > 0 And mDataID = 0 AndAlso (Me.C12.Text = "0-单选题" Or Me.C12.Text = "1-多选题") Then
            Me.C61.Text = "显题板七"
        End If
    End Sub
    Private Sub T35_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles T35.Leave
        If Len(Me.T35.Text) > 0 And mDataID = 0 AndAlso (Me.C12.Text = "0-单选题" Or Me.C12.Text = "1-多选题") Then
            Me.C61.Text = "显题板九"
        End If
    End Sub
    Private Sub T36_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles T36.Leave
        If Len(Me.T36.Text) > 0 And mDataID = 0 AndAlso (Me.C12.Text = "0-单选题" Or Me.C12.Text = "1-多选题") Then
            Me.C61.Text = "显题板十"
        End If
    End Sub

    ''' <summary>
    ''' Passes the current board through the shared mFormCss; on OK the chosen board name is read
    ''' from the dialog's lblNote.Tag.
    ''' </summary>
    Private Sub btSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSelect.Click
        Dim dialog As New frmFormCss
        frmFormCss.mFormCss = Me.C61.Text
        dialog.ShowDialog()
        If dialog.DialogResult = Windows.Forms.DialogResult.OK Then
            Me.C61.Text = dialog.lblNote.Tag
        End If
        dialog.Dispose()
    End Sub

End Class
