Imports System.IO
Imports BeldeRex.Unite
Imports Xunit

Public Class BrowserTests
    <Fact>
    Sub AdresbalkLaadtEnOnthoudtAdressen()
        Dim venster As FrmUnite = OpenVenster()
        Ga(venster, "www.unite-browser.example")
        Ga(venster, "http://forum.unite-browser.example/")
        Ga(venster, "www.unite-browser.example")
        ' The tab takes the page's title.
        Assert.Equal("BeldeRex Unite", venster.tcBrowser.SelectedTab.Text)
        Assert.Equal(1, venster.cmbURL.Items.Cast(Of String).Count(Function(a) a = "http://www.unite-browser.example"))
        ' The forum address is written to the history file that Systeem.bestand gives for the
        ' history part.
        Assert.Contains("http://forum.unite-browser.example/", File.ReadAllLines(Systeem.bestand(Systeem.onderdeel.geschiedenis)))
        ' Each test disposes its window, so the next test starts on a new form.
        venster.Dispose()
    End Sub

    <Fact>
    Sub ZoektMetDeGekozenMachine()
        Dim venster As FrmUnite = OpenVenster()
        Assert.Equal("Google", venster.txtZoek.Text)
        ' The search box starts with the chosen engine's name and the search button disabled.
        Assert.False(venster.knpZoek.Enabled)
        venster.txtZoek.ForeColor = SystemColors.ControlText
        venster.txtZoek.Text = "appel taart"
        Assert.True(venster.knpZoek.Enabled)
        ' Choosing an engine in the menu runs the search at once, with spaces turned into "+":
        ' "appel taart" gives p=appel+taart.
        venster.mnYahoo.PerformClick()
        Wacht(Function() Browser(venster).axw.LocationURL.StartsWith("http://search.yahoo.com/search?p=appel+taart"))
        Geladen(venster)
        ' Only one engine item is checked at a time.
        Assert.True(venster.mnYahoo.Checked)
        Assert.False(venster.mnZGoogle.Checked)
        Assert.Equal("Results for appel taart", venster.tcBrowser.SelectedTab.Text)
        venster.txtZoek.Text = ""
        Assert.False(venster.knpZoek.Enabled)
        ' An address of the form "name:term" runs a search shortcut: "tweakers:mono" loads the
        ' query URL with Query=mono and puts "mono" in the search box.
        Ga(venster, "tweakers:mono")
        Assert.Equal("http://www.tweakers.net/meuktracker?Query=mono", Browser(venster).axw.LocationURL)
        Assert.Equal("mono", venster.txtZoek.Text)
        ' Moving focus away from the empty search box makes it show the chosen engine's name
        ' again, now "Yahoo" after the menu choice above.
        venster.txtZoek.Text = ""
        venster.ActiveControl = venster.txtZoek
        venster.ActiveControl = venster.cmbURL
        Assert.Equal("Yahoo", venster.txtZoek.Text)
        venster.Dispose()
    End Sub

    <Fact>
    Sub BrowsercommandosInDeAdresbalk()
        Dim venster As FrmUnite = OpenVenster()
        ' "unite:" addresses are commands to the program rather than pages; "nieuw" opens a second
        ' tab.
        Commando(venster, "unite:nieuw")
        Wacht(Function() venster.tcBrowser.TabCount = 2)
        Geladen(venster)
        ' The page's view, the browser control's text view, fills the new tab.
        Assert.Equal(venster.tcBrowser.SelectedTab.ClientSize, Browser(venster).axw.Controls(0).Size)
        Commando(venster, "unite:onder")
        Assert.Equal(TabAlignment.Bottom, venster.tcBrowser.Alignment)
        ' Tabs at the bottom are saved as "1" under the "tbs" value in the current user's
        ' settings.
        Assert.Equal("1", Systeem.reg.InstellingOpenen(BeldeRex.Register.regtypes.CurrentUser, Systeem.mseun, "tbs"))
        Commando(venster, "unite:top")
        Assert.Equal(TabAlignment.Top, venster.tcBrowser.Alignment)
        ' "close" and "sluit" both close the current tab, but the last tab stays: the count is 1
        ' after the first and still 1 after the second.
        Commando(venster, "unite:close")
        Assert.Equal(1, venster.tcBrowser.TabCount)
        Commando(venster, "unite:sluit")
        Assert.Equal(1, venster.tcBrowser.TabCount)
        ' An unknown command loads the local error page with code BR001.
        Commando(venster, "unite:onbekend")
        Geladen(venster)
        Assert.Contains("fout_nl.htm?fout=BR001", Browser(venster).axw.LocationURL)
        ' The error page was not typed, so it is not kept in the address list.
        Assert.DoesNotContain(venster.cmbURL.Items.Cast(Of String), Function(a) a.Contains("fout_"))
        ' The handler is registered before "unite:about", so the about window it opens gets closed
        ' and none is left afterwards.
        Beantwoord("FrmOver", Sub(f) f.Close())
        Commando(venster, "unite:about")
        Assert.Empty(Application.OpenForms.OfType(Of FrmOver))
        Commando(venster, "unite:afsluiten")
        ' "afsluiten" ends the window; the check accepts either disposal or hiding.
        Assert.True(venster.IsDisposed OrElse Not venster.Visible)
        venster.Dispose()
    End Sub

    <Fact>
    Sub WerkbalkVorigeVolgendeThuisEnSluiten()
        Dim venster As FrmUnite = OpenVenster()
        ' The start page has no history, so Back stays disabled until a second page is loaded.
        Assert.False(venster.tbbVorige.Enabled)
        Ga(venster, "www.unite-browser.example")
        Assert.True(venster.tbbVorige.Enabled)
        Assert.False(venster.tbbVolgende.Enabled)
        KlikKnop(venster.tbIV, venster.tbbVorige)
        Wacht(Function() Browser(venster).axw.LocationURL = "http://www.homepage.example")
        Geladen(venster)
        Assert.True(venster.tbbVolgende.Enabled)
        KlikKnop(venster.tbIV, venster.tbbVolgende)
        Wacht(Function() Browser(venster).axw.LocationURL = "http://www.unite-browser.example")
        Geladen(venster)
        ' A reload followed at once by Stop must still end in a loaded state.
        KlikKnop(venster.tbIV, venster.tbbHerlaad)
        KlikKnop(venster.tbIV, venster.tbbStop)
        Geladen(venster)
        ' Home goes to whatever Systeem.thuis holds when it is clicked.
        Systeem.thuis = "http://forum.unite-browser.example/"
        KlikKnop(venster.tbIV, venster.tbbThuis)
        Wacht(Function() Browser(venster).axw.LocationURL = Systeem.thuis)
        ' The close-tab button is disabled while one tab exists and enabled with two.
        Assert.False(venster.tbbSluit.Enabled)
        venster.mnNT.PerformClick()
        Wacht(Function() venster.tcBrowser.TabCount = 2)
        Assert.True(venster.tbbSluit.Enabled)
        KlikKnop(venster.tbIV, venster.tbbSluit)
        Assert.Equal(1, venster.tcBrowser.TabCount)
        Assert.False(venster.tbbSluit.Enabled)
        venster.Dispose()
    End Sub

    <Fact>
    Sub TabbladenOpenenSluitenEnVastzetten()
        Dim venster As FrmUnite = OpenVenster()
        ' Four ways to open a tab (file menu, tab menu, double click on the first tab, middle
        ' click near the right edge of the button panel) take the count from 1 to 5.
        venster.mnNT.PerformClick()
        venster.ctmTNT.PerformClick()
        MuisOpTab(venster.tcBrowser, 0, MouseButtons.Left, 2)
        Roep(venster.pnlKnoppen, "OnMouseDown", New MouseEventArgs(MouseButtons.Middle, 1, venster.pnlKnoppen.Width - 5, 5, 0))
        Assert.Equal(5, venster.tcBrowser.TabCount)
        Geladen(venster)
        ' A middle click on a tab closes it.
        MuisOpTab(venster.tcBrowser, 4, MouseButtons.Middle)
        Assert.Equal(4, venster.tcBrowser.TabCount)
        ' A right click on a tab makes it the one the tab menu acts on; its close item is enabled
        ' until ctmTTV pins the tab.
        MuisOpTab(venster.tcBrowser, 3, MouseButtons.Right)
        Popup(venster.ctmTabs)
        Assert.True(venster.ctmTST.Enabled)
        venster.ctmTTV.PerformClick()
        Popup(venster.ctmTabs)
        Assert.True(venster.ctmTTV.Checked)
        Assert.False(venster.ctmTST.Enabled)
        ' A pinned tab ignores a middle click, so the count stays 4.
        MuisOpTab(venster.tcBrowser, 3, MouseButtons.Middle)
        Assert.Equal(4, venster.tcBrowser.TabCount)
        venster.tcBrowser.SelectedIndex = 3
        Popup(venster.mnBestand)
        ' The file menu's close item is disabled too while the pinned tab is selected.
        Assert.False(venster.mnTS.Enabled)
        MuisOpTab(venster.tcBrowser, 2, MouseButtons.Right)
        ' Tab 2 is not pinned, so closing it from the tab menu works.
        venster.ctmTST.PerformClick()
        Assert.Equal(3, venster.tcBrowser.TabCount)
        venster.tcBrowser.SelectedIndex = 0
        venster.mnTS.PerformClick()
        Assert.Equal(2, venster.tcBrowser.TabCount)
        venster.mnOnd.PerformClick()
        Assert.Equal(TabAlignment.Bottom, venster.tcBrowser.Alignment)
        Popup(venster.mnTBS)
        ' With two tabs the tab menu holds five items: item 0 puts the tabs at the top, and items
        ' 3 and 4 select tab 0 and tab 1.
        Assert.Equal(5, venster.mnTBS.MenuItems.Count)
        venster.mnTBS.MenuItems(0).PerformClick()
        Assert.Equal(TabAlignment.Top, venster.tcBrowser.Alignment)
        venster.mnTBS.MenuItems(3).PerformClick()
        Assert.Equal(0, venster.tcBrowser.SelectedIndex)
        venster.mnTBS.MenuItems(4).PerformClick()
        Assert.Equal(1, venster.tcBrowser.SelectedIndex)
        venster.Dispose()
    End Sub

    <Fact>
    Sub TitelsVanVensterEnTabbladen()
        Dim venster As FrmUnite = OpenVenster()
        ' Index 0 is the default icon; a page with its own icon gets an index above 0.
        Assert.True(Browser(venster).Tab.ImageIndex > 0)
        venster.mnNT.PerformClick()
        Wacht(Function() venster.tcBrowser.TabCount = 2)
        Geladen(venster)
        venster.tcBrowser.SelectedIndex = 0
        Dim icoon As Integer = Browser(venster).Tab.ImageIndex
        Ga(venster, "http://forum.unite-browser.example/")
        ' Each site's icon gets its own image, so the index changes between sites.
        Assert.NotEqual(icoon, Browser(venster).Tab.ImageIndex)
        Assert.True(Browser(venster).Tab.ImageIndex > 0)
        ' An icon that is no .ico file: the default icon.
        Ga(venster, "http://www.homepage.example/png.html")
        Assert.Equal(0, Browser(venster).Tab.ImageIndex)
        Ga(venster, "http://www.homepage.example/lang.html")
        ' Long titles are cut to 30 characters plus "...": "Een pagina met een heel erg la" is
        ' exactly 30.
        Assert.Equal("Een pagina met een heel erg la...", venster.tcBrowser.SelectedTab.Text)
        ' With _nwb set, about:blank is named "Naamloos" in the tab and in the window title, which
        ' takes the form "title - BeldeRex Unite.RENVOBEX".
        Systeem._nwb = True
        Ga(venster, "about:blank")
        Assert.Equal("Naamloos", venster.tcBrowser.SelectedTab.Text)
        Assert.Equal("Naamloos - BeldeRex Unite.RENVOBEX", venster.Text)
        Assert.Equal(0, Browser(venster).Tab.ImageIndex)
        venster.Dispose()
    End Sub

    <Fact>
    Sub FoutpaginaVoorEenOntbrekendePagina()
        Dim venster As FrmUnite = OpenVenster()
        Ga(venster, "http://www.homepage.example/bestaat-niet")
        ' A missing page is replaced by the local error page with code 404; the tab reads "Fout"
        ' and the address bar "unite:fout" instead of the error page's path.
        Wacht(Function() Browser(venster).axw.LocationURL.Contains("fout_nl.htm?fout=404"))
        Geladen(venster)
        Assert.Equal("Fout", venster.tcBrowser.SelectedTab.Text)
        Assert.Equal("unite:fout", venster.cmbURL.Text)
        venster.Dispose()
    End Sub

    <Fact>
    Sub PopupblokkeringEnToegestaneAdressen()
        Dim venster As FrmUnite = OpenVenster()
        ' With blocking on, the popup opens no tab; the red info bar and the status bar icon
        ' report it instead.
        Systeem.pb = True
        Ga(venster, "www.popup.example")
        Assert.Equal(1, venster.tcBrowser.TabCount)
        Assert.True(venster.infb, "info bar")
        Assert.Equal(Color.Red, venster.ucInf.BackColor)
        Assert.NotNull(venster.sbpPopup.Icon)
        ' The info bar menu's second item allows popups for now and hides the bar.
        venster.ucInf.ContextMenu.MenuItems(1).PerformClick()
        Assert.False(venster.infb, "info bar hidden")
        Dim e = NieuwVenster(Browser(venster).axw)
        ' The permission lets the next new-window request through uncancelled, and it opens as a
        ' second tab.
        Assert.False(e.cancel, "temporarily allowed")
        Wacht(Function() venster.tcBrowser.TabCount = 2)
        venster.tcBrowser.SelectedIndex = 0
        ' After a reload the info bar is back and the count stays 2, so the permission covered
        ' only that one window.
        KlikKnop(venster.tbIV, venster.tbbHerlaad)
        Wacht(Function() venster.infb)
        Assert.Equal(2, venster.tcBrowser.TabCount)
        ' The menu item turns blocking off and saves "False" under "pb"; the second click turns it
        ' on again.
        venster.mnPopupB.PerformClick()
        Assert.False(Systeem.pb)
        Assert.Equal("False", Systeem.reg.InstellingOpenen(BeldeRex.Register.regtypes.CurrentUser, Systeem.mseun, "pb"))
        venster.mnPopupB.PerformClick()
        Dim dialoog As Func(Of Form) = Beantwoord("FrmPB", Sub(f)
                                                               Dim pb As FrmPB = CType(f, FrmPB)
                                                               pb.txtURL.Text = "www.popup.example"
                                                               pb.knpTV.PerformClick()
                                                               pb.knpTV.PerformClick()
                                                               pb.ctmdmn.PerformClick()
                                                               Assert.Equal("www.popup.example", pb.txtURL.Text)
                                                               pb.knpHuidig.PerformClick()
                                                               Assert.Equal("http://www.popup.example", pb.txtURL.Text)
                                                               Assert.Equal(1, pb.lbPTV.Items.Cast(Of String).Count(Function(a) a = "http://www.popup.example"))
                                                               pb.Close()
                                                           End Sub)
        venster.mnPBInst.PerformClick()
        ' Closing the dialog writes the allowed list to the popups file.
        Assert.True(dialoog().IsDisposed)
        Assert.Contains("http://www.popup.example", File.ReadAllLines(Systeem.bestand(Systeem.onderdeel.popups)))
        KlikKnop(venster.tbIV, venster.tbbHerlaad)
        ' With the site allowed, a reload opens its popup as a third tab.
        Wacht(Function() venster.tcBrowser.TabCount = 3)
        Beantwoord("FrmPB", Sub(f)
                                Dim pb As FrmPB = CType(f, FrmPB)
                                pb.lbPTV.SelectedIndex = pb.lbPTV.Items.IndexOf("http://www.popup.example")
                                Bericht("Yes")
                                pb.knpWis.PerformClick()
                                Wacht(Function() Not pb.lbPTV.Items.Contains("http://www.popup.example"))
                                pb.Close()
                            End Sub)
        venster.mnPBInst.PerformClick()
        ' Deleting the entry and closing the dialog removes the address from the file.
        Assert.DoesNotContain("http://www.popup.example", File.ReadAllLines(Systeem.bestand(Systeem.onderdeel.popups)))
        venster.Dispose()
    End Sub

    <Fact>
    Sub BeveiligdePaginaToontHetSlot()
        Dim venster As FrmUnite = OpenVenster()
        Ga(venster, "https://www.secure.example/")
        Assert.Equal("Beveiligde pagina", venster.tcBrowser.SelectedTab.Text)
        Assert.NotNull(venster.sbpBev.Icon)
        venster.mnBW.PerformClick()
        ' The source window opens on its own, and exactly one must exist.
        Dim bron As FrmSource = Application.OpenForms.OfType(Of FrmSource).Single()
        Wacht(Function() bron.txtSource.Text.Contains("<title>Beveiligde pagina</title>"))
        bron.Close()
        Ga(venster, "http://www.unite-browser.example/")
        Assert.Null(venster.sbpBev.Icon)
        venster.Dispose()
    End Sub

    <Fact>
    Sub StatusbalkVoortgangEnWebsite()
        Dim venster As FrmUnite = OpenVenster()
        ' What the status bar shows each time the page's status text changes: this handler runs
        ' after the program's.
        Dim teksten As New List(Of String)
        AddHandler Browser(venster).axw.StatusTextChange, Sub() teksten.Add(venster.sbpInfo.Text)
        Ga(venster, "www.unite-browser.example")
        ' A load shows "Bezig met openen..." and then clears the text; progress ends at 100.
        Assert.Equal({"Bezig met openen...", ""}, teksten)
        Assert.Equal(100, venster.pbVoortgang.Value)
        ' The browser control ends a load with progress -1.
        Voortgang(Browser(venster).axw, -1, 100)
        ' Progress -1 resets the bar to 0.
        Assert.Equal(0, venster.pbVoortgang.Value)
        ' With OFI 1, a double click on the program's status panel opens its website in a new tab;
        ' with 0 it loads in the current tab, so the count stays 2.
        Systeem.OFI = 1
        KlikPaneel(venster.SBBrowser, venster.sbpRENVOBEX, MouseButtons.Left, 2)
        Wacht(Function() venster.tcBrowser.TabCount = 2)
        Systeem.OFI = 0
        KlikPaneel(venster.SBBrowser, venster.sbpRENVOBEX, MouseButtons.Left, 2)
        Geladen(venster)
        Assert.Equal(2, venster.tcBrowser.TabCount)
        venster.mnMSEWNT.PerformClick()
        Wacht(Function() venster.tcBrowser.TabCount = 3)
        Beantwoord("FrmOver", Sub(f) f.Close())
        venster.ctmLOver.PerformClick()
        venster.Dispose()
    End Sub

    <Fact>
    Sub BewerkenMenuEnAdresbalkMenu()
        Dim venster As FrmUnite = OpenVenster()
        ' An empty clipboard disables both paste items of the address menu; before any selection,
        ' select all is the only enabled edit item checked here.
        Clipboard.Clear()
        Popup(venster.ctmAdres)
        Assert.False(venster.ctmUPlk.Enabled)
        Assert.False(venster.ctmUPeG.Enabled)
        Popup(venster.mnBew)
        Assert.True(venster.mnAS.Enabled)
        Assert.False(venster.mnKopie.Enabled)
        Assert.False(venster.mnKnippen.Enabled)
        Assert.False(venster.mnPlakken.Enabled)
        venster.mnAS.PerformClick()
        Popup(venster.mnBew)
        Assert.True(venster.mnKopie.Enabled)
        ' Copy after select all puts the page text, with its welcome line, on the clipboard.
        venster.mnKopie.PerformClick()
        Assert.Contains("Welkom bij BeldeRex Unite.", Clipboard.GetText())
        Clipboard.SetText("www.unite-browser.example")
        venster.cmbURL.Text = ""
        Popup(venster.ctmAdres)
        Assert.True(venster.ctmUPeG.Enabled)
        venster.ctmUPeG.PerformClick()
        Wacht(Function() Browser(venster).axw.LocationURL = "http://www.unite-browser.example")
        venster.Dispose()
    End Sub

    <Fact>
    Sub BronWeergevenEnOpslaan()
        Dim venster As FrmUnite = OpenVenster()
        venster.mnBW.PerformClick()
        Dim bron As FrmSource = Application.OpenForms.OfType(Of FrmSource).Single()
        Dim andereDraad As Boolean
        ' The flag records whether any text change ran off the UI thread; the assert requires none
        ' did.
        AddHandler bron.txtSource.TextChanged, Sub() andereDraad = andereDraad OrElse bron.txtSource.InvokeRequired
        Wacht(Function() bron.txtSource.Text.Contains("<title>BeldeRex startpagina</title>"))
        Assert.False(andereDraad, "source shown from the download's thread")
        Dim doel As String = Path.Combine(NieuweMap(), "bron.html")
        Beantwoord("DialogForm", Sub(f)
                                     ' The file name box is the plain ComboBox with DropDown
                                     ' style; the exact-type check skips derived combo boxes.
                                     Alle(f).OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = doel
                                     Klik(f, "Save")
                                 End Sub)
        Dim opgeslagen As Func(Of String) = Bericht("OK")
        bron.mnOpsl.PerformClick()
        Assert.Contains("Het bestand is opgeslagen.", opgeslagen())
        Dim regels As String() = File.ReadAllLines(doel)
        ' The saved file starts with two comment lines, the program and page address and then a
        ' second one, followed by the source from its third line.
        Assert.Equal("<!-- BeldeRex Unite.RENVOBEX - Adres:http://www.homepage.example -->", regels(0))
        Assert.Matches("^<!-- .+ -->$", regels(1))
        Assert.Equal(bron.txtSource.Text.Split({vbCrLf}, StringSplitOptions.None)(0), regels(2))
        ' Copying the first six characters of the source gives "<html>".
        bron.txtSource.Select(0, 6)
        bron.ctmKopie.PerformClick()
        Assert.Equal("<html>", Clipboard.GetText())
        bron.Close()
        ' The network fails during the download.
        ZonderNetwerk(Sub() venster.mnBW.PerformClick(), Function() Application.OpenForms.OfType(Of FrmSource).Single().lblURL.Text.StartsWith("Fout: "))
        ' On that failure the source window shows "Fout: " at the start of its address label.
        Application.OpenForms.OfType(Of FrmSource).Single().Close()
        venster.Dispose()
    End Sub
End Class
