' Reads a list of names from genrs.txt beside the executable and queues each name not already
' waiting in ListBox2. Timer ticks then turn queued names into Genere tiles in FlowLayoutPanel1,
' one per call to onebyone. carica reads the local copy first and then always starts an
' asynchronous download to the same path. The completion handler rereads that file and queues
' names that have no tile yet. cont counts the queued names, and My.Settings.done gates each tile.
Imports System.IO
Imports System.ComponentModel
Imports System.Net.WebClient
Imports System.Net
Public Class genrs
    Dim colore As New Pen(New SolidBrush(Color.FromArgb(18, 28, 37)))
    Private urlfile As Uri = New Uri("http://catalog.example/lists/genrs/tutto.txt")
    Private WithEvents w As New System.Net.WebClient
    Private WithEvents d As New System.Net.WebClient
    ''' <summary>
    ''' Rises by one for each queued name and falls by one for each tile added; the timer stops when
    ''' it reaches zero.
    ''' </summary>
    Dim cont As Integer = 0

    Private Sub genrs_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        My.Settings.tempzippy = 1
        My.Settings.done = "1"
        carica()

    End Sub
    ''' <summary>
    ''' The timer restarts only when a local copy exists, but the download starts either way.
    ''' </summary>
    Public Sub carica()
        Timer1.Stop()
        If (IO.File.Exists(Application.StartupPath & "\genrs.txt")) Then
            My.Settings.done = "1"

            Using reader As StreamReader = New StreamReader(Application.StartupPath & "\genrs.txt")
                While (reader.Peek() > -1)
                    While (reader.Peek() > -1)
                        ListBox1.Items.Add(reader.ReadLine)

                    End While
                End While
                ' The Contains test skips repeats among waiting names only, so a file listing "a"
                ' twice queues it once and raises cont to 1.
                For i As Integer = 0 To (ListBox1.Items.Count - 1)
                    If ListBox2.Items.Contains(ListBox1.Items(i)) = False Then
                        ListBox2.Items.Add(ListBox1.Items(i))
                        cont = cont + 1
                    End If
                Next
                Timer1.Start()
            End Using
        Else
        End If
        d.DownloadFileAsync(urlfile, Application.StartupPath & "\genrs.txt")
    End Sub
    Private Sub d_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles d.DownloadFileCompleted
        My.Settings.done = "1"
        ' A failed download leaves no list to read; the names read from the local copy stay.
        If e.Error IsNot Nothing Then Exit Sub
        Using reader As StreamReader = New StreamReader(Application.StartupPath & "\genrs.txt")
            While (reader.Peek() > -1)
                While (reader.Peek() > -1)
                    ListBox1.Items.Add(reader.ReadLine)

                End While
            End While
            For i As Integer = 0 To (ListBox1.Items.Count - 1)
                ' A name read from the local copy may already have its tile, named after it.
                If ListBox2.Items.Contains(ListBox1.Items(i)) = False AndAlso FlowLayoutPanel1.Controls.ContainsKey(ListBox1.Items(i)) = False Then
                    Try
                        ListBox2.Items.Add(ListBox1.Items(i))
                        cont = cont + 1

                    Catch ex As Exception
                    End Try
                End If
            Next
            Timer1.Start()
        End Using
    End Sub


    Private Sub BunifuFlatButton8_Click(sender As Object, e As EventArgs) Handles BunifuFlatButton8.Click
        ' While the list is still downloading, its end brings the update, and the WebClient takes
        ' no second download.
        If d.IsBusy Then Exit Sub
        ' Tiles are disposed and removed first so the completion handler's ContainsKey test does
        ' not skip their names.
        disposecontrols(FlowLayoutPanel1)
        FlowLayoutPanel1.Controls.Clear()
        carica()


    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        ' After onebyone sets done to "0", later ticks add nothing until done is set back to "1".
        If (My.Settings.done = "1") And cont > 0 Then
            ntot()
        Else

        End If
        If cont = 0 Then
            Timer1.Stop()
        End If

    End Sub
    Public Sub ntot()
        If cont > 0 Then
            onebyone()

        ElseIf cont = 0 Then
            onebyone()

        ElseIf cont < 0 Then

        End If
    End Sub
    Public Sub onebyone()
        My.Settings.done = "0"
        If cont < 0 Then
        Else

            If ListBox2.Items.Count = 0 Then
            Else
                ' Takes the oldest queued name, so tiles appear in file order.
                ListBox2.SelectedIndex = 0
                Dim nuovo As New Genere
                With nuovo
                    .Show()
                    ' The tile's Name matches its list entry, which is the key ContainsKey looks
                    ' up.
                    .Name = ListBox2.SelectedItem

                End With
                FlowLayoutPanel1.Controls.Add(nuovo)
                ListBox2.Items.Remove(ListBox2.SelectedItem)
                cont = cont - 1
            End If

        End If
    End Sub

End Class
