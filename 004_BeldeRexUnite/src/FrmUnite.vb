' Runs the browser's main window: a tab control holding one browser control per tab, plus the
' address box, search box, menus, toolbar and status bar. Most actions are not carried out here
' but raised as events (NieuweURL, Browserfunctie, WisTab, InterneHandeling, PBTU, BrowserFout)
' for a listener to handle. New tabs are the exception: nieuweBrowser and nb build them directly.
' Load copies the status bar icons, lays out the tabs and the search placeholder, and may start an
' update check and the plugin loader. Layout is kept by pixel arithmetic shared by infobalk,
' ucF_VisibleChanged and ZetTabs, with the infb flag recording whether the info bar is shown.
Imports System.IO, System.Xml
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports BeldeRex.Unite
Imports BeldeRex.Unite.Plugin
Imports BeldeRex.Controls


Public Class FrmUnite
    Implements Taal.ITaal

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' cmbURL only exists once InitializeComponent has run, so its Bestand can only be set
        ' after that call.
        cmbURL.Bestand = Systeem.bestand(Systeem.onderdeel.geschiedenis)

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' The form does not navigate, close tabs or run edit commands itself; it raises these events
    ''' and leaves the work to whatever handles them.
    ''' </summary>
    Public Event BrowserFout(ByVal foutcode As String, ByVal tab As TabPage)
    Public Event NieuweURL(ByVal url As String)
    Public Event InterneHandeling(ByVal OLECMDID As SHDocVw.OLECMDID)
    Public Event Browserfunctie(ByVal f As functie)
    Public Event NieuweTabURL(ByVal url As String)
    Public Event ControleerMenuBewerk()
    Public Event infobalk_verbergen()
    Public Event WisTab(ByVal tab As System.Windows.Forms.TabPage)
    Public Event PBTU(ByVal tab As System.Windows.Forms.TabPage)
    ''' <summary>
    ''' Values raised through Browserfunctie; tbIV_ButtonClick maps toolbar button tags onto them.
    ''' </summary>
    Public Enum functie
        vorige
        volgende
        herlaad
        [stop]
        thuis
    End Enum
    ''' <summary>
    ''' Selects which status bar panel ZetIcoon changes.
    ''' </summary>
    Public Enum icoon
        popup
        bev
    End Enum
