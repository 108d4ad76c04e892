Imports System.Reflection

''' <summary>The main window, the genre list, a genre and its items, against the stand-in catalog.</summary>
Public Class CatalogTests
    ''' <summary>
    ''' Reflection flags for the non-public instance members these tests reach: the application's
    ''' OnCreateMainForm and MainForm, and Generescelto's property d.
    ''' </summary>
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>
    ''' Tiles are named after their genre or item, so this list of child names, in collection order,
    ''' shows which tiles exist and in what order.
    ''' </summary>
    Private Shared Function Names(panel As Control) As List(Of String)
        Return panel.Controls.Cast(Of Control).Select(Function(c) c.Name).ToList()
    End Function

    <Fact>
    Sub StartFormShowsTheGenreList()
        Run(Sub()
                Dim app As Object = Vector_SOLLAFEN.My.MyProject.Application
                ' Runs the start-up step that picks the main form, then reads MainForm back, so
                ' the test checks what start-up chose and not just the default Form1 instance.
                app.GetType().GetMethod("OnCreateMainForm", Hidden).Invoke(app, Nothing)
                Dim main As Form = CType(app.GetType().GetProperty("MainForm", Hidden).GetValue(app), Form)
                Assert.Same(Forms.Form1, main)
                ' Waits for one tile per genre, so the visibility checks below see a finished
                ' start-up.
                GenreList()
                Assert.True(main.Visible)
                Assert.True(Forms.Form1.FlowLayoutgenrs.Visible)
                ' Single fails unless the genre panel holds exactly one control, so a second genrs
                ' list would also fail here.
                Assert.IsType(Of genrs)(Forms.Form1.FlowLayoutgenrs.Controls.Cast(Of Control).Single())
            End Sub)
    End Sub

    <Fact>
    Sub GenreListMakesOneTilePerGenreInCatalogOrder()
        Run(Sub()
                Dim list As genrs = GenreList()
                ' Expected order is the line order of the catalog's tutto.txt list.
                Assert.Equal(genres, Names(list.FlowLayoutPanel1))
                Assert.All(list.FlowLayoutPanel1.Controls.Cast(Of Control), Sub(c) Assert.IsType(Of Genere)(c))
            End Sub)
    End Sub

    <Fact>
    Sub CachedListIsReadThenReplacedByTheDownload()
        Run(Sub()
                ' A cached genrs.txt holding only the second catalog genre is written before Form1
                ' starts, so the list has a name to read before the download ends.
                File.WriteAllLines(Local("genrs.txt"), {genres(1)})
                Forms.Form1.Show()
                Dim list As genrs = Forms.Form1.FlowLayoutgenrs.Controls.OfType(Of genrs).Single()
                ' The download's end is handled on this thread, so it has not come yet: the cached genre is queued first.
                Assert.Equal({genres(1)}, list.ListBox2.Items.Cast(Of String))
                ' On a slow network the timer makes its tile before the download ends, as here.
                list.onebyone()
                ' ListBox1 gets the cached genre and then every downloaded genre, 1 +
                ' genres.Length entries (with four genres, five), and the timer stops once all
                ' queued names are handled.
                Assert.True(Until(Function() list.ListBox1.Items.Count = 1 + genres.Length AndAlso Not list.Timer1.Enabled))
                ' The cached genre's tile comes first because the timer made it before the
                ' download ended.
                Assert.Equal(genres(1), list.FlowLayoutPanel1.Controls(0).Name)
                ' Sorted on both sides, so the order of the rest does not matter; equal lengths
                ' also show that the genre read twice got only one tile.
                Assert.Equal(genres.OrderBy(Function(g) g), Names(list.FlowLayoutPanel1).OrderBy(Function(g) g))
                ' The download overwrites the cached file with the whole catalog list.
                Assert.Equal(genres, File.ReadAllLines(Local("genrs.txt")))
            End Sub)
    End Sub

    <Fact>
    Sub GenreTileShowsCatalogNameAndColourOnAlternatingSides()
        Run(Sub()
                Dim tiles As List(Of Genere) = GenreList().FlowLayoutPanel1.Controls.Cast(Of Genere).ToList()
                For Each tile As Genere In tiles.Take(2)
                    Dim folder As String = Path.Combine(Data, "catalog.example", "genrs", tile.Name)
                    Assert.Equal(File.ReadAllText(Path.Combine(folder, "nome.txt")), tile.Label1.Text)
                    ' Trimmed so that whitespace around the code, such as a line break, is not
                    ' passed to FromHtml.
                    Dim colour As Color = ColorTranslator.FromHtml(File.ReadAllText(Path.Combine(folder, "colore.txt")).Trim())
                    Dim panel = tile.BunifuGradientPanel1
                    ' The genre colour may sit in either top corner, so either one is accepted.
                    Assert.Contains(colour.ToArgb(), {panel.GradientTopLeft.ToArgb(), panel.GradientTopRight.ToArgb()})
                Next
                ' Neighbouring tiles differ in both top corners, which is how alternating sides
                ' shows; only the first two tiles are checked.
                Assert.NotEqual(tiles(0).BunifuGradientPanel1.GradientTopLeft.ToArgb(), tiles(1).BunifuGradientPanel1.GradientTopLeft.ToArgb())
                Assert.NotEqual(tiles(0).BunifuGradientPanel1.GradientTopRight.ToArgb(), tiles(1).BunifuGradientPanel1.GradientTopRight.ToArgb())
            End Sub)
    End Sub

    <Fact>
    Sub UpdateWhileTheListDownloadsWaitsForThatDownload()
        Run(Sub()
                Dim list As genrs = GenreList()
                ' Two Update clicks while the start-up download may still be running.
                Click(list.BunifuFlatButton8)
                Click(list.BunifuFlatButton8)
                ' Read at the start, from the local copy and from the download of the first Update.
                Assert.True(Until(Function() list.ListBox1.Items.Count = 3 * genres.Length AndAlso Not list.Timer1.Enabled))
                ' Three reads of the list still leave one tile per genre, in catalog order.
                Assert.Equal(genres, Names(list.FlowLayoutPanel1))
                Dim chosen As Generescelto = OpenGenre(list)
                ' The same double Update on the chosen genre's view.
                Click(chosen.BunifuFlatButton8)
                Click(chosen.BunifuFlatButton8)
                Assert.True(Until(Function() chosen.FlowLayoutPanel1.Controls.Count > 0))
                Dim items As String() = RockItems()
                ' Repeated updates add no duplicates: still only the first five items, in order.
                Assert.Equal(items.Take(5), Names(chosen.FlowLayoutPanel1))
            End Sub)
    End Sub

    <Fact>
    Sub GenreGoneFromTheCatalogGetsATileAndAnEmptyView()
        Run(Sub()
                ' A cached genre that the catalog does not list.
                File.WriteAllLines(Local("genrs.txt"), {"Gone"})
                Forms.Form1.Show()
                Dim list As genrs = Forms.Form1.FlowLayoutgenrs.Controls.OfType(Of genrs).Single()
                ' The unknown genre keeps its own tile next to the catalog's, so 1 + genres.Length
                ' tiles.
                Assert.True(Until(Function() list.FlowLayoutPanel1.Controls.Count = 1 + genres.Length AndAlso Not list.Timer1.Enabled))
                Click(list.FlowLayoutPanel1.Controls.Cast(Of Genere).Single(Function(g) g.Name = "Gone").Label1)
                Dim view As Generescelto = Forms.Form1.FlowLayoutgenerescelto.Controls.OfType(Of Generescelto).Single()
                Dim ended As Boolean = False
                ' The view's WebClient sits behind the non-public property d; its
                ' DownloadFileCompleted sets ended, so the test waits for the genre's download to
                ' end, whether or not it succeeds.
                AddHandler CType(GetType(Generescelto).GetProperty("d", Hidden).GetValue(view), Net.WebClient).DownloadFileCompleted, Sub() ended = True
                Assert.True(Until(Function() ended))
                Assert.Empty(view.FlowLayoutPanel1.Controls)
                ' Ending with no items shows no message box.
                Assert.Empty(Messages)
            End Sub)
    End Sub

    ''' <summary>The items of the genre that OpenGenre opens, in catalog order.</summary>
    Private Shared Function RockItems() As String()
        ' The items come from the app folder of the www host, not from the catalog's lists folder.
        Return File.ReadAllLines(Path.Combine(Data, "www.catalog.example", "app", "genrs", "Rock", "tutto.txt"))
    End Function

    ''' <summary>Clicks the genre with seven items and waits for its first tiles.</summary>
    Private Function OpenGenre(list As genrs) As Generescelto
        Dim rock As Genere = list.FlowLayoutPanel1.Controls.Cast(Of Genere).First(Function(g) g.Name = "Rock")
        Click(rock.Label1)
        ' Clicking a genre label must leave exactly one Generescelto in the chosen-genre panel.
        Dim chosen As Generescelto = Forms.Form1.FlowLayoutgenerescelto.Controls.OfType(Of Generescelto).Single()
        Assert.True(Until(Function() chosen.FlowLayoutPanel1.Controls.Count > 0))
        Return chosen
    End Function

    <Fact>
    Sub ChosenGenreShowsFiveItemsThenLoadMoreTheRestThenNothing()
        Run(Sub()
                Dim chosen As Generescelto = OpenGenre(GenreList())
                Dim items As String() = RockItems()
                Assert.True(Forms.Form1.FlowLayoutgenerescelto.Visible)
                Assert.False(Forms.Form1.FlowLayoutgenrs.Visible)
                Assert.Equal(items.Take(5), Names(chosen.FlowLayoutPanel1))
                ' Load More adds the rest; with seven items, two more tiles.
                Click(chosen.BunifuFlatButton1)
                Assert.Equal(items, Names(chosen.FlowLayoutPanel1))
                ' Index 6 is the seventh item, so the tiles added by Load More are scelta tiles
                ' too.
                Assert.IsType(Of scelta)(chosen.FlowLayoutPanel1.Controls(6))
                ' With nothing left, the click adds no tiles and shows exactly one message.
                Click(chosen.BunifuFlatButton1)
                Assert.Equal({"Nothing to load"}, Messages)
            End Sub)
    End Sub

    <Fact>
    Sub GenrsButtonBringsTheGenreListBack()
        Run(Sub()
                OpenGenre(GenreList())
                ' Form1's BunifuFlatButton1 switches the visible panel back from the chosen genre
                ' to the genre list.
                Click(Forms.Form1.BunifuFlatButton1)
                Assert.True(Forms.Form1.FlowLayoutgenrs.Visible)
                Assert.False(Forms.Form1.FlowLayoutgenerescelto.Visible)
            End Sub)
    End Sub

    <Fact>
    Sub ItemTileFetchesItsLinksAndOpensTheDownloadManager()
        ' Removed first, so link.txt afterwards can only come from the click, and the Download
        ' Manager starts with no saved or logged state.
        Remove("link.txt", "save.txt", "log.txt")
        Run(Sub()
                ' The second item tile; the click goes to the tile itself rather than to its
                ' label.
                Dim item As scelta = OpenGenre(GenreList()).FlowLayoutPanel1.Controls.OfType(Of scelta).ElementAt(1)
                Assert.Equal(item.Name, item.Label1.Text)
                Click(item)
                ' The click copies the item's link.txt from its scelte folder into the program's
                ' folder.
                Assert.Equal(File.ReadAllText(Path.Combine(Data, "www.catalog.example", "app", "scelte", item.Name, "link.txt")), File.ReadAllText(Local("link.txt")))
                Assert.True(Forms.Download_Manager.Visible)
                Assert.True(Until(Function() Messages.Contains("All is done, do you want to check the integrity of the files?")))
            End Sub)
    End Sub

    <Fact>
    Sub ItemTileOpensNothingWhileADownloadWindowIsOpen()
        ' Removed so that its absence afterwards shows the click wrote nothing.
        Remove("link.txt")
        Run(Sub()
                Dim item As scelta = OpenGenre(GenreList()).FlowLayoutPanel1.Controls.OfType(Of scelta).First()
                ' A value of 1 in open marks a download window as already open.
                Forms.Download_Manager.open = 1
                Click(item.Label1)
                Assert.Equal({"A download window is already open"}, Messages)
                Assert.False(File.Exists(Local("link.txt")))
                Assert.False(Forms.Download_Manager.Visible)
            End Sub)
    End Sub
End Class
