Imports BeldeRex.Taal

Partial Class ucFavorieten : Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region " Windows Form Designer generated code "

    Friend WithEvents pcbSluit As System.Windows.Forms.PictureBox
    Friend WithEvents lblF As System.Windows.Forms.Label
    Friend WithEvents imlF As System.Windows.Forms.ImageList
    Friend WithEvents tbF As System.Windows.Forms.ToolBar
    Friend WithEvents tbbNieuw As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbWis As System.Windows.Forms.ToolBarButton
    Friend WithEvents lvF As System.Windows.Forms.ListView
    Friend WithEvents cmhNaam As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmhURL As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnlTB As System.Windows.Forms.Panel
    Friend WithEvents ctmTV As System.Windows.Forms.ContextMenu
    Friend WithEvents mnHuidig As System.Windows.Forms.MenuItem
    Friend WithEvents mnNieuwe As System.Windows.Forms.MenuItem
    Friend WithEvents ctmOpen As System.Windows.Forms.ContextMenu
    Friend WithEvents mnHT As System.Windows.Forms.MenuItem
    Friend WithEvents mnNT As System.Windows.Forms.MenuItem
    Friend WithEvents TTInfo As System.Windows.Forms.ToolTip
    Private components As System.ComponentModel.IContainer
    Friend WithEvents tbbOmhoog As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbBar As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbOmlaag As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnFBar0001 As System.Windows.Forms.MenuItem
    Friend WithEvents mnBw As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ucFavorieten))
        Me.pnlTB = New System.Windows.Forms.Panel
        Me.pcbSluit = New System.Windows.Forms.PictureBox
        Me.lblF = New System.Windows.Forms.Label
        Me.imlF = New System.Windows.Forms.ImageList(Me.components)
        Me.tbF = New System.Windows.Forms.ToolBar
        Me.tbbNieuw = New System.Windows.Forms.ToolBarButton
        Me.ctmTV = New System.Windows.Forms.ContextMenu
        Me.mnHuidig = New System.Windows.Forms.MenuItem
        Me.mnNieuwe = New System.Windows.Forms.MenuItem
        Me.tbbWis = New System.Windows.Forms.ToolBarButton
        Me.tbbBar = New System.Windows.Forms.ToolBarButton
        Me.tbbOmhoog = New System.Windows.Forms.ToolBarButton
        Me.tbbOmlaag = New System.Windows.Forms.ToolBarButton
        Me.lvF = New System.Windows.Forms.ListView
        Me.cmhNaam = New System.Windows.Forms.ColumnHeader
        Me.cmhURL = New System.Windows.Forms.ColumnHeader
        Me.ctmOpen = New System.Windows.Forms.ContextMenu
        Me.mnHT = New System.Windows.Forms.MenuItem
        Me.mnNT = New System.Windows.Forms.MenuItem
        Me.mnFBar0001 = New System.Windows.Forms.MenuItem
        Me.mnBw = New System.Windows.Forms.MenuItem
        Me.TTInfo = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlTB.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTB
        '
        Me.pnlTB.BackColor = System.Drawing.Color.Magenta
        Me.pnlTB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTB.Controls.Add(Me.pcbSluit)
        Me.pnlTB.Controls.Add(Me.lblF)
        Me.pnlTB.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTB.Location = New System.Drawing.Point(0, 0)
        Me.pnlTB.Name = "pnlTB"
        Me.pnlTB.Size = New System.Drawing.Size(150, 21)
        Me.pnlTB.TabIndex = 2
        '
        'pcbSluit
        '
        Me.pcbSluit.Image = CType(resources.GetObject("pcbSluit.Image"), System.Drawing.Image)
        Me.pcbSluit.Location = New System.Drawing.Point(128, 0)
        Me.pcbSluit.Name = "pcbSluit"
        Me.pcbSluit.Size = New System.Drawing.Size(21, 19)
        Me.pcbSluit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pcbSluit.TabIndex = 3
        Me.pcbSluit.TabStop = False
        Me.TTInfo.SetToolTip(Me.pcbSluit, "Sluit de Favorieten")
        '
        'lblF
        '
        Me.lblF.AutoSize = True
        Me.lblF.BackColor = System.Drawing.Color.Transparent
        Me.lblF.Location = New System.Drawing.Point(2, 3)
        Me.lblF.Name = "lblF"
        Me.lblF.Size = New System.Drawing.Size(58, 16)
        Me.lblF.TabIndex = 3
        Me.lblF.Text = "Favorieten"
        '
        'imlF
        '
        Me.imlF.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imlF.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlF.ImageStream = CType(resources.GetObject("imlF.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlF.TransparentColor = System.Drawing.Color.Transparent
        '
        'tbF
        '
        Me.tbF.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tbF.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbNieuw, Me.tbbWis, Me.tbbBar, Me.tbbOmhoog, Me.tbbOmlaag})
        Me.tbF.Divider = False
        Me.tbF.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tbF.DropDownArrows = True
        Me.tbF.ImageList = Me.imlF
        Me.tbF.Location = New System.Drawing.Point(0, 222)
        Me.tbF.Name = "tbF"
        Me.tbF.ShowToolTips = True
        Me.tbF.Size = New System.Drawing.Size(150, 26)
        Me.tbF.TabIndex = 3
        Me.tbF.Wrappable = False
        '
        'tbbNieuw
        '
        Me.tbbNieuw.DropDownMenu = Me.ctmTV
        Me.tbbNieuw.ImageIndex = 0
        Me.tbbNieuw.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.tbbNieuw.Tag = "nieuw"
        Me.tbbNieuw.ToolTipText = "Aan favorieten toevoegen"
        '
        'ctmTV
        '
        Me.ctmTV.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnHuidig, Me.mnNieuwe})
        '
        'mnHuidig
        '
        Me.mnHuidig.DefaultItem = True
        Me.mnHuidig.Index = 0
        Me.mnHuidig.Text = "&Huidig"
        '
        'mnNieuwe
        '
        Me.mnNieuwe.Index = 1
        Me.mnNieuwe.Text = "&Nieuwe..."
        '
        'tbbWis
        '
        Me.tbbWis.Enabled = False
        Me.tbbWis.ImageIndex = 1
        Me.tbbWis.Tag = "wis"
        Me.tbbWis.ToolTipText = "Wis uit de favorieten"
        '
        'tbbBar
        '
        Me.tbbBar.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbOmhoog
        '
        Me.tbbOmhoog.ImageIndex = 2
        Me.tbbOmhoog.Tag = "omhoog"
        '
        'tbbOmlaag
        '
        Me.tbbOmlaag.ImageIndex = 3
        Me.tbbOmlaag.Tag = "omlaag"
        '
        'lvF
        '
        Me.lvF.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lvF.AllowDrop = True
        Me.lvF.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.cmhNaam, Me.cmhURL})
        Me.lvF.ContextMenu = Me.ctmOpen
        Me.lvF.FullRowSelect = True
        Me.lvF.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvF.HideSelection = False
        Me.lvF.HoverSelection = True
        Me.lvF.Location = New System.Drawing.Point(8, 24)
        Me.lvF.MultiSelect = False
        Me.lvF.Name = "lvF"
        Me.lvF.Size = New System.Drawing.Size(136, 188)
        Me.lvF.TabIndex = 4
        Me.lvF.View = System.Windows.Forms.View.Details
        '
        'cmhNaam
        '
        Me.cmhNaam.Text = "Naam"
        Me.cmhNaam.Width = 120
        '
        'cmhURL
        '
        Me.cmhURL.Text = "URL"
        Me.cmhURL.Width = 120
        '
        'ctmOpen
        '
        Me.ctmOpen.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnHT, Me.mnNT, Me.mnFBar0001, Me.mnBw})
        '
        'mnHT
        '
        Me.mnHT.DefaultItem = True
        Me.mnHT.Index = 0
        Me.mnHT.Text = "&Huidige Tab"
        '
        'mnNT
        '
        Me.mnNT.Index = 1
        Me.mnNT.Text = "&Nieuwe Tab"
        '
        'mnFBar0001
        '
        Me.mnFBar0001.Index = 2
        Me.mnFBar0001.Text = "-"
        '
        'mnBw
        '
        Me.mnBw.Index = 3
        Me.mnBw.Text = "&Bw"
        '
        'ucFavorieten
        '
        Me.Controls.Add(Me.lvF)
        Me.Controls.Add(Me.tbF)
        Me.Controls.Add(Me.pnlTB)
        Me.Name = "ucFavorieten"
        Me.Size = New System.Drawing.Size(150, 248)
        Me.pnlTB.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
