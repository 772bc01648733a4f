' Stand-in for Infragistics.Win.UltraWinTabControl (commercial, served by no registry): a tab control that shows
' the selected tab's page under a row of tab headers (no headers in the Wizard style, where the code steps the pages).

Namespace Infragistics.Win.UltraWinTabControl
    Public Enum UltraTabControlStyle
        [Default] = 0
        Wizard = 8
    End Enum

    Public Class UltraTabPageControl
        Inherits Panel
    End Class

    ' Infragistics shows these controls on every page; the program's shared page holds none, so it stays hidden.
    Public Class UltraTabSharedControlsPage
        Inherits Panel
    End Class

    Public Class UltraTab
        Public Property Text As String = ""
        Public Property TabPage As UltraTabPageControl
    End Class

    Public Class UltraTabsCollection
        Inherits ObjectModel.Collection(Of UltraTab)
        Private ReadOnly mOwner As UltraTabControl

        Friend Sub New(ByVal owner As UltraTabControl)
            mOwner = owner
        End Sub

        Public Sub AddRange(ByVal tabs() As UltraTab)
            For Each t As UltraTab In tabs
                Add(t)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As UltraTab)
            MyBase.InsertItem(index, item)
            If mOwner.SelectedTab Is Nothing Then mOwner.SelectedTab = item Else mOwner.PerformLayout() : mOwner.Invalidate()
        End Sub
    End Class

    Public Class UltraTabControl
        Inherits Control
        Implements ISupportInitialize
        Private ReadOnly mTabs As UltraTabsCollection
        Private mSelected As UltraTab
        Private mStyle As UltraTabControlStyle
        ''' <summary>
        ''' The page set here is only stored. This stub never adds it to Controls, sizes it or
        ''' paints it, whereas Infragistics lays out the shared page's controls on every tab.
        ''' </summary>
        Public Property SharedControlsPage As UltraTabSharedControlsPage

        Public Sub New()
            mTabs = New UltraTabsCollection(Me)
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public ReadOnly Property Tabs As UltraTabsCollection
            Get
                Return mTabs
            End Get
        End Property

        Public Property Style As UltraTabControlStyle
            Get
                Return mStyle
            End Get
            Set(ByVal value As UltraTabControlStyle)
                mStyle = value : PerformLayout() : Invalidate()
            End Set
        End Property

        Public Property SelectedTab As UltraTab
            Get
                Return mSelected
            End Get
            Set(ByVal value As UltraTab)
                mSelected = value : PerformLayout() : Invalidate()
            End Set
        End Property

        Private ReadOnly Property HeaderHeight As Integer
            Get
                Return If(mStyle = UltraTabControlStyle.Wizard, 0, Font.Height + 8)
            End Get
        End Property

        Private Function HeaderRect(ByVal i As Integer, ByVal g As Graphics) As Rectangle
            Dim x As Integer = 2
            For j As Integer = 0 To i
                Dim w As Integer = CInt(g.MeasureString(mTabs(j).Text, Font).Width) + 16
                If j = i Then Return New Rectangle(x, 0, w, HeaderHeight)
                x += w
            Next
            Return Rectangle.Empty
        End Function

        ' Only the selected tab's page shows, filling the area under the headers.
        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim h As Integer = HeaderHeight
            For Each c As Control In Controls
                Dim shown As Boolean = mSelected IsNot Nothing AndAlso c Is mSelected.TabPage
                If shown Then c.SetBounds(0, h, Width, Math.Max(0, Height - h))
                c.Visible = shown
            Next
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If HeaderHeight = 0 Then Return
            For i As Integer = 0 To mTabs.Count - 1
                Dim r As Rectangle = HeaderRect(i, e.Graphics)
                Dim sel As Boolean = mTabs(i) Is mSelected
                If Not sel Then r.Inflate(0, -2) : r.Offset(0, 2)
                e.Graphics.FillRectangle(If(sel, SystemBrushes.Window, SystemBrushes.Control), r)
                e.Graphics.DrawRectangle(SystemPens.ControlDark, r)
                TextRenderer.DrawText(e.Graphics, mTabs(i).Text, Font, r, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            Next
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Using g As Graphics = CreateGraphics()
                For i As Integer = 0 To mTabs.Count - 1
                    If HeaderRect(i, g).Contains(e.Location) Then SelectedTab = mTabs(i)
                Next
            End Using
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
