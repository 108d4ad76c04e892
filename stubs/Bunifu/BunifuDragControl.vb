' Stand-in for Bunifu's BunifuDragControl: pressing the mouse on TargetControl and moving it drags
' the form that holds TargetControl, along the axes that Horizontal and Vertical allow. Fixed is
' only held.
Namespace Bunifu.Framework.UI
    Public Class BunifuDragControl
        Inherits Component

        Private _target As Control
        Private grab As Point
        Private dragging As Boolean

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property Fixed As Boolean
        Public Property Horizontal As Boolean = True
        Public Property Vertical As Boolean = True

        Public Property TargetControl As Control
            Get
                Return _target
            End Get
            Set(value As Control)
                If _target IsNot Nothing Then
                    RemoveHandler _target.MouseDown, AddressOf Down
                    RemoveHandler _target.MouseMove, AddressOf Move
                    RemoveHandler _target.MouseUp, AddressOf Up
                End If
                _target = value
                If _target IsNot Nothing Then
                    AddHandler _target.MouseDown, AddressOf Down
                    AddHandler _target.MouseMove, AddressOf Move
                    AddHandler _target.MouseUp, AddressOf Up
                End If
            End Set
        End Property

        Private Sub Down(sender As Object, e As MouseEventArgs)
            If e.Button <> MouseButtons.Left Then Return
            dragging = True
            grab = Control.MousePosition
        End Sub

        Private Sub Move(sender As Object, e As MouseEventArgs)
            If Not dragging Then Return
            Dim form As Form = _target.FindForm()
            If form Is Nothing Then Return
            Dim now As Point = Control.MousePosition
            form.Location = New Point(form.Left + If(Horizontal, now.X - grab.X, 0), form.Top + If(Vertical, now.Y - grab.Y, 0))
            grab = now
        End Sub

        Private Sub Up(sender As Object, e As MouseEventArgs)
            dragging = False
        End Sub
    End Class
End Namespace
