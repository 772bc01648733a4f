' Stand-in for the parts of the FlexCell .NET grid (a commercial control no registry serves): the cell, column,
' row, range, selection, combo list, image list and page setup objects that FlexCell.Grid hands out.
Namespace FlexCell

    Public Class Cell
        Friend RowObj As Row
        Private mText As String = ""
        Private mType As Integer = -1, mMask As Integer = -1, mAlign As Integer = -1
        Private mLocked, mBold As Boolean
        Friend WrapText As Boolean
        Friend BackColor As Color = Color.Empty
        Public Tag As String
        Public ReadOnly Property ImageKey As String

        Friend Sub New(owner As Row)
            RowObj = owner
        End Sub

        Private ReadOnly Property G As Grid
            Get
                Return RowObj.Grid
            End Get
        End Property

        Public ReadOnly Property Row As Integer
            Get
                Return G.RowIndex(RowObj)
            End Get
        End Property

        Public ReadOnly Property Col As Integer
            Get
                Return RowObj.Cells.IndexOf(Me)
            End Get
        End Property

        Public Property Text As String
            Get
                Return mText
            End Get
            Set(value As String)
                Dim changed As Boolean = mText <> If(value, "")
                mText = If(value, "")
                G.Redraw()
                If changed Then G.TextChangedAt(Me)
            End Set
        End Property

        ' Type, mask, alignment and lock fall back to the column's.
        Public Property CellType As Grid.CellTypeEnum
            Get
                Return If(mType >= 0, CType(mType, Grid.CellTypeEnum), G.Column(Col).CellType)
            End Get
            Set(value As Grid.CellTypeEnum)
                mType = value : G.Redraw()
            End Set
        End Property

        Public Property Mask As Grid.MaskEnum
            Get
                Return If(mMask >= 0, CType(mMask, Grid.MaskEnum), G.Column(Col).Mask)
            End Get
            Set(value As Grid.MaskEnum)
                mMask = value
            End Set
        End Property

        Public Property Alignment As Grid.AlignmentEnum
            Get
                Return If(mAlign >= 0, CType(mAlign, Grid.AlignmentEnum), G.Column(Col).Alignment)
            End Get
            Set(value As Grid.AlignmentEnum)
                mAlign = value : G.Redraw()
            End Set
        End Property

        Friend ReadOnly Property OwnAlignment As Integer
            Get
                Return Math.Max(mAlign, 0)
            End Get
        End Property

        Public Property Locked As Boolean
            Get
                Return mLocked OrElse G.Column(Col).Locked
            End Get
            Set(value As Boolean)
                mLocked = value
            End Set
        End Property

        Public Property FontBold As Boolean
            Get
                Return mBold
            End Get
            Set(value As Boolean)
                mBold = value : G.Redraw()
            End Set
        End Property

        Public ReadOnly Property Font As Font
            Get
                Return If(mBold, New Font(G.CellFont, FontStyle.Bold), G.CellFont)
            End Get
        End Property

        Public Sub SetImage(key As String)
            _ImageKey = key : G.Redraw()
        End Sub
    End Class

    Public Class Row
        Friend Grid As Grid
        Friend Cells As New List(Of Cell)
        Private mVisible As Boolean = True

        Friend Sub New(g As Grid, cols As Integer)
            Grid = g
            For i As Integer = 1 To cols : Cells.Add(New Cell(Me)) : Next
        End Sub

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value : Grid.Relayout()
            End Set
        End Property
    End Class

    Public Class Column
        Friend Grid As Grid
        Private mWidth As Integer = 72
        Private mVisible As Boolean = True
        Public CellType As Grid.CellTypeEnum
        Public Mask As Grid.MaskEnum
        Public Alignment As Grid.AlignmentEnum
        Public Locked As Boolean
        Public TabStop As Boolean = True
        Friend Combo As ComboBox

        Friend Sub New(g As Grid)
            Grid = g
        End Sub

        Public Property Width As Integer
            Get
                Return If(mVisible, mWidth, 0)
            End Get
            Set(value As Integer)
                mWidth = value : Grid.Relayout()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value : Grid.Relayout()
            End Set
        End Property
    End Class

    ' The list behind a combo box column (ComboBox(0) is the list of single combo box cells).
    Public Class ComboBox
        Private ReadOnly mList As New ListBox
        Public DropDownWidth As Integer
        Public ListRows As Integer = 8

        Public ReadOnly Property Items As ListBox.ObjectCollection
            Get
                Return mList.Items
            End Get
        End Property
    End Class

    Public Class Range
        Private ReadOnly G As Grid
        Private ReadOnly R1, C1, R2, C2 As Integer

        Friend Sub New(g As Grid, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            Me.G = g : Me.R1 = Math.Min(r1, r2) : Me.R2 = Math.Max(r1, r2) : Me.C1 = Math.Min(c1, c2) : Me.C2 = Math.Max(c1, c2)
        End Sub

        Private Sub ForAll(act As Action(Of Cell))
            For r As Integer = R1 To Math.Min(R2, G.Rows - 1)
                For c As Integer = C1 To Math.Min(C2, G.Cols - 1)
                    act(G.Cell(r, c))
                Next
            Next
            G.Redraw()
        End Sub

        Public Sub Merge()
            G.Merges.Add(New Rectangle(C1, R1, C2 - C1 + 1, R2 - R1 + 1))
            G.Redraw()
        End Sub

        Public WriteOnly Property BackColor As Color
            Set(value As Color)
                ForAll(Sub(x) x.BackColor = value)
            End Set
        End Property

        Public WriteOnly Property Alignment As Grid.AlignmentEnum
            Set(value As Grid.AlignmentEnum)
                ForAll(Sub(x) x.Alignment = value)
            End Set
        End Property

        Public WriteOnly Property WrapText As Boolean
            Set(value As Boolean)
                ForAll(Sub(x) x.WrapText = value)
            End Set
        End Property
    End Class

    Public Class Selection
        Private ReadOnly G As Grid

        Friend Sub New(g As Grid)
            Me.G = g
        End Sub

        Public ReadOnly Property FirstRow As Integer
            Get
                Return G.SelRows.Item1
            End Get
        End Property

        Public ReadOnly Property LastRow As Integer
            Get
                Return G.SelRows.Item2
            End Get
        End Property

        ' Removes the selected rows (never the caption row).
        Public Sub DeleteByRow()
            For r As Integer = LastRow To Math.Max(1, FirstRow) Step -1
                G.RemoveItem(r)
            Next
        End Sub
    End Class

    Public Class GridImages
        Friend ReadOnly Items As New Dictionary(Of String, Image)

        Public Sub Add(fileName As String, key As String)
            Dim f As String = fileName.Replace("\"c, IO.Path.DirectorySeparatorChar)
            Items(key) = If(IO.File.Exists(f), Image.FromFile(f), Nothing)
        End Sub
    End Class

    Public Class PageSetup
        Public PrintFixedRow As Boolean = True
    End Class

End Namespace
