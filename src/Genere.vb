' A genre tile that fetches its display name and hex colour over HTTP, using the control's Name as
' the folder in the catalog URL, and then paints a two-colour gradient. My.Settings.lor is shared
' by all tiles and flips on each successful colour load, so consecutive tiles put the genre colour
' in opposite top corners. My.Settings.done is set to 1 whether loading succeeds or fails.
' Clicking the tile, its label or its gradient panel replaces Form1's chosen-genre panel with a
' new Generescelto that carries this tile's Name and label text, then shows only that panel.
Imports System.IO
Imports System.Net
Public Class Genere
    ''' <summary>
    ''' Dark border pen used by Genere_Paint to outline the client area.
    ''' </summary>
    Dim colore As Pen = New Pen(New SolidBrush(Color.FromArgb(18, 28, 37)))


    Private Sub Genere_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        e.Graphics.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality

        e.Graphics.DrawRectangle(colore, Me.ClientRectangle)

    End Sub

    Private Sub Genere_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Both downloads run on the UI thread, so the tile blocks until the server answers. A genre
        ' whose files can't be read keeps the designer's name and colours, and done still lets the
        ' next tile follow.
        Try
            caricanome()
            caricacolore()
        Catch ex As Exception
            My.Settings.done = 1
        End Try
        Try
            ' Removes any local text file named after this genre, and ignores every exception so a
            ' missing or locked file doesn't stop the load.
            File.Delete(Application.StartupPath + "\" + Name + ".txt")
        Catch ex As Exception

        End Try
    End Sub

    Sub caricanome()


        ' Only spaces are escaped, so the name "Hip Hop" requests genrs/Hip%20Hop/nome.txt.
        Dim webReq As WebRequest = WebRequest.Create("http://catalog.example/genrs/" + Name.Replace(" ", "%20") + "/nome.txt")
        ' A missing file or an error status raises an exception here, which Genere_Load catches.
        Dim resp As HttpWebResponse = webReq.GetResponse() 'meglio sarebbe prima verificare che il file esiste
        ' Create a StreamReader to receive the answer
        Dim leggi As StreamReader = New StreamReader(resp.GetResponseStream)
        ' Read the response
        Dim cont As String = leggi.ReadToEnd()
        leggi.Close()
        ' The whole response body becomes the label text unchanged.
        Label1.Text = cont

    End Sub

    Sub caricacolore()


        Dim webReq As WebRequest = WebRequest.Create("http://catalog.example/genrs/" + Name.Replace(" ", "%20") + "/colore.txt")
        Dim resp As HttpWebResponse = webReq.GetResponse() 'meglio sarebbe prima verificare che il file esiste
        ' Create a StreamReader to receive the answer
        Dim leggi As StreamReader = New StreamReader(resp.GetResponseStream)
        ' Read the response
        Dim colorey As String = leggi.ReadToEnd()
        leggi.Close()
        ' The colour is read as six hex digits after any '#' is removed: "#1E2B34" gives
        ' Val("&H1E")=30, Val("&H2B")=43 and Val("&H34")=52.
        colorey = Replace(colorey, "#", "")
        ' R, G and B hold the numbers as strings, and they are converted back to integers when
        ' passed to Color.FromArgb.
        Dim R As String
        Dim G As String
        Dim B As String
        R = Val("&H" + Mid(colorey, 1, 2))
        G = Val("&H" + Mid(colorey, 3, 2))
        B = Val("&H" + Mid(colorey, 5, 2))

        ' The genre colour goes to one top corner and the fixed dark tone (30, 43, 52) to the
        ' other; lor alternates, so the first tile has the colour top-left, the second top-right,
        ' and so on.
        If My.Settings.lor = 0 Then
            BunifuGradientPanel1.GradientTopLeft = Color.FromArgb(R, G, B)
            BunifuGradientPanel1.GradientTopRight = Color.FromArgb(30, 43, 52)
            My.Settings.lor = 1
        Else
            BunifuGradientPanel1.GradientTopRight = Color.FromArgb(R, G, B)
            BunifuGradientPanel1.GradientTopLeft = Color.FromArgb(30, 43, 52)
            My.Settings.lor = 0
        End If
        ' Reached only after both downloads and the parse succeed; Genere_Load's Catch covers the
        ' failure path.
        My.Settings.done = 1


    End Sub

    Private Sub BunifuCustomLabel2_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Genere_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
        ' Hover highlight, undone by Genere_MouseLeave and by the Label1 handlers for the label
        ' and panel.
        Label1.ForeColor = Color.FromArgb(37, 89, 121)
        '37, 89, 121
    End Sub

    Private Sub BunifuCustomLabel2_MouseLeave(sender As Object, e As EventArgs)
        Label1.ForeColor = Color.WhiteSmoke
    End Sub

    Private Sub Genere_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
        Label1.ForeColor = Color.WhiteSmoke
    End Sub

    Private Sub Genere_Click(sender As Object, e As EventArgs) Handles MyBase.Click
        ' The chosen-genre panel is emptied first, so it never holds more than the one
        ' Generescelto added below.
        disposecontrols(Form1.FlowLayoutgenerescelto)
        Form1.FlowLayoutgenerescelto.Controls.Clear()

        Try
            File.Delete(Application.StartupPath + "\" + Name + ".txt")
        Catch ex As Exception

        End Try
        ' The new control takes this tile's Name and the downloaded label text, so it names the
        ' same genre.
        Dim newgenerescelto As Generescelto = New Generescelto
        With newgenerescelto
            .Show()
            .Name = Name
            .BunifuCustomLabel2.Text = Label1.Text
        End With


        Form1.FlowLayoutgenerescelto.Controls.Add(newgenerescelto)



        ' Hides every other content panel so that only the chosen genre is visible.
        Form1.FlowLayoutPanelhome.Visible = False
        Form1.FlowLayoutPanelpreview.Visible = False

        Form1.FlowLayoutPanelnuovi.Visible = False
        Form1.FlowLayoutgenrs.Visible = False
        Form1.FlowLayoutgenerescelto.Visible = True
    End Sub


    Private Sub Label1_MouseEnter(sender As Object, e As EventArgs) Handles Label1.MouseEnter, BunifuGradientPanel1.MouseEnter
        Label1.ForeColor = Color.FromArgb(37, 89, 121)
    End Sub

    Private Sub Label1_MouseLeave(sender As Object, e As EventArgs) Handles Label1.MouseLeave, BunifuGradientPanel1.MouseLeave
        Label1.ForeColor = Color.WhiteSmoke
    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click
        ' Same steps as Genere_Click, so that clicking the label selects the genre too; any change
        ' must be made in all three click handlers.
        disposecontrols(Form1.FlowLayoutgenerescelto)
        Form1.FlowLayoutgenerescelto.Controls.Clear()

        Try
            File.Delete(Application.StartupPath + "\" + Name + ".txt")
        Catch ex As Exception

        End Try
        Dim newgenerescelto As Generescelto = New Generescelto
        With newgenerescelto
            .Show()
            .Name = Name
            .BunifuCustomLabel2.Text = Label1.Text
        End With


        Form1.FlowLayoutgenerescelto.Controls.Add(newgenerescelto)



        Form1.FlowLayoutPanelhome.Visible = False
        Form1.FlowLayoutPanelpreview.Visible = False

        Form1.FlowLayoutPanelnuovi.Visible = False
        Form1.FlowLayoutgenrs.Visible = False
        Form1.FlowLayoutgenerescelto.Visible = True
    End Sub

    Private Sub BunifuGradientPanel1_Click(sender As Object, e As EventArgs) Handles BunifuGradientPanel1.Click
        ' Same steps as Genere_Click, so that clicks landing on the gradient panel, which covers
        ' the tile, also select the genre.
        disposecontrols(Form1.FlowLayoutgenerescelto)
        Form1.FlowLayoutgenerescelto.Controls.Clear()

        Try
            File.Delete(Application.StartupPath + "\" + Name + ".txt")
        Catch ex As Exception

        End Try
        Dim newgenerescelto As Generescelto = New Generescelto
        With newgenerescelto
            .Show()
            .Name = Name
            .BunifuCustomLabel2.Text = Label1.Text
        End With


        Form1.FlowLayoutgenerescelto.Controls.Add(newgenerescelto)



        Form1.FlowLayoutPanelhome.Visible = False
        Form1.FlowLayoutPanelpreview.Visible = False

        Form1.FlowLayoutPanelnuovi.Visible = False
        Form1.FlowLayoutgenrs.Visible = False
        Form1.FlowLayoutgenerescelto.Visible = True
    End Sub
End Class
