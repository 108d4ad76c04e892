Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' Runs the tests one after another on one UI thread, as the program runs on one (Mono's WinForms
''' sends its posted work to the first UI thread), answers the message boxes that the program shows
''' and keeps their texts. After each test the forms are closed and their default instances cleared.
''' </summary>
Module Ui
    Public Messages As New List(Of String)
    Public ReadOnly Data As String = Environment.GetEnvironmentVariable("CATALOG_DATA")
    Public ReadOnly Genres As String() = File.ReadAllLines(Path.Combine(Data, "catalog.example", "lists", "genrs", "tutto.txt"))
    Private ReadOnly work As New Concurrent.BlockingCollection(Of Action)
    Private ReadOnly worker As Thread = StartWorker()

    Private Function StartWorker() As Thread
        Dim thread As New Thread(
            Sub()
                For Each job As Action In work.GetConsumingEnumerable()
                    job()
                Next
            End Sub) With {.IsBackground = True}
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        Return thread
    End Function

    Sub Run(test As Action, Optional answer As Func(Of String, MsgBoxResult) = Nothing)
        Dim failure As ExceptionDispatchInfo = Nothing
        Dim finished As New ManualResetEventSlim()
        work.Add(
            Sub()
                Messages.Clear()
                Dim watcher As New Windows.Forms.Timer With {.Interval = 50}
                AddHandler watcher.Tick, Sub() AnswerBoxes(If(answer, Function(text) MsgBoxResult.No))
                watcher.Start()
                Try
                    test()
                Catch ex As Exception
                    failure = ExceptionDispatchInfo.Capture(ex)
                End Try
                watcher.Dispose()
                For Each open As Form In Application.OpenForms.Cast(Of Form).ToArray()
                    open.Dispose()
                Next
                Forms.Form1 = Nothing
                Forms.Download_Manager = Nothing
                Forms.Download_Check = Nothing
                finished.Set()
            End Sub)
        finished.Wait()
        failure?.Throw()
    End Sub

    Private Sub AnswerBoxes(answer As Func(Of String, MsgBoxResult))
        For Each box As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If box.GetType().Name <> "MessageBoxForm" OrElse Not box.Visible Then Continue For
            Dim text As String = CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
            Messages.Add(text)
            box.DialogResult = CType(answer(text), DialogResult)
        Next
    End Sub

    ''' <summary>The default instances of the program's forms on this thread, as in Form1.Show().</summary>
    ReadOnly Property Forms As Vector_SOLLAFEN.My.MyProject.MyForms
        Get
            Return Vector_SOLLAFEN.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>Lets the program run until the condition holds; False when it does not within the time.</summary>
    Function Until(condition As Func(Of Boolean), Optional seconds As Integer = 30) As Boolean
        Dim limit As Date = Now.AddSeconds(seconds)
        Do Until condition()
            If Now > limit Then Return False
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
        Return True
    End Function

    ''' <summary>Shows Form1 and waits for one tile per genre of the catalog, so that no download of the list
    ''' is left for a later test.</summary>
    Function GenreList() As genrs
        Remove("genrs.txt")
        Forms.Form1.Show()
        Dim list As genrs = Forms.Form1.FlowLayoutgenrs.Controls.OfType(Of genrs).Single()
        Assert.True(Until(Function() list.FlowLayoutPanel1.Controls.Count = Genres.Length))
        Return list
    End Function

    ''' <summary>Puts a file of the given size on the file host and gives the link of its page.</summary>
    Function HostFile(id As String, name As String, size As Integer) As String
        Dim folder As String = Path.Combine(Data, "files.example.com", "d", id)
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Directory.CreateDirectory(folder)
        Dim bytes(size - 1) As Byte
        Dim random As New Random(size)
        random.NextBytes(bytes)
        File.WriteAllBytes(Path.Combine(folder, name), bytes)
        Return PageLink(id)
    End Function

    ''' <summary>Puts on the file host, in place of the page made for the file of id, a page without a
    ''' frame that names the file and links it as dlbutton, with more at the end of its body.</summary>
    Function HostPage(id As String, name As String, Optional more As String = "") As String
        Dim folder As String = Path.Combine(Data, "files.example.com", "v", id)
        Directory.CreateDirectory(folder)
        File.WriteAllText(Path.Combine(folder, "file.html"),
            "<html><head><title>Zippyshare.com - " & name & "</title><meta name=""description"" content=""Information about  " & name & """></head>" &
            "<body><a id=""dlbutton"" href=""/d/" & id & "/" & name & """>Download</a>" & more & "</body></html>")
        Return PageLink(id)
    End Function

    ''' <summary>Takes the file of id and its page off the host, as the host does with a removed file.</summary>
    Function Unhost(id As String) As String
        For Each folder As String In {Path.Combine(Data, "files.example.com", "d", id), Path.Combine(Data, "files.example.com", "v", id)}
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Next
        Return PageLink(id)
    End Function

    ''' <summary>The link of the file host's page for the file of id.</summary>
    Function PageLink(id As String) As String
        Return "http://files.example.com/v/" & id & "/file.html"
    End Function

    Function HostBytes(id As String, name As String) As Byte()
        Return File.ReadAllBytes(Path.Combine(Data, "files.example.com", "d", id, name))
    End Function

    ''' <summary>What a click of the mouse on the control does.</summary>
    Sub Click(control As Control)
        control.GetType().GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    ''' <summary>A file in the program's folder.</summary>
    Function Local(name As String) As String
        Return Path.Combine(Application.StartupPath, name)
    End Function

    Sub Remove(ParamArray names As String())
        For Each name As String In names
            File.Delete(Local(name))
        Next
    End Sub
End Module
