' Checks a list of share-page links against files already on disk and sorts each into completed,
' not completed or not downloaded. The form reads link.txt into ListBox1 and loads the first page.
' Each DocumentCompleted event runs loadfile, which takes the download address and file name from
' the page and passes them to controlla. controlla compares the local file size with the size from
' getdownloadsize, logs the result in ListBox2 and loads the next link. After the last link, salva
' shows the totals, can write unfinished links to save.txt, and can hand over to Download_Manager.
Imports System.IO
Imports System.Net
Public Class Download_Check
    ''' <summary>
    ''' Absolute download address built by loadfile from the page's dlbutton href; getdownloadsize
    ''' sends its HEAD request here.
    ''' </summary>
    Dim link As String
    Dim zippy As String
    ''' <summary>
    ''' Links still to check. Load sets it to the number of non-blank lines, and controlla lowers it
    ''' by one per page, so zero marks the last link.
    ''' </summary>
    Dim grandezzalistbox As Integer = 0
    ''' <summary>
    ''' Gate for DocumentCompleted: 1 while a page is being handled or the run is over, 0 when the
    ''' next page may be checked.
    ''' </summary>
    Dim caricato As Integer = 0
    ''' <summary>
    ''' File name taken from the page title and looked up in the destination folder.
    ''' </summary>
    Dim nomefile As String
    Dim save As StreamWriter
    ''' <summary>
    ''' Set to 1 on load and 0 on closing, alongside the same flag on Download_Manager, so other
    ''' forms can tell whether this one is open.
    ''' </summary>
    Public open As Integer = 0
    Dim fatto As Integer = 0
    Dim zippy2 As String
    ''' <summary>
    ''' completi and ncompleti count the checked links and are shown in the save prompt; ncompleti
    ''' counts both "Not completed" and "Not downloaded".
    ''' </summary>
    Dim completi As Integer = 0
    Dim ncompleti As Integer = 0
    ''' <summary>
    ''' Marks both forms open, fills the queue and starts the first page load; the checks then run
    ''' from DocumentCompleted.
    ''' </summary>
    Private Sub Download_Check_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        open = 1
        Download_Manager.open = 1
        ' link.txt must exist in the application folder, or the StreamReader constructor throws
        ' FileNotFoundException before any link is queued.
        Using sr As StreamReader = New StreamReader(Application.StartupPath & "\link.txt")
            Do While sr.Peek() > -1
                ' Every line that is not blank becomes a link and is counted in grandezzalistbox.
                Dim line As String = sr.ReadLine
                If line.Trim <> "" Then
                    ListBox1.Items.Add(line)
                    grandezzalistbox += 1
                End If
            Loop
        End Using
        ' The handled item is always removed from ListBox1, so index 0 is always the next link and
        ' the list works as a queue.
        ListBox1.SelectedIndex = 0
        zippy = ListBox1.SelectedItem.ToString
        WebBrowser1.Navigate(zippy)
    End Sub
    ''' <summary>
    ''' Runs once the last link is handled. It shows the result, and if any link is unfinished it
    ''' can save those links and start Download_Manager.
    ''' </summary>
    Sub salva()
        ' ListBoxfilenot holds every link marked not completed or not downloaded, so an empty list
        ' means every file matched its remote size.
        If ListBoxfilenot.Items.Count = 0 Then
            WebBrowser1.Stop()
            MsgBox("All files are completed")
            Select Case MsgBox("All is done, do you want to exit?", MsgBoxStyle.YesNo, "Exit?")
                Case MsgBoxResult.Yes
                    WebBrowser1.Stop()
                    Me.Close()
                Case MsgBoxResult.No
                    WebBrowser1.Stop()
            End Select
        Else
            WebBrowser1.Stop()
            ' Example: with five links, three matching and two missing, the prompt reads
            ' "Completed: 3 / Not completed or not downloaded: 2".
            Select Case MsgBox("Do you want to save your check status? Completed: " & completi & " / Not completed or not downloaded: " & ncompleti, MsgBoxStyle.YesNo, "Save?")
                Case MsgBoxResult.Yes
                    ' Opening the StreamWriter on a path replaces any earlier save.txt, so the
                    ' file lists only the links from this run, one per line.
                    save = New StreamWriter(Application.StartupPath & "\save.txt")
                    Dim s As Integer
                    For s = 0 To ListBoxfilenot.Items.Count - 1
                        save.WriteLine(ListBoxfilenot.Items(s))
                    Next
                    save.Close()
                    ' Yes shows Download_Manager before this form closes; the Closing handler then
                    ' resets both open flags to 0.
                    Select Case MsgBox("Do you want to download incomplete downloads?", MsgBoxStyle.YesNo, "Start?")
                        Case MsgBoxResult.Yes
                            Download_Manager.Show()
                            Me.Close()
                        Case MsgBoxResult.No
                            Select Case MsgBox("All is done, do you want to exit?", MsgBoxStyle.YesNo, "Exit?")
                                Case MsgBoxResult.Yes
                                    WebBrowser1.Stop()
                                    Me.Close()
                                Case MsgBoxResult.No
                                    WebBrowser1.Stop()
                            End Select
                    End Select
                Case MsgBoxResult.No
                    Select Case MsgBox("All is done, do you want to exit?", MsgBoxStyle.YesNo, "Exit?")
                        Case MsgBoxResult.Yes
                            WebBrowser1.Stop()
                            Me.Close()
                        Case MsgBoxResult.No
                            WebBrowser1.Stop()
                    End Select
            End Select
        End If
        ' This runs after every dialog branch: it scrolls the log to its last entry and re-enables
        ' it, since loadfile disabled it.
        WebBrowser1.Stop()
        ListBox2.TopIndex = ListBox2.Items.Count - 1
        ListBox2.Enabled = True
    End Sub

    ''' <summary>
    ''' Returns the remote Content-Length, in bytes, of link. A server that sends no length header
    ''' gives -1, which can never equal a local file's length.
    ''' </summary>
    Function getdownloadsize() As Long
        Try
            Dim req = WebRequest.Create(link)
            ' A HEAD request reads the remote size without downloading the body. A failed request,
            ' or the empty link of a page without dlbutton, gives -1 as below.
            req.Method = "HEAD"
            Using resp As WebResponse = req.GetResponse()
                ' Disposing the response inside Using releases the connection before the size is
                ' returned.
                Return resp.ContentLength
            End Using
        Catch ex As Exception
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' Fires for every finished document, which can include frames or later loads of the same page.
    ''' </summary>
    Private Sub WebBrowser1_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        ' caricato is set to 1 in loadfile and back to 0 once a link is handled, except the last. The
        ' check therefore runs only while it is 0.
        If caricato = 0 Then
            loadfile()
        Else

        End If
    End Sub
    ''' <summary>
    ''' Logs the result for the page at ListBox1's head, removes that link, and moves on. controlla
    ''' navigates to the next link only while links remain. The four blocks below differ only in the
    ''' folder searched and in whether the file exists.
    ''' </summary>
    Sub controlla()
        ListBox2.TopIndex = ListBox2.Items.Count - 1
        ' The setting value "D" means the application folder; any other value is used as the
        ' folder path itself.
        If My.Settings.destination = "D" Then
            If System.IO.File.Exists(Application.StartupPath & "\" & nomefile) Then
                Dim di As New System.IO.FileInfo(Application.StartupPath & "\" & nomefile)
                ' The count drops before the branch, so a value above zero means another link is
                ' still queued. Example: three links give 2, then 1, then 0 on the last page.
                grandezzalistbox = grandezzalistbox - 1
                If grandezzalistbox > 0 Then
                    ' A file counts as completed only when its length in bytes equals the remote
                    ' size exactly; a partial or larger file is "Not completed".
                    If di.Length = getdownloadsize() Then
                        caricato = 0
                        WebBrowser1.Stop()
                        ListBox2.Items.Add(nomefile & "   Completed")
                        completi = completi + 1
                        ' Removing SelectedItem takes the handled link off the head, so index 0
                        ' selects the next one.
                        ListBox1.Items.Remove(ListBox1.SelectedItem)
                        ListBox1.SelectedIndex = 0
                        ' zippy2 keeps the previous link; zippy must be updated before Navigate,
                        ' because loadfile builds the host part from it.
                        zippy2 = zippy
                        zippy = ListBox1.SelectedItem.ToString
                        WebBrowser1.Stop()
                        WebBrowser1.Navigate(zippy)
                    Else
                        caricato = 0
                        WebBrowser1.Stop()
                        ' The page link is stored, not the download link, so save.txt and
                        ' Download_Manager get the same kind of entry that link.txt held.
                        ListBoxfilenot.Items.Add(ListBox1.SelectedItem.ToString)
                        ListBox2.Items.Add(nomefile & "   Not completed")
                        ncompleti = ncompleti + 1
                        ListBox1.Items.Remove(ListBox1.SelectedItem)
                        ListBox1.SelectedIndex = 0
                        zippy2 = zippy
                        zippy = ListBox1.SelectedItem.ToString
                        WebBrowser1.Stop()
                        WebBrowser1.Navigate(zippy)
                    End If
                ElseIf grandezzalistbox = 0 Then
                    ' The last link is logged and removed without navigating; loadfile sees the
                    ' count at zero and calls salva itself.
                    If di.Length = getdownloadsize() Then
                        caricato = 0
                        WebBrowser1.Stop()
                        ListBox2.Items.Add(nomefile & "   Completed")
                        completi = completi + 1
                        ListBox1.Items.Remove(ListBox1.SelectedItem)
                    Else
                        caricato = 0
                        WebBrowser1.Stop()
                        ListBoxfilenot.Items.Add(ListBox1.SelectedItem.ToString)
                        ListBox2.Items.Add(nomefile & "   Not completed")
                        ncompleti = ncompleti + 1
                        ListBox1.Items.Remove(ListBox1.SelectedItem)
                    End If
                ElseIf grandezzalistbox < 0 Then
                    ' loadfile sums up as soon as the count reaches zero and keeps caricato at 1,
                    ' so no later page is checked.
                    salva()
                End If
            Else
                ' No file of that name exists in the folder, so the size is never requested and
                ' the link is marked "Not downloaded".
                grandezzalistbox = grandezzalistbox - 1
                If grandezzalistbox > 0 Then
                    caricato = 0
                    WebBrowser1.Stop()
                    ListBoxfilenot.Items.Add(ListBox1.SelectedItem.ToString)
                    ListBox2.Items.Add(nomefile & "   Not downloaded")
                    ncompleti = ncompleti + 1
                    ListBox1.Items.Remove(ListBox1.SelectedItem)
                    ListBox1.SelectedIndex = 0
                    zippy2 = zippy
                    zippy = ListBox1.SelectedItem.ToString
                    WebBrowser1.Stop()
                    WebBrowser1.Navigate(zippy)
                ElseIf grandezzalistbox = 0 Then
                    caricato = 0
                    WebBrowser1.Stop()
                    ListBoxfilenot.Items.Add(ListBox1.SelectedItem.ToString)
                    ListBox2.Items.Add(nomefile & "   Not downloaded")
                    ncompleti = ncompleti + 1
                    ListBox1.Items.Remove(ListBox1.SelectedItem)
                ElseIf grandezzalistbox < 0 Then
                    salva()
                End If
            End If
        Else
            ' The file name from the title is joined to the chosen folder with a backslash; the
            ' setting should hold a folder path without a trailing separator.
            If System.IO.File.Exists(My.Settings.destination & "\" & nomefile) Then
                Dim di As New System.IO.FileInfo(My.Settings.destination & "\" & nomefile)
                grandezzalistbox = grandezzalistbox - 1
                If grandezzalistbox > 0 Then
                    If di.Length = getdownloadsize() Then
                        caricato = 0
                        WebBrowser1.Stop()
                        ListBox2.Items.Add(nomefile & "   Completed")
                        completi = completi + 1
                        ListBox1.Items.Remove(ListBox1.SelectedItem)
                        ListBox1.SelectedIndex = 0
                        zippy2 = zippy
                        zippy = ListBox1.SelectedItem.ToString
                        WebBrowser1.Stop()
                        WebBrowser1.Navigate(zippy)
                    Else
                        caricato = 0
                        WebBrowser1.Stop()
                        ListBoxfilenot.Items.Add(ListBox1.SelectedItem.ToString)
                        ListBox2.Items.Add(nomefile & "   Not completed")
                        ncompleti = ncompleti + 1
                        ListBox1.Items.Remove(ListBox1.SelectedItem)
                        ListBox1.SelectedIndex = 0
                        zippy2 = zippy
                        zippy = ListBox1.SelectedItem.ToString
                        WebBrowser1.Stop()
                        WebBrowser1.Navigate(zippy)
                    End If
                ElseIf grandezzalistbox = 0 Then
                    If di.Length = getdownloadsize() Then
                        caricato = 0
                        WebBrowser1.Stop()
                        ListBox2.Items.Add(nomefile & "   Completed")
                        completi = completi + 1
                        ListBox1.Items.Remove(ListBox1.SelectedItem)
                    Else
                        caricato = 0
                        WebBrowser1.Stop()
                        ListBoxfilenot.Items.Add(ListBox1.SelectedItem.ToString)
                        ListBox2.Items.Add(nomefile & "   Not completed")
                        ncompleti = ncompleti + 1
                        ListBox1.Items.Remove(ListBox1.SelectedItem)
                    End If
                ElseIf grandezzalistbox < 0 Then
                    salva()
                End If
            Else
                grandezzalistbox = grandezzalistbox - 1
                If grandezzalistbox > 0 Then
                    caricato = 0
                    WebBrowser1.Stop()
                    ListBoxfilenot.Items.Add(ListBox1.SelectedItem.ToString)
                    ListBox2.Items.Add(nomefile & "   Not downloaded")
                    ncompleti = ncompleti + 1
                    ListBox1.Items.Remove(ListBox1.SelectedItem)
                    ListBox1.SelectedIndex = 0
                    zippy2 = zippy
                    zippy = ListBox1.SelectedItem.ToString
                    WebBrowser1.Stop()
                    WebBrowser1.Navigate(zippy)
                ElseIf grandezzalistbox = 0 Then
                    caricato = 0
                    WebBrowser1.Stop()
                    ListBoxfilenot.Items.Add(ListBox1.SelectedItem.ToString)
                    ListBox2.Items.Add(nomefile & "   Not downloaded")
                    ncompleti = ncompleti + 1
                    ListBox1.Items.Remove(ListBox1.SelectedItem)
                ElseIf grandezzalistbox < 0 Then
                    salva()
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Called from DocumentCompleted with caricato at 0. It reads the loaded page, sets link and
    ''' nomefile, and closes the gate before controlla starts.
    ''' </summary>
    Sub loadfile()
        ListBox2.Enabled = False
        ' Keeps the part of zippy before ".com" so that a relative href becomes an absolute
        ' address on the same host. A link without ".com" makes IndexOf return -1, and Substring
        ' then throws.
        Dim sito As String = zippy.Substring(0, zippy.IndexOf(".com")).Trim
        ' A page without an element with id "dlbutton", such as that of a removed file, gives an
        ' empty link, and getdownloadsize then reports -1.
        Dim bottone As HtmlElement = WebBrowser1.Document.GetElementById("dlbutton")
        ' With dlbutton present, link becomes the kept prefix, then ".com", then the href
        ' attribute text.
        link = If(bottone Is Nothing, "", sito & ".com" & bottone.GetAttribute("href"))
        Dim intWebPageTitlePosition As Integer
        Dim strWebPageTitle As String
        strWebPageTitle = WebBrowser1.DocumentTitle
        intWebPageTitlePosition = InStr(strWebPageTitle, "Zippyshare.com - ")
        ' InStr and Mid are both 1-based, so Mid starts right after the prefix. For the title
        ' "Zippyshare.com - song.mp3", InStr returns 1 and the result is "song.mp3", which becomes
        ' the local file name. If the prefix is absent, InStr returns 0 and the first 16
        ' characters are dropped; a shorter title gives an empty name.
        nomefile = Mid(strWebPageTitle, intWebPageTitlePosition + "Zippyshare.com - ".Length)
        ' Closed here so that documents completing while controlla runs or navigates cannot start
        ' a second check of the same link.
        caricato = 1
        controlla()
        ' The last link loads no further page, so the summary follows at once. caricato stays 1, so
        ' the page's later events start no check.
        If grandezzalistbox = 0 Then
            caricato = 1
            salva()
        End If
    End Sub

    ''' <summary>
    ''' BunifuCustomLabel5 and Panel5 close the form; BunifuCustomLabel6 and Panel6 minimize it.
    ''' </summary>
    Private Sub BunifuCustomLabel5_Click(sender As Object, e As EventArgs) Handles BunifuCustomLabel5.Click
        Me.Close()
    End Sub

    Private Sub Panel6_Click(sender As Object, e As EventArgs) Handles Panel6.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub Panel5_Click(sender As Object, e As EventArgs) Handles Panel5.Click
        Me.Close()
    End Sub

    Private Sub BunifuCustomLabel6_MouseLeave(sender As Object, e As EventArgs) Handles Panel6.MouseLeave, BunifuCustomLabel6.MouseLeave
        ' Leaving the minimize area restores the resting colours; the enter handler below switches
        ' to the darker hover background and blue text.
        Me.Panel6.BackColor = Color.FromArgb(30, 43, 52)
        Me.BunifuCustomLabel6.ForeColor = Color.FromArgb(106, 119, 128)
    End Sub

    Private Sub BunifuCustomLabel6_MouseEnter(sender As Object, e As EventArgs) Handles Panel6.MouseEnter, BunifuCustomLabel6.MouseEnter
        Me.Panel6.BackColor = Color.FromArgb(18, 28, 37)
        Me.BunifuCustomLabel6.ForeColor = Color.FromArgb(37, 89, 121)
    End Sub

    Private Sub BunifuCustomLabel6_Click(sender As Object, e As EventArgs) Handles BunifuCustomLabel6.Click, Panel6.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub Panel5_MouseEnter(sender As Object, e As EventArgs) Handles Panel5.MouseEnter
        ' Panel5 and its label share the same hover and rest colours as the minimize area. The
        ' label also sets the hover colours on MouseMove, so they return while the pointer moves
        ' over it.
        Me.Panel5.BackColor = Color.FromArgb(18, 28, 37)
        Me.BunifuCustomLabel5.ForeColor = Color.FromArgb(37, 89, 121)
    End Sub

    Private Sub Panel5_MouseLeave(sender As Object, e As EventArgs) Handles Panel5.MouseLeave
        Me.Panel5.BackColor = Color.FromArgb(30, 43, 52)
        Me.BunifuCustomLabel5.ForeColor = Color.FromArgb(106, 119, 128)
    End Sub

    Private Sub BunifuCustomLabel5_MouseMove(sender As Object, e As MouseEventArgs) Handles BunifuCustomLabel5.MouseMove
        Me.Panel5.BackColor = Color.FromArgb(18, 28, 37)
        Me.BunifuCustomLabel5.ForeColor = Color.FromArgb(37, 89, 121)
    End Sub

    Private Sub BunifuCustomLabel5_MouseLeave(sender As Object, e As EventArgs) Handles BunifuCustomLabel5.MouseLeave
        Me.Panel5.BackColor = Color.FromArgb(30, 43, 52)
        Me.BunifuCustomLabel5.ForeColor = Color.FromArgb(106, 119, 128)
    End Sub

    ''' <summary>
    ''' Clears both open flags on every close, whether the close comes from the buttons or from
    ''' salva.
    ''' </summary>
    Private Sub Download_Check_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        open = 0
        Download_Manager.open = 0
    End Sub
End Class
