' Stand-in for Bunifu's BunifuProgressBar: draws Value of MaximumValue in ProgressColor over
' BackColor, with corners rounded by BorderRadius.
Namespace Bunifu.Framework.UI
    Public Class BunifuProgressBar
        Inherits Control

        Private _value As Integer
        Private _maximumValue As Integer = 100
        Private _progressColor As Color = Color.SeaGreen
        Private _borderRadius As Integer

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        End Sub

        Public Property Value As Integer
            Get
                Return _value
            End Get
            Set(v As Integer)
                _value = v
                Invalidate()
            End Set
        End Property

        Public Property MaximumValue As Integer
            Get
                Return _maximumValue
            End Get
            Set(v As Integer)
                _maximumValue = v
                Invalidate()
            End Set
        End Property

        Public Property ProgressColor As Color
            Get
                Return _progressColor
            End Get
            Set(v As Color)
                _progressColor = v
                Invalidate()
            End Set
        End Property

        Public Property BorderRadius As Integer
            Get
                Return _borderRadius
            End Get
            Set(v As Integer)
                _borderRadius = v
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.Clear(If(Parent Is Nothing, BackColor, Parent.BackColor))
            Dim whole As New Rectangle(0, 0, Width - 1, Height - 1)
            Using back As New SolidBrush(BackColor), shape As GraphicsPath = Rounded.Path(whole, _borderRadius)
                g.FillPath(back, shape)
            End Using
            If _maximumValue <= 0 Then Return
            Dim done As Integer = CInt(whole.Width * Math.Max(0, Math.Min(_value, _maximumValue)) / _maximumValue)
            If done <= 0 Then Return
            Using front As New SolidBrush(_progressColor), shape As GraphicsPath = Rounded.Path(New Rectangle(0, 0, done, whole.Height), _borderRadius)
                g.FillPath(front, shape)
            End Using
        End Sub
    End Class
End Namespace
