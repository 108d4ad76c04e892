' Stand-in for Bunifu's BunifuElipse: a component that rounds the corners of TargetControl by
' ElipseRadius.
Namespace Bunifu.Framework.UI
    Public Class BunifuElipse
        Inherits Component

        Private _target As Control
        Private _radius As Integer = 5

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property ElipseRadius As Integer
            Get
                Return _radius
            End Get
            Set(value As Integer)
                _radius = value
                Apply(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property TargetControl As Control
            Get
                Return _target
            End Get
            Set(value As Control)
                If _target IsNot Nothing Then RemoveHandler _target.SizeChanged, AddressOf Apply
                _target = value
                If _target IsNot Nothing Then AddHandler _target.SizeChanged, AddressOf Apply
                Apply(Me, EventArgs.Empty)
            End Set
        End Property

        Private Sub Apply(sender As Object, e As EventArgs)
            If _target Is Nothing OrElse _target.Width <= 0 OrElse _target.Height <= 0 Then Return
            Using shape As GraphicsPath = Rounded.Path(New Rectangle(0, 0, _target.Width, _target.Height), _radius)
                _target.Region = New Region(shape)
            End Using
        End Sub
    End Class
End Namespace
