' Stand-in for Bunifu's BunifuFlatButton: a flat button that draws ButtonText on Normalcolor, or
' in the hover colours while the mouse is over it, with corners rounded by BorderRadius. The icon
' properties, Activecolor, DisabledColor, IsTab and selected are only held.
Namespace Bunifu.Framework.UI
    <DefaultEvent("Click")>
    Public Class BunifuFlatButton
        Inherits Control

        Private hover As Boolean
        Private _buttonText As String = ""
        Private _textFont As Font = Control.DefaultFont
        Private _textcolor As Color = Color.White
        Private _normalcolor As Color = Color.SeaGreen
        Private _onHovercolor As Color = Color.DarkSeaGreen
        Private _onHoverTextColor As Color = Color.White
        Private _borderRadius As Integer
        Private _textAlign As ContentAlignment = ContentAlignment.MiddleLeft

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        End Sub

        Public Property Activecolor As Color
        Public Property DisabledColor As Color
        Public Property Iconcolor As Color
        Public Property Iconimage As Image
        Public Property Iconimage_right As Image
        Public Property Iconimage_right_Selected As Image
        Public Property Iconimage_Selected As Image
        Public Property IconMarginLeft As Integer
        Public Property IconMarginRight As Integer
        Public Property IconRightVisible As Boolean
        Public Property IconRightZoom As Double
        Public Property IconVisible As Boolean
        Public Property IconZoom As Double
        Public Property IsTab As Boolean
        Public Property selected As Boolean

        Public Property ButtonText As String
            Get
                Return _buttonText
            End Get
            Set(value As String)
                _buttonText = value
                Invalidate()
            End Set
        End Property

        Public Property TextFont As Font
            Get
                Return _textFont
            End Get
            Set(value As Font)
                _textFont = value
                Invalidate()
            End Set
        End Property

        Public Property Textcolor As Color
            Get
                Return _textcolor
            End Get
            Set(value As Color)
                _textcolor = value
                Invalidate()
            End Set
        End Property

        Public Property Normalcolor As Color
            Get
                Return _normalcolor
            End Get
            Set(value As Color)
                _normalcolor = value
                Invalidate()
            End Set
        End Property

        Public Property OnHovercolor As Color
            Get
                Return _onHovercolor
            End Get
            Set(value As Color)
                _onHovercolor = value
                Invalidate()
            End Set
        End Property

        Public Property OnHoverTextColor As Color
            Get
                Return _onHoverTextColor
            End Get
            Set(value As Color)
                _onHoverTextColor = value
                Invalidate()
            End Set
        End Property

        Public Property BorderRadius As Integer
            Get
                Return _borderRadius
            End Get
            Set(value As Integer)
                _borderRadius = value
                Invalidate()
            End Set
        End Property

        Public Property TextAlign As ContentAlignment
            Get
                Return _textAlign
            End Get
            Set(value As ContentAlignment)
                _textAlign = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnMouseEnter(e As EventArgs)
            hover = True
            Invalidate()
            MyBase.OnMouseEnter(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            hover = False
            Invalidate()
            MyBase.OnMouseLeave(e)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.Clear(If(Parent Is Nothing, BackColor, Parent.BackColor))
            Using back As New SolidBrush(If(hover, _onHovercolor, _normalcolor)), shape As GraphicsPath = Rounded.Path(New Rectangle(0, 0, Width - 1, Height - 1), _borderRadius)
                g.FillPath(back, shape)
            End Using
            Dim flags As TextFormatFlags = TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis
            Select Case _textAlign
                Case ContentAlignment.TopLeft, ContentAlignment.MiddleLeft, ContentAlignment.BottomLeft
                    flags = flags Or TextFormatFlags.Left
                Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                    flags = flags Or TextFormatFlags.Right
                Case Else
                    flags = flags Or TextFormatFlags.HorizontalCenter
            End Select
            Select Case _textAlign
                Case ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight
                    flags = flags Or TextFormatFlags.Top
                Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight
                    flags = flags Or TextFormatFlags.Bottom
                Case Else
                    flags = flags Or TextFormatFlags.VerticalCenter
            End Select
            TextRenderer.DrawText(g, _buttonText, _textFont, New Rectangle(4, 0, Width - 8, Height), If(hover, _onHoverTextColor, _textcolor), flags)
        End Sub
    End Class
End Namespace
