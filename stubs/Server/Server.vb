' Stand-in for the two servers that the program reads and that can't be had here: its catalog
' (catalog.example, www.catalog.example) and the file host whose page links stand in link.txt.
' The program reaches it as its HTTP proxy (http_proxy=http://127.0.0.1:PORT), so a request keeps
' the host it asked for. Usage: mono Server.exe PORT DATA
' - GET or HEAD of host H and path P answers the file DATA/H/P (percent-decoded) with its
'   Content-Length, or 404.
' - A file-host page /v/ID/file.html that is not such a file, when DATA/H/d/ID/ holds one file
'   NAME, is a page that names NAME in its title and description, links it as the element
'   dlbutton (/d/ID/NAME), and holds one frame, as the host's pages do.
Module Server
    Private data As String

    Sub Main(args As String())
        data = Path.GetFullPath(args(1))
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://*:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("serving " & data & " on port " & args(0))
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Threading.ThreadPool.QueueUserWorkItem(Sub(state) Answer(context))
        Loop
    End Sub

    Private Sub Answer(context As HttpListenerContext)
        Dim response As HttpListenerResponse = context.Response
        Try
            Dim host As String = context.Request.Url.Host
            Dim parts As String() = context.Request.Url.AbsolutePath.Split("/"c)
            Dim file As String = Path.Combine(data, host, String.Join(Path.DirectorySeparatorChar, Array.ConvertAll(parts, AddressOf Uri.UnescapeDataString)).TrimStart(Path.DirectorySeparatorChar))
            Dim body As Byte() = Nothing
            If IO.File.Exists(file) Then
                body = IO.File.ReadAllBytes(file)
            ElseIf parts.Length = 4 AndAlso parts(1) = "v" AndAlso parts(3) = "file.html" Then
                body = PageFor(host, Uri.UnescapeDataString(parts(2)))
            End If
            If body Is Nothing Then
                response.StatusCode = 404
                body = Text.Encoding.UTF8.GetBytes("not found")
            End If
            response.ContentLength64 = body.Length
            If context.Request.HttpMethod <> "HEAD" Then response.OutputStream.Write(body, 0, body.Length)
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        Finally
            response.Close()
        End Try
    End Sub

    ''' <summary>The page of the file in DATA/host/d/id/, or Nothing when that folder does not hold
    ''' exactly one file.</summary>
    Private Function PageFor(host As String, id As String) As Byte()
        Dim folder As String = Path.Combine(data, host, "d", id)
        If Not Directory.Exists(folder) Then Return Nothing
        Dim files As String() = Directory.GetFiles(folder)
        If files.Length <> 1 Then Return Nothing
        Dim name As String = WebUtility.HtmlEncode(Path.GetFileName(files(0)))
        Dim link As String = "/d/" & Uri.EscapeDataString(id) & "/" & Uri.EscapeDataString(Path.GetFileName(files(0)))
        Return Text.Encoding.UTF8.GetBytes(
            "<html><head><title>Zippyshare.com - " & name & "</title>" &
            "<meta name=""description"" content=""Information about  " & name & """></head>" &
            "<body><a id=""dlbutton"" href=""" & link & """>Download</a>" &
            "<iframe src=""/ad.html""></iframe></body></html>")
    End Function
End Module
