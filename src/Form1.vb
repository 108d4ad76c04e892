Public Class Form1

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FlowLayoutgenrs.Controls.Add(New genrs)
        FlowLayoutgenrs.Visible = True
    End Sub

    ''' <summary>
    ''' Once a genre or the check is shown, this is the only way back to the genre list.
    ''' </summary>
    Private Sub BunifuFlatButton1_Click(sender As Object, e As EventArgs) Handles BunifuFlatButton1.Click
        FlowLayoutPanelhome.Visible = False
        FlowLayoutPanelpreview.Visible = False
        FlowLayoutPanelnuovi.Visible = False
        FlowLayoutgenerescelto.Visible = False
        FlowLayoutPanelall.Visible = False
        FlowLayoutPanelsettings.Visible = False
        FlowLayoutgenrs.Visible = True
    End Sub
End Class
