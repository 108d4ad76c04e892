' Stand-in for Bunifu's BunifuGradientPanel: a Panel painted with a gradient between its four
' corner colours. Quality is only held.
Namespace Bunifu.Framework.UI
    Public Class BunifuGradientPanel
        Inherits Panel

        Private _topLeft As Color = Color.White
        Private _topRight As Color = Color.White
        Private _bottomLeft As Color = Color.White
        Private _bottomRight As Color = Color.White

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property Quality As Integer

        Public Property GradientTopLeft As Color
            Get
                Return _topLeft
            End Get
            Set(value As Color)
                _topLeft = value
                Invalidate()
            End Set
        End Property

        Public Property GradientTopRight As Color
            Get
                Return _topRight
            End Get
            Set(value As Color)
                _topRight = value
                Invalidate()
            End Set
        End Property

        Public Property GradientBottomLeft As Color
            Get
                Return _bottomLeft
            End Get
            Set(value As Color)
                _bottomLeft = value
                Invalidate()
            End Set
        End Property

        Public Property GradientBottomRight As Color
            Get
                Return _bottomRight
            End Get
            Set(value As Color)
                _bottomRight = value
                Invalidate()
            End Set
        End Property

        ''' <summary>The colour at the fraction t of the way from a to b, alpha included.</summary>
        Private Shared Function Mix(a As Color, b As Color, t As Double) As Color
            Return Color.FromArgb(CInt(a.A + (CInt(b.A) - a.A) * t), CInt(a.R + (CInt(b.R) - a.R) * t), CInt(a.G + (CInt(b.G) - a.G) * t), CInt(a.B + (CInt(b.B) - a.B) * t))
        End Function

        ''' <summary>Each row runs from the left edge's colour to the right edge's, and both edges
        ''' run from their top corner to their bottom one.</summary>
        Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
            MyBase.OnPaintBackground(e)
            If Width <= 0 OrElse Height <= 0 Then Return
            For y As Integer = 0 To Height - 1
                Dim t As Double = If(Height = 1, 0, y / (Height - 1))
                Using row As New LinearGradientBrush(New Rectangle(0, y, Width + 1, 1), Mix(_topLeft, _bottomLeft, t), Mix(_topRight, _bottomRight, t), LinearGradientMode.Horizontal)
                    e.Graphics.FillRectangle(row, 0, y, Width, 1)
                End Using
            Next
        End Sub
    End Class
End Namespace
