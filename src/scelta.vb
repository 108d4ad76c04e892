Public Class scelta
    Private WithEvents w As New System.Net.WebClient

    Private Sub scelta_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Generescelto sets Name after Show and before the tile is added, so it holds the item here.
        Label1.Text = Name
    End Sub

    Private Sub scelta_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter, Label1.MouseEnter
        Label1.ForeColor = Color.FromArgb(37, 89, 121)
    End Sub

    Private Sub scelta_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave, Label1.MouseLeave
        Label1.ForeColor = Color.WhiteSmoke
    End Sub

    ''' <summary>
    ''' Fetches the item's page links into link.txt, the queue that Download_Manager reads, and
    ''' opens it. Download_Manager and Download_Check both keep Download_Manager.open at 1 while
    ''' open, so only one download window runs at a time.
    ''' </summary>
    Private Sub scelta_Click(sender As Object, e As EventArgs) Handles MyBase.Click, Label1.Click
        If Download_Manager.open = 1 Then
            MsgBox("A download window is already open")
            Exit Sub
        End If
        w.DownloadFile("http://www.catalog.example/app/scelte/" + Name.Replace(" ", "%20") + "/link.txt", Application.StartupPath & "\link.txt")
        Download_Manager.Show()
    End Sub
End Class
