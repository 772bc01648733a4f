' Stand-in for FlexCell.Grid, the FlexCell .NET grid control (commercial; no registry serves it): an owner-drawn
' WinForms grid. Row 0 holds the captions and column 0 the row header; cells are text, combo box, button or check
' box cells with number masks and locks. The user edits them and moves between rows, which raises the grid's
' events. Exports go to .xls (through NPOI), HTML and XML; printing goes through a PrintDocument.

Namespace FlexCell

    Public Class Grid
        Inherits Control

        Public Enum CellTypeEnum
            TextBox = 0
            None = 0
            ComboBox = 1
            CheckBox = 2
            ''' <summary>
            ''' Calendar cells get no date picker in this stub: they are drawn and edited as plain
            ''' text cells, and nothing here reads DateFormat, unlike FlexCell, whose Calendar cells
            ''' drop down a calendar and show their dates in the DateFormat set.
            ''' </summary>
            Calendar = 3
            Button = 4
        End Enum

        Public Enum MaskEnum
            None = 0
            [Integer] = 5
            GeneralNumber = 6
        End Enum

        ' Horizontal part (1 left, 2 centre, 3 right) times 4, plus vertical part (1 top, 2 centre, 3 bottom).
        Public Enum AlignmentEnum
            GeneralGeneral = 0
            LeftCenter = 6
            CenterCenter = 10
            RightCenter = 14
        End Enum

        Public Enum BorderStyleEnum
            None = 0
            FixedSingle = 1
            Fixed3D = 2
            Light3D = 3
        End Enum

        Public Enum DateFormatEnum
            YearMonthDay = 0
        End Enum

        Public Class GridEventArgs
            Inherits EventArgs
            Public Row, Col As Integer
        End Class
        Public Class EditRowEventArgs : Inherits GridEventArgs : End Class
        Public Class CellChangeEventArgs : Inherits GridEventArgs : End Class
        Public Class CellChangingEventArgs : Inherits GridEventArgs : End Class
        Public Class ButtonClickEventArgs : Inherits GridEventArgs : End Class
        Public Class ComboDropDownEventArgs : Inherits GridEventArgs : End Class
        Public Class EnterRowEventArgs : Inherits GridEventArgs : End Class

        Public Event EditRow(Sender As Object, e As EditRowEventArgs)
        Public Event CellChange(Sender As Object, e As CellChangeEventArgs)
        Public Event CellChanging(Sender As Object, e As CellChangingEventArgs)
        Public Event ButtonClick(Sender As Object, e As ButtonClickEventArgs)
        Public Event ComboDropDown(Sender As Object, e As ComboDropDownEventArgs)
        Public Event EnterRow(Sender As Object, e As EnterRowEventArgs)

        Public DisplayFocusRect As Boolean = True, ReadonlyFocusRect As Integer, AllowUserSort As Boolean
        Public DisplayRowNumber, ExtendLastCol As Boolean, SelectionMode As Integer, NullText As String = ""
        Public BorderStyle As BorderStyleEnum = BorderStyleEnum.Fixed3D, DateFormat As DateFormatEnum
        Public BorderColor As Color = Color.Silver, CellBorderColorFixed As Color = SystemColors.ControlDark
        Public CheckedImage, UncheckedImage As Bitmap
        Public ReadOnly Images As New GridImages, PageSetup As New PageSetup

        Private ReadOnly mRowList As New List(Of Row), mColList As New List(Of Column)
        Friend ReadOnly Merges As New List(Of Rectangle)
        Private mAutoRedraw As Boolean = True, mScrollBars As Integer = 3, mBkg As Color = SystemColors.AppWorkspace
        Private mActRow, mActCol, mAncRow, mAncCol As Integer
        Private mTopRow As Integer = 1, mLeftCol As Integer = 1, mSortCol As Integer = -1, mSortAsc, mDrag As Boolean
        Private mEditing As Boolean, mPicked As String, mDefaultFont As Font, mPrintRow As Integer
        Private WithEvents VBar As New VScrollBar, HBar As New HScrollBar
        Private WithEvents Editor As New TextBox, Combo As New System.Windows.Forms.ComboBox
        Private WithEvents Doc As New PrintDocument

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            BackColor = SystemColors.Window
            VBar.Dock = DockStyle.Right : HBar.Dock = DockStyle.Bottom
            VBar.Visible = False : HBar.Visible = False : Editor.Visible = False : Combo.Visible = False
            Editor.BorderStyle = System.Windows.Forms.BorderStyle.None
            Controls.AddRange(New Control() {VBar, HBar, Editor, Combo})
            mAutoRedraw = False : Rows = 1 : Cols = 5 : mAutoRedraw = True
            mColList(0).Width = 30
        End Sub

#Region "Properties and accessors"
        Public Property Rows As Integer
            Get
                Return mRowList.Count
            End Get
            Set(value As Integer)
                EndEdit(False)
                value = Math.Max(1, value)
                Do While mRowList.Count < value : mRowList.Add(New Row(Me, mColList.Count)) : Loop
                If mRowList.Count > value Then mRowList.RemoveRange(value, mRowList.Count - value)
                Merges.RemoveAll(Function(m) m.Bottom > value)
                ClampActive() : Relayout()
            End Set
        End Property

        Public Property Cols As Integer
            Get
                Return mColList.Count
            End Get
            Set(value As Integer)
                EndEdit(False)
                value = Math.Max(1, value)
                Do While mColList.Count < value
                    mColList.Add(New Column(Me))
                    For Each rw As Row In mRowList : rw.Cells.Add(New Cell(rw)) : Next
                Loop
                If mColList.Count > value Then
                    mColList.RemoveRange(value, mColList.Count - value)
                    For Each rw As Row In mRowList : rw.Cells.RemoveRange(value, rw.Cells.Count - value) : Next
                End If
                Merges.RemoveAll(Function(m) m.Right > value)
                ClampActive() : Relayout()
            End Set
        End Property

        Public Property AutoRedraw As Boolean
            Get
                Return mAutoRedraw
            End Get
            Set(value As Boolean)
                mAutoRedraw = value : Relayout()
            End Set
        End Property

        ' 0 none, 1 horizontal, 2 vertical, 3 both (each shown only when needed).
        Public Property ScrollBars As Integer
            Get
                Return mScrollBars
            End Get
            Set(value As Integer)
                mScrollBars = value : Relayout()
            End Set
        End Property

        Public Property BackColorBkg As Color
            Get
                Return mBkg
            End Get
            Set(value As Color)
                mBkg = value : Redraw()
            End Set
        End Property

        ' Hides the shared Control.DefaultFont: the font the cells are drawn in.
        Public Shadows Property DefaultFont As Font
            Get
                Return If(mDefaultFont, Font)
            End Get
            Set(value As Font)
                mDefaultFont = value : Relayout()
            End Set
        End Property

        Friend ReadOnly Property CellFont As Font
            Get
                Return DefaultFont
            End Get
        End Property

        Public Function Cell(row As Integer, col As Integer) As Cell
            Return mRowList(row).Cells(col)
        End Function

        Public Function Column(col As Integer) As Column
            Return mColList(col)
        End Function

        Public Function Row(index As Integer) As Row
            Return mRowList(index)
        End Function

        Public Function Range(row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer) As Range
            Return New Range(Me, row1, col1, row2, col2)
        End Function

        Public Function ComboBox(col As Integer) As ComboBox
            If mColList(col).Combo Is Nothing Then mColList(col).Combo = New ComboBox
            Return mColList(col).Combo
        End Function

        Public ReadOnly Property Selection As Selection
            Get
                Return New Selection(Me)
            End Get
        End Property

        Public ReadOnly Property ActiveCell As Cell
            Get
                Return Cell(mActRow, mActCol)
            End Get
        End Property

        Friend ReadOnly Property SelRows As Tuple(Of Integer, Integer)
            Get
                Return Tuple.Create(Math.Min(mAncRow, mActRow), Math.Max(mAncRow, mActRow))
            End Get
        End Property

        Friend Function RowIndex(rw As Row) As Integer
            Return mRowList.IndexOf(rw)
        End Function

        ' CellChanging is raised whenever a cell's text changes, by the user or by code; the handler reads the new text.
        Friend Sub TextChangedAt(cl As Cell)
            If CellChangingEvent Is Nothing Then Return
            Dim r As Integer = cl.Row
            If r >= 0 Then RaiseEvent CellChanging(Me, New CellChangingEventArgs With {.Row = r, .Col = cl.Col})
        End Sub
#End Region

#Region "Rows"
        Public Sub AddItem(item As String, redraw As Boolean)
            EndEdit(True)
            Dim rw As New Row(Me, Cols)
            mRowList.Add(rw)
            If Len(item) > 0 Then
                Dim parts() As String = item.Split(ControlChars.Tab)
                For i As Integer = 0 To Math.Min(parts.Length, Cols - 1) - 1 : rw.Cells(i + 1).Text = parts(i) : Next
            End If
            Relayout()
            If redraw Then MoveTo(Rows - 1, NextCol(0, 1), False)
        End Sub

        Public Sub RemoveItem(row As Integer)
            If row < 1 OrElse row >= Rows Then Return
            EndEdit(False)
            mRowList.RemoveAt(row)
            ClampActive() : Relayout()
        End Sub

        Friend Sub SelectRow(row As Integer)
            mActRow = row : mAncRow = row : ClampActive() : Redraw()
        End Sub

        Private Sub ClampActive()
            mActRow = Math.Min(mActRow, Rows - 1) : mAncRow = Math.Min(mAncRow, Rows - 1)
            mActCol = Math.Min(mActCol, Cols - 1) : mAncCol = Math.Min(mAncCol, Cols - 1)
        End Sub

        Private Sub SortBy(col As Integer)
            mSortAsc = Not (mSortCol = col AndAlso mSortAsc) : mSortCol = col
            Dim body As List(Of Row) = mRowList.GetRange(1, Rows - 1)
            body.Sort(Function(a, b)
                          Dim x, y As Double, s1 As String = a.Cells(col).Text, s2 As String = b.Cells(col).Text
                          Dim k As Integer = If(Double.TryParse(s1, x) AndAlso Double.TryParse(s2, y), x.CompareTo(y), String.Compare(s1, s2))
                          Return If(mSortAsc, k, -k)
                      End Function)
            mRowList.RemoveRange(1, Rows - 1) : mRowList.AddRange(body)
            Redraw()
        End Sub
#End Region

#Region "Layout"
        Friend Sub Redraw()
            If mAutoRedraw Then Invalidate()
        End Sub

        Friend Sub Relayout()
            If Not mAutoRedraw Then Return
            UpdateBars() : Invalidate()
        End Sub

        Private Function RowHeight(r As Integer) As Integer
            Return If(mRowList(r).Visible, CellFont.Height + 6, 0)
        End Function

        Private ReadOnly Property DataArea As Rectangle
            Get
                Return New Rectangle(0, 0, ClientSize.Width - If(VBar.Visible, VBar.Width, 0), ClientSize.Height - If(HBar.Visible, HBar.Height, 0))
            End Get
        End Property

        Private Function ColX(c As Integer) As Integer
            If c = 0 Then Return 0
            If c < mLeftCol Then Return -1
            Dim x As Integer = mColList(0).Width
            For i As Integer = mLeftCol To c - 1 : x += mColList(i).Width : Next
            Return x
        End Function

        Private Function RowY(r As Integer) As Integer
            If r = 0 Then Return 0
            If r < mTopRow Then Return -1
            Dim y As Integer = RowHeight(0)
            For i As Integer = mTopRow To r - 1 : y += RowHeight(i) : Next
            Return y
        End Function

        Private Function CellRect(r As Integer, c As Integer) As Rectangle
            Dim x As Integer = ColX(c), y As Integer = RowY(r)
            If x < 0 OrElse y < 0 Then Return Rectangle.Empty
            Dim w As Integer = mColList(c).Width
            If ExtendLastCol AndAlso c = NextCol(Cols, -1) Then w = Math.Max(w, DataArea.Width - x)
            Return New Rectangle(x, y, w, RowHeight(r))
        End Function

        Private Function MergeOf(r As Integer, c As Integer) As Rectangle
            For Each m As Rectangle In Merges
                If m.Contains(c, r) Then Return m
            Next
            Return Rectangle.Empty
        End Function

        ' The cell's rectangle, or the whole merged area for the first cell of a merge.
        Private Function DrawRect(r As Integer, c As Integer) As Rectangle
            Dim m As Rectangle = MergeOf(r, c), u As Rectangle = CellRect(r, c)
            If m.IsEmpty Then Return u
            For rr As Integer = m.Top To m.Bottom - 1
                For cc As Integer = m.Left To m.Right - 1
                    Dim k As Rectangle = CellRect(rr, cc)
                    If k.Width > 0 AndAlso k.Height > 0 Then u = If(u.Width > 0 AndAlso u.Height > 0, Rectangle.Union(u, k), k)
                Next
            Next
            Return u
        End Function

        Private Iterator Function ShownRows() As IEnumerable(Of Integer)
            Yield 0
            Dim y As Integer = RowHeight(0)
            For r As Integer = mTopRow To Rows - 1
                If y >= DataArea.Height Then Exit For
                Yield r : y += RowHeight(r)
            Next
        End Function

        Private Iterator Function ShownCols() As IEnumerable(Of Integer)
            Yield 0
            Dim x As Integer = mColList(0).Width
            For c As Integer = mLeftCol To Cols - 1
                If x >= DataArea.Width Then Exit For
                Yield c : x += mColList(c).Width
            Next
        End Function

        Private Function NextRow(r As Integer, d As Integer) As Integer
            Dim i As Integer = r + d
            Do While i >= 1 AndAlso i < Rows
                If mRowList(i).Visible Then Return i
                i += d
            Loop
            Return r
        End Function

        Private Function NextCol(c As Integer, d As Integer) As Integer
            Dim i As Integer = c + d
            Do While i >= 1 AndAlso i < Cols
                If mColList(i).Visible Then Return i
                i += d
            Loop
            Return If(c >= Cols, 0, c)
        End Function

        Private Sub UpdateBars()
            Dim fixH As Integer = RowHeight(0), fixW As Integer = mColList(0).Width, allH As Integer = fixH, allW As Integer = fixW
            For r As Integer = 1 To Rows - 1 : allH += RowHeight(r) : Next
            For c As Integer = 1 To Cols - 1 : allW += mColList(c).Width : Next
            Dim needV As Boolean = (mScrollBars And 2) <> 0 AndAlso allH > ClientSize.Height
            Dim needH As Boolean = (mScrollBars And 1) <> 0 AndAlso allW > ClientSize.Width - If(needV, VBar.Width, 0)
            needV = (mScrollBars And 2) <> 0 AndAlso allH > ClientSize.Height - If(needH, HBar.Height, 0)
            VBar.Visible = needV : HBar.Visible = needH
            Dim area As Rectangle = DataArea
            ' The first row and column that let the rest fit are the furthest the bars scroll to.
            Dim lastTop As Integer = Rows - 1, h As Integer = fixH
            Do While lastTop >= 1 AndAlso h + RowHeight(lastTop) <= area.Height
                h += RowHeight(lastTop) : lastTop -= 1
            Loop
            lastTop = Math.Max(1, Math.Min(Rows - 1, lastTop + 1))
            Dim lastLeft As Integer = Cols - 1, w As Integer = fixW
            Do While lastLeft >= 1 AndAlso w + mColList(lastLeft).Width <= area.Width
                w += mColList(lastLeft).Width : lastLeft -= 1
            Loop
            lastLeft = Math.Max(1, Math.Min(Cols - 1, lastLeft + 1))
            mTopRow = If(needV, Math.Max(1, Math.Min(mTopRow, lastTop)), 1)
            mLeftCol = If(needH, Math.Max(1, Math.Min(mLeftCol, lastLeft)), 1)
            Dim page As Integer = Math.Max(1, (area.Height - fixH) \ Math.Max(1, CellFont.Height + 6))
            VBar.Minimum = 0 : VBar.LargeChange = page : VBar.Maximum = lastTop - 1 + page - 1 : VBar.Value = mTopRow - 1
            HBar.Minimum = 0 : HBar.LargeChange = 1 : HBar.Maximum = lastLeft - 1 : HBar.Value = mLeftCol - 1
        End Sub

        Private Sub EnsureVisible(r As Integer, c As Integer)
            If r >= 1 Then
                If r < mTopRow Then mTopRow = r
                Do While mTopRow < r AndAlso RowY(r) + RowHeight(r) > DataArea.Height : mTopRow += 1 : Loop
            End If
            If c >= 1 Then
                If c < mLeftCol Then mLeftCol = c
                Do While mLeftCol < c AndAlso ColX(c) + mColList(c).Width > DataArea.Width : mLeftCol += 1 : Loop
            End If
            Relayout()
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            Relayout()
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            Relayout()
        End Sub

        Private Sub VBar_Scroll(sender As Object, e As ScrollEventArgs) Handles VBar.Scroll
            EndEdit(True) : mTopRow = 1 + e.NewValue : Invalidate()
        End Sub

        Private Sub HBar_Scroll(sender As Object, e As ScrollEventArgs) Handles HBar.Scroll
            EndEdit(True) : mLeftCol = 1 + e.NewValue : Invalidate()
        End Sub
#End Region

#Region "Drawing"
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g As Graphics = e.Graphics, area As Rectangle = DataArea
            g.Clear(mBkg)
            g.SetClip(area)
            For Each r As Integer In ShownRows()
                For Each c As Integer In ShownCols()
                    Dim m As Rectangle = MergeOf(r, c)
                    If m.IsEmpty OrElse (m.X = c AndAlso m.Y = r) Then DrawCell(g, r, c, DrawRect(r, c))
                Next
            Next
            g.ResetClip()
            If BorderStyle <> BorderStyleEnum.None Then ControlPaint.DrawBorder(g, area, SystemColors.ControlDark, ButtonBorderStyle.Solid)
        End Sub

        Private Shared Function ButtonRect(rc As Rectangle) As Rectangle
            Return New Rectangle(rc.Right - 18, rc.Top + 1, 17, rc.Height - 3)
        End Function

        Private Shared Function IsChecked(t As String) As Boolean
            Return t = "1" OrElse t = "-1" OrElse String.Equals(t, "True", StringComparison.OrdinalIgnoreCase)
        End Function

        Private Function IsSelected(r As Integer, c As Integer) As Boolean
            Return r >= Math.Min(mAncRow, mActRow) AndAlso r <= Math.Max(mAncRow, mActRow) AndAlso
                (SelectionMode = 1 OrElse (c >= Math.Min(mAncCol, mActCol) AndAlso c <= Math.Max(mAncCol, mActCol)))
        End Function

        Private Sub DrawCell(g As Graphics, r As Integer, c As Integer, rc As Rectangle)
            If rc.Width <= 0 OrElse rc.Height <= 0 Then Return
            Dim cl As Cell = Cell(r, c), fixedCell As Boolean = (r = 0 OrElse c = 0), active As Boolean = (r = mActRow AndAlso c = mActCol)
            Dim back As Color = If(fixedCell, SystemColors.Control, If(cl.BackColor.IsEmpty, BackColor, cl.BackColor))
            Using b As New SolidBrush(back) : g.FillRectangle(b, rc) : End Using
            If Not fixedCell AndAlso Not active AndAlso IsSelected(r, c) Then
                Using b As New SolidBrush(Color.FromArgb(70, SystemColors.Highlight)) : g.FillRectangle(b, rc) : End Using
            End If
            Using p As New Pen(If(fixedCell, CellBorderColorFixed, BorderColor))
                g.DrawLine(p, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom - 1)
                g.DrawLine(p, rc.Left, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1)
            End Using
            Dim txt As String = If(c = 0 AndAlso r > 0 AndAlso DisplayRowNumber, r.ToString(), cl.Text)
            Dim inner As New Rectangle(rc.X + 2, rc.Y, rc.Width - 4, rc.Height - 1)
            Dim img As Image = Nothing
            If cl.ImageKey IsNot Nothing AndAlso Images.Items.TryGetValue(cl.ImageKey, img) AndAlso img IsNot Nothing Then
                Dim s As Integer = Math.Min(img.Height, rc.Height - 2)
                g.DrawImage(img, inner.X, rc.Y + (rc.Height - s) \ 2, s * img.Width \ Math.Max(1, img.Height), s)
                inner.X += s + 2 : inner.Width -= s + 2
            End If
            Dim kind As CellTypeEnum = If(fixedCell, CellTypeEnum.TextBox, cl.CellType)
            If kind = CellTypeEnum.CheckBox Then
                Dim s As Integer = Math.Min(13, rc.Height - 4)
                ControlPaint.DrawCheckBox(g, New Rectangle(rc.X + (rc.Width - s) \ 2, rc.Y + (rc.Height - s) \ 2, s, s),
                                          If(IsChecked(txt), ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
                txt = ""
            ElseIf kind = CellTypeEnum.Button AndAlso Not cl.Locked Then
                Dim br As Rectangle = ButtonRect(rc)
                ControlPaint.DrawButton(g, br, ButtonState.Normal)
                TextRenderer.DrawText(g, "...", Font, br, SystemColors.ControlText)
                inner.Width -= br.Width
            ElseIf kind = CellTypeEnum.ComboBox AndAlso active AndAlso Not cl.Locked Then
                Dim br As Rectangle = ButtonRect(rc)
                ControlPaint.DrawComboButton(g, br, ButtonState.Normal)
                inner.Width -= br.Width
            End If
            If txt <> "" Then
                Dim a As Integer = If(fixedCell, cl.OwnAlignment, CInt(cl.Alignment)), h As Integer = a \ 4, v As Integer = a Mod 4
                If a = 0 Then h = If(fixedCell, 2, If(cl.Mask <> MaskEnum.None, 3, 1)) : v = 2
                Dim f As Font = If(cl.FontBold, New Font(CellFont, FontStyle.Bold), CellFont)
                Using sf As New StringFormat, tb As New SolidBrush(ForeColor)
                    sf.Alignment = If(h = 2, StringAlignment.Center, If(h = 3, StringAlignment.Far, StringAlignment.Near))
                    sf.LineAlignment = If(v = 1, StringAlignment.Near, If(v = 3, StringAlignment.Far, StringAlignment.Center))
                    sf.Trimming = StringTrimming.EllipsisCharacter
                    If Not cl.WrapText Then sf.FormatFlags = StringFormatFlags.NoWrap
                    g.DrawString(txt, f, tb, inner, sf)
                End Using
                If cl.FontBold Then f.Dispose()
            End If
            If active AndAlso Not fixedCell Then
                Using p As New Pen(SystemColors.Highlight, 2) : g.DrawRectangle(p, rc.X + 1, rc.Y + 1, rc.Width - 3, rc.Height - 3) : End Using
                If DisplayFocusRect AndAlso Focused Then ControlPaint.DrawFocusRectangle(g, Rectangle.Inflate(rc, -3, -3))
            End If
        End Sub
#End Region

#Region "Mouse and keys"
        Private Function HitTest(p As Point, ByRef r As Integer, ByRef c As Integer) As Boolean
            r = -1 : c = -1
            If Not DataArea.Contains(p) Then Return False
            For Each rr As Integer In ShownRows()
                Dim y As Integer = RowY(rr)
                If p.Y >= y AndAlso p.Y < y + RowHeight(rr) Then r = rr
            Next
            For Each cc As Integer In ShownCols()
                Dim k As Rectangle = CellRect(0, cc)
                If p.X >= k.X AndAlso p.X < k.Right Then c = cc
            Next
            If r < 0 OrElse c < 0 Then Return False
            Dim m As Rectangle = MergeOf(r, c)
            If Not m.IsEmpty Then r = m.Y : c = m.X
            Return True
        End Function

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus()
            Dim r, c As Integer
            If e.Button <> MouseButtons.Left OrElse Not HitTest(e.Location, r, c) Then Return
            If r = 0 Then
                If c > 0 AndAlso AllowUserSort AndAlso Rows > 2 Then EndEdit(True) : SortBy(c)
                Return
            End If
            If c = 0 Then c = NextCol(0, 1)
            If c < 1 Then Return
            Dim wasActive As Boolean = (r = mActRow AndAlso c = mActCol), shift As Boolean = (ModifierKeys And Keys.Shift) = Keys.Shift
            MoveTo(r, c, shift)
            mDrag = True
            Dim cl As Cell = Cell(r, c)
            If shift OrElse cl.Locked Then Return
            Dim onButton As Boolean = ButtonRect(CellRect(r, c)).Contains(e.Location)
            Select Case cl.CellType
                Case CellTypeEnum.CheckBox
                    SetByUser(r, c, If(IsChecked(cl.Text), "0", "1"))
                Case CellTypeEnum.Button
                    If onButton Then
                        BeginInvoke(New MethodInvoker(Sub() RaiseEvent ButtonClick(Me, New ButtonClickEventArgs With {.Row = r, .Col = c})))
                    ElseIf wasActive Then
                        BeginEdit(Nothing)
                    End If
                Case CellTypeEnum.ComboBox
                    If wasActive OrElse onButton Then BeginInvoke(New MethodInvoker(Sub() BeginEdit(Nothing)))
                Case Else
                    If wasActive Then BeginEdit(Nothing)
            End Select
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim r, c As Integer
            If mDrag AndAlso e.Button = MouseButtons.Left AndAlso HitTest(e.Location, r, c) AndAlso r > 0 AndAlso c > 0 Then MoveTo(r, c, True)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            mDrag = False
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnDoubleClick(e As EventArgs)
            MyBase.OnDoubleClick(e)
            BeginEdit(Nothing)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            If Not VBar.Visible Then Return
            EndEdit(True)
            mTopRow = Math.Max(1, mTopRow - 3 * Math.Sign(e.Delta))
            Relayout()
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e) : Invalidate()
        End Sub

        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e) : Invalidate()
        End Sub

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.PageUp, Keys.PageDown, Keys.Home, Keys.End, Keys.Enter
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Function IsInputChar(charCode As Char) As Boolean
            Return True
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If Rows < 2 OrElse e.Handled Then Return
            Dim r As Integer = Math.Max(mActRow, 0), c As Integer = If(mActCol < 1, NextCol(0, 1), mActCol)
            Dim page As Integer = Math.Max(1, VBar.LargeChange)
            Select Case e.KeyCode
                Case Keys.Up : r = NextRow(r, -1)
                Case Keys.Down, Keys.Enter : r = If(r < 1, NextRow(0, 1), NextRow(r, 1))
                Case Keys.Left : c = NextCol(c, -1)
                Case Keys.Right : c = NextCol(c, 1)
                Case Keys.PageUp : For i As Integer = 1 To page : r = NextRow(r, -1) : Next
                Case Keys.PageDown : For i As Integer = 1 To page : r = NextRow(r, 1) : Next
                Case Keys.Home : c = NextCol(0, 1)
                Case Keys.End : c = NextCol(Cols, -1)
                Case Keys.F2 : BeginEdit(Nothing) : e.Handled = True : Return
                Case Keys.Delete
                    If mActRow >= 1 AndAlso Not ActiveCell.Locked AndAlso ActiveCell.CellType <> CellTypeEnum.CheckBox Then SetByUser(mActRow, mActCol, "")
                    e.Handled = True : Return
                Case Keys.Space
                    If mActRow >= 1 AndAlso Not ActiveCell.Locked AndAlso ActiveCell.CellType = CellTypeEnum.CheckBox Then
                        SetByUser(mActRow, mActCol, If(IsChecked(ActiveCell.Text), "0", "1"))
                    End If
                    Return
                Case Else : Return
            End Select
            e.Handled = True
            MoveTo(Math.Max(r, 1), c, e.Shift AndAlso e.KeyCode <> Keys.Enter)
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse Char.IsControl(e.KeyChar) OrElse mActRow < 1 OrElse mActCol < 1 Then Return
            If ActiveCell.CellType = CellTypeEnum.CheckBox Then Return
            e.Handled = True
            If MaskAllows(ActiveCell.Mask, e.KeyChar) Then BeginEdit(e.KeyChar.ToString())
        End Sub

        Private Shared Function MaskAllows(mask As MaskEnum, ch As Char) As Boolean
            If mask = MaskEnum.Integer Then Return Char.IsDigit(ch) OrElse ch = "-"c
            If mask = MaskEnum.GeneralNumber Then Return Char.IsDigit(ch) OrElse ch = "-"c OrElse ch = "."c
            Return True
        End Function

        ' Moves the active cell, raising EnterRow for a new row.
        Private Sub MoveTo(r As Integer, c As Integer, extend As Boolean)
            EndEdit(True)
            If r < 1 OrElse c < 1 OrElse r >= Rows OrElse c >= Cols Then Return
            Dim oldR As Integer = mActRow
            mActRow = r : mActCol = c
            If Not extend OrElse SelectionMode = 3 Then mAncRow = r : mAncCol = c
            If r <> oldR Then RaiseEvent EnterRow(Me, New EnterRowEventArgs With {.Row = r})
            EnsureVisible(r, c)
            Invalidate()
        End Sub
#End Region

#Region "Editing"
        Private Sub BeginEdit(start As String)
            Dim r As Integer = mActRow, c As Integer = mActCol
            If mEditing OrElse r < 1 OrElse c < 1 OrElse r >= Rows OrElse c >= Cols Then Return
            Dim cl As Cell = Cell(r, c)
            If cl.Locked OrElse cl.CellType = CellTypeEnum.CheckBox Then Return
            EnsureVisible(r, c)
            Dim rc As Rectangle = CellRect(r, c)
            If rc.Width <= 0 OrElse rc.Height <= 0 Then Return
            mEditing = True : mPicked = Nothing
            If cl.CellType = CellTypeEnum.ComboBox Then
                ' Combo box columns list ComboBox(col); single combo box cells list ComboBox(0), filled by ComboDropDown.
                Dim list As ComboBox = If(mColList(c).CellType = CellTypeEnum.ComboBox, ComboBox(c), ComboBox(0))
                If list Is ComboBox(0) Then list.Items.Clear()
                RaiseEvent ComboDropDown(Me, New ComboDropDownEventArgs With {.Row = r, .Col = c})
                Combo.Items.Clear()
                For Each it As Object In list.Items : Combo.Items.Add(it) : Next
                Combo.Font = CellFont : Combo.Bounds = rc
                Combo.DropDownWidth = If(list.DropDownWidth > 0, list.DropDownWidth, rc.Width)
                Combo.MaxDropDownItems = Math.Max(1, list.ListRows)
                Combo.Text = If(start, cl.Text)
                Combo.Visible = True : Combo.Focus()
                If start Is Nothing Then Combo.DroppedDown = True Else Combo.SelectionStart = Combo.Text.Length
            Else
                Editor.Font = CellFont
                Dim w As Integer = rc.Width - 4 - If(cl.CellType = CellTypeEnum.Button, 18, 0)
                Editor.Bounds = New Rectangle(rc.X + 2, rc.Y + Math.Max(1, (rc.Height - Editor.Height) \ 2), w, Editor.Height)
                Editor.Text = If(start, cl.Text)
                Editor.Visible = True : Editor.Focus()
                If start Is Nothing Then Editor.SelectAll() Else Editor.SelectionStart = Editor.TextLength
            End If
        End Sub

        Private Sub EndEdit(commit As Boolean)
            If Not mEditing Then Return
            mEditing = False
            Dim t As String = If(Combo.Visible, If(mPicked, Combo.Text), Editor.Text)
            Dim hadFocus As Boolean = Editor.Focused OrElse Combo.Focused
            Combo.Visible = False : Editor.Visible = False
            If hadFocus Then Focus()
            If commit Then SetByUser(mActRow, mActCol, t)
            Invalidate()
        End Sub

        ' A change made by the user: the text changes (raising CellChanging), then EditRow and CellChange are raised.
        Private Sub SetByUser(r As Integer, c As Integer, t As String)
            If r < 1 OrElse r >= Rows OrElse c < 1 OrElse c >= Cols Then Return
            Dim cl As Cell = Cell(r, c), d As Double
            If cl.Text = t Then Return
            If cl.Mask <> MaskEnum.None AndAlso t <> "" AndAlso Not Double.TryParse(t, d) Then Return
            cl.Text = t
            RaiseEvent EditRow(Me, New EditRowEventArgs With {.Row = r, .Col = c})
            RaiseEvent CellChange(Me, New CellChangeEventArgs With {.Row = r, .Col = c})
        End Sub

        Private Sub Editor_KeyDown(sender As Object, e As KeyEventArgs) Handles Editor.KeyDown, Combo.KeyDown
            Select Case e.KeyCode
                Case Keys.Enter : EndEdit(True) : e.SuppressKeyPress = True
                Case Keys.Escape : EndEdit(False) : e.SuppressKeyPress = True
                Case Keys.Up, Keys.Down
                    If sender Is Editor Then EndEdit(True) : OnKeyDown(e) : e.SuppressKeyPress = True
            End Select
        End Sub

        Private Sub Editor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Editor.KeyPress
            If Not Char.IsControl(e.KeyChar) AndAlso Not MaskAllows(ActiveCell.Mask, e.KeyChar) Then e.Handled = True
        End Sub

        Private Sub Editor_Leave(sender As Object, e As EventArgs) Handles Editor.Leave, Combo.Leave
            EndEdit(True)
        End Sub

        Private Sub Combo_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles Combo.SelectionChangeCommitted
            If Combo.SelectedItem Is Nothing Then Return
            mPicked = Combo.SelectedItem.ToString()
            BeginInvoke(New MethodInvoker(Sub() EndEdit(True)))
        End Sub
#End Region

#Region "Files"
        Private Function ShownColsOf(withFixed As Boolean) As List(Of Integer)
            Return Enumerable.Range(If(withFixed, 0, 1), Cols - If(withFixed, 0, 1)).Where(Function(c) mColList(c).Visible).ToList()
        End Function

        ' The text written out; shown = True draws check boxes as a tick (HTML and print).
        Private Function OutText(r As Integer, c As Integer, Optional shown As Boolean = False) As String
            If shown AndAlso r > 0 AndAlso c > 0 AndAlso Cell(r, c).CellType = CellTypeEnum.CheckBox Then Return If(IsChecked(Cell(r, c).Text), "√", "")
            Return If(c = 0 AndAlso r > 0 AndAlso DisplayRowNumber, r.ToString(), Cell(r, c).Text)
        End Function

        ' An empty file name asks for one.
        Private Function AskFile(fileName As String, filter As String, ext As String) As String
            If Len(fileName) > 0 Then Return fileName
            Using d As New SaveFileDialog With {.Filter = filter, .FileName = Path.Combine(Directory.GetCurrentDirectory(), If(Name = "", "Grid", Name) & ext)}
                Return If(d.ShowDialog() = DialogResult.OK, d.FileName, "")
            End Using
        End Function

        Public Function ExportToExcel(fileName As String, exportFixedRow As Boolean, exportFixedCol As Boolean) As Boolean
            fileName = AskFile(fileName, "Excel Files (*.xls)|*.xls", ".xls")
            If fileName = "" Then Return False
            Try
                Dim wb As New NPOI.HSSF.UserModel.HSSFWorkbook()
                Dim sh As NPOI.SS.UserModel.ISheet = wb.CreateSheet("Sheet1")
                Dim n As Integer = 0, cs As List(Of Integer) = ShownColsOf(exportFixedCol)
                For r As Integer = If(exportFixedRow, 0, 1) To Rows - 1
                    If Not mRowList(r).Visible Then Continue For
                    Dim xr As NPOI.SS.UserModel.IRow = sh.CreateRow(n) : n += 1
                    For k As Integer = 0 To cs.Count - 1
                        Dim t As String = OutText(r, cs(k)), d As Double
                        If r > 0 AndAlso Cell(r, cs(k)).Mask <> MaskEnum.None AndAlso Double.TryParse(t, d) Then
                            xr.CreateCell(k).SetCellValue(d)
                        Else
                            xr.CreateCell(k).SetCellValue(t)
                        End If
                    Next
                Next
                Using fs As FileStream = File.Create(fileName) : wb.Write(fs) : End Using
                Return True
            Catch
                Return False
            End Try
        End Function

        ' The file starts with the 16 bytes "<html>", CRLF, "<head>", CRLF, which gOutGridToHTML swaps for its own head.
        Public Function ExportToHTML(fileName As String) As Boolean
            fileName = AskFile(fileName, "Html Files (*.htm)|*.htm", ".htm")
            If fileName = "" Then Return False
            Try
                Using w As New StreamWriter(fileName, False, New Text.UTF8Encoding(False))
                    w.Write("<html>" & vbCrLf & "<head>" & vbCrLf & "<title>" & Html(Name) & "</title>" & vbCrLf)
                    w.Write("</head>" & vbCrLf & "<body>" & vbCrLf & "<table border=""1"" cellspacing=""0"" cellpadding=""2"">" & vbCrLf)
                    For r As Integer = 0 To Rows - 1
                        If Not mRowList(r).Visible Then Continue For
                        w.Write("<tr>")
                        For Each c As Integer In ShownColsOf(False)
                            w.Write(If(r = 0, "<th>", "<td>") & Html(OutText(r, c, True)) & If(r = 0, "</th>", "</td>"))
                        Next
                        w.Write("</tr>" & vbCrLf)
                    Next
                    w.Write("</table>" & vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
                End Using
                Return True
            Catch
                Return False
            End Try
        End Function

        Private Shared Function Html(t As String) As String
            Return t.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("""", "&quot;")
        End Function

        Public Sub ExportToXML(fileName As String)
            WriteXml(AskFile(fileName, "Xml Files (*.xml)|*.xml", ".xml"), False)
        End Sub

        ' Saves the whole grid (every cell with its tag, and the columns' widths) as XML.
        Public Sub SaveFile(fileName As String)
            WriteXml(AskFile(fileName, "Cell Files (*.flx)|*.flx", ".flx"), True)
        End Sub

        Private Sub WriteXml(fileName As String, whole As Boolean)
            If fileName = "" Then Return
            Using w As XmlWriter = XmlWriter.Create(fileName, New XmlWriterSettings With {.Indent = True})
                w.WriteStartElement("Grid")
                w.WriteAttributeString("Rows", Rows.ToString()) : w.WriteAttributeString("Cols", Cols.ToString())
                If whole Then
                    For c As Integer = 0 To Cols - 1
                        w.WriteStartElement("Column") : w.WriteAttributeString("Index", c.ToString())
                        w.WriteAttributeString("Width", mColList(c).Width.ToString()) : w.WriteAttributeString("Visible", mColList(c).Visible.ToString())
                        w.WriteEndElement()
                    Next
                End If
                For r As Integer = 0 To Rows - 1
                    w.WriteStartElement("Row") : w.WriteAttributeString("Index", r.ToString())
                    For Each c As Integer In If(whole, Enumerable.Range(0, Cols).ToList(), ShownColsOf(False))
                        w.WriteStartElement("Cell") : w.WriteAttributeString("Col", c.ToString())
                        If whole AndAlso Cell(r, c).Tag IsNot Nothing Then w.WriteAttributeString("Tag", Cell(r, c).Tag)
                        w.WriteString(Cell(r, c).Text) : w.WriteEndElement()
                    Next
                    w.WriteEndElement()
                Next
                w.WriteEndElement()
            End Using
        End Sub
#End Region

#Region "Printing"
        Public Sub ShowPageSetupDialog()
            Using d As New PageSetupDialog With {.Document = Doc}
                d.ShowDialog()
            End Using
        End Sub

        ' Mono leaves the preview's controller on the document, so the document gets its own back.
        Public Sub PrintPreview()
            Dim pc As PrintController = Doc.PrintController
            Using d As New PrintPreviewDialog With {.Document = Doc}
                d.ShowDialog()
            End Using
            Doc.PrintController = pc
        End Sub

        Public Sub Print()
            Doc.Print()
        End Sub

        Private Sub Doc_BeginPrint(sender As Object, e As PrintEventArgs) Handles Doc.BeginPrint
            mPrintRow = 1
        End Sub

        ' Prints the shown columns scaled to the page width, the caption row on every page. Mono's printer
        ' graphics place text in points whatever the page unit, so a printed page is drawn in points (0.72
        ' to a hundredth of an inch); a preview keeps the page unit.
        Private Sub Doc_PrintPage(sender As Object, e As PrintPageEventArgs) Handles Doc.PrintPage
            Dim cs As List(Of Integer) = ShownColsOf(False), mb As Rectangle = e.MarginBounds
            Dim scale As Single = Math.Min(1.0F, mb.Width / CSng(Math.Max(1, cs.Sum(Function(c) mColList(c).Width))))
            Dim k As Single = If(Doc.PrintController.IsPreview, 1.0F, 0.72F), y As Single = mb.Top * k
            If k < 1 Then e.Graphics.PageUnit = GraphicsUnit.Point
            Using f As New Font(CellFont.FontFamily, CellFont.SizeInPoints * scale), sf As New StringFormat With {.LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter}
                Dim rh As Single = f.GetHeight(e.Graphics) + 4
                Dim printRow = Sub(r As Integer)
                                   Dim x As Single = mb.Left * k
                                   For Each c As Integer In cs
                                       Dim rc As New RectangleF(x, y, mColList(c).Width * scale * k, rh)
                                       e.Graphics.DrawRectangle(Pens.Gray, rc.X, rc.Y, rc.Width, rc.Height)
                                       e.Graphics.DrawString(OutText(r, c, True), f, Brushes.Black, rc, sf)
                                       x += rc.Width
                                   Next
                                   y += rh
                               End Sub
                If PageSetup.PrintFixedRow Then printRow(0)
                Do While mPrintRow < Rows AndAlso y + rh <= mb.Bottom * k
                    If mRowList(mPrintRow).Visible Then printRow(mPrintRow)
                    mPrintRow += 1
                Loop
            End Using
            e.HasMorePages = mPrintRow < Rows
        End Sub
#End Region

    End Class

End Namespace
