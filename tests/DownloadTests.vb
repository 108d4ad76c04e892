''' <summary>The Download Manager, the integrity check and the Download Check, against the stand-in
''' file host and browser engine.</summary>
Public Class DownloadTests
    ''' <summary>
    ''' One mebibyte, 2^20 bytes; most hosted files are sized just above it, and the retry test
    ''' starts one below it.
    ''' </summary>
    Private Const MB As Integer = 1048576
    ''' <summary>
    ''' The message that ends the Download Manager's queue; the tests wait for it.
    ''' </summary>
    Private Const Done As String = "All is done, do you want to check the integrity of the files?"

    ''' <summary>
    ''' Removes save.txt and log.txt so nothing left by an earlier test is resumed, then writes one
    ''' link per line.
    ''' </summary>
    Private Shared Sub Queue(ParamArray links As String())
        Remove("save.txt", "log.txt")
        File.WriteAllLines(Local("link.txt"), links)
    End Sub

    <Fact>
    Sub ManagerDownloadsEachFileOfTheQueueWhole()
        ' A blank line in link.txt, and on the page of b a second element named description that names no file.
        Queue(HostFile("dm-a", "a.bin", MB + 300000), "", HostFile("dm-b", "b.bin", 2200000))
        ' Replaces b's page with one that has no frame and carries an extra description element.
        HostPage("dm-b", "b.bin", "<meta name=""description"" content=""Free file hosting"">")
        ' Removed so that the byte comparisons check fresh downloads.
        Remove("a.bin", "b.bin")
        Run(Sub()
                Forms.Download_Manager.Show()
                Assert.True(Until(Function() Messages.Contains(Done)))
                Assert.Equal(HostBytes("dm-a", "a.bin"), File.ReadAllBytes(Local("a.bin")))
                Assert.Equal(HostBytes("dm-b", "b.bin"), File.ReadAllBytes(Local("b.bin")))
                ' When every file completes, no save.txt of unfinished links is left behind.
                Assert.False(File.Exists(Local("save.txt")))
                Assert.Equal("100", Forms.Download_Manager.Label4.Text)
                ' The total is shown in MB rounded to two decimals: 2200000 / 1048576 ≈ 2.098,
                ' which rounds to 2.1.
                Assert.EndsWith(" MB of " & Math.Round(2200000 / MB, 2) & " MB", Forms.Download_Manager.BunifuCustomLabel2.Text)
                Assert.Contains("Completed: b.bin", Forms.Download_Manager.ListBox2.Items.Cast(Of String))
            End Sub)
    End Sub

    ''' <summary>Runs the Download Manager on the queue, with autofix off, until all is done; each retry
    ''' message runs retried first.</summary>
    Private Shared Sub RunRetrying(retried As Action)
        ' With autofix off, an error is reported through a message box; it is switched back on in
        ' Finally, so later tests run with it on.
        Vector_SOLLAFEN.My.Settings.autofix = False
        Try
            Run(Sub()
                    Forms.Download_Manager.Show()
                    Assert.True(Until(Function() Messages.Contains(Done)))
                End Sub,
                Function(text)
                    ' Every box is answered No; error messages first run retried, which can change
                    ' the host before the retry.
                    If text.StartsWith("there is an error") Then retried()
                    Return MsgBoxResult.No
                End Function)
        Finally
            Vector_SOLLAFEN.My.Settings.autofix = True
        End Try
    End Sub

    <Fact>
    Sub ManagerRetriesAFileUnderOneMegabyteAndSaysSoWithoutAutofix()
        ' The first download, 500000 bytes, is the failing case.
        Dim link As String = HostFile("dm-small", "small.bin", 500000)
        Queue(link)
        Dim saved As String() = Nothing
        ' At the error, save.txt is captured, and the file is rehosted above 1 MB so that the
        ' retry succeeds.
        RunRetrying(Sub()
                        saved = File.ReadAllLines(Local("save.txt"))
                        HostFile("dm-small", "small.bin", MB + 1000)
                    End Sub)
        Assert.Equal(HostBytes("dm-small", "small.bin"), File.ReadAllBytes(Local("small.bin")))
        ' When the error was shown, save.txt held exactly the failed link.
        Assert.Equal({link}, saved)
        ' One error message only, so the single retry succeeded.
        Assert.Equal(1, Messages.Where(Function(m) m.StartsWith("there is an error")).Count())
    End Sub

    <Fact>
    Sub ManagerRetriesARemovedFileAndADeadLinkUntilTheHostHasThem()
        ' Both ids are taken off the host; dm-dead then gets a page again but no file, a dead
        ' link.
        Dim gone As String = Unhost("dm-gone")
        Unhost("dm-dead")
        Queue(gone, HostPage("dm-dead", "dead.bin"))
        Remove("gone.bin", "dead.bin")
        RunRetrying(Sub()
                        ' The first error is for gone (gone.bin not on disk yet) and rehosts it;
                        ' the second, with gone.bin present, rehosts dead, so two errors in all.
                        If File.Exists(Local("gone.bin")) Then HostFile("dm-dead", "dead.bin", MB + 2) Else HostFile("dm-gone", "gone.bin", MB + 1)
                    End Sub)
        Assert.Equal(HostBytes("dm-gone", "gone.bin"), File.ReadAllBytes(Local("gone.bin")))
        Assert.Equal(HostBytes("dm-dead", "dead.bin"), File.ReadAllBytes(Local("dead.bin")))
        Assert.Equal(2, Messages.Where(Function(m) m.StartsWith("there is an error")).Count())
    End Sub

    <Fact>
    Sub ManagerDownloadsIntoTheDestinationFolder()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "destination-test")
        Directory.CreateDirectory(folder)
        ' Clears the file left by an earlier run, so the comparison checks this download.
        File.Delete(Path.Combine(folder, "d.bin"))
        Queue(HostFile("dm-d", "d.bin", MB + 10))
        ' Downloads go to this folder; Finally restores "D", the value the other tests run with.
        Vector_SOLLAFEN.My.Settings.destination = folder
        Try
            Run(Sub()
                    Forms.Download_Manager.Show()
                    Assert.True(Until(Function() Messages.Contains(Done)))
                End Sub)
        Finally
            Vector_SOLLAFEN.My.Settings.destination = "D"
        End Try
        Assert.Equal(HostBytes("dm-d", "d.bin"), File.ReadAllBytes(Path.Combine(folder, "d.bin")))
    End Sub

    <Fact>
    Sub ExitSavesNoSettingsSoTheNextStartKeepsTheDefaultDestination()
        Dim saving As Boolean = False
        ' Records any save and cancels it, so the test writes no settings either way.
        Dim hold As Configuration.SettingsSavingEventHandler =
            Sub(sender, e)
                saving = True
                e.Cancel = True
            End Sub
        AddHandler Vector_SOLLAFEN.My.Settings.SettingsSaving, hold
        Try
            ' What My.Application's Shutdown event runs when the program exits.
            GetType(Vector_SOLLAFEN.My.MySettings).GetMethod("AutoSaveSettings", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, {Nothing, EventArgs.Empty})
        Finally
            RemoveHandler Vector_SOLLAFEN.My.Settings.SettingsSaving, hold
        End Try
        ' Passes only if the shutdown save raised no SettingsSaving event.
        Assert.False(saving)
    End Sub

    <Fact>
    Sub FinishedQueueOpensTheIntegrityCheckInTheHomePanel()
        Queue(HostFile("mc-a", "m.bin", MB + 20))
        Run(Sub()
                ' Makes Form1 exist with its genre list, so the home panel can receive the check.
                GenreList()
                Forms.Download_Manager.Show()
                ' Answering Yes only to the done message starts the integrity check, whose own
                ' completion message is awaited.
                Assert.True(Until(Function() Messages.Contains("All files are completed")))
                Assert.True(Forms.Form1.FlowLayoutPanelhome.Visible)
                Assert.IsType(Of multicheck)(Forms.Form1.FlowLayoutPanelhome.Controls.Cast(Of Control).Single())
                ' Each log line is the file name, three spaces and a status, after a "Log" header.
                Assert.Equal({"Log", "m.bin   Completed"}, Forms.Download_Check.ListBox2.Items.Cast(Of String))
            End Sub,
            Function(text) If(text = Done, MsgBoxResult.Yes, MsgBoxResult.No))
    End Sub

    <Fact>
    Sub CheckLogsEachFileSavesTheUnfinishedAndDownloadsThemAgain()
        Dim whole As String = HostFile("dc-whole", "whole.bin", MB + 100)
        Dim cut As String = HostFile("dc-short", "short.bin", MB + 200)
        Dim missing As String = HostFile("dc-missing", "missing.bin", MB + 300)
        Queue(whole, cut, missing)
        ' Three local states: whole, cut to its first MB, and absent.
        File.WriteAllBytes(Local("whole.bin"), HostBytes("dc-whole", "whole.bin"))
        File.WriteAllBytes(Local("short.bin"), HostBytes("dc-short", "short.bin").Take(MB).ToArray())
        Remove("missing.bin")
        Dim saved As String() = Nothing
        Dim log As String() = Nothing
        Run(Sub()
                Forms.Download_Check.Show()
                Assert.True(Until(Function() Messages.Contains(Done)))
                Assert.Equal(HostBytes("dc-short", "short.bin"), File.ReadAllBytes(Local("short.bin")))
                Assert.Equal(HostBytes("dc-missing", "missing.bin"), File.ReadAllBytes(Local("missing.bin")))
            End Sub,
            Function(text)
                ' Each question is answered by text: save status and download incomplete get Yes
                ' after capturing the log and save.txt, restart gets Yes, all else No.
                If text.StartsWith("Do you want to save your check status?") Then
                    log = Forms.Download_Check.ListBox2.Items.Cast(Of String).ToArray()
                    Return MsgBoxResult.Yes
                End If
                If text = "Do you want to download incomplete downloads?" Then
                    saved = File.ReadAllLines(Local("save.txt"))
                    Return MsgBoxResult.Yes
                End If
                Return If(text = "Do you want to restart the download of last download?", MsgBoxResult.Yes, MsgBoxResult.No)
            End Function)
        Assert.Equal({"Log", "whole.bin   Completed", "short.bin   Not completed", "missing.bin   Not downloaded"}, log)
        ' save.txt lists the two unfinished links in queue order.
        Assert.Equal({cut, missing}, saved)
        Assert.Contains("Do you want to save your check status? Completed: 1 / Not completed or not downloaded: 2", Messages)
    End Sub

    <Fact>
    Sub CheckSumsUpAfterAPageWithoutFramesAndLogsARemovedFileAndADeadLink()
        Dim whole As String = HostFile("dc-whole", "whole.bin", MB + 100)
        Dim gone As String = Unhost("dc-gone")
        Unhost("dc-dead")
        File.WriteAllBytes(Local("whole.bin"), HostBytes("dc-whole", "whole.bin"))
        ' A three-byte local dead.bin, so the dead link is logged Not completed rather than Not
        ' downloaded.
        File.WriteAllBytes(Local("dead.bin"), New Byte() {1, 2, 3})
        ' The last page has no frame, so no event follows its own.
        Queue(whole, "", gone, HostPage("dc-dead", "dead.bin"))
        Run(Sub()
                Forms.Download_Check.Show()
                ' With nothing to download again, the check ends on its exit question.
                Assert.True(Until(Function() Messages.Contains("All is done, do you want to exit?")))
                ' Four queue lines give three log entries; one entry has an empty name and is Not
                ' downloaded.
                Assert.Equal({"Log", "whole.bin   Completed", "   Not downloaded", "dead.bin   Not completed"}, Forms.Download_Check.ListBox2.Items.Cast(Of String))
            End Sub)
        Assert.Contains("Do you want to save your check status? Completed: 1 / Not completed or not downloaded: 2", Messages)
    End Sub
End Class
