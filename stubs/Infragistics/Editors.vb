' Stand-in for Infragistics NetAdvantage for WinForms (Infragistics.Win and Infragistics.Win.UltraWinEditors), a
' commercial suite no registry serves: plain WinForms editors with only the members the program uses. Editors hold
' and edit Text/Value; their right-hand buttons raise EditorButtonClick with the button (Key, Editor), auto-repeat
' buttons again every Interval while held; the colour picker picks through a ColorDialog; the picture box draws its
' Image scaled, with border and shadow.

Namespace Infragistics.Win
    Public Enum HAlign
        [Default]
        Left
        Center
        Right
    End Enum

    Public Enum ScaleImage
        OnlyWhenNeeded
        Never
        Always
    End Enum

    Public Enum UIElementBorderStyle
        [Default]
        None
        Dotted
        Dashed
        Solid
        Inset
        Raised
    End Enum

    Public Class Appearance
        Public Property Image As Object
        Public Property ImageHAlign As HAlign
        Public Property BackColor As Color = Color.Empty
    End Class
End Namespace

Namespace Infragistics.Win.UltraWinEditors
    Public Enum NumericType
        [Integer]
        [Double]
        [Decimal]
    End Enum

    Public Class EditorButtonEventArgs
        Inherits EventArgs
        Public ReadOnly Property Button As EditorButton

        Public Sub New(ByVal button As EditorButton)
            Me.Button = button
        End Sub
    End Class

    Public Class EditorButton
        Public Property Key As String = ""
        Public Property Appearance As Appearance
        Public Property Width As Integer = 18
        Public Property Editor As TextEditorControlBase

        Public Sub New()
        End Sub

        Public Sub New(ByVal key As String)
            Me.Key = key
        End Sub
    End Class

    ' Raises its click on mouse-down and again every Interval ms while the mouse is held.
    Public Class AutoRepeatEditorButton
        Inherits EditorButton
        Public Property Interval As Integer = 100

        Public Sub New(ByVal key As String)
            MyBase.New(key)
        End Sub
    End Class

    Public Class EditorButtonsCollection
        Inherits ObjectModel.Collection(Of EditorButton)
        Private ReadOnly mOwner As TextEditorControlBase

        Friend Sub New(ByVal owner As TextEditorControlBase)
            mOwner = owner
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As EditorButton)
            MyBase.InsertItem(index, item)
            item.Editor = mOwner
            mOwner.AddButtonView(item)
        End Sub
    End Class

    ' The face of an EditorButton: its Appearance image, or a drawn glyph (+, -, ...) when it has none.
    Friend Class EditorButtonView
        Inherits Button
        Friend ReadOnly Item As EditorButton
        Private WithEvents mTimer As New Timer
        Private mByMouse As Boolean

        Friend Sub New(ByVal item As EditorButton)
            Me.Item = item
            TabStop = False
            Width = item.Width
            ' The button reads its Appearance once, when it is added, and uses only the Image, and
            ' only when that is an Image object. ImageHAlign and BackColor are ignored here. In
            ' Infragistics, an appearance's Image may also be an index or key into an image list,
            ' which this stub drops, and its other properties also shape how the button is drawn.
            If item.Appearance IsNot Nothing Then Image = TryCast(item.Appearance.Image, Image)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Image IsNot Nothing Then Return
            Dim c As New Point(Width \ 2, Height \ 2)
            Using p As New Pen(If(Enabled, ForeColor, SystemColors.GrayText), 2)
                Select Case Item.Key
                    Case "Plus"
                        e.Graphics.DrawLine(p, c.X - 4, c.Y, c.X + 4, c.Y)
                        e.Graphics.DrawLine(p, c.X, c.Y - 4, c.X, c.Y + 4)
                    Case "Minus"
                        e.Graphics.DrawLine(p, c.X - 4, c.Y, c.X + 4, c.Y)
                    Case Else
                        For i As Integer = -1 To 1
                            e.Graphics.FillRectangle(p.Brush, c.X + i * 4 - 1, c.Y + 2, 2, 2)
                        Next
                End Select
            End Using
        End Sub

        Private Sub Fire()
            Item.Editor.OnEditorButton(Item)
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Dim rep As AutoRepeatEditorButton = TryCast(Item, AutoRepeatEditorButton)
            If rep Is Nothing OrElse e.Button <> MouseButtons.Left Then Return
            mByMouse = True
            Fire()
            mTimer.Interval = Math.Max(400, rep.Interval)
            mTimer.Start()
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            mTimer.Stop()
            MyBase.OnMouseUp(e)
        End Sub

        Private Sub mTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mTimer.Tick
            mTimer.Interval = Math.Max(1, CType(Item, AutoRepeatEditorButton).Interval)
            If MouseButtons = MouseButtons.Left Then Fire() Else mTimer.Stop()
        End Sub

        ' A mouse press has already fired an auto-repeat button; the keyboard and PerformClick fire here.
        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            If mByMouse Then mByMouse = False Else Fire()
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then mTimer.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ' A text box with ButtonsRight laid out after it.
    Public MustInherit Class TextEditorControlBase
        Inherits Control
        Implements ISupportInitialize
        Protected ReadOnly Box As New TextBox
        Private ReadOnly mButtons As EditorButtonsCollection

        Public Event EditorButtonClick(ByVal sender As Object, ByVal e As EditorButtonEventArgs)

        Protected Sub New()
            mButtons = New EditorButtonsCollection(Me)
            Controls.Add(Box)
            AddHandler Box.TextChanged, Sub(s, e) OnTextChanged(e)
            Size = New Size(100, 21)
        End Sub

        Public ReadOnly Property ButtonsRight As EditorButtonsCollection
            Get
                Return mButtons
            End Get
        End Property

        Public Overrides Property Text As String
            Get
                Return Box.Text
            End Get
            Set(ByVal value As String)
                Box.Text = value
            End Set
        End Property

        Public Overridable Property Value As Object
            Get
                Return Text
            End Get
            Set(ByVal value As Object)
                Text = value & ""
            End Set
        End Property

        Friend Sub AddButtonView(ByVal item As EditorButton)
            Controls.Add(New EditorButtonView(item))
            PerformLayout()
        End Sub

        Friend Overridable Sub OnEditorButton(ByVal item As EditorButton)
            RaiseEvent EditorButtonClick(Me, New EditorButtonEventArgs(item))
        End Sub

        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim x As Integer = Width
            Dim views As New List(Of EditorButtonView)
            For Each c As Control In Controls
                If TypeOf c Is EditorButtonView Then views.Add(c) : x -= c.Width
            Next
            Box.SetBounds(0, 0, Math.Max(0, x), Height)
            For Each v As EditorButtonView In views
                v.SetBounds(x, 0, v.Width, Math.Max(Box.Height, Height))
                x += v.Width
            Next
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            Box.Focus()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class UltraTextEditor
        Inherits TextEditorControlBase

        Public Sub New()
        End Sub

        Public Property MaxLength As Integer
            Get
                Return Box.MaxLength
            End Get
            Set(ByVal value As Integer)
                Box.MaxLength = value
            End Set
        End Property
    End Class

    ' Value is the number typed (0 when there is none), as NumericType; setting it writes it in FormatString.
    Public Class UltraNumericEditor
        Inherits TextEditorControlBase
        Private mValue As Decimal
        Public Property FormatString As String = ""
        Public Property ImageTransparentColor As Color
        Public Property NumericType As NumericType = NumericType.[Integer]

        Public Sub New()
            Box.TextAlign = HorizontalAlignment.Right
            AddHandler Box.Leave, Sub(s, e) Value = Value
            AddHandler Box.KeyPress, AddressOf FilterKey
            Value = 0
        End Sub

        Public Overrides Property Value As Object
            Get
                Dim d As Decimal
                If Decimal.TryParse(Text, d) Then mValue = d
                Select Case NumericType
                    Case NumericType.[Integer] : Return CInt(mValue)
                    Case NumericType.[Double] : Return CDbl(mValue)
                End Select
                Return mValue
            End Get
            Set(ByVal value As Object)
                Dim d As Decimal = If(IsNumeric(value), CDec(value), 0D)
                If NumericType = NumericType.[Integer] Then d = Decimal.Round(d)
                mValue = d
                Text = If(NumericType = NumericType.[Double], CDbl(d).ToString(FormatString), d.ToString(FormatString))
            End Set
        End Property

        Private Sub FilterKey(ByVal sender As Object, ByVal e As KeyPressEventArgs)
            If Char.IsControl(e.KeyChar) OrElse Char.IsDigit(e.KeyChar) OrElse e.KeyChar = "-"c Then Return
            If NumericType <> NumericType.[Integer] AndAlso ".,".IndexOf(e.KeyChar) >= 0 Then Return
            e.Handled = True
        End Sub
    End Class

    ' Shows its colour as the box's background with its name; the button opens a ColorDialog.
    Public Class UltraColorPicker
        Inherits TextEditorControlBase
        Private mColor As System.Drawing.Color = System.Drawing.Color.Empty
        Public Property Appearance As Appearance

        Public Sub New()
            Box.ReadOnly = True
            ButtonsRight.Add(New EditorButton("Color"))
        End Sub

        Public Property Color As System.Drawing.Color
            Get
                Return mColor
            End Get
            Set(ByVal value As System.Drawing.Color)
                mColor = value
                Box.Text = If(value.IsEmpty, "", value.Name)
                Dim c As System.Drawing.Color = If(value.A = 0, SystemColors.Window, System.Drawing.Color.FromArgb(255, value))
                Box.BackColor = c
                Box.ForeColor = If(c.GetBrightness() < 0.5, System.Drawing.Color.White, System.Drawing.Color.Black)
            End Set
        End Property

        ' A name ("Control", "Red") or the ARGB hex that Color.Name gives for other colours.
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal value As String)
                value = (value & "").Trim()
                Dim argb As Integer
                If value.Length = 8 AndAlso Integer.TryParse(value, Globalization.NumberStyles.HexNumber, Nothing, argb) Then
                    Color = System.Drawing.Color.FromArgb(argb)
                ElseIf value = "" Then
                    Color = System.Drawing.Color.Empty
                Else
                    Color = System.Drawing.Color.FromName(value)
                End If
            End Set
        End Property

        Friend Overrides Sub OnEditorButton(ByVal item As EditorButton)
            Using dlg As New ColorDialog
                dlg.Color = mColor
                If dlg.ShowDialog(Me) = DialogResult.OK Then Color = dlg.Color
            End Using
            MyBase.OnEditorButton(item)
        End Sub
    End Class

    ' Draws Image inside its border; ScaleImage.Always fits it to the box, OnlyWhenNeeded only shrinks it.
    Public Class UltraPictureBox
        Inherits Control
        Implements ISupportInitialize
        Private mImage As Object
        Private mScale As ScaleImage = ScaleImage.OnlyWhenNeeded
        Private mBorder As UIElementBorderStyle
        Private mShadow As Boolean
        Public Property BorderShadowColor As Color = Color.Empty

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or
                     ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
            Size = New Size(100, 100)
        End Sub

        Public Property Image As Object
            Get
                Return mImage
            End Get
            Set(ByVal value As Object)
                mImage = value : Invalidate()
            End Set
        End Property

        Public Property ScaleImage As ScaleImage
            Get
                Return mScale
            End Get
            Set(ByVal value As ScaleImage)
                mScale = value : Invalidate()
            End Set
        End Property

        Public Property BorderStyle As UIElementBorderStyle
            Get
                Return mBorder
            End Get
            Set(ByVal value As UIElementBorderStyle)
                mBorder = value : Invalidate()
            End Set
        End Property

        Public Property DrawBorderShadow As Boolean
            Get
                Return mShadow
            End Get
            Set(ByVal value As Boolean)
                mShadow = value : Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim s As Integer = If(mShadow, 4, 0)
            Dim box As New Rectangle(0, 0, Width - s - 1, Height - s - 1)
            If box.Width <= 0 OrElse box.Height <= 0 Then Return
            If mShadow Then
                Using b As New SolidBrush(If(BorderShadowColor.IsEmpty, Color.FromArgb(128, Color.Gray), BorderShadowColor))
                    e.Graphics.FillRectangle(b, s, box.Bottom + 1, box.Width + 1, s)
                    e.Graphics.FillRectangle(b, box.Right + 1, s, s, box.Height + 1)
                End Using
            End If
            ' Only an Image object is drawn. An Image value that is an image-list index or key,
            ' which Infragistics appearances accept, draws nothing in this stub.
            Dim img As Image = TryCast(mImage, Image)
            If img IsNot Nothing Then
                Dim inner As Rectangle = Rectangle.Inflate(box, -1, -1)
                Dim w As Single = img.Width, h As Single = img.Height
                Dim fit As Single = Math.Min(inner.Width / w, inner.Height / h)
                If mScale = ScaleImage.Always OrElse (mScale = ScaleImage.OnlyWhenNeeded AndAlso fit < 1) Then w *= fit : h *= fit
                e.Graphics.InterpolationMode = InterpolationMode.HighQualityBicubic
                e.Graphics.DrawImage(img, inner.X + (inner.Width - w) / 2, inner.Y + (inner.Height - h) / 2, w, h)
            End If
            Select Case mBorder
                Case UIElementBorderStyle.Default, UIElementBorderStyle.None
                Case UIElementBorderStyle.Inset, UIElementBorderStyle.Raised
                    ControlPaint.DrawBorder3D(e.Graphics, New Rectangle(0, 0, box.Width + 1, box.Height + 1),
                                              If(mBorder = UIElementBorderStyle.Inset, Border3DStyle.SunkenOuter, Border3DStyle.RaisedInner))
                Case Else
                    Using p As New Pen(If(ForeColor.IsEmpty, Color.Black, ForeColor))
                        If mBorder = UIElementBorderStyle.Dotted Then p.DashStyle = DashStyle.Dot
                        If mBorder = UIElementBorderStyle.Dashed Then p.DashStyle = DashStyle.Dash
                        e.Graphics.DrawRectangle(p, box)
                    End Using
            End Select
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
