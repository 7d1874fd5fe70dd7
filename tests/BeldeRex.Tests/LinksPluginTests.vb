Imports BeldeRex.Register
Imports Xunit

Public Class LinksPluginTests
    <Fact>
    Sub HaaltLinksOpEnStelt()
        Dim plugin As New LinksPlugin.LinksPlugin
        Dim reg As New klsSReg
        ' Sorting by visit count is switched on in the machine-wide settings before the start.
        reg.InstellingOpslaan(regtypes.LocalMachine, "SOFTWARE\BeldeRex\Unite.MSE\LinksPlugin", "sort", "True")
        plugin.SetLanguage("english")
        plugin.Start()
        ' The links are followed by a separator and the refresh item.
        Assert.Equal({"Forum", "Website", "Startpagina", "-", "&Refresh"}, plugin.MenuItems().MenuItems.Cast(Of MenuItem).Select(Function(m) m.Text))
        Dim adressen As New List(Of String)
        ' Clicking a link raises OpenURL with that link's address.
        AddHandler plugin.OpenURL, Sub(s, e) adressen.Add(e.URL)
        plugin.MenuItems().MenuItems(0).PerformClick()
        Assert.Equal({"http://forum.unite-browser.example/"}, adressen)
        ' The dialog shows the sort setting in English; clearing it and pressing OK reorders the
        ' menu and saves "False".
        Dim dialoog As Func(Of Form) = Beantwoord("FrmConfig", Sub(f)
                                                                   Dim sorteer As CheckBox = Alle(f).OfType(Of CheckBox).Single()
                                                                   Assert.Equal("Sort on count of visits.", sorteer.Text)
                                                                   Assert.True(sorteer.Checked)
                                                                   sorteer.Checked = False
                                                                   Klik(f, "OK")
                                                               End Sub)
        plugin.Config("english")
        Assert.True(dialoog().IsDisposed)
        Assert.Equal({"Startpagina", "Forum", "Website", "-", "&Refresh"}, plugin.MenuItems().MenuItems.Cast(Of MenuItem).Select(Function(m) m.Text))
        Assert.Equal("False", reg.InstellingOpenen(regtypes.LocalMachine, "SOFTWARE\BeldeRex\Unite.MSE\LinksPlugin", "sort"))
        Bericht("OK")
        plugin.About()
        plugin.Stop()
        ' After Stop, IsStarted is false.
        Assert.False(plugin.IsStarted)
    End Sub
End Class
