' Stand-ins for the ActiveX wrappers AxMediaPlayer.AxMediaPlayer (Windows Media Player), AxShockwaveFlashObjects.AxShockwaveFlash
' (Flash) and AxSHDocVw.AxWebBrowser (Internet Explorer), which need their ActiveX renderers: plain controls that keep what they
' are given and paint it. OcxState takes the designers' AxHost.State and is otherwise unused.
Namespace AxControls
    Public MustInherit Class StandIn
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Public Property OcxState As AxHost.State

        Public Sub New()
            ResizeRedraw = True
            DoubleBuffered = True
            BackColor = Color.Black
            ForeColor = Color.White
        End Sub

        ' The text the control shows.
        Protected MustOverride ReadOnly Property Shown As String

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.DrawRectangle(Pens.Gray, 0, 0, Width - 1, Height - 1)
            TextRenderer.DrawText(e.Graphics, Shown, Font, ClientRectangle, ForeColor, TextFormatFlags.WordBreak Or TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace AxMediaPlayer
    Public Class AxMediaPlayer
        Inherits AxControls.StandIn
        Private mFile As String = ""
        Private mCount As Integer = 1
        Private mPlaying As Boolean

        ' As the player's AutoStart (on by default), a file given starts playing.
        Public Property FileName As String
            Get
                Return mFile
            End Get
            Set(ByVal value As String)
                mFile = value & ""
                mPlaying = mFile <> ""
                Invalidate()
            End Set
        End Property

        Public Property PlayCount As Integer
            Get
                Return mCount
            End Get
            Set(ByVal value As Integer)
                mCount = value
                Invalidate()
            End Set
        End Property

        Public ReadOnly Property IsPlaying As Boolean
            Get
                Return mPlaying
            End Get
        End Property

        ''' <summary>
        ''' Unlike the Windows Media Player control, nothing is loaded or played here; only the
        ''' painted caption changes.
        ''' </summary>
        Public Sub Play()
            mPlaying = mFile <> ""
            Invalidate()
        End Sub

        Public Sub [Stop]()
            mPlaying = False
            Invalidate()
        End Sub

        Protected Overrides ReadOnly Property Shown As String
            Get
                Return If(mPlaying, "播放中 ▶ ", "已停止 ■ ") & IO.Path.GetFileName(mFile) & " ×" & mCount
            End Get
        End Property
    End Class
End Namespace

Namespace AxShockwaveFlashObjects
    Public Class AxShockwaveFlash
        Inherits AxControls.StandIn
        Private mMovie As String = ""

        Public Property Movie As String
            Get
                Return mMovie
            End Get
            Set(ByVal value As String)
                mMovie = value & ""
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' This is an auto-property in this stub, so setting it starts or stops nothing, unlike the
        ''' Flash control; Menu and WMode also change nothing here.
        ''' </summary>
        Public Property Playing As Boolean
        Public Property Menu As Boolean = True
        Public Property WMode As String = "Window"

        Protected Overrides ReadOnly Property Shown As String
            Get
                Return "Flash: " & IO.Path.GetFileName(mMovie)
            End Get
        End Property
    End Class
End Namespace

Namespace AxSHDocVw
    Public Class AxWebBrowser
        Inherits AxControls.StandIn
        Private mUrl As String = ""

        ''' <summary>
        ''' Unlike the browser control, no page is loaded and no navigation events are raised; the
        ''' URL is only painted.
        ''' </summary>
        Public Sub Navigate(ByVal url As String)
            mUrl = url & ""
            Invalidate()
        End Sub

        Protected Overrides ReadOnly Property Shown As String
            Get
                Return mUrl
            End Get
        End Property
    End Class
End Namespace
