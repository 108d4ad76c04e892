' Stand-in for Bunifu's BunifuColorTransition: a component that only holds its colours and value.
Namespace Bunifu.Framework.UI
    Public Class BunifuColorTransition
        Inherits Component

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property Color1 As Color
        Public Property Color2 As Color
        Public Property ProgessValue As Integer
    End Class
End Namespace
