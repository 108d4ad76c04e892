<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BunifuFlatButton1 = New Bunifu.Framework.UI.BunifuFlatButton()
        Me.FlowLayoutPanelhome = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanelpreview = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanelnuovi = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutgenrs = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutgenerescelto = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanelall = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanelsettings = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(18, Byte), Integer), CType(CType(28, Byte), Integer), CType(CType(37, Byte), Integer))
        Me.Panel1.Controls.Add(Me.BunifuFlatButton1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(121, 586)
        Me.Panel1.TabIndex = 0
        '
        'BunifuFlatButton1
        '
        Me.BunifuFlatButton1.Activecolor = System.Drawing.Color.FromArgb(CType(CType(18, Byte), Integer), CType(CType(28, Byte), Integer), CType(CType(37, Byte), Integer))
        Me.BunifuFlatButton1.BackColor = System.Drawing.Color.FromArgb(CType(CType(18, Byte), Integer), CType(CType(28, Byte), Integer), CType(CType(37, Byte), Integer))
        Me.BunifuFlatButton1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BunifuFlatButton1.BorderRadius = 5
        Me.BunifuFlatButton1.ButtonText = "Genrs"
        Me.BunifuFlatButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BunifuFlatButton1.DisabledColor = System.Drawing.Color.Gray
        Me.BunifuFlatButton1.Iconcolor = System.Drawing.Color.Transparent
        Me.BunifuFlatButton1.Iconimage = Nothing
        Me.BunifuFlatButton1.Iconimage_right = Nothing
        Me.BunifuFlatButton1.Iconimage_right_Selected = Nothing
        Me.BunifuFlatButton1.Iconimage_Selected = Nothing
        Me.BunifuFlatButton1.IconMarginLeft = 0
        Me.BunifuFlatButton1.IconMarginRight = 0
        Me.BunifuFlatButton1.IconRightVisible = True
        Me.BunifuFlatButton1.IconRightZoom = 0R
        Me.BunifuFlatButton1.IconVisible = True
        Me.BunifuFlatButton1.IconZoom = 90.0R
        Me.BunifuFlatButton1.IsTab = False
        Me.BunifuFlatButton1.Location = New System.Drawing.Point(10, 20)
        Me.BunifuFlatButton1.Name = "BunifuFlatButton1"
        Me.BunifuFlatButton1.Normalcolor = System.Drawing.Color.FromArgb(CType(CType(18, Byte), Integer), CType(CType(28, Byte), Integer), CType(CType(37, Byte), Integer))
        Me.BunifuFlatButton1.OnHovercolor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(43, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.BunifuFlatButton1.OnHoverTextColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(121, Byte), Integer))
        Me.BunifuFlatButton1.selected = False
        Me.BunifuFlatButton1.Size = New System.Drawing.Size(101, 35)
        Me.BunifuFlatButton1.TabIndex = 0
        Me.BunifuFlatButton1.Text = "Genrs"
        Me.BunifuFlatButton1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.BunifuFlatButton1.Textcolor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.BunifuFlatButton1.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'FlowLayoutPanelhome
        '
        Me.FlowLayoutPanelhome.AutoScroll = True
        Me.FlowLayoutPanelhome.Location = New System.Drawing.Point(126, 6)
        Me.FlowLayoutPanelhome.Name = "FlowLayoutPanelhome"
        Me.FlowLayoutPanelhome.Size = New System.Drawing.Size(675, 580)
        Me.FlowLayoutPanelhome.TabIndex = 1
        Me.FlowLayoutPanelhome.Visible = False
        '
        'FlowLayoutPanelpreview
        '
        Me.FlowLayoutPanelpreview.AutoScroll = True
        Me.FlowLayoutPanelpreview.Location = New System.Drawing.Point(126, 6)
        Me.FlowLayoutPanelpreview.Name = "FlowLayoutPanelpreview"
        Me.FlowLayoutPanelpreview.Size = New System.Drawing.Size(675, 580)
        Me.FlowLayoutPanelpreview.TabIndex = 2
        Me.FlowLayoutPanelpreview.Visible = False
        '
        'FlowLayoutPanelnuovi
        '
        Me.FlowLayoutPanelnuovi.AutoScroll = True
        Me.FlowLayoutPanelnuovi.Location = New System.Drawing.Point(126, 6)
        Me.FlowLayoutPanelnuovi.Name = "FlowLayoutPanelnuovi"
        Me.FlowLayoutPanelnuovi.Size = New System.Drawing.Size(675, 580)
        Me.FlowLayoutPanelnuovi.TabIndex = 3
        Me.FlowLayoutPanelnuovi.Visible = False
        '
        'FlowLayoutgenrs
        '
        Me.FlowLayoutgenrs.AutoScroll = True
        Me.FlowLayoutgenrs.Location = New System.Drawing.Point(126, 6)
        Me.FlowLayoutgenrs.Name = "FlowLayoutgenrs"
        Me.FlowLayoutgenrs.Size = New System.Drawing.Size(675, 580)
        Me.FlowLayoutgenrs.TabIndex = 4
        Me.FlowLayoutgenrs.Visible = False
        '
        'FlowLayoutgenerescelto
        '
        Me.FlowLayoutgenerescelto.AutoScroll = True
        Me.FlowLayoutgenerescelto.Location = New System.Drawing.Point(126, 6)
        Me.FlowLayoutgenerescelto.Name = "FlowLayoutgenerescelto"
        Me.FlowLayoutgenerescelto.Size = New System.Drawing.Size(675, 580)
        Me.FlowLayoutgenerescelto.TabIndex = 5
        Me.FlowLayoutgenerescelto.Visible = False
        '
        'FlowLayoutPanelall
        '
        Me.FlowLayoutPanelall.AutoScroll = True
        Me.FlowLayoutPanelall.Location = New System.Drawing.Point(126, 6)
        Me.FlowLayoutPanelall.Name = "FlowLayoutPanelall"
        Me.FlowLayoutPanelall.Size = New System.Drawing.Size(675, 580)
        Me.FlowLayoutPanelall.TabIndex = 6
        Me.FlowLayoutPanelall.Visible = False
        '
        'FlowLayoutPanelsettings
        '
        Me.FlowLayoutPanelsettings.AutoScroll = True
        Me.FlowLayoutPanelsettings.Location = New System.Drawing.Point(126, 6)
        Me.FlowLayoutPanelsettings.Name = "FlowLayoutPanelsettings"
        Me.FlowLayoutPanelsettings.Size = New System.Drawing.Size(675, 580)
        Me.FlowLayoutPanelsettings.TabIndex = 7
        Me.FlowLayoutPanelsettings.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(43, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(806, 586)
        Me.Controls.Add(Me.FlowLayoutPanelhome)
        Me.Controls.Add(Me.FlowLayoutPanelpreview)
        Me.Controls.Add(Me.FlowLayoutPanelnuovi)
        Me.Controls.Add(Me.FlowLayoutgenrs)
        Me.Controls.Add(Me.FlowLayoutgenerescelto)
        Me.Controls.Add(Me.FlowLayoutPanelall)
        Me.Controls.Add(Me.FlowLayoutPanelsettings)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents BunifuFlatButton1 As Bunifu.Framework.UI.BunifuFlatButton
    Friend WithEvents FlowLayoutPanelhome As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanelpreview As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanelnuovi As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutgenrs As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutgenerescelto As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanelall As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanelsettings As System.Windows.Forms.FlowLayoutPanel
End Class
