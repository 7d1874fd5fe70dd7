Imports System.Net
Imports BeldeRex.Unite.Plugin
Imports BeldeRex.Register

''' <summary>
''' Keeps two parallel lists of link names and URLs filled from a downloaded file, builds a menu
''' from the names and raises OpenURL with the URL at the clicked item's position; Start must run
''' before MenuItems or Stop, because only Start creates the lists.
''' </summary>
Public Class LinksPlugin
    Implements IPlugin
    Private _gestart As Boolean = False

    ''' <summary>
    ''' Entry n of urls and entry n of namen always come from the same downloaded line.
    ''' </summary>
    Private urls As Specialized.StringCollection
    Private namen As Specialized.StringCollection

    Private urlbase As String = "http://weblinks.example/"
    Private taal As String
    Private regr As String = "SOFTWARE\BeldeRex\" & _
            "Unite.MSE\LinksPlugin"

    ''' <summary>
    ''' True until LaadInstellingen replaces it with the stored value.
    ''' </summary>
    Private sort As Boolean = True

    ''' <summary>
    ''' Downloads the link list to a file in the internet cache, then rebuilds both lists from its
    ''' "name;url" lines.
    ''' </summary>
    Private Sub LinksDownloaden()

        Dim wc As New WebClient
        Dim fn As String = "links.php"
        Dim i As Integer = FreeFile()
        Dim p As String
        p = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache), "links.mse")
        If sort Then
            wc.DownloadFile(urlbase & fn & "?gob" _
                , p)
        Else
            wc.DownloadFile(urlbase & fn _
                            , p)
        End If
        ' The lists are cleared only after DownloadFile returns, so a failed download throws and
        ' leaves the previous links in place.
        urls.Clear()
        namen.Clear()
        FileOpen(i, p, OpenMode.Input)
        While Not EOF(i)
            Dim delen() As String = Split(LineInput(i), ";")
            If delen.Length >= 2 Then
                namen.Add(delen(0))
                urls.Add(delen(1))
            End If
        End While
        FileClose(i)

    End Sub

    Public Sub About() Implements BeldeRex.Unite.Plugin.IPlugin.About

        MessageBox.Show("BeldeRex Web Links Plugin.", _
                        "BeldeRex Web.MSE", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Public Sub Config(ByVal language As String) Implements BeldeRex.Unite.Plugin.IPlugin.Config

        Dim frm As New FrmConfig(language)
        ' Config can run before Start, so the stored sort value is loaded first and the checkbox
        ' shows the saved choice.
        If Not _gestart Then
            LaadInstellingen()
        End If
        frm.chkSorteer.Checked = sort

        If frm.ShowDialog = DialogResult.OK Then
            sort = frm.chkSorteer.Checked
            InstellingenOpslaan()
            ' The list is downloaded again only while started, so a changed sort order takes
            ' effect at once.
            If _gestart Then
                LinksDownloaden()
            End If
        End If
        frm.Dispose()

    End Sub

    Public Function Copyrights() As String Implements BeldeRex.Unite.Plugin.IPlugin.Copyrights

        Return "©BeldeRex®"

    End Function

    Public ReadOnly Property IsStarted() As Boolean Implements BeldeRex.Unite.Plugin.IPlugin.IsStarted
        Get
            Return _gestart
        End Get
    End Property

    Public Event OpenURL(ByVal sender As Object, ByVal e As OpenURLEventArgs) Implements BeldeRex.Unite.Plugin.IPlugin.OpenURL
    Public Event Started(ByVal sender As Object, ByVal e As System.EventArgs) Implements BeldeRex.Unite.Plugin.IPlugin.Started
    Public Event Stopped(ByVal sender As Object, ByVal e As System.EventArgs) Implements BeldeRex.Unite.Plugin.IPlugin.Stopped

    Public Function MenuItems() As System.Windows.Forms.MenuItem Implements BeldeRex.Unite.Plugin.IPlugin.MenuItems
        Dim n As Integer
        Dim it As New MenuItem("BeldeRex Web")

        ' Link items are added first, starting at index 0, so each item's Index matches its URL's
        ' position in urls.
        For n = 0 To namen.Count - 1
            it.MenuItems.Add(namen.Item(n), AddressOf URLItemKlik)
        Next n

        it.MenuItems.Add("-")
        ' For any language other than these two, the menu gets no refresh item.
        If LCase(taal) = "nederlands" Then
            it.MenuItems.Add("&Vernieuwen", AddressOf OpnieuwInlezen)
        ElseIf LCase(taal) = "english" Then
            it.MenuItems.Add("&Refresh", AddressOf OpnieuwInlezen)
        End If

        Return it

    End Function

    Private Sub URLItemKlik(ByVal sender As Object, ByVal e As System.EventArgs)

        If TypeOf sender Is MenuItem Then
            Dim m As MenuItem = CType(sender, MenuItem)
            ' Index is the item's position in the parent menu; the separator and refresh items use
            ' other handlers, so only link items reach this lookup.
            Dim u As String = urls.Item(m.Index)
            RaiseEvent OpenURL(Me, New OpenURLEventArgs(u))

        End If

    End Sub


    Private Sub OpnieuwInlezen(ByVal sender As Object, ByVal e As System.EventArgs)

        LinksDownloaden()

    End Sub

    Private Sub LaadInstellingen()

        Dim reg As New klsSReg
        ' When no value is stored, "True" is used, so sorting stays on by default.
        sort = CBool(reg.InstellingOpenen(regtypes.LocalMachine, regr, "sort", "True"))

    End Sub

    Private Sub InstellingenOpslaan()

        Dim reg As New klsSReg
        reg.InstellingOpslaan(regtypes.LocalMachine, regr, "sort", CStr(sort))

    End Sub

    Public Function Naam() As String Implements BeldeRex.Unite.Plugin.IPlugin.Naam

        Return "MSE Web Links"

    End Function

    Public Sub SetLanguage(ByVal language As String) Implements BeldeRex.Unite.Plugin.IPlugin.SetLanguage

        taal = language

    End Sub

    Public Sub Start() Implements BeldeRex.Unite.Plugin.IPlugin.Start

        urls = New Specialized.StringCollection()
        namen = New Specialized.StringCollection()
        ' Settings are loaded before the download because sort picks the URL that is fetched.
        LaadInstellingen()

        LinksDownloaden()
        ' The flag is set only after the download returns, so a failed download throws, leaves the
        ' plugin not started and raises no Started event.
        _gestart = True
        RaiseEvent Started(Me, New System.EventArgs)
    End Sub

    Public Sub [Stop](Optional ByVal silent As Boolean = False) Implements BeldeRex.Unite.Plugin.IPlugin.[Stop]

        _gestart = False
        urls.Clear()
        namen.Clear()

        ' Stopping saves the current sort value to the same registry key that LaadInstellingen
        ' reads.
        InstellingenOpslaan()

        RaiseEvent Stopped(Me, New System.EventArgs)

    End Sub
End Class
