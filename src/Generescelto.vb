Imports System.IO
Imports System.Net
Public Class Generescelto
    Dim colore As New Pen(New SolidBrush(Color.FromArgb(18, 28, 37)))
    Private WithEvents w As New WebClient
    Private WithEvents d As New WebClient
    ''' <summary>
    ''' Number of lines from the genre list still waiting in ListBox1; each line read adds one and
    ''' each loadmore call takes one away, so it follows the list's item count.
    ''' </summary>
    Dim tot As Integer = 0
    Sub carica()
        ' The genre list is fetched by this form's Name and written over genere.txt in the startup
        ' folder; reading it waits for d_DownloadFileCompleted.
        d.DownloadFileAsync(New Uri("http://www.catalog.example/app/genrs/" + Me.Name + "/tutto.txt"), Application.StartupPath & "\genere.txt")

    End Sub
    Private Sub Generescelto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        carica()
        ' Only this genre's panel stays visible on the main form.
        Form1.FlowLayoutPanelhome.Visible = False
        Form1.FlowLayoutPanelpreview.Visible = False
        Form1.FlowLayoutPanelnuovi.Visible = False
        Form1.FlowLayoutgenrs.Visible = False
        Form1.FlowLayoutPanelall.Visible = False
        Form1.FlowLayoutgenerescelto.Visible = True
    End Sub

    Sub d_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles d.DownloadFileCompleted
        ' A failed download leaves no list of this genre to read.
        If e.Error IsNot Nothing Then Exit Sub
        ' Every line, blank ones included, becomes one pending entry.
        Using sr As New StreamReader(Application.StartupPath & "\genere.txt")
            Dim line As String
            ' Read and display lines from the file until the end of the file is reached.
            Do While sr.Peek() > -1
                line = sr.ReadLine()
                ListBox1.Items.Add(line)
                tot = tot + 1
            Loop
        End Using
        ' The first batch shows at most five entries; with 7 lines, five are shown and tot ends at
        ' 2.
        If tot = 1 Then
            loadmore()
        ElseIf tot = 2 Then
            loadmore()
            loadmore()
        ElseIf tot = 3 Then
            loadmore()
            loadmore()
            loadmore()
        ElseIf tot = 4 Then
            loadmore()
            loadmore()
            loadmore()
            loadmore()
        ElseIf tot = 5 Then
            loadmore()
            loadmore()
            loadmore()
            loadmore()
            loadmore()
        ElseIf tot > 5 Then
            loadmore()
            loadmore()
            loadmore()
            loadmore()
            loadmore()
        ElseIf tot = 0 Then
            MsgBox("Nothing to load")
        End If
    End Sub

    Private Sub BunifuFlatButton8_Click(sender As Object, e As EventArgs) Handles BunifuFlatButton8.Click
        ' While the list is still downloading, its end brings the update, and the WebClient takes
        ' no second download.
        If d.IsBusy Then Exit Sub
        ' The old entries go through disposecontrols before the panel is cleared, then the list
        ' and counter are reset so the reload starts empty.
        disposecontrols(FlowLayoutPanel1)
        FlowLayoutPanel1.Controls.Clear()
        ListBox1.Items.Clear()
        tot = 0
        carica()
    End Sub

    Private Sub BunifuFlatButton1_Click(sender As Object, e As EventArgs) Handles BunifuFlatButton1.Click
        ' Each click shows at most six more; with tot at 8, six are shown and the next click shows
        ' the last 2, while at zero only the message appears.
        If tot = 1 Then
            loadmore()
        ElseIf tot = 2 Then
            loadmore()
            loadmore()
        ElseIf tot = 3 Then
            loadmore()
            loadmore()
            loadmore()
        ElseIf tot = 4 Then
            loadmore()
            loadmore()
            loadmore()
            loadmore()
        ElseIf tot = 5 Then
            loadmore()
            loadmore()
            loadmore()
            loadmore()
            loadmore()
        ElseIf tot > 5 Then
            loadmore()
            loadmore()
            loadmore()
            loadmore()
            loadmore()
            loadmore()
        ElseIf tot = 0 Then
            MsgBox("Nothing to load")
        End If
    End Sub
    Sub loadmore()

        Dim newscelta As New scelta
        ' Entries are always taken from the front, so they appear in file order; callers only call
        ' this while tot is above zero, so the list has an item to select.
        ListBox1.SelectedIndex = 0
        With newscelta
            .Show()
            .Name = ListBox1.SelectedItem
        End With
        FlowLayoutPanel1.Controls.Add(newscelta)
        ' Remove drops the first matching item, which is the one at index 0 even when lines
        ' repeat.
        ListBox1.Items.Remove(ListBox1.SelectedItem)
        tot = tot - 1
    End Sub
End Class
