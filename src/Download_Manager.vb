''' <summary>
''' Downloads a queue of page links one after another into a local folder, saving progress so an
''' interrupted run can resume. Load fills ListBox1 from link.txt or from save.txt and log.txt, then
''' navigates WebBrowser1 to the first link, stored in zippy. DocumentCompleted calls download,
''' which reads the file address and name from the page, and downloadfile then starts the WebClient
''' transfer. DownloadFileCompleted checks the file's size and either retries through
''' errorfixdownload or removes the finished link, rewrites the state files and navigates to the
''' next one. The flags caricato, chiudi and grandezzalistbox hold this cycle together across the
''' asynchronous events.
''' </summary>
Public Class Download_Manager
    ''' <summary>
    ''' One WebClient is reused for every file, and a WebClient runs one pending operation at a
    ''' time, so a new file is only started after the previous DownloadFileCompleted has fired.
    ''' </summary>
    Dim WithEvents downloader As New System.Net.WebClient
    ''' <summary>
    ''' Passing -1 for both sizes asks Windows to trim the process working set as far as it can.
    ''' FlushMemory uses it after each finished transfer.
    ''' </summary>
    Public Declare Function SetProcessWorkingSetSize Lib "kernel32.dll" (ByVal process As IntPtr, ByVal minimumWorkingSetSize As Integer, ByVal maximumWorkingSetSize As Integer) As Integer
    ''' <summary>
    ''' Direct file address built by download from the page. getdownloadsize sends its HEAD request
    ''' here, so it only holds a value once download has run.
    ''' </summary>
    Dim link As String
    Dim browser As New WebBrowser
    Dim stato As String = "1"
    ''' <summary>
    ''' Name of the file on disk. It is taken from the page's description meta tag and used for the
    ''' target path in downloadfile, the progress handler and the completion check.
    ''' </summary>
    Dim nomefile As String
    ''' <summary>
    ''' Page link being processed, always the item at index 0 of ListBox1 once selected.
    ''' errorfixdownload navigates back to it to retry.
    ''' </summary>
    Dim zippy As String
    ''' <summary>
    ''' Number of links still queued, including the current one. It is set after Load fills ListBox1
    ''' and lowered by one per verified download. At 0 the exit handlers close without offering to
    ''' save.
    ''' </summary>
    Dim grandezzalistbox As Integer
    ''' <summary>
    ''' Border pen shared by both Paint handlers.
    ''' </summary>
    Dim colore As New Pen(New SolidBrush(Color.FromArgb(18, 28, 37)))
    Dim save As IO.StreamWriter
    ''' <summary>
    ''' When "1", Load restores the queue and log from save.txt and log.txt without asking the user.
    ''' </summary>
    Public errorstatus As String = "0"
    ''' <summary>
    ''' Total size text shown next to the bytes received, for example "12.34 MB".
    ''' </summary>
    Dim grandezzatot As String
    Dim logwriter As IO.StreamWriter
    ''' <summary>
    ''' Set to "1" by the exit handlers before CancelAsync. The cancelled transfer still raises
    ''' DownloadFileCompleted, which then closes the form instead of checking sizes and moving on.
    ''' </summary>
    Dim chiudi As String = "0"
    ''' <summary>
    ''' Subfolder added straight after the startup path to find link.txt. It needs a leading
    ''' backslash: "\abc" gives StartupPath\abc\link.txt.
    ''' </summary>
    Public cartellalink As String
    ''' <summary>
    ''' 1 while this form is loaded and 0 after FormClosing. Download_Check.open mirrors it.
    ''' </summary>
    Public open As Integer = 0
    ''' <summary>
    ''' 1 from the start of a file transfer until it completes. While it is 1, DocumentCompleted
    ''' does nothing, since a page can raise that event several times.
    ''' </summary>
    Dim caricato As Integer = 0
    Private Sub BunifuProgressBar1_progressChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub BunifuCustomLabel4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BunifuCustomLabel4.Click

    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click

    End Sub

    ''' <summary>
    ''' Same confirmation sequence as Panel5_Click, except that chiudi is left unchanged.
    ''' </summary>
    Private Sub BunifuFlatButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Select Case (MsgBox("Are you sure to Exit from Download Manager?", vbYesNo, "Error"))

            Case vbYes
                Try
                    ' No links queued, so there is nothing to save.
                    If grandezzalistbox = 0 Then
                        Try
                            downloader.CancelAsync()
                            Me.Close()
                        Catch ex As Exception
                        End Try

                    Else
                        Select Case (MsgBox("Do you want to save your download status?", vbYesNo, "Save?"))
                            Case vbYes
                                ' Writes the remaining links one per line with the current one
                                ' first, so a later Load resumes at it.
                                save = New IO.StreamWriter(Application.StartupPath & "\save.txt")
                                For i As Integer = 0 To ListBox1.Items.Count - 1
                                    save.WriteLine(ListBox1.Items(i))
                                Next
                                save.Close()
                                logwriter = New IO.StreamWriter(Application.StartupPath & "\log.txt")
                                ' With an empty ListBox2, setting index 0 throws. The outer Try
                                ' then swallows it, so save.txt is written but the form stays
                                ' open.
                                ListBox2.SelectedIndex = 0
                                ListBox2.Items.Remove(ListBox2.SelectedItem)
                                For i As Integer = 0 To (ListBox2.Items.Count - 1)
                                    logwriter.WriteLine(ListBox2.Items(i))
                                Next
                                logwriter.Close()
                                MsgBox("All is saved!")
                                Try
                                    downloader.CancelAsync()
                                    Me.Close()
                                Catch ex As Exception
                                End Try

                            Case vbNo
                                Try
                                    ' Removing both state files means the next Load does not offer
                                    ' a restart and reads link.txt instead.
                                    IO.File.Delete(Application.StartupPath & "\save.txt")
                                    IO.File.Delete(Application.StartupPath & "\log.txt")
                                    downloader.CancelAsync()
                                    Me.Close()
                                Catch ex As Exception
                                End Try

                        End Select
                    End If
                Catch ex As Exception

                End Try

            Case vbNo
                Exit Sub
        End Select
    End Sub
    ''' <summary>
    ''' Fills ListBox1 from one of three sources, selects its first link as zippy and starts the
    ''' navigation that drives the download cycle.
    ''' </summary>
    Private Sub Download_Manager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Both open flags are raised so other code can see the manager is running.
        open = 1
        Download_Check.open = 1
        chiudi = "0"
        grandezzalistbox = 0
        ' Restore path: any failure here, such as a missing file or an empty list, is swallowed
        ' and leaves zippy unset.
        If errorstatus = "1" Then
            Try
                Using sw As IO.StreamReader = New IO.StreamReader(Application.StartupPath & "\save.txt")
                    While sw.Peek() > -1
                        ListBox1.Items.Add(sw.ReadLine())
                    End While
                End Using

                Using lg As IO.StreamReader = New IO.StreamReader(Application.StartupPath & "\log.txt")
                    While lg.Peek() > -1
                        ListBox2.Items.Add(lg.ReadLine())
                    End While
                End Using
                ' The first saved line is the link whose download was interrupted.
                ListBox1.SelectedIndex = 0
                zippy = ListBox1.SelectedItem.ToString
            Catch ex As Exception
            End Try
        Else
            ' An existing save.txt means an earlier session stopped before its queue was done.
            If IO.File.Exists(Application.StartupPath & "\save.txt") Then
                Select Case (MsgBox("Do you want to restart the download of last download?", vbYesNo, "Error"))

                    Case vbYes
                        Try
                            Using sw As IO.StreamReader = New IO.StreamReader(Application.StartupPath & "\save.txt")
                                While sw.Peek() > -1
                                    ListBox1.Items.Add(sw.ReadLine())
                                End While
                                ListBox1.SelectedIndex = 0
                                zippy = ListBox1.SelectedItem.ToString
                            End Using
                            Using lg As IO.StreamReader = New IO.StreamReader(Application.StartupPath & "\log.txt")
                                While lg.Peek() > -1
                                    ListBox2.Items.Add(lg.ReadLine())
                                End While
                            End Using
                            ListBox1.SelectedIndex = 0
                            zippy = ListBox1.SelectedItem.ToString
                            ' Shows the resumed link in the title label until the first progress
                            ' event replaces it.
                            BunifuCustomLabel1.Text = zippy
                        Catch ex As Exception

                        End Try
                    Case vbNo
                        ' Starting fresh does not delete save.txt. The next completion or exit
                        ' overwrites or removes it.
                        Using sw As IO.StreamReader = New IO.StreamReader(Application.StartupPath & cartellalink & "\link.txt")
                            While sw.Peek() > -1
                                ' Blank lines are no links and are left out.
                                Dim line As String = sw.ReadLine()
                                If line.Trim <> "" Then ListBox1.Items.Add(line)
                            End While
                        End Using

                        ' If link.txt has no non-blank lines, setting index 0 throws here, outside
                        ' any Try.
                        ListBox1.SelectedIndex = 0
                        zippy = ListBox1.SelectedItem.ToString


                End Select
            Else
                Using sw As IO.StreamReader = New IO.StreamReader(Application.StartupPath & cartellalink & "\link.txt")
                    While sw.Peek() > -1
                        Dim line As String = sw.ReadLine()
                        If line.Trim <> "" Then ListBox1.Items.Add(line)
                    End While
                End Using

                ListBox1.SelectedIndex = 0
                zippy = ListBox1.SelectedItem.ToString

            End If
        End If
        ' Counted after filling, so with 3 links it is 3 and the last completion brings it to 0.
        grandezzalistbox = ListBox1.Items.Count
        ' Navigation starts the chain: DocumentCompleted, then download, then downloadfile.
        WebBrowser1.Navigate(zippy)
    End Sub

    ''' <summary>
    ''' Raised on success, on error and after CancelAsync alike, so the file on disk is checked
    ''' before the link counts as done.
    ''' </summary>
    Private Sub downloader_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles downloader.DownloadFileCompleted
        FlushMemory()
        ' Re-arms DocumentCompleted so the next navigation starts a download.
        caricato = 0
        ListBox2.Enabled = False
        ListBox2.Enabled = True
        ' An exit handler asked to close, so the cancelled file is not checked.
        If chiudi = "1" Then
            Me.Close()
            Exit Sub
        End If
        If My.Settings.destination = "D" Then


            ' Same path that downloadfile wrote to.
            Dim newFile As New IO.FileInfo(Application.StartupPath & "\" & nomefile)
            ' Any file under 1 MiB (1,048,576 bytes) is treated as a failed download and retried
            ' with the same link.
            If newFile.Length < 1048576 Then
                errorfixdownload()
                Exit Sub
            End If
            ' This compares the file with the Content-Length from a HEAD request to the file link.
            ' When that header is absent the length is -1, and this check then never fails.
            If newFile.Length < getdownloadsize() Then
                errorfixdownload()
                Exit Sub
            End If
        Else
            Dim newFile As New IO.FileInfo(My.Settings.destination & "\" & nomefile)
            If newFile.Length < 1048576 Then
                errorfixdownload()

                Exit Sub
            End If
            If newFile.Length < getdownloadsize() Then
                errorfixdownload()
                Exit Sub
            End If
        End If
        BunifuProgressBar1.Value = 0
        Label3.Text = "...i'm searching the files."
        ' With 3 links: after the first file the count is 2 and the next link starts. After the
        ' third it is 0 and the else branch runs.
        grandezzalistbox = grandezzalistbox - 1
        If grandezzalistbox > 0 Then
            ListBox2.Items.Add("Completed: " & nomefile)
            ' Drops the finished link, so index 0 becomes the next one to fetch.
            ListBox1.Items.Remove(ListBox1.SelectedItem)
            ListBox1.SelectedIndex = 0
            ' Saves the shortened queue so an interruption resumes at the next link, not the
            ' finished one.
            save = New IO.StreamWriter(Application.StartupPath & "\save.txt")
            For i As Integer = 0 To ListBox1.Items.Count - 1
                save.WriteLine(ListBox1.Items(i))
            Next
            save.Close()
            logwriter = New IO.StreamWriter(Application.StartupPath & "\log.txt")
            ListBox2.Items.Remove(ListBox2.SelectedItem)
            For i As Integer = 1 To ListBox2.Items.Count - 1
                logwriter.WriteLine(ListBox2.Items(i))

            Next
            logwriter.Close()
            zippy = ListBox1.SelectedItem.ToString

            ' Stops any page still loading before the next link is opened.
            WebBrowser1.Stop()
            WebBrowser1.Navigate(zippy)
        Else
            ' Last file done: the log gets the final entries and the state files are removed so
            ' the next Load does not offer a restart.
            ListBox2.Items.Add("Completed: " & nomefile)
            ListBox2.Items.Add("Completed: ALL IS DONE" & " you can close Download Manager")
            MsgBox("The files are been downloaded")
            Label3.Text = "All is done"
            IO.File.Delete(Application.StartupPath & "\save.txt")
            IO.File.Delete(Application.StartupPath & "\log.txt")
            Select Case (MsgBox("All is done, do you want to check the integrity of the files?", vbYesNo, "Check?"))
                Case vbYes

                    ' Hands over to the integrity check by replacing the home panel's content with
                    ' a new multicheck control and hiding Form1's other panels.
                    Form1.FlowLayoutPanelhome.Controls.Clear()
                    Dim newmulticheck As New multicheck
                    With newmulticheck
                        .Name = Me.Name
                    End With
                    Form1.FlowLayoutPanelhome.Controls.Add(newmulticheck)
                    Form1.FlowLayoutPanelhome.Visible = True
                    Form1.FlowLayoutPanelpreview.Visible = False
                    Form1.FlowLayoutPanelnuovi.Visible = False
                    Form1.FlowLayoutgenrs.Visible = False
                    Form1.FlowLayoutgenerescelto.Visible = False
                    Form1.FlowLayoutPanelall.Visible = False
                    Form1.FlowLayoutPanelsettings.Visible = False
                    IO.File.Delete(Application.StartupPath & "\v.txt")
                    Me.Close()
                ' Answering no leaves the form open showing "All is done".
                Case vbNo
                    Exit Sub
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Saves the queue unchanged, with the failed link still first, then reloads zippy. With
    ''' caricato at 0, the next DocumentCompleted calls download again. No retry count is kept, so
    ''' every failure navigates once more.
    ''' </summary>
    Sub errorfixdownload()

        save = New IO.StreamWriter(Application.StartupPath & "\save.txt")
        For i As Integer = 0 To ListBox1.Items.Count - 1
            save.WriteLine(ListBox1.Items(i))
        Next
        save.Close()
        logwriter = New IO.StreamWriter(Application.StartupPath & "\log.txt")

        ListBox2.Items.Remove(ListBox2.SelectedItem)
        For i As Integer = 1 To ListBox2.Items.Count - 1
            logwriter.WriteLine(ListBox2.Items(i))

        Next
        logwriter.Close()

        ' The autofix setting turns off the notice and keeps only the silent retry.
        If My.Settings.autofix = False Then
            MsgBox("there is an error, we are trying to restart download")
        End If
        Try
            WebBrowser1.Navigate(zippy)
        Catch ex As Exception

        End Try

        Exit Sub
    End Sub
    ''' <summary>
    ''' Sends a HEAD request to the current link and returns its Content-Length. A failing request
    ''' gives -1, as an absent Content-Length does.
    ''' </summary>
    Function getdownloadsize() As Long
        Try
            ' Relies on link having been set by download. HEAD returns only the headers, so the
            ' file itself is not fetched twice.
            Dim req As System.Net.WebRequest = System.Net.WebRequest.Create(link)
            req.Method = "HEAD"

            Using resp As System.Net.WebResponse = req.GetResponse()
                Return resp.ContentLength
            End Using
        Catch ex As Exception
            Return -1
        End Try
    End Function
    ''' <summary>
    ''' Starts a download only when no transfer is running. Later DocumentCompleted events for the
    ''' same page are ignored.
    ''' </summary>
    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        If caricato = 0 Then

            download()
        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Updates the percentage and the megabyte counter on each progress event.
    ''' </summary>
    Private Sub downloader_DownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs) Handles downloader.DownloadProgressChanged

        ' Re-enables the form that download disabled, once bytes start arriving.
        Me.Enabled = True
        BunifuCustomLabel1.Text = "Download Manager"
        ' Label4_TextChanged turns this text into the progress bar value.
        Label4.Text = e.ProgressPercentage.ToString()
        If My.Settings.destination = "D" Then

            Dim nDI As New IO.FileInfo(Application.StartupPath & "\" & nomefile)
            ' The size comes from the file on disk. For example, 5,767,168 bytes / 1,048,576 = 5.5
            ' gives "5.5 MB of 12.34 MB".
            BunifuCustomLabel2.Text = Math.Round(nDI.Length / 1048576.0, 2, MidpointRounding.AwayFromZero) & " MB" & " of " & grandezzatot

        Else

            Dim nDI As New IO.FileInfo(My.Settings.destination & "\" & nomefile)
            BunifuCustomLabel2.Text = Math.Round(nDI.Length / 1048576.0, 2, MidpointRounding.AwayFromZero) & " MB" & " of " & grandezzatot
        End If
    End Sub
    ''' <summary>
    ''' Reads the current page, builds the direct address and file name, updates the labels and
    ''' starts the transfer.
    ''' </summary>
    Sub download()
        ' The file's address is the page link up to ".com" followed by the href of dlbutton, as in
        ' Download_Check.loadfile. A page without dlbutton, such as that of a removed file, has
        ' nothing to download and is retried as a failed download.
        Dim bottone As HtmlElement = WebBrowser1.Document.GetElementById("dlbutton")
        If bottone Is Nothing Then
            errorfixdownload()
            Exit Sub
        End If
        ' Keeps everything in zippy before the first ".com", appends ".com" and then the button's
        ' href. If zippy has no ".com", IndexOf returns -1 and Substring throws.
        link = zippy.Substring(0, zippy.IndexOf(".com")).Trim & ".com" & bottone.GetAttribute("href")
        ' Content-Length in megabytes: 12,943,360 bytes / 1,048,576 = 12.34375, which rounds to
        ' "12.34 MB".
        grandezzatot = Math.Round(getdownloadsize() / 1048576.0, 2, MidpointRounding.AwayFromZero) & " MB"
        ' Every element named "description" that holds the prefix overwrites nomefile, so the last
        ' one wins. If there is none, the previous file name is kept.
        For Each item As HtmlElement In WebBrowser1.Document.All.GetElementsByName("description")

            Dim itemvalue As String = item.GetAttribute("content")

            ' The prefix has two spaces. InStr is 1-based, so pText + prefix.Length - 1 is the
            ' 0-based index just after the prefix. For "Information about  a.zip", pText is 1 and
            ' the index is 1 + 19 - 1 = 19, which gives "a.zip". GetFileName then drops any folder
            ' part.
            Dim prefix As String = "Information about  "
            Dim pText As Integer

            ' Locate the starting point of prefix within the description.
            pText = InStr(itemvalue, prefix)
            ' Extract the name from the string.
            If pText > 0 Then nomefile = IO.Path.GetFileName(itemvalue.Substring(pText + prefix.Length - 1))

        Next

        ' Shows the last URL segment with "%20" turned back into spaces.
        Label3.Text = link.Substring(link.LastIndexOf("/") + 1)
        Label3.Text = Label3.Text.Replace("%20", " ")
        BunifuCustomLabel1.Text = BunifuCustomLabel1.Text & " - Please wait..."
        ' The form stays disabled until the first progress event, which also replaces the "Please
        ' wait" title.
        Me.Enabled = False
        ' Set before the transfer starts so a late DocumentCompleted cannot start a second one on
        ' the busy WebClient.
        caricato = 1
        downloadfile()
    End Sub
    Sub downloadfile()

        ' "D" means the startup folder. Any other value is used as the target folder path. The
        ' file name is always nomefile.
        If My.Settings.destination = "D" Then


            ' Returns at once. Progress and the result arrive through the downloader event
            ' handlers.
            downloader.DownloadFileAsync(New Uri(link), Application.StartupPath & "\" & nomefile)
        Else

            downloader.DownloadFileAsync(New Uri(link), My.Settings.destination & "\" & nomefile)
        End If
    End Sub
    Private Sub Pausa_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Label4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.TextChanged
        ' The text is the percentage from DownloadProgressChanged, 0 to 100, which matches the
        ' bar's range.
        BunifuProgressBar1.Value = CInt(Label4.Text)

    End Sub

    ''' <summary>
    ''' Draws a one-pixel border around the form with the shared pen.
    ''' </summary>
    Private Sub Download_Manager_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        e.Graphics.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
        e.Graphics.DrawRectangle(colore, Me.ClientRectangle)
    End Sub

    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        e.Graphics.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
        e.Graphics.DrawRectangle(colore, Me.ClientRectangle)
    End Sub

    ''' <summary>
    ''' Hover colours for the exit panel. The label's MouseMove repeats them, so the highlight holds
    ''' while the pointer is over the label.
    ''' </summary>
    Private Sub Panel5_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel5.MouseEnter
        Panel5.BackColor = Color.FromArgb(18, 28, 37)
        BunifuCustomLabel5.ForeColor = Color.FromArgb(37, 89, 121)
    End Sub

    Private Sub Panel5_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel5.MouseLeave
        Panel5.BackColor = Color.FromArgb(30, 43, 52)
        BunifuCustomLabel5.ForeColor = Color.FromArgb(106, 119, 128)
    End Sub

    Private Sub BunifuCustomLabel5_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BunifuCustomLabel5.MouseMove
        Panel5.BackColor = Color.FromArgb(18, 28, 37)
        BunifuCustomLabel5.ForeColor = Color.FromArgb(37, 89, 121)
    End Sub

    Private Sub BunifuCustomLabel5_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BunifuCustomLabel5.MouseLeave
        Panel5.BackColor = Color.FromArgb(30, 43, 52)
        BunifuCustomLabel5.ForeColor = Color.FromArgb(106, 119, 128)
    End Sub

    ''' <summary>
    ''' Exit via panel or label. chiudi is set before CancelAsync, so the completion event closes
    ''' the form instead of running the size check.
    ''' </summary>
    Private Sub Panel5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BunifuCustomLabel5.Click, Panel5.Click
        Select Case (MsgBox("Are you sure to Exit from Download Manager?", vbYesNo, "Error"))

            Case vbYes
                Try
                    If grandezzalistbox = 0 Then
                        Try
                            chiudi = "1"
                            downloader.CancelAsync()
                            Me.Close()
                        Catch ex As Exception
                        End Try

                    Else
                        Select Case (MsgBox("Do you want to save your download status?", vbYesNo, "Save?"))
                            Case vbYes
                                save = New IO.StreamWriter(Application.StartupPath & "\save.txt")
                                For i As Integer = 0 To ListBox1.Items.Count - 1
                                    save.WriteLine(ListBox1.Items(i))
                                Next
                                save.Close()
                                logwriter = New IO.StreamWriter(Application.StartupPath & "\log.txt")
                                ListBox2.SelectedIndex = 0
                                ListBox2.Items.Remove(ListBox2.SelectedItem)
                                For i As Integer = 0 To (ListBox2.Items.Count - 1)
                                    logwriter.WriteLine(ListBox2.Items(i))
                                Next
                                logwriter.Close()
                                MsgBox("All is saved!")
                                Try
                                    chiudi = "1"
                                    downloader.CancelAsync()
                                    Me.Close()
                                Catch ex As Exception
                                End Try

                            Case vbNo
                                Try
                                    chiudi = "1"
                                    IO.File.Delete(Application.StartupPath & "\save.txt")
                                    IO.File.Delete(Application.StartupPath & "\log.txt")
                                    downloader.CancelAsync()
                                    Me.Close()
                                Catch ex As Exception
                                End Try

                        End Select
                    End If
                Catch ex As Exception

                End Try

            Case vbNo
                Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' Same exit sequence as Panel5_Click.
    ''' </summary>
    Private Sub BunifuFlatButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Select Case (MsgBox("Are you sure to Exit from Download Manager?", vbYesNo, "Error"))

            Case vbYes
                Try
                    If grandezzalistbox = 0 Then
                        Try
                            chiudi = "1"
                            downloader.CancelAsync()
                            Me.Close()
                        Catch ex As Exception
                        End Try

                    Else
                        Select Case (MsgBox("Do you want to save your download status?", vbYesNo, "Save?"))
                            Case vbYes
                                save = New IO.StreamWriter(Application.StartupPath & "\save.txt")
                                For i As Integer = 0 To ListBox1.Items.Count - 1
                                    save.WriteLine(ListBox1.Items(i))
                                Next
                                save.Close()
                                logwriter = New IO.StreamWriter(Application.StartupPath & "\log.txt")
                                ListBox2.SelectedIndex = 0
                                ListBox2.Items.Remove(ListBox2.SelectedItem)
                                For i As Integer = 0 To (ListBox2.Items.Count - 1)
                                    logwriter.WriteLine(ListBox2.Items(i))
                                Next
                                logwriter.Close()
                                MsgBox("All is saved!")
                                Try
                                    chiudi = "1"
                                    downloader.CancelAsync()
                                    Me.Close()
                                Catch ex As Exception
                                End Try

                            Case vbNo
                                Try
                                    chiudi = "1"
                                    IO.File.Delete(Application.StartupPath & "\save.txt")
                                    IO.File.Delete(Application.StartupPath & "\log.txt")
                                    downloader.CancelAsync()
                                    Me.Close()
                                Catch ex As Exception
                                End Try

                        End Select
                    End If
                Catch ex As Exception

                End Try

            Case vbNo
                Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' Clears both open flags however the form closes.
    ''' </summary>
    Private Sub Download_Manager_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        open = 0
        Download_Check.open = 0
    End Sub

    Private Sub BunifuCustomLabel6_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BunifuCustomLabel6.MouseLeave, Panel6.MouseLeave
        Panel6.BackColor = Color.FromArgb(30, 43, 52)
        BunifuCustomLabel6.ForeColor = Color.FromArgb(106, 119, 128)
    End Sub

    Private Sub BunifuCustomLabel6_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BunifuCustomLabel6.MouseEnter, Panel6.MouseEnter
        Panel6.BackColor = Color.FromArgb(18, 28, 37)
        BunifuCustomLabel6.ForeColor = Color.FromArgb(37, 89, 121)
    End Sub


    ''' <summary>
    ''' Minimises the form instead of closing it, so the running download continues.
    ''' </summary>
    Private Sub BunifuCustomLabel6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BunifuCustomLabel6.Click, Panel6.Click
        WindowState = FormWindowState.Minimized
    End Sub

    Private Sub downloader_DownloadDataCompleted(ByVal sender As Object, ByVal e As System.Net.DownloadDataCompletedEventArgs) Handles downloader.DownloadDataCompleted

    End Sub
    ''' <summary>
    ''' Forces a garbage collection, waits for finalizers, then trims the working set of this
    ''' process and of any process named "ApplicationName". All errors are swallowed.
    ''' </summary>
    Public Sub FlushMemory()
        Try

            GC.Collect()
            GC.WaitForPendingFinalizers()
            ' SetProcessWorkingSetSize is only called on NT-based Windows.
            If (Environment.OSVersion.Platform = PlatformID.Win32NT) Then
                SetProcessWorkingSetSize(Process.GetCurrentProcess().Handle, -1, -1)
                Dim procs As Process() = Process.GetProcessesByName("ApplicationName")

                For Each proc As Process In procs
                    SetProcessWorkingSetSize(proc.Handle, -1, -1)
                Next
            End If
        Catch ex As Exception

        End Try

    End Sub
End Class
