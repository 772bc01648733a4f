Option Strict Off
Option Explicit On
Partial Module mGen
#Region " 打开显示界面 "

    ' Steps done by a running open or close effect, per form, and the full height of a form
    ' that a size effect unfolds or folds (0 for a fade), fixed at the effect's first step.
    Private mOpenSteps As New Dictionary(Of Form, Integer)
    Private mCloseSteps As New Dictionary(Of Form, Integer)
    Private mEffectHeight As New Dictionary(Of Form, Integer)

    ''' <summary>
    ''' 打开界面：reads the tzForm row whose F01 is strKey and shows, modeless, the display form
    ''' its type names: 14 project introduction frmFjxjs, 18 entrance card frmFpxin, 排号抽签
    ''' frmFcc, 评委打分卡片录入 frmFpwpfk, a video page (F03 "3…") frmFtv, any other frmFgen.
    ''' An empty key or one with no row opens nothing.
    ''' </summary>
    Public Sub OpenForm(ByVal strKey As String)
        On Error Resume Next
        Dim rows As List(Of Object())
        Dim strFTY, strF03 As String
        Dim frm As Form

        If Len(strKey & "") = 0 Then Exit Sub
        rows = gReadRowsP("select FTY,F03 from tzForm WHERE F01=?", 2, strKey)
        If rows.Count = 0 Then Exit Sub
        strFTY = rows(0)(0) & ""
        strF03 = rows(0)(1) & ""
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Each form reads its Shared mFormID when it loads, so it is set before New and Show.
        If Strings.Left(strFTY, 2) = "14" Then
            frmFjxjs.mFormID = strKey
            frm = New frmFjxjs
        ElseIf Strings.Left(strFTY, 2) = "18" Then
            frmFpxin.mFormID = strKey
            frm = New frmFpxin
        ElseIf InStr(strFTY, "排号抽签") > 0 Or strKey = "排号抽签" Then
            frmFcc.mFormID = strKey
            frm = New frmFcc
        ElseIf InStr(strFTY, "评委打分卡片") > 0 Or strKey = "评委打分卡片录入" Then
            frmFpwpfk.mFormID = strKey
            Call gSetScoreCard()
            frm = New frmFpwpfk
        ElseIf Strings.Left(strF03, 1) = "3" Then
            frmFtv.mFormID = strKey
            frm = New frmFtv
        Else
            frmFgen.mFormID = strKey
            frm = New frmFgen
        End If
        frm.Show()
    End Sub

    ''' <summary>
    ''' The judges' card (frmFpwpfk) scores the live selection of tzMsystem: SelProject, SelTi
    ''' and SelUser. Where one is empty, the first active judged project (A04 "2…"), its first
    ''' question label and its first drawn contestant (or the first contestant) stand in.
    ''' </summary>
    Private Sub gSetScoreCard()
        On Error Resume Next
        Dim rows As List(Of Object())
        Dim strP As String = "", strT As String = "", strU As String = ""

        rows = gReadRowsP("select SelProject,SelTi,SelUser from tzMsystem", 3)
        If rows.Count > 0 Then
            strP = rows(0)(0) & "" : strT = rows(0)(1) & "" : strU = rows(0)(2) & ""
        End If
        If Len(strP) = 0 Then strP = gFirstValue(gReadRowsP("select A02 from tzProject WHERE A09=0 AND LEFT(A04,1)='2' ORDER BY A03", 1))
        If Len(strP) = 0 Then strP = gFirstValue(gReadRowsP("select A02 from tzProject ORDER BY A03", 1))
        If Len(strT) = 0 Then strT = gFirstValue(gReadRowsP("select F03 from tzSubject WHERE F02=? ORDER BY FID", 1, strP))
        If Len(strU) = 0 Then strU = gFirstValue(gReadRowsP("select F02 from tzMsort WHERE F01=? ORDER BY F03", 1, strP))
        If Len(strU) = 0 Then strU = gFirstValue(gReadRowsP("select FID from tzMuser WHERE LEFT(F03,1)='1' ORDER BY ID", 1))
        frmFpwpfk.mProject = strP
        frmFpwpfk.mTiLabel = strT
        frmFpwpfk.mTiXS = strU
        frmFpwpfk.mTitle = Trim(strP & " " & strT)
        ' Entry mode; the highest and the lowest card are dropped as gDelMaxMinNum says, and the
        ' remaining cards are averaged.
        frmFpwpfk.mViewType = 0
        frmFpwpfk.mPdelMax = IIf(gDelMaxMinNum > 0, 1, 0)
        frmFpwpfk.mPdelMin = IIf(gDelMaxMinNum > 0, 1, 0)
        frmFpwpfk.mPhzType = "1"
    End Sub

    ''' <summary>
    ''' 项目介绍之后：opens the project's screen, tzProject.A11, or else the screen named after the
    ''' project (the one frmMproject generates).
    ''' </summary>
    Public Sub OpenFormJX(ByVal strProject As String)
        On Error Resume Next
        Dim strForm As String
        If Len(strProject & "") = 0 Then Exit Sub
        strForm = gFirstValue(gReadRowsP("select A11 from tzProject WHERE A02=?", 1, strProject))
        If Len(strForm) = 0 Then strForm = strProject
        Call OpenForm(strForm)
    End Sub

    ''' <summary>
    ''' 翻页：the visible sibling screens (FUP = upID, F08 = 0) in F02 order. index is the F02 of
    ''' the current screen. Next after the last gives the first and previous before the first
    ''' gives the last; with no siblings the result is "" and OpenForm opens nothing.
    ''' </summary>
    Public Function GetFirstForm(ByVal upID As String, ByVal index As Integer) As String
        Dim rows As List(Of Object()) = gSiblingForms(upID)
        If rows.Count = 0 Then Return ""
        Return rows(0)(0) & ""
    End Function

    Public Function GetLastForm(ByVal upID As String, ByVal index As Integer) As String
        Dim rows As List(Of Object()) = gSiblingForms(upID)
        If rows.Count = 0 Then Return ""
        Return rows(rows.Count - 1)(0) & ""
    End Function

    Public Function GetNextForm(ByVal upID As String, ByVal index As Integer) As String
        Dim rows As List(Of Object()) = gSiblingForms(upID)
        Dim r As Object()
        For Each r In rows
            If Val(r(1) & "") > index Then Return r(0) & ""
        Next
        Return GetFirstForm(upID, index)
    End Function

    Public Function GetPreForm(ByVal upID As String, ByVal index As Integer) As String
        Dim rows As List(Of Object()) = gSiblingForms(upID)
        Dim i As Integer
        For i = rows.Count - 1 To 0 Step -1
            If Val(rows(i)(1) & "") < index Then Return rows(i)(0) & ""
        Next
        Return GetLastForm(upID, index)
    End Function

    Private Function gSiblingForms(ByVal upID As String) As List(Of Object())
        Return gReadRowsP("select F01,F02 from tzForm WHERE FUP=? AND F08=0 ORDER BY F02,ID", 2, upID & "")
    End Function

    ''' <summary>
    ''' 打开/关闭效果 (F09/F10, 0 none): an even effect unfolds or folds the form's height, any
    ''' other fades it; a maximized form always fades. gFormChangeSpeed (10-100) sets the speed:
    ''' 20 takes 10 timer ticks. OpenFormStart and OpenFormEnd return 1 while still stepping.
    ''' </summary>
    Public Sub OpenFormInt(ByVal frm As Form, ByVal intEffect As Integer)
        On Error Resume Next
        If intEffect = 0 Then Exit Sub
        mOpenSteps(frm) = 0
        Call gEffectApply(frm, intEffect, 0)
    End Sub

    Public Function OpenFormStart(ByVal frm As Form, ByVal intEffect As Integer) As Integer
        Return gEffectStep(frm, intEffect, mOpenSteps, True)
    End Function

    Public Function OpenFormEnd(ByVal frm As Form, ByVal intEffect As Integer) As Integer
        Return gEffectStep(frm, intEffect, mCloseSteps, False)
    End Function

    ''' <summary>
    ''' The closing form is not passed here; OpenFormEnd starts from its current state. This only
    ''' drops the effect state of forms closed in the middle of an effect.
    ''' </summary>
    Public Sub CloseFormInt(ByVal intEffect As Integer)
        On Error Resume Next
        Dim frm As Form
        For Each frm In New List(Of Form)(mEffectHeight.Keys)
            If frm.IsDisposed Then mEffectHeight.Remove(frm) : mOpenSteps.Remove(frm) : mCloseSteps.Remove(frm)
        Next
    End Sub

    Private Function gEffectStep(ByVal frm As Form, ByVal intEffect As Integer, ByVal steps As Dictionary(Of Form, Integer), ByVal isOpen As Boolean) As Integer
        On Error Resume Next
        Dim intAll, intDone As Integer
        gEffectStep = 0
        If intEffect = 0 Then Exit Function
        intAll = 200 \ Math.Max(10, Math.Min(100, gFormChangeSpeed))
        steps.TryGetValue(frm, intDone)
        intDone = intDone + 1
        If isOpen Then
            Call gEffectApply(frm, intEffect, Math.Min(1.0, intDone / intAll))
        Else
            Call gEffectApply(frm, intEffect, Math.Max(0.0, 1 - intDone / intAll))
        End If
        If intDone < intAll Then
            steps(frm) = intDone
            gEffectStep = 1
        Else
            steps.Remove(frm)
            If isOpen Then mEffectHeight.Remove(frm)
        End If
    End Function

    ' Shows the fraction dblPart (0 to 1) of the form: its height for a size effect, else its
    ' opacity. The kind is chosen once, as Mono gives a maximized form Normal on some steps.
    Private Sub gEffectApply(ByVal frm As Form, ByVal intEffect As Integer, ByVal dblPart As Double)
        On Error Resume Next
        If Not mEffectHeight.ContainsKey(frm) Then mEffectHeight(frm) = IIf(intEffect Mod 2 = 0 And frm.WindowState = FormWindowState.Normal, frm.Height, 0)
        If mEffectHeight(frm) > 0 Then
            frm.Height = Math.Max(1, CInt(mEffectHeight(frm) * dblPart))
        Else
            frm.Opacity = dblPart
        End If
        frm.Refresh()
    End Sub

    ' Runs a query whose ? marks take objValues in order and returns the first intCols columns
    ' of each row; with intCols 0 it runs an UPDATE and returns none.
    Private Function gReadRowsP(ByVal strSQL As String, ByVal intCols As Integer, ByVal ParamArray objValues() As Object) As List(Of Object())
        Dim rows As New List(Of Object())
        Dim cn As New OleDb.OleDbConnection(gstrConnSQL)
        Dim cm As New OleDb.OleDbCommand(strSQL, cn)
        Dim rd As OleDb.OleDbDataReader
        Dim r As Object()
        Dim i As Integer
        For i = 0 To objValues.Length - 1
            cm.Parameters.Add(New OleDb.OleDbParameter("@p" & i, objValues(i)))
        Next
        Try
            cn.Open()
            If intCols = 0 Then cm.ExecuteNonQuery() : Exit Try
            rd = cm.ExecuteReader()
            Do While rd.Read
                ReDim r(intCols - 1)
                For i = 0 To intCols - 1
                    r(i) = rd(i)
                Next
                rows.Add(r)
            Loop
            rd.Close()
        Catch
        Finally
            cn.Close()
        End Try
        Return rows
    End Function

    Private Function gFirstValue(ByVal rows As List(Of Object())) As String
        If rows.Count = 0 Then Return ""
        Return rows(0)(0) & ""
    End Function
#End Region

#Region " 颜色 "
    ''' <summary>
    ''' A stored colour is "A,R,G,B" (frmFormdev writes Color.A &amp; "," &amp; .R ...); "R,G,B"
    ''' counts as opaque. Any other form goes through Hex2 first. A missing or bad part is 0.
    ''' </summary>
    Public Function gColorA(ByVal s As String) As Integer
        Return gColorPart(s, 0)
    End Function

    Public Function gColorR(ByVal s As String) As Integer
        Return gColorPart(s, 1)
    End Function

    Public Function gColorG(ByVal s As String) As Integer
        Return gColorPart(s, 2)
    End Function

    Public Function gColorB(ByVal s As String) As Integer
        Return gColorPart(s, 3)
    End Function

    Private Function gColorPart(ByVal s As String, ByVal i As Integer) As Integer
        Dim aPart() As String
        s = Trim(s & "")
        If Len(s) > 0 And InStr(s, ",") = 0 Then s = Hex2(s)
        aPart = Split(s, ",")
        If UBound(aPart) = 2 Then
            If i = 0 Then Return 255
            i = i - 1
        End If
        If i > UBound(aPart) Then Return 0
        Return CInt(Math.Max(0, Math.Min(255, Val(aPart(i)))))
    End Function

    ''' <summary>
    ''' Gives a colour in the "A,R,G,B" form: "A,R,G,B" and "R,G,B" as they are, hexadecimal
    ''' "AARRGGBB" or "RRGGBB" (with or without # or &amp;H, as Color.Name writes it) and colour
    ''' names such as "Red". Anything else gives "".
    ''' </summary>
    Public Function Hex2(ByVal s As String) As String
        Dim c As Color
        Dim lngV As Long
        s = Trim(s & "")
        If Len(s) = 0 Then Return ""
        If InStr(s, ",") > 0 Then Return gColorA(s) & "," & gColorR(s) & "," & gColorG(s) & "," & gColorB(s)
        s = Replace(Replace(s, "#", ""), "&H", "", 1, -1, CompareMethod.Text)
        If (Len(s) = 6 Or Len(s) = 8) And gIsHex(s) Then
            lngV = Convert.ToInt64(s, 16)
            If Len(s) = 6 Then lngV = lngV Or &HFF000000L
            Return ((lngV >> 24) And 255) & "," & ((lngV >> 16) And 255) & "," & ((lngV >> 8) And 255) & "," & (lngV And 255)
        End If
        c = Color.FromName(s)
        If Not c.IsKnownColor Then Return ""
        Return c.A & "," & c.R & "," & c.G & "," & c.B
    End Function

    Private Function gIsHex(ByVal s As String) As Boolean
        Dim ch As Char
        For Each ch In s
            If InStr("0123456789ABCDEFabcdef", ch) = 0 Then Return False
        Next
        Return True
    End Function
#End Region
End Module
