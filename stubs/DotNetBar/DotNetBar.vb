' Stand-in for DevComponents DotNetBar (commercial, served by no registry): plain WinForms controls with only the
' members frmFormdev and mGen.Totals use. The side bar shows its panels as headers and the expanded panel's items as
' buttons, raising ItemClick with the clicked item as sender; the tab control shows the selected tab's panel beside
' a strip of tab headers; the expandable splitter resizes its control when dragged and collapses it when clicked.

Namespace DevComponents.DotNetBar
    Public Enum eImagePosition
        Left
        Right
        Top
        Bottom
    End Enum

    Public Enum eTabStripAlignment
        Left
        Right
        Top
        Bottom
    End Enum

    Public Enum eBorderType
        None
    End Enum

    Public Enum eTabStripStyle
        Flat
    End Enum

    Public Enum eTabLayoutType
        FitContainer
    End Enum

    Public Enum eBorderSide
        None
    End Enum

    Public Enum eColorSchemePart
        None
    End Enum

    Public Enum eSplitterStyle
        [Default]
    End Enum

    Public Enum eButtonStyle
        [Default]
    End Enum

    Public Class BaseItem
        Inherits Component
        Public Property Name As String = ""
        Public Property Text As String = ""
        Public Property Tag As Object
        ''' <summary>
        ''' Never shown in this stub, because Rebuild gives the item's button no tooltip, whereas
        ''' DotNetBar shows it on hover.
        ''' </summary>
        Public Property Tooltip As String = ""
        Public ReadOnly Property SubItems As New SubItemsCollection(Me)
        Friend Owner As SideBar

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class SubItemsCollection
        Inherits ObjectModel.Collection(Of BaseItem)
        Private ReadOnly mParent As BaseItem

        Friend Sub New(ByVal parent As BaseItem)
            mParent = parent
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As BaseItem)
            MyBase.InsertItem(index, item)
            If mParent.Owner IsNot Nothing Then mParent.Owner.Rebuild()
        End Sub
    End Class

    Public Class ButtonItem
        Inherits BaseItem
        Public Property ImageIndex As Integer = -1
        ''' <summary>
        ''' Ignored here: Rebuild always puts the image before the text, whereas DotNetBar places it
        ''' on the named side.
        ''' </summary>
        Public Property ImagePosition As eImagePosition
        Public Property ButtonStyle As eButtonStyle
        ''' <summary>
        ''' Rebuild ignores this, so a checked item looks like any other, unlike DotNetBar, which
        ''' draws it as checked.
        ''' </summary>
        Public Property Checked As Boolean
        Public Property Image As Image

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String)
            MyBase.New(name)
        End Sub
    End Class

    Public Class SideBarPanelItem
        Inherits BaseItem

        Public Sub New(ByVal name As String)
            MyBase.New(name)
        End Sub
    End Class

    Public Class SideBarPanelsCollection
        Inherits ObjectModel.Collection(Of SideBarPanelItem)
        Private ReadOnly mOwner As SideBar

        Friend Sub New(ByVal owner As SideBar)
            mOwner = owner
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As SideBarPanelItem)
            MyBase.InsertItem(index, item)
            item.Owner = mOwner
            If mOwner.ExpandedPanel Is Nothing Then mOwner.ExpandedPanel = item Else mOwner.Rebuild()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            mOwner.ExpandedPanel = Nothing
        End Sub
    End Class

    ' Panel headers stack at the top down to the expanded one, its items follow, the other headers sit at the bottom.
    Public Class SideBar
        Inherits Control
        Private mExpanded As SideBarPanelItem
        Public ReadOnly Property Panels As SideBarPanelsCollection
        ''' <summary>
        ''' Kept but never used when painting here; DotNetBar draws the side bar's border from it.
        ''' </summary>
        Public Property BorderStyle As eBorderType
        Public Property Images As ImageList

        Public Event ItemClick(ByVal sender As Object, ByVal e As EventArgs)

        Public Sub New()
            Panels = New SideBarPanelsCollection(Me)
        End Sub

        Public Property ExpandedPanel As SideBarPanelItem
            Get
                Return mExpanded
            End Get
            Set(ByVal value As SideBarPanelItem)
                mExpanded = value : Rebuild()
            End Set
        End Property

        Friend Sub Rebuild()
            SuspendLayout()
            While Controls.Count > 0
                Controls(0).Dispose()
            End While
            For Each p As SideBarPanelItem In Panels
                Dim head As New Button With {.Text = p.Text, .Tag = p, .FlatStyle = FlatStyle.Popup, .Height = Font.Height + 10}
                AddHandler head.Click, Sub(s, e) BeginInvoke(New MethodInvoker(Sub() ExpandedPanel = p))
                Controls.Add(head)
                If p IsNot mExpanded Then Continue For
                For Each it As BaseItem In p.SubItems
                    Dim b As New Button With {.Text = it.Text, .Tag = it, .FlatStyle = FlatStyle.Flat, .Height = 26,
                        .TextAlign = ContentAlignment.MiddleLeft, .ImageAlign = ContentAlignment.MiddleLeft,
                        .TextImageRelation = TextImageRelation.ImageBeforeText}
                    b.FlatAppearance.BorderSize = 0
                    Dim bi As ButtonItem = TryCast(it, ButtonItem)
                    If bi IsNot Nothing Then
                        If bi.Image IsNot Nothing Then
                            b.Image = bi.Image
                        ElseIf Images IsNot Nothing AndAlso bi.ImageIndex >= 0 AndAlso bi.ImageIndex < Images.Images.Count Then
                            b.Image = Images.Images(bi.ImageIndex)
                        End If
                    End If
                    AddHandler b.Click, Sub(s, e) RaiseEvent ItemClick(CType(s, Control).Tag, EventArgs.Empty)
                    Controls.Add(b)
                Next
            Next
            ResumeLayout(True)
        End Sub

        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim idx As Integer = Panels.IndexOf(mExpanded)
            Dim below = Controls.Cast(Of Control)().Where(Function(c) TypeOf c.Tag Is SideBarPanelItem AndAlso Panels.IndexOf(c.Tag) > idx).ToList()
            Dim bottom As Integer = Height
            For i As Integer = below.Count - 1 To 0 Step -1
                bottom -= below(i).Height
                below(i).SetBounds(0, bottom, Width, below(i).Height)
            Next
            Dim y As Integer = 0
            For Each c As Control In Controls
                If below.Contains(c) Then Continue For
                c.SetBounds(0, y, Width, c.Height)
                y += c.Height
                c.Visible = y <= bottom OrElse TypeOf c.Tag Is SideBarPanelItem
            Next
        End Sub
    End Class

    Public Class TabItem
        Inherits BaseItem
        Private mControl As Control
        Friend Strip As TabControl

        Public Sub New(ByVal container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property AttachedControl As Control
            Get
                Return mControl
            End Get
            Set(ByVal value As Control)
                mControl = value
                If Strip IsNot Nothing Then Strip.PerformLayout()
            End Set
        End Property
    End Class

    Public Class TabsCollection
        Inherits ObjectModel.Collection(Of TabItem)
        Private ReadOnly mOwner As TabControl

        Friend Sub New(ByVal owner As TabControl)
            mOwner = owner
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As TabItem)
            MyBase.InsertItem(index, item)
            item.Strip = mOwner
            mOwner.PerformLayout() : mOwner.Invalidate()
        End Sub
    End Class

    ' The tabs sit in a strip on the TabAlignment side; the selected tab's AttachedControl fills the rest.
    Public Class TabControl
        Inherits Control
        Implements ISupportInitialize
        Private mIndex As Integer
        Private mAlign As eTabStripAlignment = eTabStripAlignment.Top
        Public ReadOnly Property Tabs As TabsCollection
        ''' <summary>
        ''' Ignored in this stub, so tabs cannot be dragged into a new order, as they can in
        ''' DotNetBar when this is set.
        ''' </summary>
        Public Property CanReorderTabs As Boolean
        Public Property SelectedTabFont As Font
        ''' <summary>
        ''' Style and TabLayoutType are kept but unused; this stub always draws plain tabs sized to
        ''' their text, while DotNetBar lays out and draws the strip by them.
        ''' </summary>
        Public Property Style As eTabStripStyle
        Public Property TabLayoutType As eTabLayoutType

        Public Sub New()
            Tabs = New TabsCollection(Me)
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property SelectedTabIndex As Integer
            Get
                Return mIndex
            End Get
            Set(ByVal value As Integer)
                ' No SelectedTabChanging or SelectedTabChanged event is raised here, unlike
                ' DotNetBar; a value outside Tabs is stored as given and leaves every page hidden.
                mIndex = value : PerformLayout() : Invalidate()
            End Set
        End Property

        Public Property TabAlignment As eTabStripAlignment
            Get
                Return mAlign
            End Get
            Set(ByVal value As eTabStripAlignment)
                mAlign = value : PerformLayout() : Invalidate()
            End Set
        End Property

        Private ReadOnly Property Vertical As Boolean
            Get
                Return mAlign = eTabStripAlignment.Left OrElse mAlign = eTabStripAlignment.Right
            End Get
        End Property

        Private ReadOnly Property StripSize As Integer
            Get
                Return If(Vertical, 29, Font.Height + 10)
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Dim s As Integer = StripSize
                Select Case mAlign
                    Case eTabStripAlignment.Left : Return New Rectangle(s, 0, Math.Max(0, Width - s), Height)
                    Case eTabStripAlignment.Right : Return New Rectangle(0, 0, Math.Max(0, Width - s), Height)
                    Case eTabStripAlignment.Top : Return New Rectangle(0, s, Width, Math.Max(0, Height - s))
                End Select
                Return New Rectangle(0, 0, Width, Math.Max(0, Height - s))
            End Get
        End Property

        ' Vertical tabs write their text one character per line.
        Private Function TabText(ByVal i As Integer) As String
            Return If(Vertical, String.Join(vbLf, Tabs(i).Text.ToCharArray().Select(Function(c) c.ToString())), Tabs(i).Text)
        End Function

        Private Function TabRect(ByVal i As Integer) As Rectangle
            Dim d As Rectangle = DisplayRectangle
            Dim pos As Integer = 2
            For j As Integer = 0 To i
                Dim sz As Size = TextRenderer.MeasureText(TabText(j), If(j = mIndex AndAlso SelectedTabFont IsNot Nothing, SelectedTabFont, Font))
                Dim len As Integer = If(Vertical, sz.Height, sz.Width) + 12
                If j = i Then
                    Select Case mAlign
                        Case eTabStripAlignment.Left : Return New Rectangle(0, pos, StripSize, len)
                        Case eTabStripAlignment.Right : Return New Rectangle(d.Right, pos, StripSize, len)
                        Case eTabStripAlignment.Top : Return New Rectangle(pos, 0, len, StripSize)
                    End Select
                    Return New Rectangle(pos, d.Bottom, len, StripSize)
                End If
                pos += len
            Next
            Return Rectangle.Empty
        End Function

        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim sel As Control = If(mIndex >= 0 AndAlso mIndex < Tabs.Count, Tabs(mIndex).AttachedControl, Nothing)
            For Each c As Control In Controls
                If c Is sel AndAlso c.Dock = DockStyle.None Then c.Bounds = DisplayRectangle
                c.Visible = c Is sel
            Next
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            For i As Integer = 0 To Tabs.Count - 1
                Dim r As Rectangle = TabRect(i)
                e.Graphics.FillRectangle(If(i = mIndex, SystemBrushes.Window, SystemBrushes.Control), r)
                e.Graphics.DrawRectangle(SystemPens.ControlDark, r)
                TextRenderer.DrawText(e.Graphics, TabText(i), If(i = mIndex AndAlso SelectedTabFont IsNot Nothing, SelectedTabFont, Font), r, ForeColor,
                                      TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            Next
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            For i As Integer = 0 To Tabs.Count - 1
                If TabRect(i).Contains(e.Location) Then SelectedTabIndex = i
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class ColorEx
        Public Property Color As Color = Color.Empty
    End Class

    Public Class ItemStyle
        Public ReadOnly Property BackColor1 As New ColorEx
        Public ReadOnly Property BorderColor As New ColorEx
        Public Property Border As eBorderType
        ''' <summary>
        ''' The stub's painting never reads this and borders all four edges whenever Border is not
        ''' None; DotNetBar draws only the chosen sides.
        ''' </summary>
        Public Property BorderSide As eBorderSide
    End Class

    ' A tab's page: paints Style's back colour and, unless Border is None, a border in Style's border colour.
    Public Class TabControlPanel
        Inherits Panel
        Public ReadOnly Property Style As New ItemStyle
        Public Property AntiAlias As Boolean
        Public Property TabItem As TabItem

        Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
            MyBase.OnPaintBackground(e)
            If Not Style.BackColor1.Color.IsEmpty Then
                Using b As New SolidBrush(Style.BackColor1.Color)
                    e.Graphics.FillRectangle(b, ClientRectangle)
                End Using
            End If
            If Style.Border <> eBorderType.None Then ControlPaint.DrawBorder(e.Graphics, ClientRectangle,
                If(Style.BorderColor.Color.IsEmpty, SystemColors.ControlDark, Style.BorderColor.Color), ButtonBorderStyle.Solid)
        End Sub
    End Class

    ' Docked beside ExpandableControl: dragging resizes that control, a click without dragging collapses or expands it.
    Public Class ExpandableSplitter
        Inherits Control
        Private mDown As Point
        Private mPressed, mDragged As Boolean
        Public Property ExpandableControl As Control
        Public Property Style As eSplitterStyle
        ''' <summary>
        ''' These colours and their SchemePart counterparts are stored but unused, apart from
        ''' GripDarkColor; this stub paints only the grip dots, while DotNetBar paints the splitter,
        ''' its expand button and hot state with them.
        ''' </summary>
        Public Property BackColor2 As Color
        Public Property ExpandFillColor As Color
        Public Property ExpandLineColor As Color
        Public Property GripDarkColor As Color
        Public Property GripLightColor As Color
        Public Property HotBackColor As Color
        Public Property HotBackColor2 As Color
        Public Property HotExpandFillColor As Color
        Public Property HotExpandLineColor As Color
        Public Property HotGripDarkColor As Color
        Public Property HotGripLightColor As Color
        Public Property BackColorSchemePart As eColorSchemePart
        Public Property BackColor2SchemePart As eColorSchemePart
        Public Property ExpandFillColorSchemePart As eColorSchemePart
        Public Property ExpandLineColorSchemePart As eColorSchemePart
        Public Property GripDarkColorSchemePart As eColorSchemePart
        Public Property GripLightColorSchemePart As eColorSchemePart
        Public Property HotBackColorSchemePart As eColorSchemePart
        Public Property HotBackColor2SchemePart As eColorSchemePart
        Public Property HotExpandFillColorSchemePart As eColorSchemePart
        Public Property HotExpandLineColorSchemePart As eColorSchemePart
        Public Property HotGripDarkColorSchemePart As eColorSchemePart
        Public Property HotGripLightColorSchemePart As eColorSchemePart

        Public Sub New()
            Dock = DockStyle.Left
            SetStyle(ControlStyles.ResizeRedraw, True)
        End Sub

        Private ReadOnly Property Across As Boolean
            Get
                Return Dock = DockStyle.Top OrElse Dock = DockStyle.Bottom
            End Get
        End Property

        Public Property Expanded As Boolean
            Get
                Return ExpandableControl Is Nothing OrElse ExpandableControl.Visible
            End Get
            Set(ByVal value As Boolean)
                If ExpandableControl IsNot Nothing Then ExpandableControl.Visible = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
            MyBase.OnMouseEnter(e)
            Cursor = If(Across, Cursors.HSplit, Cursors.VSplit)
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button <> MouseButtons.Left Then Return
            mDown = e.Location : mPressed = True : mDragged = False
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If Not mPressed OrElse ExpandableControl Is Nothing OrElse Not ExpandableControl.Visible Then Return
            Dim d As Integer = If(Across, e.Y - mDown.Y, e.X - mDown.X)
            If Not mDragged AndAlso Math.Abs(d) < 3 Then Return
            mDragged = True
            ' The control grows toward the splitter: a left/top control grows with +d, a right/bottom one with -d.
            If Dock = DockStyle.Right OrElse Dock = DockStyle.Bottom Then d = -d
            If Across Then
                ExpandableControl.Height = Math.Max(10, ExpandableControl.Height + d)
            Else
                ExpandableControl.Width = Math.Max(10, ExpandableControl.Width + d)
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If mPressed AndAlso Not mDragged Then Expanded = Not Expanded
            mPressed = False
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim c As New Point(Width \ 2, Height \ 2)
            Using dark As New SolidBrush(If(GripDarkColor.IsEmpty, SystemColors.ControlDark, GripDarkColor))
                For i As Integer = -2 To 2
                    If Across Then e.Graphics.FillRectangle(dark, c.X + i * 4, c.Y - 1, 2, 2) Else e.Graphics.FillRectangle(dark, c.X - 1, c.Y + i * 4, 2, 2)
                Next
            End Using
        End Sub
    End Class

    Public Class Bar
        Inherits Control
        Private mAutoHide As Boolean

        ' An auto-hidden bar is out of sight.
        Public Property AutoHide As Boolean
            Get
                Return mAutoHide
            End Get
            Set(ByVal value As Boolean)
                ' Here auto-hide only hides the bar; in DotNetBar an auto-hidden bar collapses to
                ' a tab on its dock side and slides out when pointed at.
                mAutoHide = value : Visible = Not value
            End Set
        End Property
    End Class

    Public Class Bars
        Inherits ObjectModel.Collection(Of Bar)

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As Bar
            Get
                Return Me.FirstOrDefault(Function(b) b.Name = name)
            End Get
        End Property
    End Class

    Public Class DotNetBarManager
        Inherits Component
        Public ReadOnly Property Bars As New Bars
    End Class
End Namespace