#Region "Properties"

    ''' <summary>
    ''' Created with the form as owner when the form is built, but only added to Controls when
    ''' mnF_Click first shows it.
    ''' </summary>
    Friend WithEvents ucF As ucFavorieten = New ucFavorieten(Me)

    ''' <summary>
    ''' Declared WithEvents so tl_NieuwBestand can rerun ZetTaal whenever tl raises NieuwBestand.
    ''' </summary>
    Private WithEvents tl As Taal.CLSTaal = Systeem.tl

    ''' <summary>
    ''' Stays Nothing until infobalk first shows the bar, and each later showing replaces it with a
    ''' new instance, so code outside infobalk checks it for Nothing or checks infb first.
    ''' </summary>
    Friend WithEvents ucInf As ucInfoBalk

    ''' <summary>
    ''' The same instance is handed to every new tab in nb, and its UpdateVoltooid event is handled
    ''' below.
    ''' </summary>
    Private WithEvents phi As clsphi = New clsphi
    ''' <summary>
    ''' Load assigns this, and mnCV_Click assigns it again for each manual check. Because the field
    ''' is WithEvents, every assignment moves the Handles upd handlers to the newest instance.
    ''' </summary>
    Private WithEvents upd As clsUpdate
    ' The window's thread, where the update and phishing list handlers show their messages. Under
    ' Mono InvokeRequired is False on every thread until the window has been created, and Load
    ' starts the update check while it is being created, so the handlers compare threads.
    Private ReadOnly venster As Threading.Thread = Threading.Thread.CurrentThread
    ''' <summary>
    ''' Left Nothing when gpl is False. mnPlins_Popup checks for that, while PluginInstellingen
    ''' passes the field on as it is.
    ''' </summary>
    Private WithEvents pll As clPluginLader
#End Region

#Region "Properties"
    ''' <summary>
    ''' Copies of the designer's panel icons, taken in Load. ZetIcoon clones them again on each
    ''' call, so the stored copies are never handed to a panel.
    ''' </summary>
    Private bevico As Icon
    Private popico As Icon
    Friend urlC As Boolean = False
    ''' <summary>
    ''' url and titel are read by mnFav_si_click, mnPhiBL_Click and mnBW_Click; nothing in this
    ''' class assigns them.
    ''' </summary>
    Friend url As String
    Friend titel As String
    Friend ppb As Boolean = False
    ''' <summary>
    ''' Last site chosen through zoeken. knpZoek_Click searches with it, and ResetZoekbalk shows its
    ''' name as the placeholder text.
    ''' </summary>
    Private zs As clsZoekEngine.zoeksite = clsZoekEngine.zoeksite.Google
    Private zk As New clsZoekEngine
    ''' <summary>
    ''' True while the info bar is shown. infobalk checks it, so asking to show the bar twice adds
    ''' only one bar, and asking to hide it twice restores the layout only once.
    ''' </summary>
    Friend infb As Boolean = False

    ''' <summary>
    ''' Builds a path under the program folder. For lanc "nl" the result is StartupPath &amp;
    ''' "\fout_nl.htm?fout=", which ends with the query key so that an error code can be appended.
    ''' </summary>
    Friend Default ReadOnly Property FoutUrl(ByVal lanc As String) As String
        Get
            Return Application.StartupPath & "\fout_" & lanc & ".htm?fout="
        End Get
    End Property

#End Region

#Region "Methodes"
    ''' <summary>
    ''' Lets other code ask for navigation through the same NieuweURL event the form's own controls
    ''' use.
    ''' </summary>
    Public Sub startURL(ByVal url As String)
        RaiseEvent NieuweURL(url)
    End Sub
    ''' <summary>
    ''' Needs Load to have run first, because bevico and popico are only set there. Turning an icon
    ''' off clears both the icon and the tooltip, so the panel shows nothing.
    ''' </summary>
    Public Sub ZetIcoon(ByVal zet As Boolean, ByVal _icoon As icoon)
        Select Case _icoon
            Case icoon.bev
                If zet Then
                    sbpBev.Icon = bevico.Clone
                    sbpBev.ToolTipText = tl.Waarde("bev")
                Else
                    sbpBev.Icon = Nothing
                    sbpBev.ToolTipText = ""
                End If
            Case icoon.popup
                If zet Then
                    sbpPopup.Icon = popico.Clone
                    sbpPopup.ToolTipText = tl.Waarde("ppb")
                Else
                    sbpPopup.Icon = Nothing
                    sbpPopup.ToolTipText = ""
                End If
        End Select

    End Sub
    ''' <summary>
    ''' Lays out the address row for a hidden or visible search box. With the search box visible, a
    ''' client width of 800, cmbURL.Left 60, txtZoek 150 and both buttons 25 wide give cmbURL a
    ''' width of 800-60-150-25-25-30 = 510, and knpGa is placed at 60+510+3 = 573.
    ''' mnInstellingen_Click calls this method as ZoekBalk; VB names are not case-sensitive, so that
    ''' is the same method.
    ''' </summary>
    Friend Sub zoekbalk()
        If _zbv = True Then
            knpZoek.Visible = False
            txtZoek.Visible = False
            knpMeer.Visible = False
            cmbURL.Width = Me.Width - cmbURL.Left - knpGa.Width - 15
            knpGa.Left = Me.Width - knpGa.Width - 10
        Else
            knpZoek.Visible = True
            txtZoek.Visible = True
            knpMeer.Visible = True
            cmbURL.Width = Me.ClientSize.Width - cmbURL.Left - txtZoek.Width - knpZoek.Width - knpGa.Width - 30
            knpGa.Left = cmbURL.Left + cmbURL.Width + 3
        End If
    End Sub
    ''' <summary>
    ''' Wraps a new browser control in a new tab and links it to the tab control and the shared phi.
    ''' The tab is added last, after the control is docked and linked.
    ''' </summary>
    Private Sub nb(ByVal _wb As UCWB)
        Dim _tab As New TabPage
        _tab.Controls.Add(_wb)
        ' Registers the control as a top-level browser, so target names in pages can resolve to
        ' it.
        _wb.axw.RegisterAsBrowser = True
        _wb.Dock = DockStyle.Fill
        _wb.Tab = _tab
        _wb.tc = Me.tcBrowser
        _wb.phi = Me.phi
        _tab.Text = tl.Waarde("nml")
        _tab.ImageIndex = 0
        Me.tcBrowser.TabPages.Add(_tab)
    End Sub
    ''' <summary>
    ''' The three overloads share nb and differ only in what the new tab loads first: the home page,
    ''' a given URL, or nothing.
    ''' </summary>
    Public Sub nieuweBrowser()
        Dim u As New UCWB(Me)
        nb(u)
        u.axw.Navigate2(thuis)
    End Sub
    ''' <summary>
    ''' Answers a NewWindow2 request by returning the new tab's Application object through ppDisp.
    ''' The page that asked for a window then opens in this tab rather than in a separate window, so
    ''' the overload does not navigate itself.
    ''' </summary>
    Public Sub nieuweBrowser(ByVal e As AxSHDocVw.DWebBrowserEvents2_NewWindow2Event)
        Dim u As New UCWB(Me)
        nb(u)
        e.ppDisp = u.axw.Application
    End Sub
    Public Sub nieuweBrowser(ByVal url As String)
        Dim u As New UCWB(Me)
        nb(u)
        u.axw.Navigate2(url)
    End Sub
    ''' <summary>
    ''' The whole command is lowercased, and each case accepts a Dutch and an English word after a
    ''' fixed "unite:" prefix. For example "UNITE:Settings" becomes "unite:settings" and opens the
    ''' settings dialog. Any command not matched raises BrowserFout with code BR001 for the selected
    ''' tab.
    ''' </summary>
    Friend Sub browsercommando(ByVal commando As String)
        Dim si As String = "unite:"
        Select Case Microsoft.VisualBasic.LCase(commando)
            Case si & "instellingen", si & "settings"
                ' The click handlers ignore sender and e, so placeholder arguments are enough.
                mnInstellingen_Click(New Object, New EventArgs)
            Case si & "over", si & "about"
                mnOver_Click(New Object, New EventArgs)
            ' The word for the error page is matched and does nothing, so it does not fall through
            ' to the BR001 error.
            Case si & LCase(tl.Waarde("fout"))
            Case si & "sluit", si & "close"
                ' The last remaining tab cannot be closed.
                If tcBrowser.TabPages.Count = 1 Then Exit Sub
                RaiseEvent WisTab(Me.tcBrowser.SelectedTab)
            Case si & "afsluiten", si & "exit"
                mnAfsluiten_Click(New Object, New EventArgs)
            Case si & "nieuw", si & "new"
                nieuweBrowser()
            Case si & "top", si & "boven"
                ' The tab position is stored in tbs, applied by ZetTabs, and RegisterOpslaan is
                ' called after it, in the same order as mnBvn_Click and mnOnd_Click.
                tbs = 0
                ZetTabs()
                RegisterOpslaan()
            Case si & "bottom", si & "onder"
                tbs = 1
                ZetTabs()
                RegisterOpslaan()
            Case si & "plugin"
                PluginInstellingen()
            Case Else
                RaiseEvent BrowserFout("BR001", tcBrowser.SelectedTab)
        End Select
    End Sub
    Private Sub popupblocker()
        ' Flips pb and then calls RegisterOpslaan.
        If pb = True Then pb = False Else pb = True
        RegisterOpslaan()
    End Sub
    Private Sub knpMeer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles knpMeer.Click
        ctmZoek.Show(knpMeer, New Point(0, knpMeer.Height))
    End Sub
    Private Sub knpZoek_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles knpZoek.Click
        zoeken(txtZoek.Text, zs)
    End Sub
    ''' <summary>
    ''' Clears all seven site checks, then checks the one for machine. For a site not listed below
    ''' the method returns early, leaving every item unchecked, zs unchanged and no navigation
    ''' raised.
    ''' </summary>
    Public Sub zoeken(ByVal naar As String, ByVal machine As clsZoekEngine.zoeksite)
        mnZGoogle.Checked = False
        mnMSNZoek.Checked = False
        mnAltaVista.Checked = False
        mnYahoo.Checked = False
        mnDldCom.Checked = False
        mnGImg.Checked = False
        mnTNet.Checked = False
        Select Case machine
            Case clsZoekEngine.zoeksite.MSN
                mnMSNZoek.Checked = True
            Case clsZoekEngine.zoeksite.Google
                mnZGoogle.Checked = True
            Case clsZoekEngine.zoeksite.AltaVista
                mnAltaVista.Checked = True
            Case clsZoekEngine.zoeksite.Download_com
                mnDldCom.Checked = True
            Case clsZoekEngine.zoeksite.Google_Images
                mnGImg.Checked = True
            Case clsZoekEngine.zoeksite.Tweakers
                mnTNet.Checked = True
            Case clsZoekEngine.zoeksite.Yahoo
                mnYahoo.Checked = True
            Case Else
                Exit Sub
        End Select
        ' Only a recognised site becomes the new default for knpZoek and the placeholder text.
        zs = machine
        RaiseEvent NieuweURL(zk.zoeken(naar, machine))
    End Sub
    ''' <summary>
    ''' Each menu item searches the current text on a fixed site, which through zoeken also becomes
    ''' the default site.
    ''' </summary>
    Private Sub mnZGoogle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnZGoogle.Click
        zoeken(txtZoek.Text, clsZoekEngine.zoeksite.Google)
    End Sub
    Private Sub mnMSNZoek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnMSNZoek.Click
        zoeken(txtZoek.Text, clsZoekEngine.zoeksite.MSN)
    End Sub
    Private Sub mnAltaVista_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnAltaVista.Click
        zoeken(txtZoek.Text, clsZoekEngine.zoeksite.AltaVista)
    End Sub
    Private Sub mnYahoo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnYahoo.Click
        zoeken(txtZoek.Text, clsZoekEngine.zoeksite.Yahoo)
    End Sub
    Private Sub mnDldCom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnDldCom.Click
        zoeken(txtZoek.Text, clsZoekEngine.zoeksite.Download_com)
    End Sub
    Private Sub mnGImg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnGImg.Click
        zoeken(txtZoek.Text, clsZoekEngine.zoeksite.Google_Images)
    End Sub
    Private Sub mnTNet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnTNet.Click
        zoeken(txtZoek.Text, clsZoekEngine.zoeksite.Tweakers)
    End Sub
    Private Sub txtZoek_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZoek.GotFocus
        ' The ControlDark colour marks the box as showing the placeholder set by ResetZoekbalk, so
        ' the placeholder is cleared before the user types. Making knpZoek the AcceptButton lets
        ' Enter start a search.
        If txtZoek.ForeColor.Equals(SystemColors.ControlDark) Then
            txtZoek.ForeColor = SystemColors.ControlText
            txtZoek.Text = ""
        End If
        Me.AcceptButton = knpZoek
    End Sub
    Private Sub txtZoek_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZoek.TextChanged
        ' Both search buttons stay off while the box is empty or shows the placeholder, so a site
        ' name shown as a hint is never searched for.
        If txtZoek.Text = "" Or txtZoek.ForeColor.Equals(SystemColors.ControlDark) Then
            knpZoek.Enabled = False
            knpMeer.Enabled = False
        Else
            knpZoek.Enabled = True
            knpMeer.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' The dialog's address list reads the same file as the main address box. Its checkbox decides
    ''' between raising NieuweURL for the current tab and opening a new tab.
    ''' </summary>
    Private Sub mnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnOpen.Click
        Dim f As New FrmURL
        f.cmbURL.BestandOpenen(cmbURL.Bestand)
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            If f.chkNT.Checked = False Then
                RaiseEvent NieuweURL(f.cmbURL.Text)
            Else
                nieuweBrowser(f.cmbURL.Text)
            End If
        End If
        f.Dispose()
    End Sub
    ''' <summary>
    ''' The icons are copied before they are cleared, so ZetIcoon can show them later while both
    ''' panels start out empty.
    ''' </summary>
    Private Sub FrmUnite_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bevico = sbpBev.Icon.Clone
        sbpBev.Icon = Nothing
        popico = sbpPopup.Icon.Clone
        sbpPopup.Icon = Nothing
        ZetTabs()
        ResetZoekbalk()
        ' The update check runs only when gupd is set, and plugins load only when gpl is set. The
        ' update handlers below are written to cope with being called from another thread.
        upd = New clsUpdate(AppPad, Application.ProductVersion)
        If gupd = True Then upd.ControleerNu(True)
        If gpl = True Then
            pll = New clPluginLader(tl)
            pll.ActiveerPlugins()
        Else
            pll = Nothing
        End If
        ' A failure in popupsinlezen is swallowed, so the window still finishes loading.
        Try
            popupsinlezen()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub mnAfsluiten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnAfsluiten.Click
        Me.Close()
    End Sub
    Private Sub tbIV_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbIV.ButtonClick
        Try
            ' Buttons are told apart by their Tag strings. Exceptions raised by the event handlers
            ' are swallowed by the Try, so a failed action leaves the toolbar working.
            Select Case e.Button.Tag
                Case "vorige"
                    RaiseEvent Browserfunctie(functie.vorige)
                Case "volgende"
                    RaiseEvent Browserfunctie(functie.volgende)
                Case "herlaad"
                    RaiseEvent Browserfunctie(functie.herlaad)
                Case "stop"
                    RaiseEvent Browserfunctie(functie.stop)
                Case "thuis"
                    RaiseEvent Browserfunctie(functie.thuis)
                ' This case does not check the tab count; other handlers disable tbbSluit while
                ' only one tab remains.
                Case "sluit"
                    RaiseEvent WisTab(Me.tcBrowser.SelectedTab)
            End Select
        Catch
        End Try
    End Sub
    Private Sub mnInstellingen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnInstellingen.Click
        Dim f As New FrmInstel
        f.zetTaal()
        If f.ShowDialog = DialogResult.OK Then
            ' After OK, the history file path, favourites, search bar, tab layout and language are
            ' applied again, so the window reflects the new settings without a restart.
            cmbURL.Bestand = bestand(onderdeel.geschiedenis)
            If Not ucF Is Nothing Then ucF.inlezen()
            cmbURL.BestandOpenen()
            ZoekBalk()
            ZetTabs()
            ' tbest is set to the path of the chosen language's .csv file under "talen" before tl
            ' switches language by name.
            tbest = "talen\" & f.cmbTalen.Text & ".csv"
            tl.VanTaalNaam(f.cmbTalen.Text)
        End If
        f.Dispose()
    End Sub
    Private Sub mnPopupB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnPopupB.Click
        popupblocker()
        ' A phishing notice has no context menu.
        If ucInf Is Nothing OrElse ucInf.ContextMenu Is Nothing Then Exit Sub
        ucInf.ContextMenu.MenuItems(0).Checked = pb
        ucInf.ContextMenu.MenuItems(1).Enabled = pb
    End Sub
    Private Sub mnSysteem_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnSysteem.Popup
        ' The checks are set each time the menu opens, so they also reflect changes made through
        ' the info bar or the status bar.
        mnPopupB.Checked = pb
        If pb Then mnTU.Enabled = True Else mnTU.Enabled = False
    End Sub
    Private Sub mnOver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnOver.Click, mnOver2.Click, ctmLOver.Click
        Dim f As New FrmOver
        f.Text = tl.Waarde("over")
        f.ShowDialog()
        f.Dispose()
        ' mnRENVOBEX gets its check only after the About dialog has been closed.
        mnRENVOBEX.Checked = True
    End Sub
    Private Sub tcBrowser_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcBrowser.SelectedIndexChanged
        Try
            ' If the selection ever becomes -1 while tabs remain, the first tab is selected again.
            If tcBrowser.SelectedIndex = -1 And tcBrowser.TabPages.Count > 0 Then tcBrowser.SelectedIndex = 0
        Catch
        End Try
    End Sub
    Private Sub tcBrowser_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcBrowser.GotFocus
        ' In a single-line If, every colon-separated statement after Then belongs to Then, and
        ' every one after Else belongs to Else.
        If tcBrowser.TabPages.Count = 1 Then tbbSluit.Enabled = False : mnTS.Enabled = False Else tbbSluit.Enabled = True : mnTS.Enabled = True
    End Sub
    ''' <summary>
    ''' Tries three readings of the address text in order. First it checks for a command prefix,
    ''' made of the translated "br" word followed by a colon and compared without regard to case.
    ''' Next it checks whether zk.zoekkey finds a search keyword, and if so searches with it.
    ''' Otherwise it raises NieuweURL with the raw text. If "br" were "unite", then "Unite:About"
    ''' would give cmd "unite:", match, and be handed whole to browsercommando.
    ''' </summary>
    Private Sub knpGa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles knpGa.Click
        Dim si As String = tl.Waarde("br") & ":"
        Dim cmd As String = LCase(Microsoft.VisualBasic.Left(cmbURL.Text, si.Length))
        Dim t As String = zk.zoekkey(cmbURL.Text)
        If cmd = si Then
            browsercommando(cmbURL.Text)
        ElseIf t <> "" Then
            RaiseEvent NieuweURL(zk.zoeken(t, zk.site))
        Else
            RaiseEvent NieuweURL(cmbURL.Text)
        End If
    End Sub
    Private Sub FrmUnite_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' This only disables; tcBrowser_AantalTabsWijzigd enables the controls again when tabs are
        ' added.
        If tcBrowser.TabPages.Count = 1 Then tbbSluit.Enabled = False : mnTS.Enabled = False
    End Sub
    ''' <summary>
    ''' Showing creates a new bar, shrinks tcBrowser by the bar's height and puts the bar directly
    ''' below it. When the tabs sit at the bottom, pnlKnoppen moves up by the same height. For
    ''' example, a client height of 600, a status bar of 22, pnlKnoppen of 24 and a bar of 30 give
    ''' pnlKnoppen.Top = 600-22-24-30 = 524.
    ''' </summary>
    Public Sub infobalk(ByVal weergeven As Boolean, Optional ByVal phi As Boolean = False)
        If weergeven = True And infb = False Then
            ucInf = New ucInfoBalk
            Me.Controls.Add(ucInf)
            tcBrowser.Height = tcBrowser.Height - ucInf.Height
            If tcBrowser.Alignment = TabAlignment.Bottom Then
                pnlKnoppen.Top = ClientSize.Height - SBBrowser.Height - pnlKnoppen.Height - ucInf.Height
            End If
            ucInf.Top = tcBrowser.Top + tcBrowser.Height
            ucInf.Width = ClientSize.Width
            ucInf.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            infb = True
            ' The phishing notice gets no context menu, and mnPopupB_Click relies on that. The
            ' popup notice gets the menu built by mnPB.
            If phi = True Then
                ucInf.zetInfo(tl.Waarde("phblk"), Color.White, Color.Red, False)
            Else
                ucInf.zetInfo(tl.Waarde("ppb"), Color.White, Color.Red, True)
                ucInf.ContextMenu = mnPB()
            End If

            ' The favourites panel takes the left edge, so the bar starts at its right edge and is
            ' narrowed to match.
            If ucF.Visible = True Then
                ucInf.Width = ClientSize.Width - ucF.Width
                ucInf.Left = ucF.Width
            End If
        ElseIf weergeven = False And infb = True Then
            ' infb is cleared before Hide. Hide fires ucInf_VisibleChanged, which calls
            ' infobalk(False) again, and that nested call then does nothing instead of restoring
            ' the height a second time.
            infb = False
            tcBrowser.Height = tcBrowser.Height + ucInf.Height
            ucInf.Hide()
            If tcBrowser.Alignment = TabAlignment.Bottom Then
                pnlKnoppen.Top = ClientSize.Height - SBBrowser.Height - pnlKnoppen.Height
            End If
            RaiseEvent infobalk_verbergen()
        End If
    End Sub
    ''' <summary>
    ''' Builds a new menu on each call, so the checks reflect pb at that moment. The item order
    ''' (blocking toggle, temporary allow, separator, settings) is relied upon by mnPopupB_Click.
    ''' </summary>
    Private Function mnPB() As ContextMenu
        Dim c As New ContextMenu
        Dim blokkeren As New MenuItem(tl.Waarde("popbl"), AddressOf mnPopupB_Click)
        Dim tijdelijk As New MenuItem(tl.Waarde("mnTU"), AddressOf mnTU_Click)
        Dim instellingen As New MenuItem("&" & tl.Waarde("instel") & "...", AddressOf mnPBInst_Click)
        tijdelijk.Enabled = pb
        blokkeren.Checked = pb
        c.MenuItems.Add(blokkeren)
        c.MenuItems.Add(tijdelijk)
        c.MenuItems.Add("-")
        c.MenuItems.Add(instellingen)
        Return c
    End Function

    Private Sub mnNT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnNT.Click
        nieuweBrowser("about:blank")
    End Sub

    Private Sub cmbURL_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbURL.SelectedIndexChanged
        ' Go is only enabled while the address box has text.
        If cmbURL.Text = "" Then
            knpGa.Enabled = False
        Else
            knpGa.Enabled = True
        End If
    End Sub

    Private Sub cmbURL_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbURL.GotFocus
        ' While the address box has focus Enter triggers Go, and selecting all the text lets a new
        ' address replace the old one.
        Me.AcceptButton = knpGa
        cmbURL.SelectAll()
    End Sub

    Private Sub mnF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnF.Click
        If ucF.Visible = False Then
            Me.Controls.Add(ucF)
            ucF.Show()
        Else
            ucF.Hide()
        End If
    End Sub
    ''' <summary>
    ''' Showing the favourites panel moves the tabs, the info bar and the button panel right by its
    ''' width and narrows them by the same amount. For example, a 200 wide panel turns an 800 wide
    ''' tab control into one 600 wide at Left 200. Hiding the panel resets the tabs and info bar to
    ''' the full client width and gives the button panel its width back.
    ''' </summary>
    Private Sub ucF_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ucF.VisibleChanged
        If ucF.Visible = True Then
            ucF.Top = tcBrowser.Top
            ucF.Height = Me.ClientSize.Height - tbIV.Height - SBBrowser.Height
            ucF.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left
            tcBrowser.Width = tcBrowser.Width - ucF.Width
            tcBrowser.Left = ucF.Width
            If infb Then
                ucInf.Width = ClientSize.Width - ucF.Width
                ucInf.Left = ucF.Width
            End If
            pnlKnoppen.Left = ucF.Width
            pnlKnoppen.Width = pnlKnoppen.Width - ucF.Width
        Else
            tcBrowser.Width = ClientSize.Width
            tcBrowser.Left = 0
            If infb Then
                ucInf.Width = ClientSize.Width
                ucInf.Left = 0
            End If
            pnlKnoppen.Left = 0
            pnlKnoppen.Width = pnlKnoppen.Width + ucF.Width
        End If
    End Sub

    Private Sub mnBestand_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnBestand.Popup
        If ucF.Visible = False Then
            mnF.Checked = False
        Else
            mnF.Checked = True
        End If
        ' Any error while reading FocusedTabVast is ignored, so the File menu still opens. A fixed
        ' tab cannot be closed from this menu.
        Try
            If Me.tcBrowser.FocusedTabVast Then
                mnTS.Enabled = False
                mnBTV.Checked = True
            Else
                mnBTV.Checked = False
            End If
        Catch
        End Try
    End Sub

    Private Sub FrmUnite_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Me.WindowState = FormWindowState.Maximized Then
            ' The sizing grip is only shown when the window is not maximised.
            Me.SBBrowser.SizingGrip = False
        Else
            Me.SBBrowser.SizingGrip = True
        End If
    End Sub

    Private Sub SBBrowser_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles SBBrowser.PanelClick
        ' On the RENVOBEX panel, a left double click opens the site according to OFI: a new tab
        ' for 1, the current tab for 0, and nothing for any other value. A right click shows its
        ' menu, with the item that matches OFI marked as default. The popup panel opens a fresh
        ' mnPB menu for any button, and the icon panel opens ctmLogo on a right click only.
        If e.StatusBarPanel Is sbpRENVOBEX Then
            If e.Clicks = 2 And e.Button = MouseButtons.Left Then
                If OFI = 1 Then
                    nieuweBrowser("http://www.unite-browser.example")
                ElseIf OFI = 0 Then
                    RaiseEvent NieuweURL("http://www.unite-browser.example")
                End If
            ElseIf e.Clicks = 1 And e.Button = MouseButtons.Right Then
                If OFI = 0 Then
                    mnMSEWNT.DefaultItem = False
                    mnMSEWHT.DefaultItem = True
                ElseIf OFI = 1 Then
                    mnMSEWNT.DefaultItem = True
                    mnMSEWHT.DefaultItem = False
                End If
                ctmRENVOBEX.Show(SBBrowser, New Point(e.X, e.Y))
            End If
        ElseIf e.StatusBarPanel Is sbpPopup Then
            mnPB.Show(SBBrowser, New Point(e.X, e.Y))
        ElseIf e.StatusBarPanel Is sbpIcon And e.Button = MouseButtons.Right Then
            ctmLogo.Show(SBBrowser, New Point(e.X, e.Y))
        End If
    End Sub

    Private Sub mnMSEWNT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnMSEWNT.Click
        nieuweBrowser("http://www.unite-browser.example")
    End Sub

    Private Sub mnMSEWHT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnMSEWHT.Click
        RaiseEvent NieuweURL("http://www.unite-browser.example")
    End Sub

    Private Sub mnPBInst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnPBInst.Click
        Dim fp As New FrmPB
        fp.host = Me
        fp.ShowDialog()
        fp.Dispose()
    End Sub

    ''' <summary>
    ''' Follows the same OFI rule as the status bar panel: 1 opens a new tab, 0 uses the current
    ''' tab, and other values do nothing.
    ''' </summary>
    Private Sub mnMSEF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnMSEF.Click
        Dim msef As String = "http://forum.unite-browser.example/"
        If OFI = 1 Then
            nieuweBrowser(msef)
        ElseIf OFI = 0 Then
            RaiseEvent NieuweURL(msef)
        End If
    End Sub

    Private Sub mnTU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnTU.Click
        ' Hiding the info bar fires ucInf_VisibleChanged, which restores the layout, before PBTU
        ' is raised for the selected tab.
        If infb Then ucInf.Visible = False
        RaiseEvent PBTU(Me.tcBrowser.SelectedTab)
    End Sub

    Private Sub mnTS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnTS.Click
        RaiseEvent WisTab(Me.tcBrowser.SelectedTab)
    End Sub

    Private Sub ucInf_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ucInf.VisibleChanged
        ' Every hide of the bar, whatever causes it, goes through infobalk(False), so the tab
        ' control and button panel get their space back.
        If Not ucInf.Visible Then infobalk(False)
    End Sub

    ''' <summary>
    ''' The menu is rebuilt on every opening, after the favourites are read again when their file
    ''' exists. Item 0 shows or hides the panel, item 1 adds the current page and item 2 is a
    ''' separator. Favourite names start at item 3, which is the offset mnFav_si_click subtracts.
    ''' </summary>
    Private Sub mnFav_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnFav.Popup
        If IO.File.Exists(ucF.bestand) Then ucF.inlezen()
        Dim huidige As MenuItem
        Dim i As Integer
        mnFav.MenuItems.Clear()
        Dim toonVerberg As New MenuItem("", New EventHandler(AddressOf mnF_Click))
        huidige = New MenuItem(tl.Waarde("hpt"), New EventHandler(AddressOf mnFav_si_click))
        If ucF.Visible = False Then toonVerberg.Text = tl.Waarde("wgv") Else toonVerberg.Text = tl.Waarde("vbg")
        mnFav.MenuItems.Add(toonVerberg)
        mnFav.MenuItems.Add(huidige)
        Dim _nml As String() = ucF.KrijgNamen
        If _nml.Length > 0 Then
            mnFav.MenuItems.Add("-")
            For i = 0 To _nml.Length - 1
                If _nml(i) <> "" Then
                    mnFav.MenuItems.Add(_nml(i), New EventHandler(AddressOf mnFav_si_click))
                Else
                    mnFav.MenuItems.RemoveAt(2)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' For a favourite, the item index minus 3 is the favourite's position; the third favourite
    ''' sits at index 5 and gives KrijgUrl(2). OFI 0 loads it in the current tab, and any other
    ''' value opens a new tab. Item 1 opens FrmFT with the current title and url, and after OK
    ''' stores the possibly edited title with that url.
    ''' </summary>
    Private Sub mnFav_si_click(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is MenuItem Then
            Dim item As MenuItem = CType(sender, MenuItem)
            If item.Index >= 3 Then
                If OFI = 0 Then
                    RaiseEvent NieuweURL(ucF.KrijgUrl(item.Index - 3))
                Else
                    nieuweBrowser(ucF.KrijgUrl(item.Index - 3))
                End If
            ElseIf item.Index = 1 Then
                If FrmFT.Weergeven(titel, url, Me, True, False) = Windows.Forms.DialogResult.OK Then
                    ucF.Toevoegen(FrmFT.Titel, url)
                End If
            End If
        End If
    End Sub

    Private Sub tcBrowser_TabKlik(ByVal sender As Object, ByVal e As BeldeRex.Events.TabKlikEventArgs) Handles tcBrowser.TabKlik

        ' A middle click closes the focused tab unless it is the only tab or is fixed. A left
        ' double click on a tab opens a new blank tab.
        If tcBrowser.TabCount > 1 And e.Knop = MouseButtons.Middle And tcBrowser.FocusedTabVast = False Then
            RaiseEvent WisTab(tcBrowser.FocusedTab)
        End If
        If e.Knop = MouseButtons.Left And e.Kliks = 2 Then
            nieuweBrowser("about:blank")
        End If
    End Sub

    ''' <summary>
    ''' The context menu copies its texts from the main menu items, so translation only has to set
    ''' those. Closing is disabled when at most one tab remains or the focused tab is fixed, and the
    ''' position checks follow tbs.
    ''' </summary>
    Private Sub ctmTabs_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmTabs.Popup
        ctmTST.Text = mnTS.Text
        ctmTNT.Text = mnNT.Text
        If tcBrowser.TabCount <= 1 Then
            ctmTST.Enabled = False
        Else
            ctmTST.Enabled = True
        End If
        If tbs = 0 Then
            mnOnd.Checked = False
            mnBvn.Checked = True
        Else
            mnBvn.Checked = False
            mnOnd.Checked = True
        End If
        If Me.tcBrowser.FocusedTabVast Then
            ctmTST.Enabled = False
            ctmTTV.Checked = True
        Else
            ctmTTV.Checked = False
        End If
    End Sub

    Private Sub ctmTNT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmTNT.Click
        nieuweBrowser("about:blank")
    End Sub

    Private Sub ctmTST_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmTST.Click
        RaiseEvent WisTab(Me.tcBrowser.FocusedTab)
    End Sub

    Private Sub tcBrowser_AantalTabsWijzigd(ByVal sender As Object, ByVal e As BeldeRex.Events.AantalEventArgs) Handles tcBrowser.AantalTabsWijzigd
        ' Keeps the close button and menu item in step with the tab count: both are off with
        ' exactly one tab.
        If e.NieuwAantal = 1 Then
            tbbSluit.Enabled = False
            mnTS.Enabled = False
        Else
            tbbSluit.Enabled = True
            mnTS.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' A leading "&amp;" gives a menu item its keyboard mnemonic, and "..." marks items that open a
    ''' dialog. The calls with "%e" pass the ampersand alongside that token, in the same token/value
    ''' form that upd_NieuweVersie uses for "%ver" and "%nl".
    ''' </summary>
    Public Sub ZetTaal() Implements Taal.ITaal.ZetTaal
        Dim e As String = "&"
        Dim p3 As String = "..."
        With tl
            mnBestand.Text = e & .Waarde("best")
            mnNT.Text = .Waarde("nt")
            mnOpen.Text = .Waarde("mnOpen")
            mnTS.Text = .Waarde("ts")
            mnAfsluiten.Text = .Waarde("mnAfsluiten")
            mnCV.Text = e & .Waarde("cv")
            ctmLCV.Text = e & .Waarde("cv")
            mnPlins.Text = e & .Waarde("plins")
            mnSysteem.Text = e & .Waarde("instel")
            mnPop.Text = .Waarde("popbl")
            mnPopupB.Text = .Waarde("mnPopupB")
            mnTU.Text = .Waarde("mnTU")
            mnPBInst.Text = e & .Waarde("instel") & p3
            mnInstellingen.Text = e & .Waarde("instel") & p3
            mnFav.Text = .Waarde("mnF")
            mnF.Text = .Waarde("wgv")
            mnTBS.Text = e & .Waarde("tbs")
            mnHelp.Text = .Waarde("mnHelp")
            mnMSEF.Text = .Waarde("mnmsef")
            mnOver.Text = e & .Waarde("ov") & p3
            ctmLOver.Text = .Waarde("mnover")
            tbbVorige.ToolTipText = .Waarde("tbbvorige")
            tbbVolgende.ToolTipText = .Waarde("tbbvolgende")
            tbbHerlaad.ToolTipText = .Waarde("tbbherlaad")
            tbbThuis.ToolTipText = .Waarde("tbbthuis")
            tbbStop.ToolTipText = .Waarde("tbbstop")
            tbbSluit.ToolTipText = .Waarde("tbbsluit")
            mnZGoogle.Text = "Google " & .Waarde("strzoek")
            mnMSNZoek.Text = "MSN " & .Waarde("strzoek")
            mnYahoo.Text = "Yahoo " & .Waarde("strzoek")
            mnAltaVista.Text = "AltaVista " & .Waarde("strzoek")
            mnMSEW.Text = .Waarde("mnmsew")
            mnMSEWNT.Text = .Waarde("nt")
            mnMSEWHT.Text = .Waarde("HT")
            mnOver2.Text = .Waarde("mnover")
            mnBvn.Text = .Waarde("bvn")
            mnOnd.Text = .Waarde("ond")
            mnPhi.Text = .Waarde("phi")
            mnPhiR.Text = .Waarde("phr")
            mnPhiUpdate.Text = .Waarde("upd")
            mnBew.Text = e & .Waarde("bw")
            mnKnippen.Text = .Waarde("knip", "%e", e)
            mnKopie.Text = .Waarde("kopi", "%e", e)
            mnPlakken.Text = .Waarde("plk", "%e", e)
            mnAS.Text = .Waarde("mnas", "%e", e)
            mnBW.Text = .Waarde("mnbw", "%e", e)
            ctmUPlk.Text = .Waarde("plk", "%e", e)
            ctmUPeG.Text = .Waarde("peg", "%e", e)
            ctmUKnip.Text = .Waarde("knip", "%e", e)
            ctmUKopie.Text = .Waarde("kopi", "%e", e)
            ctmTTV.Text = .Waarde("tabv")
            mnBTV.Text = .Waarde("tabv")
            mnGeenPlugin.Text = .Waarde("gplgl")
            mnPins.Text = e & .Waarde("instel") & p3
        End With
    End Sub

    Private Sub tl_NieuwBestand(ByVal sender As Object, ByVal e As System.EventArgs) Handles tl.NieuwBestand
        ZetTaal()
    End Sub
    ''' <summary>
    ''' tbs 0 puts the tabs at the top, with pnlKnoppen just under the toolbar and anchored to the
    ''' top. tbs 1 puts them at the bottom, with pnlKnoppen above the status bar (and above the info
    ''' bar when that is visible) and anchored to the bottom. Any other value is treated as top and
    ''' reset to 0.
    ''' </summary>
    Private Sub ZetTabs()
        If tbs = 0 Then
            tcBrowser.Alignment = TabAlignment.Top
            pnlKnoppen.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
            pnlKnoppen.Top = tbIV.Height
        ElseIf tbs = 1 Then
            tcBrowser.Alignment = TabAlignment.Bottom
            If ucInf IsNot Nothing AndAlso ucInf.Visible Then
                pnlKnoppen.Top = ClientSize.Height - SBBrowser.Height - pnlKnoppen.Height - ucInf.Height
            Else
                pnlKnoppen.Top = ClientSize.Height - SBBrowser.Height - pnlKnoppen.Height
            End If
            pnlKnoppen.Anchor = AnchorStyles.Left Or AnchorStyles.Bottom Or AnchorStyles.Right
        Else
            tcBrowser.Alignment = TabAlignment.Top
            pnlKnoppen.Top = tbIV.Height
            pnlKnoppen.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
            tbs = 0
        End If
    End Sub
    ''' <summary>
    ''' Only fills the box when it is empty, so typed text survives losing focus.
    ''' </summary>
    Private Sub ResetZoekbalk()
        Dim zm As String
        If txtZoek.Text = "" Then
            ' The colour is set before the text, so txtZoek_TextChanged already sees the
            ' placeholder colour and keeps both search buttons disabled.
            txtZoek.ForeColor = SystemColors.ControlDark
            Select Case zs
                Case clsZoekEngine.zoeksite.Google
                    zm = "Google"
                Case clsZoekEngine.zoeksite.Google_Images
                    zm = "Google Images"
                Case clsZoekEngine.zoeksite.Download_com
                    zm = "Download.com"
                Case clsZoekEngine.zoeksite.MSN
                    zm = "MSN"
                Case clsZoekEngine.zoeksite.Tweakers
                    zm = "Tweakers"
                Case clsZoekEngine.zoeksite.Yahoo
                    zm = "Yahoo"
                Case clsZoekEngine.zoeksite.AltaVista
                    zm = "AltaVista"
            End Select
            txtZoek.Text = zm
        End If
    End Sub
    Private Sub txtZoek_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZoek.LostFocus
        ResetZoekbalk()
    End Sub

    Private Sub mnBvn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnBvn.Click
        tbs = 0
        ZetTabs()
        RegisterOpslaan()
    End Sub

    Private Sub mnOnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnOnd.Click
        tbs = 1
        ZetTabs()
        RegisterOpslaan()
    End Sub

    ''' <summary>
    ''' Clicks to the right of the last tab's left edge open a new blank tab, on a middle click or a
    ''' left double click.
    ''' </summary>
    Private Sub pnlKnoppen_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlKnoppen.MouseDown
        If e.X > tcBrowser.GetTabRect(tcBrowser.TabCount - 1).X Then
            If e.Button = MouseButtons.Middle Then
                nieuweBrowser("about:blank")
            ElseIf e.Button = MouseButtons.Left And e.Clicks = 2 Then
                nieuweBrowser("about:blank")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilt on each opening. Items 0 and 1 are the position choices and item 2 a separator; from
    ''' item 3 on there is one item per tab, with the selected tab checked.
    ''' </summary>
    Private Sub mnTBS_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnTBS.Popup
        Dim i As Integer
        mnTBS.MenuItems.Clear()
        Dim tbv As New MenuItem("&" & tl.Waarde("bvn"), New EventHandler(AddressOf mnBvn_Click))
        Dim tbo As New MenuItem("&" & tl.Waarde("ond"), New EventHandler(AddressOf mnOnd_Click))
        tbv.RadioCheck = True
        tbo.RadioCheck = True
        If tbs = 0 Then tbv.Checked = True Else tbo.Checked = True
        mnTBS.MenuItems.Add(tbv)
        mnTBS.MenuItems.Add(tbo)
        mnTBS.MenuItems.Add("-")
        Dim tbi As MenuItem
        For i = 0 To tcBrowser.TabCount - 1
            tbi = New MenuItem(tcBrowser.TabPages.Item(i).Text, New EventHandler(AddressOf mnTabItem))
            If tcBrowser.SelectedIndex = i Then tbi.Checked = True
            tbi.RadioCheck = True
            mnTBS.MenuItems.Add(tbi)
        Next
    End Sub


    ''' <summary>
    ''' Removes the three leading items, so the item at index 3 selects tab 0.
    ''' </summary>
    Private Sub mnTabItem(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is MenuItem Then
            Dim item As MenuItem = CType(sender, MenuItem)
            tcBrowser.SelectedIndex = item.Index - 3
        End If
    End Sub

    Private Sub mnPhiUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnPhiUpdate.Click
        phi.Update()
    End Sub

    Private Sub mnPhiBL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnPhiR.Click

        ' Asks first, showing only the domain of url. On Yes, the report address is phi.meldurl
        ' followed by that domain and "&ln=" with the lowercased "lanc" value.
        If MessageBox.Show(tl.Waarde("phrs") & vbCrLf & ConvertToDomain(url), prog, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            RaiseEvent NieuweURL(phi.meldurl & ConvertToDomain(url) & "&ln=" & LCase(tl.Waarde("lanc")))
        End If
    End Sub

    Private Sub mnBew_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnBew.Popup
        ' Lets a listener set the Edit menu items' state just before the menu shows.
        RaiseEvent ControleerMenuBewerk()
    End Sub

    Private Sub mnKnippen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnKnippen.Click
        ' Edit commands are forwarded as OLECMDID values for the listener to run in the active
        ' browser.
        RaiseEvent InterneHandeling(SHDocVw.OLECMDID.OLECMDID_CUT)
    End Sub

    Private Sub mnKopie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnKopie.Click
        RaiseEvent InterneHandeling(SHDocVw.OLECMDID.OLECMDID_COPY)
    End Sub

    Private Sub mnPlakken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnPlakken.Click
        RaiseEvent InterneHandeling(SHDocVw.OLECMDID.OLECMDID_PASTE)
    End Sub

    Private Sub mnAS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnAS.Click
        RaiseEvent InterneHandeling(SHDocVw.OLECMDID.OLECMDID_SELECTALL)
    End Sub

    Private Sub mnBW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnBW.Click
        ' The source window is shown without a dialog, before the download of the current url
        ' starts, and it is not disposed here.
        Dim sb As New FrmSource(tl)
        sb.Show()
        sb.StartDownload(url)
    End Sub

    Private Sub ctmAdres_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmAdres.Popup

        ' Cut and copy need a selection, and both paste items need something to paste according to
        ' KanPlakken.
        If cmbURL.SelectionLength = 0 Then
            ctmUKnip.Enabled = False
            ctmUKopie.Enabled = False
        Else
            ctmUKnip.Enabled = True
            ctmUKopie.Enabled = True
        End If
        If cmbURL.KanPlakken = True Then
            ctmUPlk.Enabled = True
            ctmUPeG.Enabled = True
        Else
            ctmUPlk.Enabled = False
            ctmUPeG.Enabled = False
        End If
    End Sub

    Private Sub ctmUKnip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmUKnip.Click
        cmbURL.Knippen()
    End Sub

    Private Sub ctmUKopie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmUKopie.Click
        cmbURL.Kopiëren()
    End Sub

    Private Sub ctmUPlk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmUPlk.Click
        cmbURL.Plakken()
    End Sub

    ''' <summary>
    ''' Reuses the Go logic after pasting, so pasted commands, search keywords and addresses are all
    ''' handled the same way as typed ones.
    ''' </summary>
    Private Sub ctmUPeG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmUPeG.Click
        cmbURL.Plakken()
        knpGa_Click(sender, e)
    End Sub

    Private Sub mnCV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnCV.Click, ctmLCV.Click
        ' A new clsUpdate is created for each manual check. Unlike Load, this call passes False to
        ' ControleerNu.
        upd = New clsUpdate(AppPad, Application.ProductVersion)
        upd.ControleerNu(False)
    End Sub
    Private Sub upd_GeenNieuweVersie(ByVal sender As Object, ByVal e As System.EventArgs) Handles upd.GeenNieuweVersie
        ' If raised off the window's thread, the handler posts itself to the window with the same
        ' arguments and returns; the message box only runs on the window's thread.
        If Threading.Thread.CurrentThread IsNot venster Then Me.BeginInvoke(New clsUpdate.GeenNieuweVersieEventHandler(AddressOf upd_GeenNieuweVersie), sender, e) : Exit Sub
        MessageBox.Show(Me, tl.Waarde("gnvb"), prog, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub upd_NieuweVersie(ByVal sender As Object, ByVal e As clsUpdate.NieuweVersieEventArgs) Handles upd.NieuweVersie
        If Threading.Thread.CurrentThread IsNot venster Then Me.BeginInvoke(New clsUpdate.NieuweVersieEventHandler(AddressOf upd_NieuweVersie), sender, e) : Exit Sub
        ' On Yes, the download address is opened through the normal NieuweURL path.
        If MessageBox.Show(Me, tl.Waarde("nvb", "%ver", e.Versie, "%nl", vbCrLf), prog, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then RaiseEvent NieuweURL(upd.DownloadURL)
    End Sub
    Private Sub phi_UpdateVoltooid() Handles phi.UpdateVoltooid
        ' Same thread check as the update handlers, so the message box is shown on the window's
        ' thread.
        If Threading.Thread.CurrentThread IsNot venster Then Me.BeginInvoke(New clsphi.UpdateVoltooidEventHandler(AddressOf phi_UpdateVoltooid)) : Exit Sub
        MessageBox.Show(Me, tl.Waarde("updv"), prog, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ctmTTV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmTTV.Click, mnBTV.Click
        ' Toggles the fixed state of the focused tab.
        If Not Me.tcBrowser.FocusedTabVast = True Then
            Me.tcBrowser.FocusedTabVast = True
        Else
            Me.tcBrowser.FocusedTabVast = False
        End If
    End Sub

    Private Sub mnPins_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnPins.Click
        PluginInstellingen()
    End Sub
    ''' <summary>
    ''' pll is passed as it is, so the dialog receives Nothing when plugins were not loaded.
    ''' </summary>
    Public Sub PluginInstellingen()
        Dim pi As New FrmPlugIns(tl, pll)
        pi.ShowDialog()
        pi.Dispose()
    End Sub

    ''' <summary>
    ''' Leaves the menu with only the settings item and a separator, ready for plugin items to be
    ''' appended.
    ''' </summary>
    Private Sub ResetPluginsMenu()
        Dim e As String = "&"
        Dim p3 As String = "..."
        mnPlins.MenuItems.Clear()
        mnPlins.MenuItems.Add(e & tl.Waarde("instel") & p3, New EventHandler(AddressOf mnPins_Click))
        mnPlins.MenuItems.Add("-")
    End Sub

    ''' <summary>
    ''' Adds menu items for each started plugin that has any. Errors from Add are swallowed, and k
    ''' is still counted for that plugin. When no plugin qualifies, or no loader exists, a disabled
    ''' placeholder item ends the menu.
    ''' </summary>
    Private Sub mnPlins_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnPlins.Popup
        If pll IsNot Nothing AndAlso pll.AantalPlugins >= 1 Then
            Dim i As Integer
            ResetPluginsMenu()
            Dim k As Integer = 0
            For i = 0 To pll.AantalPlugins - 1
                Dim info As PluginInformatie = pll.GeefItem(i)
                If info.Gestart AndAlso info.AantalMenuItems > 0 Then
                    Try
                        mnPlins.MenuItems.Add(info.MenuItems)
                    Catch ex As Exception

                    End Try
                    k = k + 1
                End If
            Next
            If k = 0 Then
                LaatstePluginMenuItem()
            End If
        Else
            ResetPluginsMenu()
            LaatstePluginMenuItem()
        End If
    End Sub

    Private Sub LaatstePluginMenuItem()
        ' Disabled so it only tells the user that there is nothing to choose.
        Dim laatst As New MenuItem(tl.Waarde("gplgl"))
        laatst.Enabled = False
        mnPlins.MenuItems.Add(laatst)
    End Sub

    ''' <summary>
    ''' Only accepts requests whose sender is a PluginInformatie. A started plugin's URL opens in
    ''' the current tab for OFI 0 and in a new tab otherwise. A request from a plugin that is not
    ''' started unloads that plugin instead.
    ''' </summary>
    Private Sub pll_NieuweUrl(ByVal sender As Object, ByVal e As BeldeRex.Unite.Plugin.OpenURLEventArgs) Handles pll.NieuweUrl
        If TypeOf sender Is PluginInformatie Then
            Dim info As PluginInformatie = CType(sender, PluginInformatie)
            If info.Gestart Then
                If OFI = 0 Then
                    RaiseEvent NieuweURL(e.URL)
                Else
                    nieuweBrowser(e.URL)
                End If
            Else
                pll.OntlaadPlugin(info)
            End If
        End If
    End Sub

    Private Sub mnPlins_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnPlins.Click

    End Sub
#End Region
End Class
