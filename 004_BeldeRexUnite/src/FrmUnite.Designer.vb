Partial Class FrmUnite
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents mnHoofd As System.Windows.Forms.MainMenu
    Friend WithEvents mnBestand As System.Windows.Forms.MenuItem
    Friend WithEvents mnOpen As System.Windows.Forms.MenuItem
    Friend WithEvents mnAfsluiten As System.Windows.Forms.MenuItem
    Friend WithEvents ctmTabs As System.Windows.Forms.ContextMenu
    Friend WithEvents tbIV As System.Windows.Forms.ToolBar
    Friend WithEvents imlTB As System.Windows.Forms.ImageList
    Friend WithEvents tbbVorige As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbVolgende As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbHerlaad As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbSep001 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbStop As System.Windows.Forms.ToolBarButton
    Friend WithEvents knpGa As BeldeRex.Controls.Button
    Friend WithEvents mnSysteem As System.Windows.Forms.MenuItem
    Friend WithEvents mnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnInstellingen As System.Windows.Forms.MenuItem
    Friend WithEvents tbbSep002 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbThuis As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnFav As System.Windows.Forms.MenuItem
    Friend WithEvents mnNT As System.Windows.Forms.MenuItem
    Friend WithEvents tbbSep003 As System.Windows.Forms.ToolBarButton
    Friend WithEvents knpMeer As BeldeRex.Controls.Button
    Friend WithEvents mnRENVOBEX As System.Windows.Forms.MenuItem
    Friend WithEvents tcBrowser As BeldeRex.Controls.TabControl
    Friend WithEvents tbbSluit As System.Windows.Forms.ToolBarButton
    Friend WithEvents sbpIcon As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbProgress As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mnBW As System.Windows.Forms.MenuItem
    Friend WithEvents pbVoortgang As System.Windows.Forms.ProgressBar
    Friend WithEvents sbpInfo As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpBev As System.Windows.Forms.StatusBarPanel
    Friend WithEvents imlTabs As System.Windows.Forms.ImageList
    Friend WithEvents knpZoek As BeldeRex.Controls.Button
    Friend WithEvents txtZoek As System.Windows.Forms.TextBox
    Friend WithEvents mnF As System.Windows.Forms.MenuItem
    Friend WithEvents SBBrowser As System.Windows.Forms.StatusBar
    Friend WithEvents ctmZoek As System.Windows.Forms.ContextMenu
    Friend WithEvents mnZGoogle As System.Windows.Forms.MenuItem
    Friend WithEvents mnMSNZoek As System.Windows.Forms.MenuItem
    Friend WithEvents mnAltaVista As System.Windows.Forms.MenuItem
    Friend WithEvents mnYahoo As System.Windows.Forms.MenuItem
    Friend WithEvents mnDldCom As System.Windows.Forms.MenuItem
    Friend WithEvents mnGImg As System.Windows.Forms.MenuItem
    Friend WithEvents mnTNet As System.Windows.Forms.MenuItem
    Friend WithEvents mnBar0006 As System.Windows.Forms.MenuItem
    Friend WithEvents sbpRENVOBEX As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ctmRENVOBEX As System.Windows.Forms.ContextMenu
    Friend WithEvents mnMSEW As System.Windows.Forms.MenuItem
    Friend WithEvents mnMSEWNT As System.Windows.Forms.MenuItem
    Friend WithEvents mnMSEWHT As System.Windows.Forms.MenuItem
    Friend WithEvents mnOver2 As System.Windows.Forms.MenuItem
    Friend WithEvents sbpPopup As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mnPBInst As System.Windows.Forms.MenuItem
    Friend WithEvents mnMSEF As System.Windows.Forms.MenuItem
    Friend WithEvents mnPop As System.Windows.Forms.MenuItem
    Friend WithEvents mnPopupB As System.Windows.Forms.MenuItem
    Friend WithEvents mnBar0002 As System.Windows.Forms.MenuItem
    Friend WithEvents mnTU As System.Windows.Forms.MenuItem
    Friend WithEvents mnTS As System.Windows.Forms.MenuItem
    Friend WithEvents mnBar0005 As System.Windows.Forms.MenuItem
    Friend WithEvents mnBar0004 As System.Windows.Forms.MenuItem
    Friend WithEvents mnBar0003 As System.Windows.Forms.MenuItem
    Friend WithEvents ctmTNT As System.Windows.Forms.MenuItem
    Friend WithEvents ctmTST As System.Windows.Forms.MenuItem
    Friend WithEvents mnBvn As System.Windows.Forms.MenuItem
    Friend WithEvents mnBar0007 As System.Windows.Forms.MenuItem
    Friend WithEvents mnOnd As System.Windows.Forms.MenuItem
    Friend WithEvents pnlKnoppen As System.Windows.Forms.Panel
    Friend WithEvents mnTBS As System.Windows.Forms.MenuItem
    Friend WithEvents mntbstest As System.Windows.Forms.MenuItem
    Friend WithEvents mnBar0008 As System.Windows.Forms.MenuItem
    Friend WithEvents mnPhi As System.Windows.Forms.MenuItem
    Friend WithEvents mnPhiUpdate As System.Windows.Forms.MenuItem
    Friend WithEvents mnPhiR As System.Windows.Forms.MenuItem
    Friend WithEvents mnOver As System.Windows.Forms.MenuItem
    Friend WithEvents cmbURL As BeldeRex.Controls.Combobox
    Friend WithEvents mnBew As System.Windows.Forms.MenuItem
    Friend WithEvents mnKnippen As System.Windows.Forms.MenuItem
    Friend WithEvents mnKopie As System.Windows.Forms.MenuItem
    Friend WithEvents mnPlakken As System.Windows.Forms.MenuItem
    Friend WithEvents mnAS As System.Windows.Forms.MenuItem
    Friend WithEvents mnBWBar001 As System.Windows.Forms.MenuItem
    Friend WithEvents ctmAdres As System.Windows.Forms.ContextMenu
    Friend WithEvents ctmUKnip As System.Windows.Forms.MenuItem
    Friend WithEvents ctmUPlk As System.Windows.Forms.MenuItem
    Friend WithEvents ctmUKopie As System.Windows.Forms.MenuItem
    Friend WithEvents ctmUPeG As System.Windows.Forms.MenuItem
    Friend WithEvents mnCV As System.Windows.Forms.MenuItem
    Friend WithEvents ctmLogo As System.Windows.Forms.ContextMenu
    Friend WithEvents ctmLCV As System.Windows.Forms.MenuItem
    Friend WithEvents ctmLOver As System.Windows.Forms.MenuItem
    Friend WithEvents ctmTTV As System.Windows.Forms.MenuItem
    Friend WithEvents mnBTV As System.Windows.Forms.MenuItem
    Friend WithEvents mnPlins As System.Windows.Forms.MenuItem
    Friend WithEvents mnPins As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnGeenPlugin As System.Windows.Forms.MenuItem

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmUnite))
        Me.mnHoofd = New System.Windows.Forms.MainMenu
        Me.mnBestand = New System.Windows.Forms.MenuItem
        Me.mnNT = New System.Windows.Forms.MenuItem
        Me.mnOpen = New System.Windows.Forms.MenuItem
        Me.mnTS = New System.Windows.Forms.MenuItem
        Me.mnBTV = New System.Windows.Forms.MenuItem
        Me.mnBar0008 = New System.Windows.Forms.MenuItem
        Me.mnPhi = New System.Windows.Forms.MenuItem
        Me.mnPhiR = New System.Windows.Forms.MenuItem
        Me.mnPhiUpdate = New System.Windows.Forms.MenuItem
        Me.mnCV = New System.Windows.Forms.MenuItem
        Me.mnBar0005 = New System.Windows.Forms.MenuItem
        Me.mnAfsluiten = New System.Windows.Forms.MenuItem
        Me.mnBew = New System.Windows.Forms.MenuItem
        Me.mnKnippen = New System.Windows.Forms.MenuItem
        Me.mnKopie = New System.Windows.Forms.MenuItem
        Me.mnPlakken = New System.Windows.Forms.MenuItem
        Me.mnBWBar001 = New System.Windows.Forms.MenuItem
        Me.mnAS = New System.Windows.Forms.MenuItem
        Me.mnBW = New System.Windows.Forms.MenuItem
        Me.mnSysteem = New System.Windows.Forms.MenuItem
        Me.mnPop = New System.Windows.Forms.MenuItem
        Me.mnPopupB = New System.Windows.Forms.MenuItem
        Me.mnTU = New System.Windows.Forms.MenuItem
        Me.mnBar0004 = New System.Windows.Forms.MenuItem
        Me.mnPBInst = New System.Windows.Forms.MenuItem
        Me.mnBar0003 = New System.Windows.Forms.MenuItem
        Me.mnInstellingen = New System.Windows.Forms.MenuItem
        Me.mnFav = New System.Windows.Forms.MenuItem
        Me.mnF = New System.Windows.Forms.MenuItem
        Me.mnPlins = New System.Windows.Forms.MenuItem
        Me.mnPins = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnGeenPlugin = New System.Windows.Forms.MenuItem
        Me.mnTBS = New System.Windows.Forms.MenuItem
        Me.mntbstest = New System.Windows.Forms.MenuItem
        Me.mnHelp = New System.Windows.Forms.MenuItem
        Me.mnMSEF = New System.Windows.Forms.MenuItem
        Me.mnOver = New System.Windows.Forms.MenuItem
        Me.mnBar0002 = New System.Windows.Forms.MenuItem
        Me.mnRENVOBEX = New System.Windows.Forms.MenuItem
        Me.tbIV = New System.Windows.Forms.ToolBar
        Me.tbbVorige = New System.Windows.Forms.ToolBarButton
        Me.tbbVolgende = New System.Windows.Forms.ToolBarButton
        Me.tbbSep001 = New System.Windows.Forms.ToolBarButton
        Me.tbbHerlaad = New System.Windows.Forms.ToolBarButton
        Me.tbbStop = New System.Windows.Forms.ToolBarButton
        Me.tbbSep002 = New System.Windows.Forms.ToolBarButton
        Me.tbbThuis = New System.Windows.Forms.ToolBarButton
        Me.tbbSluit = New System.Windows.Forms.ToolBarButton
        Me.tbbSep003 = New System.Windows.Forms.ToolBarButton
        Me.imlTB = New System.Windows.Forms.ImageList(Me.components)
        Me.knpGa = New BeldeRex.Controls.Button
        Me.tcBrowser = New BeldeRex.Controls.TabControl
        Me.ctmTabs = New System.Windows.Forms.ContextMenu
        Me.ctmTNT = New System.Windows.Forms.MenuItem
        Me.ctmTST = New System.Windows.Forms.MenuItem
        Me.ctmTTV = New System.Windows.Forms.MenuItem
        Me.mnBar0007 = New System.Windows.Forms.MenuItem
        Me.mnBvn = New System.Windows.Forms.MenuItem
        Me.mnOnd = New System.Windows.Forms.MenuItem
        Me.imlTabs = New System.Windows.Forms.ImageList(Me.components)
        Me.SBBrowser = New System.Windows.Forms.StatusBar
        Me.sbpIcon = New System.Windows.Forms.StatusBarPanel
        Me.sbProgress = New System.Windows.Forms.StatusBarPanel
        Me.sbpInfo = New System.Windows.Forms.StatusBarPanel
        Me.sbpRENVOBEX = New System.Windows.Forms.StatusBarPanel
        Me.sbpPopup = New System.Windows.Forms.StatusBarPanel
        Me.sbpBev = New System.Windows.Forms.StatusBarPanel
        Me.pbVoortgang = New System.Windows.Forms.ProgressBar
        Me.cmbURL = New BeldeRex.Controls.Combobox
        Me.ctmAdres = New System.Windows.Forms.ContextMenu
        Me.ctmUKnip = New System.Windows.Forms.MenuItem
        Me.ctmUKopie = New System.Windows.Forms.MenuItem
        Me.ctmUPlk = New System.Windows.Forms.MenuItem
        Me.ctmUPeG = New System.Windows.Forms.MenuItem
        Me.txtZoek = New System.Windows.Forms.TextBox
        Me.knpZoek = New BeldeRex.Controls.Button
        Me.knpMeer = New BeldeRex.Controls.Button
        Me.ctmZoek = New System.Windows.Forms.ContextMenu
        Me.mnZGoogle = New System.Windows.Forms.MenuItem
        Me.mnMSNZoek = New System.Windows.Forms.MenuItem
        Me.mnAltaVista = New System.Windows.Forms.MenuItem
        Me.mnYahoo = New System.Windows.Forms.MenuItem
        Me.mnBar0006 = New System.Windows.Forms.MenuItem
        Me.mnDldCom = New System.Windows.Forms.MenuItem
        Me.mnGImg = New System.Windows.Forms.MenuItem
        Me.mnTNet = New System.Windows.Forms.MenuItem
        Me.ctmRENVOBEX = New System.Windows.Forms.ContextMenu
        Me.mnMSEW = New System.Windows.Forms.MenuItem
        Me.mnMSEWNT = New System.Windows.Forms.MenuItem
        Me.mnMSEWHT = New System.Windows.Forms.MenuItem
        Me.mnOver2 = New System.Windows.Forms.MenuItem
        Me.pnlKnoppen = New System.Windows.Forms.Panel
        Me.ctmLogo = New System.Windows.Forms.ContextMenu
        Me.ctmLCV = New System.Windows.Forms.MenuItem
        Me.ctmLOver = New System.Windows.Forms.MenuItem
        CType(Me.sbpIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpRENVOBEX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpPopup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpBev, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mnHoofd
        '
        Me.mnHoofd.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnBestand, Me.mnBew, Me.mnSysteem, Me.mnFav, Me.mnPlins, Me.mnTBS, Me.mnHelp})
        '
        'mnBestand
        '
        Me.mnBestand.Index = 0
        Me.mnBestand.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnNT, Me.mnOpen, Me.mnTS, Me.mnBTV, Me.mnBar0008, Me.mnPhi, Me.mnCV, Me.mnBar0005, Me.mnAfsluiten})
        Me.mnBestand.Text = "&Bestand"
        Me.mnNT.Index = 0
        Me.mnNT.Shortcut = System.Windows.Forms.Shortcut.CtrlT
        Me.mnNT.Text = "&Nieuwe Tab"
        Me.mnOpen.Index = 1
        Me.mnOpen.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.mnOpen.Text = "&URL Openen..."
        Me.mnTS.Enabled = False
        Me.mnTS.Index = 2
        Me.mnTS.Shortcut = System.Windows.Forms.Shortcut.CtrlF4
        Me.mnTS.Text = "&Tab Sluiten"
        Me.mnBTV.Index = 3
        Me.mnBTV.Text = "%tv"
        Me.mnBar0008.Index = 4
        Me.mnBar0008.Text = "-"
        Me.mnPhi.Index = 5
        Me.mnPhi.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnPhiR, Me.mnPhiUpdate})
        Me.mnPhi.Text = "%phi"
        Me.mnPhiR.Index = 0
        Me.mnPhiR.Text = "%phr"
        Me.mnPhiUpdate.Index = 1
        Me.mnPhiUpdate.Text = "%upd"
        Me.mnCV.Index = 6
        Me.mnCV.Text = "%cv"
        Me.mnBar0005.Index = 7
        Me.mnBar0005.Text = "-"
        Me.mnAfsluiten.Index = 8
        Me.mnAfsluiten.Shortcut = System.Windows.Forms.Shortcut.AltF4
        Me.mnAfsluiten.Text = "&Afsluiten"
        '
        'mnBew
        '
        Me.mnBew.Index = 1
        Me.mnBew.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnKnippen, Me.mnKopie, Me.mnPlakken, Me.mnBWBar001, Me.mnAS, Me.mnBW})
        Me.mnBew.Text = "%bw"
        Me.mnKnippen.Index = 0
        Me.mnKnippen.Shortcut = System.Windows.Forms.Shortcut.CtrlX
        Me.mnKnippen.Text = "%knip"
        Me.mnKopie.Index = 1
        Me.mnKopie.Shortcut = System.Windows.Forms.Shortcut.CtrlC
        Me.mnKopie.Text = "%kopie"
        Me.mnPlakken.Index = 2
        Me.mnPlakken.Shortcut = System.Windows.Forms.Shortcut.CtrlV
        Me.mnPlakken.Text = "%plk"
        Me.mnBWBar001.Index = 3
        Me.mnBWBar001.Text = "-"
        Me.mnAS.Index = 4
        Me.mnAS.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        Me.mnAS.Text = "%mnas"
        Me.mnBW.Index = 5
        Me.mnBW.Text = "%mnbw"
        '
        'mnSysteem
        '
        Me.mnSysteem.Index = 2
        Me.mnSysteem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnPop, Me.mnBar0003, Me.mnInstellingen})
        Me.mnSysteem.Text = "&Instellingen"
        Me.mnPop.Index = 0
        Me.mnPop.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnPopupB, Me.mnTU, Me.mnBar0004, Me.mnPBInst})
        Me.mnPop.Text = "Pop-Up Blocker"
        Me.mnPopupB.Index = 0
        Me.mnPopupB.Text = "&Inschakelen"
        Me.mnTU.Index = 1
        Me.mnTU.Text = "&Tijdelijk uitschakelen"
        Me.mnBar0004.Index = 2
        Me.mnBar0004.Text = "-"
        Me.mnPBInst.Index = 3
        Me.mnPBInst.Text = "&Instellingen..."
        Me.mnBar0003.Index = 1
        Me.mnBar0003.Text = "-"
        Me.mnInstellingen.Index = 2
        Me.mnInstellingen.Shortcut = System.Windows.Forms.Shortcut.CtrlI
        Me.mnInstellingen.Text = "&Instellingen..."
        '
        'mnFav
        '
        Me.mnFav.Index = 3
        Me.mnFav.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnF})
        Me.mnFav.Text = "&Favorieten"
        Me.mnF.Index = 0
        Me.mnF.Text = "&Weergeven"
        '
        'mnPlins
        '
        Me.mnPlins.Index = 4
        Me.mnPlins.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnPins, Me.MenuItem2, Me.mnGeenPlugin})
        Me.mnPlins.Text = "%plins"
        Me.mnPins.Index = 0
        Me.mnPins.Text = "%inst"
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "-"
        Me.mnGeenPlugin.Enabled = False
        Me.mnGeenPlugin.Index = 2
        Me.mnGeenPlugin.Text = "%gplgl"
        '
        'mnTBS
        '
        Me.mnTBS.Index = 5
        Me.mnTBS.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntbstest})
        Me.mnTBS.Text = "%tbs"
        Me.mntbstest.Index = 0
        Me.mntbstest.Text = "Wordt in runtime gewist"
        '
        'mnHelp
        '
        Me.mnHelp.Index = 6
        Me.mnHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnMSEF, Me.mnOver, Me.mnBar0002, Me.mnRENVOBEX})
        Me.mnHelp.Text = "&Help"
        Me.mnMSEF.Index = 0
        Me.mnMSEF.Text = "&BeldeRex Forum"
        Me.mnOver.Index = 1
        Me.mnOver.Shortcut = System.Windows.Forms.Shortcut.CtrlF1
        Me.mnOver.Text = "&Over..."
        Me.mnBar0002.Index = 2
        Me.mnBar0002.Text = "-"
        Me.mnRENVOBEX.Enabled = False
        Me.mnRENVOBEX.Index = 3
        Me.mnRENVOBEX.Text = "&BeldeRex, Try It You'll Like It!"
        '
        'tbIV
        '
        Me.tbIV.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tbIV.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbVorige, Me.tbbVolgende, Me.tbbSep001, Me.tbbHerlaad, Me.tbbStop, Me.tbbSep002, Me.tbbThuis, Me.tbbSluit, Me.tbbSep003})
        Me.tbIV.DropDownArrows = True
        Me.tbIV.ImageList = Me.imlTB
        Me.tbIV.Location = New System.Drawing.Point(0, 0)
        Me.tbIV.Name = "tbIV"
        Me.tbIV.ShowToolTips = True
        Me.tbIV.Size = New System.Drawing.Size(544, 28)
        Me.tbIV.TabIndex = 1
        Me.tbbVorige.Enabled = False
        Me.tbbVorige.ImageIndex = 0
        Me.tbbVorige.Tag = "vorige"
        Me.tbbVorige.ToolTipText = "Ga één pagina terug"
        Me.tbbVolgende.Enabled = False
        Me.tbbVolgende.ImageIndex = 1
        Me.tbbVolgende.Tag = "volgende"
        Me.tbbVolgende.ToolTipText = "Ga één pagina vooruit"
        Me.tbbSep001.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.tbbHerlaad.ImageIndex = 2
        Me.tbbHerlaad.Tag = "herlaad"
        Me.tbbHerlaad.ToolTipText = "Herlaad deze pagina"
        Me.tbbStop.ImageIndex = 3
        Me.tbbStop.Tag = "stop"
        Me.tbbStop.ToolTipText = "Stop de huidige bewerking"
        Me.tbbSep002.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.tbbThuis.ImageIndex = 4
        Me.tbbThuis.Tag = "thuis"
        Me.tbbThuis.ToolTipText = "Open de thuispagina"
        Me.tbbSluit.Enabled = False
        Me.tbbSluit.ImageIndex = 5
        Me.tbbSluit.Tag = "sluit"
        Me.tbbSluit.ToolTipText = "Sluit de huidige tab"
        Me.tbbSep003.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'imlTB
        '
        Me.imlTB.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imlTB.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlTB.ImageStream = CType(resources.GetObject("imlTB.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlTB.TransparentColor = System.Drawing.Color.Transparent
        '
        'knpGa
        '
        Me.knpGa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.knpGa.Image = CType(resources.GetObject("knpGa.Image"), System.Drawing.Image)
        Me.knpGa.Location = New System.Drawing.Point(323, 3)
        Me.knpGa.Name = "knpGa"
        Me.knpGa.Size = New System.Drawing.Size(31, 23)
        Me.knpGa.TabIndex = 3
        '
        'tcBrowser
        '
        Me.tcBrowser.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcBrowser.ContextMenu = Me.ctmTabs
        Me.tcBrowser.HotTrack = True
        Me.tcBrowser.ImageList = Me.imlTabs
        Me.tcBrowser.Location = New System.Drawing.Point(0, 28)
        Me.tcBrowser.Name = "tcBrowser"
        Me.tcBrowser.SelectedIndex = 0
        Me.tcBrowser.Size = New System.Drawing.Size(544, 291)
        Me.tcBrowser.TabIndex = 4
        '
        'ctmTabs
        '
        Me.ctmTabs.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ctmTNT, Me.ctmTST, Me.ctmTTV, Me.mnBar0007, Me.mnBvn, Me.mnOnd})
        Me.ctmTNT.Index = 0
        Me.ctmTNT.Text = "&Nieuwe Tab"
        Me.ctmTST.Index = 1
        Me.ctmTST.Text = "&Tab Sluiten"
        Me.ctmTTV.Index = 2
        Me.ctmTTV.Text = "%tv"
        Me.mnBar0007.Index = 3
        Me.mnBar0007.Text = "-"
        Me.mnBvn.Checked = True
        Me.mnBvn.Index = 4
        Me.mnBvn.RadioCheck = True
        Me.mnBvn.Text = "&%bvn%"
        Me.mnOnd.Index = 5
        Me.mnOnd.RadioCheck = True
        Me.mnOnd.Text = "&%ond%"
        '
        'imlTabs
        '
        Me.imlTabs.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlTabs.ImageStream = CType(resources.GetObject("imlTabs.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlTabs.TransparentColor = System.Drawing.Color.Transparent
        '
        'SBBrowser
        '
        Me.SBBrowser.Location = New System.Drawing.Point(0, 320)
        Me.SBBrowser.Name = "SBBrowser"
        Me.SBBrowser.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpIcon, Me.sbProgress, Me.sbpInfo, Me.sbpRENVOBEX, Me.sbpPopup, Me.sbpBev})
        Me.SBBrowser.ShowPanels = True
        Me.SBBrowser.Size = New System.Drawing.Size(544, 22)
        Me.SBBrowser.TabIndex = 5
        Me.SBBrowser.Text = "%bew%"
        '
        'sbpIcon
        '
        Me.sbpIcon.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.sbpIcon.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpIcon.Icon = CType(resources.GetObject("sbpIcon.Icon"), System.Drawing.Icon)
        Me.sbpIcon.Width = 31
        '
        'sbpInfo
        '
        Me.sbpInfo.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.sbpInfo.Width = 260
        '
        'sbpRENVOBEX
        '
        Me.sbpRENVOBEX.Text = "©BeldeRex®"
        Me.sbpRENVOBEX.Width = 75
        '
        'sbpPopup
        '
        Me.sbpPopup.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.sbpPopup.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpPopup.Icon = CType(resources.GetObject("sbpPopup.Icon"), System.Drawing.Icon)
        Me.sbpPopup.Width = 31
        '
        'sbpBev
        '
        Me.sbpBev.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.sbpBev.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpBev.Icon = CType(resources.GetObject("sbpBev.Icon"), System.Drawing.Icon)
        Me.sbpBev.Width = 31
        '
        'pbVoortgang
        '
        Me.pbVoortgang.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pbVoortgang.Location = New System.Drawing.Point(37, 325)
        Me.pbVoortgang.Name = "pbVoortgang"
        Me.pbVoortgang.Size = New System.Drawing.Size(91, 16)
        Me.pbVoortgang.TabIndex = 6
        '
        'cmbURL
        '
        Me.cmbURL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbURL.ContextMenu = Me.ctmAdres
        Me.cmbURL.Location = New System.Drawing.Point(158, 4)
        Me.cmbURL.Name = "cmbURL"
        Me.cmbURL.Size = New System.Drawing.Size(162, 21)
        Me.cmbURL.Sorted = True
        Me.cmbURL.TabIndex = 7
        Me.cmbURL.ZoekInUrls = True
        '
        'ctmAdres
        '
        Me.ctmAdres.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ctmUKnip, Me.ctmUKopie, Me.ctmUPlk, Me.ctmUPeG})
        Me.ctmUKnip.Index = 0
        Me.ctmUKnip.Text = "%knp"
        Me.ctmUKopie.Index = 1
        Me.ctmUKopie.Text = "%kopie"
        Me.ctmUPlk.Index = 2
        Me.ctmUPlk.Text = "%plk"
        Me.ctmUPeG.Index = 3
        Me.ctmUPeG.Text = "%peg"
        '
        'txtZoek
        '
        Me.txtZoek.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtZoek.Location = New System.Drawing.Point(360, 4)
        Me.txtZoek.Name = "txtZoek"
        Me.txtZoek.Size = New System.Drawing.Size(128, 20)
        Me.txtZoek.TabIndex = 8
        Me.txtZoek.Text = ""
        '
        'knpZoek
        '
        Me.knpZoek.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.knpZoek.Image = CType(resources.GetObject("knpZoek.Image"), System.Drawing.Image)
        Me.knpZoek.Location = New System.Drawing.Point(495, 3)
        Me.knpZoek.Name = "knpZoek"
        Me.knpZoek.Size = New System.Drawing.Size(31, 23)
        Me.knpZoek.TabIndex = 9
        '
        'knpMeer
        '
        Me.knpMeer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.knpMeer.Image = CType(resources.GetObject("knpMeer.Image"), System.Drawing.Image)
        Me.knpMeer.Location = New System.Drawing.Point(526, 3)
        Me.knpMeer.Name = "knpMeer"
        Me.knpMeer.Size = New System.Drawing.Size(16, 23)
        Me.knpMeer.TabIndex = 10
        '
        'ctmZoek
        '
        Me.ctmZoek.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnZGoogle, Me.mnMSNZoek, Me.mnAltaVista, Me.mnYahoo, Me.mnBar0006, Me.mnDldCom, Me.mnGImg, Me.mnTNet})
        Me.mnZGoogle.Checked = True
        Me.mnZGoogle.Index = 0
        Me.mnZGoogle.Text = "&Google Zoek"
        Me.mnMSNZoek.Index = 1
        Me.mnMSNZoek.Text = "&MSN Zoek"
        Me.mnAltaVista.Index = 2
        Me.mnAltaVista.Text = "&AltaVista Zoek"
        Me.mnYahoo.Index = 3
        Me.mnYahoo.Text = "&Yahoo Zoek"
        Me.mnBar0006.Index = 4
        Me.mnBar0006.Text = "-"
        Me.mnDldCom.Index = 5
        Me.mnDldCom.Text = "&Download.com"
        Me.mnGImg.Index = 6
        Me.mnGImg.Text = "&Google Images"
        Me.mnTNet.Index = 7
        Me.mnTNet.Text = "&Tweakers.Net"
        '
        'ctmRENVOBEX
        '
        Me.ctmRENVOBEX.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnMSEW, Me.mnOver2})
        Me.mnMSEW.Index = 0
        Me.mnMSEW.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnMSEWNT, Me.mnMSEWHT})
        Me.mnMSEW.Text = "&BeldeRex Website"
        Me.mnMSEWNT.DefaultItem = True
        Me.mnMSEWNT.Index = 0
        Me.mnMSEWNT.Text = "Nieuwe &Tab"
        Me.mnMSEWHT.Index = 1
        Me.mnMSEWHT.Text = "&Huidige Tab"
        Me.mnOver2.Index = 1
        Me.mnOver2.Text = "&Over..."
        '
        'pnlKnoppen
        '
        Me.pnlKnoppen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlKnoppen.BackColor = System.Drawing.SystemColors.Control
        Me.pnlKnoppen.Location = New System.Drawing.Point(0, 25)
        Me.pnlKnoppen.Name = "pnlKnoppen"
        Me.pnlKnoppen.Size = New System.Drawing.Size(544, 23)
        Me.pnlKnoppen.TabIndex = 11
        '
        'ctmLogo
        '
        Me.ctmLogo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ctmLCV, Me.ctmLOver})
        Me.ctmLCV.Index = 0
        Me.ctmLCV.Text = "%cv"
        Me.ctmLOver.Index = 1
        Me.ctmLOver.Text = "%over"
        '
        'FrmUnite
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(544, 342)
        Me.Controls.Add(Me.pbVoortgang)
        Me.Controls.Add(Me.SBBrowser)
        Me.Controls.Add(Me.txtZoek)
        Me.Controls.Add(Me.knpMeer)
        Me.Controls.Add(Me.knpZoek)
        Me.Controls.Add(Me.cmbURL)
        Me.Controls.Add(Me.tcBrowser)
        Me.Controls.Add(Me.knpGa)
        Me.Controls.Add(Me.tbIV)
        Me.Controls.Add(Me.pnlKnoppen)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.mnHoofd
        Me.Name = "FrmUnite"
        Me.Text = "BeldeRex Unite.RENVOBEX"
        CType(Me.sbpIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbProgress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpRENVOBEX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpPopup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpBev, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
