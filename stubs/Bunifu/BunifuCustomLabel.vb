' Stand-in for Bunifu's BunifuCustomLabel: a plain Label.
Namespace Bunifu.Framework.UI
    Public Class BunifuCustomLabel
        Inherits Label
    End Class
End Namespace
