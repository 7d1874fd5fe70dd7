Imports System.IO
Imports BeldeRex.Unite
Imports Xunit

''' <summary>
''' Drives the browser's main window in-process through its menus, toolbars, dialogs and address
''' bar, and checks what each action leaves in the list views, tabs, menus, registry settings and
''' data files. Most tests open the window with the default OpenVenster call, which clears the
''' current user's settings and the data files so the run starts like a first start. A dialog or
''' message box is answered by a handler registered with Beantwoord or Bericht before the click that
''' opens it, because its timer only ticks inside the dialog's own message loop, so the click
''' returns once the dialog has closed. The plug-in test reopens the window with nieuw:=False to see
''' what the previous window saved.
''' </summary>
Public Class ProgrammaTests
    <Fact>
    Sub FavorietenToevoegenBewerkenVerplaatsenOpenenEnWissen()
        Dim venster As FrmUnite = OpenVenster()
        Dim f As ucFavorieten = venster.ucF
        venster.mnF.PerformClick()
        Assert.True(f.Visible)
        ' After this button the favourites file holds one default entry, the start page, so the
        ' bookmark added below becomes the second line and item index 1.
        KlikKnop(f.tbF, f.tbbNieuw)
        Ga(venster, "www.unite-browser.example")
        Dim toevoegen As Func(Of Form) = Beantwoord("FrmFT", Sub(ft)
                                                             CType(ft, FrmFT).txtTitel.Text = "Web;site"
                                                             Klik(ft, "Toevoegen")
                                                         End Sub)
        f.mnNieuwe.PerformClick()
        ' Beantwoord hands back the form it answered; being disposed shows the dialog closed
        ' before the menu click returned.
        Assert.True(toevoegen().IsDisposed)
        Assert.Equal({"BeldeRex startpagina;http://www.homepage.example", "Web;site;http://www.unite-browser.example"}, File.ReadAllLines(Systeem.bestand(Systeem.onderdeel.favorieten)))
        ' Moving item 1 up makes it item 0, and moving it down again puts it back at index 1,
        ' still selected for the edits below.
        f.lvF.Items(1).Selected = True
        KlikKnop(f.tbF, f.tbbOmhoog)
        Assert.Equal("Web;site", f.lvF.Items(0).Text)
        KlikKnop(f.tbF, f.tbbOmlaag)
        Assert.Equal("Web;site", f.lvF.Items(1).Text)
        ' Two bookmarks of the same name; the second is edited.
        Beantwoord("FrmFT", Sub(ft)
                                CType(ft, FrmFT).txtTitel.Text = "BeldeRex startpagina"
                                Klik(ft, "Bewerken")
                            End Sub)
        ' Item 1 is still selected, so this edit gives it the same title as item 0.
        f.mnBw.PerformClick()
        ' Selecting index 1 again means the second edit must find the bookmark by position; the
        ' final list shows the second of the two equal titles became Site and the first kept its
        ' name.
        f.lvF.Items(1).Selected = True
        Beantwoord("FrmFT", Sub(ft)
                                CType(ft, FrmFT).txtTitel.Text = "Site"
                                Klik(ft, "Bewerken")
                            End Sub)
        f.mnBw.PerformClick()
        Assert.Equal({"BeldeRex startpagina", "Site"}, f.lvF.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        Systeem.OFI = 1
        f.lvF.Items(0).Selected = True
        Roep(f.lvF, "OnItemActivate", EventArgs.Empty)
        Wacht(Function() venster.tcBrowser.TabCount = 2)
        Geladen(venster)
        ' The assertion reads the selected tab, so the tab opened for the bookmark has also become
        ' the selected one.
        Assert.Equal("BeldeRex startpagina", venster.tcBrowser.SelectedTab.Text)
        Popup(venster.mnFav)
        ' The favourites menu lists two fixed commands and a separator, then the bookmarks in list
        ' order, so index 4 is Site.
        Assert.Equal({"Favorieten verbergen", "Huidige pagina toevoegen...", "-", "BeldeRex startpagina", "Site"}, venster.mnFav.MenuItems.Cast(Of MenuItem).Select(Function(m) m.Text))
        Systeem.OFI = 0
        venster.mnFav.MenuItems(4).PerformClick()
        Wacht(Function() Browser(venster).axw.LocationURL = "http://www.unite-browser.example")
        f.lvF.Items(1).Selected = True
        ' Registered before the delete button so the confirmation is answered Yes; the returned
        ' text names the bookmark as title followed by its address in brackets.
        Dim vraag As Func(Of String) = Bericht("Yes")
        KlikKnop(f.tbF, f.tbbWis)
        Assert.Contains("Site (http://www.unite-browser.example)", vraag())
        ' Only the start page line is left in the file after the confirmed delete.
        Assert.Equal({"BeldeRex startpagina;http://www.homepage.example"}, File.ReadAllLines(Systeem.bestand(Systeem.onderdeel.favorieten)))
        Roep(f.pcbSluit, "OnClick", EventArgs.Empty)
        Assert.False(f.Visible)
        venster.Dispose()
    End Sub

    <Fact>
    Sub AdresOpenenInEenNieuwTabblad()
        Dim venster As FrmUnite = OpenVenster()
        Ga(venster, "www.unite-browser.example")
        Dim dialoog As Func(Of Form) = Beantwoord("FrmURL", Sub(f)
                                                                Dim u As FrmURL = CType(f, FrmURL)
                                                                Assert.Contains("http://www.unite-browser.example", u.cmbURL.Items.Cast(Of String))
                                                                ' An empty address disables OK; the home button
                                                                ' fills in the home page and enables it again.
                                                                u.cmbURL.Text = ""
                                                                Assert.False(u.knpOK.Enabled)
                                                                u.knpThuis.PerformClick()
                                                                Assert.Equal("http://www.homepage.example", u.cmbURL.Text)
                                                                Assert.True(u.knpOK.Enabled)
                                                                ' With the new-tab box checked the address opens
                                                                ' beside the existing tab, which is why two tabs are
                                                                ' expected afterwards.
                                                                u.chkNT.Checked = True
                                                                u.knpOK.PerformClick()
                                                            End Sub)
        venster.mnOpen.PerformClick()
        Assert.True(dialoog().IsDisposed)
        Wacht(Function() venster.tcBrowser.TabCount = 2)
        venster.Dispose()
    End Sub

    <Fact>
    Sub InstellingenTonenBewarenEnToepassen()
        Dim venster As FrmUnite = OpenVenster()
        Ga(venster, "www.unite-browser.example")
        ' The message texts are collected inside the dialog handler and checked only after the
        ' dialog has closed and the menu click has returned.
        Dim vragen As New List(Of String)
        Dim dialoog As Func(Of Form) = Beantwoord("FrmInstel", Sub(f)
                                                                   Dim i As FrmInstel = CType(f, FrmInstel)
                                                                   ' These are the values a first start shows after the
                                                                   ' settings were cleared by OpenVenster.
                                                                   Assert.Equal({"http://www.homepage.example", "Nederlands", "Huidig tabblad", "Boven"}, {i.txtThuis.Text, i.cmbTalen.Text, i.cmbOFI.Text, i.cmbTabs.Text})
                                                                   Assert.Equal({True, False, False, False, True, False}, {i.chkPB.Checked, i.chkNWB.Checked, i.chkZBV.Checked, i.chkLite.Checked, i.chkPG.Checked, i.chkAupgeb.Checked})
                                                                   Assert.Contains("English", i.cmbTalen.Items.Cast(Of String))
                                                                   ' Applying English translates the open dialog at
                                                                   ' once, as the Cancel caption shows.
                                                                   i.cmbTalen.Text = "English"
                                                                   i.tcInstel.SelectedTab = i.TbbSysteem
                                                                   i.knpToepassen.PerformClick()
                                                                   Assert.Equal("Cancel", i.knpAnnuleren.Text)
                                                                   Dim wis As Func(Of String) = Bericht("Yes")
                                                                   i.tcInstel.SelectedTab = i.TBPStandaard
                                                                   i.knpWis.PerformClick()
                                                                   ' wis() can be read straight after the click,
                                                                   ' because the history message box was shown and
                                                                   ' answered during that click.
                                                                   vragen.Add(wis())
                                                                   ' The empty-page button sets the home page to
                                                                   ' about:blank; the address typed afterwards is the
                                                                   ' one that ends up saved.
                                                                   i.knpGeen.PerformClick()
                                                                   Assert.Equal("about:blank", i.txtThuis.Text)
                                                                   i.knpStandaard.PerformClick()
                                                                   i.txtThuis.Text = "http://www.unite-browser.example/"
                                                                   ' The dialog is painted again before OK.
                                                                   i.Refresh()
                                                                   i.chkPB.Checked = False
                                                                   i.chkNWB.Checked = True
                                                                   i.chkZBV.Checked = True
                                                                   i.cmbOFI.SelectedIndex = 1
                                                                   i.cmbTabs.SelectedIndex = 1
                                                                   Roep(i.chkAupgeb, "OnClick", EventArgs.Empty)
                                                                   Assert.Equal("This change takes effect at the next start.", i.lblbh.Text)
                                                                   Dim bewaar As Func(Of String) = Bericht("Yes")
                                                                   ' OK with a changed home page first asks whether to
                                                                   ' save it; answering Yes stores the typed address
                                                                   ' unchanged, trailing slash included.
                                                                   i.knpOK.PerformClick()
                                                                   vragen.Add(bewaar())
                                                               End Sub)
        venster.mnInstellingen.PerformClick()
        Assert.True(dialoog().IsDisposed)
        Assert.Contains("Are you sure you want to clear the history?", vragen(0))
        Assert.Contains("The home page has not been saved. Do you want to save it?", vragen(1))
        ' Confirming the clear removed the history file altogether.
        Assert.False(File.Exists(Systeem.bestand(Systeem.onderdeel.geschiedenis)))
        Dim reg As New BeldeRex.Register.klsSReg
        ' Both combo boxes were set to index 1, so ofi and tbs are stored as 1; tbs 1 matches the
        ' bottom tab alignment checked below.
        Assert.Equal({"http://www.unite-browser.example/", "False", "True", "True", "English", "1", "1", "True"},
                     {"website", "pb", "nwb", "zbv", "tl", "ofi", "tbs", "gupd"}.Select(Function(n) CStr(reg.InstellingOpenen(BeldeRex.Register.regtypes.CurrentUser, Systeem.mseun, n))))
        ' zbv saved as True goes with the search box hidden, and the menu and favourites captions
        ' show the main window switched to English.
        Assert.False(venster.txtZoek.Visible)
        Assert.Equal(TabAlignment.Bottom, venster.tcBrowser.Alignment)
        Assert.Equal("&File", venster.mnBestand.Text)
        Assert.Equal("Favourites", venster.ucF.lblF.Text)
        venster.Dispose()
    End Sub

    <Fact>
    Sub DraagbaarVerplaatstGegevensEnInstellingen()
        Dim venster As FrmUnite = OpenVenster()
        KlikKnop(venster.ucF.tbF, venster.ucF.tbbNieuw)
        ' The favourites path in registry mode is kept so the file can be checked after the switch
        ' to portable mode and back.
        Dim registerFav As String = Systeem.bestand(Systeem.onderdeel.favorieten)
        Beantwoord("FrmInstel", Sub(f)
                                    CType(f, FrmInstel).chkLite.Checked = True
                                    CType(f, FrmInstel).knpOK.PerformClick()
                                End Sub)
        venster.mnInstellingen.PerformClick()
        ' Portable mode writes ixritra.cfg into the program folder and points the favourites at
        ' Fav.renvobex there; backslashes are turned into slashes before the comparison, because
        ' Path.Combine builds the expected path with slashes on this platform.
        Assert.True(Systeem.lite)
        Assert.True(File.Exists(Path.Combine(Systeem.AppPad(), "ixritra.cfg")))
        Assert.Equal(Path.Combine(Systeem.AppPad(), "Fav.renvobex"), Systeem.bestand(Systeem.onderdeel.favorieten).Replace("\", "/"))
        Assert.Equal({"BeldeRex startpagina;http://www.homepage.example"}, File.ReadAllLines(Systeem.bestand(Systeem.onderdeel.favorieten)))
        ' The file was moved, not copied: its contents are at the new path and the old one is
        ' gone.
        Assert.False(File.Exists(registerFav))
        Beantwoord("FrmOver", Sub(f)
                                  ' In portable mode the about dialog's title carries the lite
                                  ' suffix.
                                  Assert.Equal("Over... (lite)", f.Text)
                                  f.Close()
                              End Sub)
        venster.mnOver.PerformClick()
        Beantwoord("FrmInstel", Sub(f)
                                    CType(f, FrmInstel).chkLite.Checked = False
                                    CType(f, FrmInstel).knpOK.PerformClick()
                                End Sub)
        venster.mnInstellingen.PerformClick()
        Assert.False(File.Exists(Path.Combine(Systeem.AppPad(), "ixritra.cfg")))
        Assert.Equal({"BeldeRex startpagina;http://www.homepage.example"}, File.ReadAllLines(registerFav))
        venster.Dispose()
    End Sub

    <Fact>
    Sub OverToontProgrammaMakerSysteemEnVersie()
        Dim venster As FrmUnite = OpenVenster()
        Dim teksten As New List(Of String)
        Dim dialoog As Func(Of Form) = Beantwoord("FrmOver", Sub(f)
                                                                 teksten.Add(CType(f, FrmOver).Label1.Text)
                                                                 f.Close()
                                                             End Sub)
        venster.mnOver.PerformClick()
        Assert.True(dialoog().IsDisposed)
        ' The label has four lines joined by vbNewLine: program name, maker, the Windows version
        ' from winversie.winver and the product version.
        Assert.Equal("BeldeRex Unite.RENVOBEX (Bèta)" & vbNewLine & "Gemaakt door Pieter de Vries." & vbNewLine & winversie.winver(True, False) & vbNewLine & "Versie " & Application.ProductVersion, teksten(0))
        ' Both the loaded language and its file name are switched before the dialog is opened
        ' again.
        Systeem.tl.VanTaalNaam("English")
        Systeem.tbest = "talen\English.csv"
        Beantwoord("FrmOver", Sub(f)
                                  teksten.Add(CType(f, FrmOver).Label1.Text)
                                  f.Close()
                              End Sub)
        venster.mnOver.PerformClick()
        ' In English the version line is translated and a translator line ends the text.
        Assert.EndsWith(vbNewLine & "Version " & Application.ProductVersion & vbNewLine & "Translated by BeldeRex.", teksten(1))
        venster.Dispose()
    End Sub

    <Fact>
    Sub NieuweVersieOpDeUpdateserver()
        ' Registered before the window exists, because the check at start shows its box while the
        ' window is still being created, as the comment below says.
        Dim melding As Func(Of String) = Bericht("No")
        ' The window's thread stays in Load until the answer has come (a box is open) or 5 seconds
        ' have passed, so the answer arrives while the window is still being created.
        Dim venster As FrmUnite = OpenVenster(updates:=True, laden:=Sub()
                                                                       Dim tot As Date = Date.Now.AddSeconds(5)
                                                                       Do Until Application.OpenForms.Cast(Of Form).Any(Function(f) f.GetType().Name = "MessageBoxForm") OrElse Date.Now > tot
                                                                           Threading.Thread.Sleep(10)
                                                                       Loop
                                                                   End Sub)
        ' The answer is recorded by a timer tick, so the test pumps messages until the text
        ' arrives.
        Wacht(Function() melding() IsNot Nothing)
        Assert.Contains("Versie 3.0.0.0 is beschikbaar.", melding())
        Dim vraag As Func(Of String) = Bericht("Yes")
        ' A manual check asks whether to open the download page; answering Yes loads it in the
        ' current tab.
        venster.mnCV.PerformClick()
        Wacht(Function() Browser(venster).axw.LocationURL = "http://updates.example/unite")
        Assert.Contains("Wilt u de downloadpagina openen?", vraag())
        Dim upd As New clsUpdate(Systeem.AppPad(), "10.0.0.0")
        Dim geen, nieuw As Integer
        AddHandler upd.GeenNieuweVersie, Sub() geen += 1
        AddHandler upd.NieuweVersie, Sub() nieuw += 1
        upd.ControleerNu(False)
        ' ControleerNu(False) raised GeenNieuweVersie once.
        Wacht(Function() geen = 1)
        ' Neither this call nor the offline call below raises an event: after each the counts stay
        ' at one and zero.
        upd.ControleerNu(True)
        Dim einde As Date = Date.Now.AddSeconds(2)
        ' Waiting on the clock alone keeps the message loop running for two seconds, so any late
        ' event would still be counted.
        Wacht(Function() Date.Now > einde)
        ' Without a network: the update server cannot be reached.
        einde = Date.Now.AddSeconds(2)
        ZonderNetwerk(Sub() upd.ControleerNu(False), Function() Date.Now > einde)
        Assert.Equal({1, 0}, {geen, nieuw})
        venster.Dispose()
    End Sub

    <Fact>
    Sub PhishingfilterWaarschuwtBijwerktEnMeldt()
        Dim venster As FrmUnite = OpenVenster()
        Ga(venster, "www.phishing.example")
        ' Visiting a listed site opens the information bar with the Dutch phishing warning.
        Assert.True(venster.infb)
        Assert.Equal("Waarschuwing: deze website staat op de lijst van phishingsites!", venster.ucInf.lblInfo.Text)
        venster.mnPopupB.PerformClick()
        venster.mnPopupB.PerformClick()
        Assert.True(Systeem.pb)
        Dim klaar As Func(Of String) = Bericht("OK")
        venster.mnPhiUpdate.PerformClick()
        Wacht(Function() klaar() IsNot Nothing)
        Assert.Contains("De lijst van phishingsites is bijgewerkt.", klaar())
        ' Answers the report confirmation with Yes; its text is not checked.
        Bericht("Yes")
        venster.mnPhiR.PerformClick()
        ' The report address carries the reported site and the language code nl as query
        ' parameters.
        Wacht(Function() Browser(venster).axw.LocationURL = "http://phi.updates.example/?rap=www.phishing.example&ln=nl")
        Geladen(venster)
        Assert.Equal("Gemeld", venster.tcBrowser.SelectedTab.Text)
        ' A start without a network: the list cannot be downloaded.
        Dim zonderLijst As clsphi = Nothing
        Dim einde As Date = Date.Now.AddSeconds(2)
        ' Created without a network, the filter cannot download its list and still recognises the
        ' site.
        ZonderNetwerk(Sub() zonderLijst = New clsphi, Function() Date.Now > einde)
        Assert.True(zonderLijst.CheckURL("http://www.phishing.example/"))
        venster.Dispose()
    End Sub

    <Fact>
    Sub PluginsStartenStoppenEnStartmodus()
        ' Stored under LocalMachine before the window opens; OpenVenster clears only the current
        ' user's settings.
        Systeem.reg.InstellingOpslaan(BeldeRex.Register.regtypes.LocalMachine, "SOFTWARE\BeldeRex\Unite.MSE\LinksPlugin", "sort", "True")
        ' DLLs that are no assemblies, one of them listed before the plug-in.
        Dim plugins As String = Path.Combine(Systeem.AppPad(), "plugins")
        Dim kapot As New List(Of String)
        ' Broken files Kapot0.dll, Kapot1.dll and so on are added until Directory.GetFiles no
        ' longer returns LinksPlugin.dll first, so loading meets a broken file before the plug-in.
        Do While Path.GetFileName(Directory.GetFiles(plugins, "*.dll")(0)) = "LinksPlugin.dll"
            kapot.Add(Path.Combine(plugins, "Kapot" & kapot.Count & ".dll"))
            File.WriteAllText(kapot.Last(), "geen assembly")
        Loop
        Dim venster As FrmUnite = OpenVenster()
        ' The broken files are removed once the window has loaded the plug-in folder.
        kapot.ForEach(AddressOf File.Delete)
        Popup(venster.mnPlins)
        ' On a first start the plug-in is in manual mode and not running, so the plug-in menu
        ' shows only the placeholder.
        Assert.Equal("(geen plug-ins)", venster.mnPlins.MenuItems(2).Text)
        Dim dialoog As Func(Of Form) = Beantwoord("FrmPlugIns", Sub(f)
                                                                    Dim p As FrmPlugIns = CType(f, FrmPlugIns)
                                                                    Dim item As ListViewItem = p.lvPlugins.Items(0)
                                                                    Assert.Equal({"MSE Web Links", "Handmatig", "©BeldeRex®"}, {item.Text, item.SubItems(1).Text, item.SubItems(3).Text})
                                                                    Assert.EndsWith("LinksPlugin.dll", item.SubItems(2).Text)
                                                                    ' A start mode picked while no plug-in is selected.
                                                                    item.Selected = False
                                                                    ' Picking start mode 2 with nothing selected must
                                                                    ' not disturb the dialog; after selecting the item
                                                                    ' Start is enabled.
                                                                    p.cbbStartmode.SelectedIndex = 2
                                                                    item.Selected = True
                                                                    Assert.True(p.knpStart.Enabled)
                                                                    p.knpStart.PerformClick()
                                                                    ' Start mode 1 is chosen before closing, and the
                                                                    ' second window below shows the plug-in running at
                                                                    ' start.
                                                                    p.cbbStartmode.SelectedIndex = 1
                                                                    p.knpSluit.PerformClick()
                                                                End Sub)
        venster.mnPins.PerformClick()
        Assert.True(dialoog().IsDisposed)
        Popup(venster.mnPlins)
        Dim links As MenuItem = venster.mnPlins.MenuItems(2)
        ' The running plug-in adds a submenu with three links, a separator and a refresh entry;
        ' the second link loads its website.
        Assert.Equal({"Forum", "Website", "Startpagina", "-", "&Vernieuwen"}, links.MenuItems.Cast(Of MenuItem).Select(Function(m) m.Text))
        links.MenuItems(1).PerformClick()
        Wacht(Function() Browser(venster).axw.LocationURL = "http://www.unite-browser.example/")
        ' Switching the language translates the plug-in's refresh entry to English.
        Systeem.tl.VanTaalNaam("English")
        Popup(venster.mnPlins)
        Assert.Equal("&Refresh", venster.mnPlins.MenuItems(2).MenuItems(4).Text)
        venster.Dispose()

        ' Opened without clearing, so the start mode saved by the first window applies and the
        ' plug-in appears in the menu.
        venster = OpenVenster(nieuw:=False)
        Popup(venster.mnPlins)
        Assert.Equal("BeldeRex Web", venster.mnPlins.MenuItems(2).Text)
        Beantwoord("FrmPlugIns", Sub(f)
                                     Dim p As FrmPlugIns = CType(f, FrmPlugIns)
                                     p.lvPlugins.Items(0).Selected = True
                                     ' The hit test at the centre of Stop checks that no other
                                     ' control covers the button.
                                     Assert.Same(p.knpStop, p.GetChildAtPoint(New Point(p.knpStop.Left + p.knpStop.Width \ 2, p.knpStop.Top + p.knpStop.Height \ 2)))
                                     p.knpStop.PerformClick()
                                     Popup(venster.mnPlins)
                                     ' Stopping removes the plug-in's submenu at once.
                                     Assert.Equal("(geen plug-ins)", venster.mnPlins.MenuItems(2).Text)
                                     p.cbbStartmode.SelectedIndex = 2
                                     p.knpSluit.PerformClick()
                                 End Sub)
        ' The address-bar command does not start the plug-in again: the menu still shows the
        ' placeholder.
        Commando(venster, "unite:plugin")
        Popup(venster.mnPlins)
        Assert.Equal("(geen plug-ins)", venster.mnPlins.MenuItems(2).Text)
        venster.Dispose()

        venster = OpenVenster(nieuw:=False)
        Popup(venster.mnPlins)
        Assert.Equal("(geen plug-ins)", venster.mnPlins.MenuItems(2).Text)
        ' With start mode 2 the third window does not start the plug-in, and plugins.renvobex ends
        ' with ;2, the mode saved.
        Assert.EndsWith(";2", File.ReadAllText("plugins.renvobex").Trim())
        venster.Dispose()
    End Sub
End Class
