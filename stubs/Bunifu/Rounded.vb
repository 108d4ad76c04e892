' Part of the Bunifu stand-in: the rounded rectangle that its controls paint and clip to.
Namespace Bunifu.Framework.UI
    Friend Module Rounded
        Function Path(bounds As Rectangle, radius As Integer) As GraphicsPath
            Dim p As New GraphicsPath()
            Dim d As Integer = Math.Min(radius * 2, Math.Min(bounds.Width, bounds.Height))
            If d <= 0 Then
                p.AddRectangle(bounds)
                Return p
            End If
            p.AddArc(bounds.X, bounds.Y, d, d, 180, 90)
            p.AddArc(bounds.Right - d, bounds.Y, d, d, 270, 90)
            p.AddArc(bounds.Right - d, bounds.Bottom - d, d, d, 0, 90)
            p.AddArc(bounds.X, bounds.Bottom - d, d, d, 90, 90)
            p.CloseFigure()
            Return p
        End Function
    End Module
End Namespace
