Public Class multicheck

    ''' <summary>
    ''' Download_Manager adds this control while it is still open, and its closing clears
    ''' Download_Check.open only after that, so the check is opened once that handler has returned.
    ''' </summary>
    Private Sub multicheck_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        BeginInvoke(New MethodInvoker(AddressOf apri))
    End Sub

    Sub apri()
        If Download_Check.open = 1 Then
            Exit Sub
        End If
        Download_Check.Show()
    End Sub
End Class
