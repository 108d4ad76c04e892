' Stand-in browser engine for Mono's WinForms WebBrowser, which has no rendering engine here. Mono
' loads it when MONO_BROWSER_ENGINE=webkit: the assembly mono-webkit, class Mono.WebKit.WebBrowser,
' which passes for Mono.WebBrowser.IWebBrowser through the proxy in Face.vb. It renders nothing:
' Navigation.Go fetches the page over HTTP with the proxy setting of WebRequest, parses it with
' HtmlAgilityPack and, on the UI thread, raises LoadFinished once for each frame of the page and
' once for the page itself, as Internet Explorer raises DocumentCompleted.
Imports System.Net
Imports Mono.WebBrowser
Imports Mono.WebBrowser.DOM

Namespace Mono.WebKit
    <Face>
    Public Class WebBrowser
        Inherits ContextBoundObject
    End Class

    ''' <summary>The members of IWebBrowser and INavigation that Mono's WinForms calls.</summary>
    Public Class Engine
        Friend Face As Face
        ''' <summary>Go numbers each page; what arrives for a page that is no longer the last one is dropped.</summary>
        Private page As Integer
        Private loading As Boolean
        Private current As New Page("about:blank", "")

        Public Function Load(handle As IntPtr, width As Integer, height As Integer) As Boolean
            Return True
        End Function

        Public Sub Shutdown()
        End Sub

        Public Sub FocusIn(focus As FocusOption)
        End Sub

        Public Sub FocusOut()
        End Sub

        Public Sub Activate()
        End Sub

        Public Sub Deactivate()
        End Sub

        Public Sub Resize(width As Integer, height As Integer)
        End Sub

        Public ReadOnly Property Document As IDocument
            Get
                Return Face.Wrap(Of IDocument)(current)
            End Get
        End Property

        Public ReadOnly Property Navigation As INavigation
            Get
                Return Face.Wrap(Of INavigation)(Me)
            End Get
        End Property

        ''' <summary>Fetches the page off the UI thread; its completion comes back on the UI thread. A
        ''' page that fails to load completes empty.</summary>
        Public Sub Go(url As String)
            page += 1
            loading = True
            Dim mine As Integer = page
            Dim client As New WebClient()
            AddHandler client.DownloadStringCompleted,
                Sub(sender, e)
                    client.Dispose()
                    Finish(mine, New Page(url, If(e.Error Is Nothing, e.Result, "")))
                End Sub
            client.DownloadStringAsync(New Uri(url))
        End Sub

        ''' <summary>A new Go while the events are raised drops the rest of them.</summary>
        Private Sub Finish(mine As Integer, loaded As Page)
            If mine <> page Then Return
            loading = False
            current = loaded
            For Each frame As String In loaded.Frames()
                Face.Raise("LoadFinished", Face.GetTransparentProxy(), New LoadFinishedEventArgs(frame))
                If mine <> page Then Return
            Next
            Face.Raise("LoadFinished", Face.GetTransparentProxy(), New LoadFinishedEventArgs(loaded.Address))
        End Sub

        ''' <summary>Mono's WinForms reloads on Refresh. Internet Explorer raises no DocumentCompleted for a
        ''' refresh, and nothing here is drawn, so there is nothing to do.</summary>
        Public Sub Reload(options As ReloadOption)
        End Sub

        ''' <summary>Drops a page that is still loading. A page that has arrived completes, as Internet
        ''' Explorer completes it.</summary>
        Public Sub [Stop]()
            If loading Then
                page += 1
                loading = False
            End If
        End Sub
    End Class
End Namespace
