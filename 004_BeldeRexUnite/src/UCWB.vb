' Embeds one web browser control (axw) as a single tab of the host window and mirrors its state
' into the host's shared address box, progress bar, status text, back/forward buttons, icons and
' info bar. Every tab's control receives the same host events, so most handlers first check that
' their own tab is the selected one before touching shared controls. Per-tab state (progress,
' back/forward availability, security, error and popup flags) is kept in fields so that
' tc_SelectedIndexChanged can restore the host UI when the tab is selected again. A navigation
' runs through BeforeNavigate2, which sorts out error pages and "unite:" commands, and then
' through NavigateComplete2, DownloadComplete and DocumentComplete, with ZetTitel as the shared
' refresh step. The close paths all end in SluitBrowser.
Imports BeldeRex.Controls
Imports BeldeRex.Taal
Imports SHDocVw

Public Class UCWB
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Last progress values seen while this tab was selected, reapplied to the host bar when the
    ''' tab is selected again and idle.
    ''' </summary>
    Dim voortgang, vmax As Integer
    Private WithEvents host As FrmUnite
    ''' <summary>
    ''' Set by SluitBrowser so the closing navigation to about:blank does not make BeforeNavigate2
    ''' select the removed tab again.
    ''' </summary>
    Dim sluiten As Boolean = False
    ''' <summary>
    ''' popup is True after a popup was blocked for this tab; it is cleared when a new navigation
    ''' starts or when the host hides the info bar.
    ''' </summary>
    Dim popup, iphi As Boolean
    ''' <summary>
    ''' Set through the host's PBTU event to let this tab's next new window through;
    ''' NavigateComplete2 resets it.
    ''' </summary>
    Dim popupt As Boolean = False
    ''' <summary>
    ''' fout marks an error page; vorige and volgende come from CommandStateChange; beveilig comes
    ''' from SetSecureLockIcon.
    ''' </summary>
    Dim fout, vorige, volgende, beveilig As Boolean
    Public WithEvents Tab As TabPage
    Private WithEvents tl As CLSTaal = Systeem.tl
    ''' <summary>
    ''' Not assigned in this class, yet nearly every handler dereferences it, so the creator has to
    ''' set it before events arrive.
    ''' </summary>
    Public WithEvents tc As BeldeRex.Controls.TabControl
    Dim fi As New FavIcon
    Public phi As clsphi

    ''' <summary>
    ''' Assigning the WithEvents field here is what hooks up all the host event handlers below.
    ''' </summary>
    Sub New(ByVal host As FrmUnite)
        Me.InitializeComponent()
        Me.host = host
    End Sub

#Region " New window popups "
    ''' <summary>
    ''' The new window is blocked only if popup blocking (Systeem.pb) is on, the host has not
    ''' allowed one for this tab, and the current page matches no prefix in ControleerURL; otherwise
    ''' the host opens it.
    ''' </summary>
    Private Sub axw_NewWindow2(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_NewWindow2Event) Handles axw.NewWindow2
        If Systeem.pb And popupt = False And Not ControleerURL(axw.LocationURL) Then
            e.cancel = True
            popup = True
            host.ZetIcoon(True, FrmUnite.icoon.popup)
            If Not host.infb Then host.infobalk(True)
        Else
            host.nieuweBrowser(e)
        End If
    End Sub

#End Region

#Region " Title updating "
    ' Updaten van de titel
    Private Sub axw_DocumentComplete(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_DocumentCompleteEvent) Handles axw.DocumentComplete
        Me.ZetTitel()
        download_favicon()
    End Sub

    Private Sub axw_DownloadComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles axw.DownloadComplete
        ' Reading the URL from the document can throw, for example when there is no HTML document,
        ' so LocationURL is the fallback.
        If tc.SelectedTab Is Me.Tab Then
            Try
                host.cmbURL.Text = axw.Document.location.href
            Catch
                host.cmbURL.Text = axw.LocationURL
            End Try
        End If
        ZetTitel()
    End Sub

    ''' <summary>
    ''' Restores the host UI from this tab's stored fields; the empty Catch means a failure partway
    ''' leaves the rest of the restore undone.
    ''' </summary>
    Private Sub tc_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tc.SelectedIndexChanged
        Try

            Me.ZetTitel()
            If tc.SelectedTab Is Me.Tab Then
                If Me.beveilig Then host.ZetIcoon(True, FrmUnite.icoon.bev)
                If phi.CheckURL(Me.axw.LocationURL) Then
                    If Me.popup And Not popupt Then
                        ' The bar is hidden first and then shown, so it is shown again for this
                        ' tab's blocked popup.
                        If host.infb Then host.infobalk(False)
                        Me.popup = True
                        host.infobalk(True)
                        host.ZetIcoon(True, FrmUnite.icoon.popup)
                    Else
                        host.infobalk(False)
                    End If
                Else
                    If host.infb Then
                        host.infobalk(False)
                    End If
                    ' When CheckURL rejects the address, the info bar is shown with its second
                    ' argument set to True.
                    host.infobalk(True, True)
                End If
                ' While busy, ProgressChange will refresh the bar, so the stored values are only
                ' used for an idle tab.
                If Not axw.Busy Then
                    host.pbVoortgang.Maximum = Me.vmax
                    host.pbVoortgang.Value = Me.voortgang
                End If
                ' On an error page ZetTitel has already put the "unite:" error address in the box,
                ' so it is left alone.
                If Me.fout = False Then
                    Try
                        host.cmbURL.Text = axw.Document.location.href
                    Catch
                        host.cmbURL.Text = axw.LocationURL
                    End Try
                End If
                host.tbbVorige.Enabled = Me.vorige
                host.tbbVolgende.Enabled = Me.volgende
            End If
        Catch
        End Try
    End Sub

    Private Sub axw_ProgressChange(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_ProgressChangeEvent) Handles axw.ProgressChange
        ' The stored values change only while the tab is selected, so a tab loading in the
        ' background keeps its last visible progress.
        If tc.SelectedTab Is Me.Tab Then
            host.pbVoortgang.Maximum = e.progressMax
            ' A finished load reports -1, which the bar shows as 0.
            host.pbVoortgang.Value = Math.Max(e.progress, 0)
            Me.voortgang = Math.Max(e.progress, 0)
            Me.vmax = e.progressMax
        End If
        Me.ZetTitel()
    End Sub

    ''' <summary>
    ''' bevIcoon is Static, so it keeps its value between calls on this instance; the lock icon is
    ''' sent once per secure period, while an insecure state clears it on every call.
    ''' </summary>
    Private Sub ZetTitel()
        Static bevIcoon As Boolean
        If tc.SelectedTab Is Me.Tab Then
            If Me.popup Then
                host.ZetIcoon(True, FrmUnite.icoon.popup)
            ElseIf phi.CheckURL(Me.axw.LocationURL) Then
                If host.infb Then
                    host.ZetIcoon(False, FrmUnite.icoon.popup)
                    host.infobalk(False)
                End If
            End If
            If Me.beveilig And bevIcoon = False Then
                bevIcoon = True
                host.ZetIcoon(True, FrmUnite.icoon.bev)
            Else
                If Not Me.beveilig Then
                    bevIcoon = False
                    host.ZetIcoon(False, FrmUnite.icoon.bev)
                End If
            End If
            If phi.CheckURL(Me.axw.LocationURL) = False Then host.infobalk(True, True)
        End If
        ' An error page shows a localized word as the tab text, and "unite:" plus that word in
        ' lower case as the address.
        If Me.fout Then
            Me.Tab.Text = tl.Waarde("fout")
            If tc.SelectedTab Is Me.Tab Then
                host.Text = Systeem.prog
                host.cmbURL.Text = "unite:" & LCase(tl.Waarde("fout"))
            End If
        Else
            Dim titel As String
            Try
                ' The document title can throw when there is no document, so LocationName is the
                ' fallback.
                titel = axw.Document.title
            Catch
                titel = axw.LocationName
            End Try
            ' A 45-character title becomes its first 30 characters plus "..." (33 characters);
            ' comparing first avoids redundant tab text updates.
            If titel.Length > 30 Then
                If Me.Tab.Text <> Strings.Left(titel, 30) + "..." Then Me.Tab.Text = Strings.Left(titel, 30) + "..."
            ElseIf titel.Length = 0 Then
                Me.Tab.Text = tl.Waarde("nml")
                titel = tl.Waarde("nml")
            Else
                If Me.Tab.Text <> titel Then
                    Me.Tab.Text = titel
                End If
            End If

            If tc.ShowToolTips AndAlso axw.Document IsNot Nothing Then
                Me.Tab.ToolTipText = titel & " (" & Me.axw.Document.location.href & ")"
            End If
            If tc.SelectedTab Is Me.Tab Then
                ' Systeem._nwb picks the caption order, "title - program" or "program - title".
                If Systeem._nwb Then
                    host.Text = titel + " - " + Systeem.prog
                Else
                    host.Text = Systeem.prog + " - " + titel
                End If
                host.titel = titel
                host.url = axw.Document.location.href
            End If
        End If
    End Sub

    Private Sub host_Browserfunctie(ByVal f As FrmUnite.functie) Handles host.Browserfunctie
        ' Toolbar commands reach every tab, so only the selected one acts; exceptions such as
        ' GoBack with no history entry are swallowed.
        If tc.SelectedTab IsNot Tab Then Exit Sub

        Try
            Select Case f
                Case FrmUnite.functie.vorige
                    axw.GoBack()
                Case FrmUnite.functie.volgende
                    axw.GoForward()
                Case FrmUnite.functie.stop
                    axw.Stop()
                Case FrmUnite.functie.thuis
                    axw.Navigate2(Systeem.thuis)
                Case FrmUnite.functie.herlaad
                    axw.Refresh2()
            End Select
        Catch
        End Try
    End Sub

#End Region

#Region " Browerbewerkingen "
    ''' <summary>
    ''' QueryStatusWB returns OLECMDF flags; the command runs only when the ENABLED bit is set, so
    ''' status 3 (supported plus enabled) runs it and 1 does not. The selection test here uses
    ''' host.tcBrowser, not tc.
    ''' </summary>
    Private Sub VoerUit(ByVal _OLECMDID As SHDocVw.OLECMDID) Handles host.InterneHandeling
        If host.tcBrowser.SelectedTab Is Me.Tab Then
            Dim _cmd As Integer
            Dim HandelingControleren As Boolean
            _cmd = axw.QueryStatusWB(_OLECMDID)
            HandelingControleren = (_cmd And SHDocVw.OLECMDF.OLECMDF_ENABLED) <> 0
            If HandelingControleren Then
                Dim param As Object = Nothing
                axw.ExecWB(_OLECMDID, SHDocVw.OLECMDEXECOPT.OLECMDEXECOPT_DODEFAULT, param, param)
            End If
        End If
    End Sub


#End Region

#Region " De browser aansturen "
    Private Sub host_NieuweURL(ByVal url As String) Handles host.NieuweURL
        If tc.SelectedTab IsNot Tab Then Exit Sub
        ' urlC tells NavigateComplete2 that this navigation came from the address box, so the
        ' address gets checked and saved.
        host.urlC = True
        axw.Navigate2(url)
    End Sub

    Private Sub axw_NavigateComplete2(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_NavigateComplete2Event) Handles axw.NavigateComplete2
        With host
            If tc.SelectedTab Is Me.Tab Then
                .cmbURL.Text = axw.Document.location.href
                If .urlC = True Then
                    .cmbURL.Controleer(.cmbURL.Text)
                    .cmbURL.BestandOpslaan()
                    .urlC = False
                End If
                ' Clearing popupt here makes the host's popup allowance last only until the next
                ' completed navigation.
                Me.popupt = False


                Dim zoekterms As String
                Dim zoekmachine As New clsZoekEngine
                ' Search terms found in the new URL are copied into the search box; an empty
                ' result leaves the box unchanged.
                zoekterms = zoekmachine.ZoekTermen(.cmbURL.Text)
                If zoekterms <> "" Then
                    .txtZoek.ForeColor = SystemColors.ControlText
                    .txtZoek.Text = zoekterms
                End If
            End If
            ' Runs for every tab, selected or not, so background tabs also get their icons.
            download_favicon()
        End With
    End Sub

    Private Sub download_favicon()
        Dim fic As String

        fic = fi.zoekFAVIcon(axw.Document.documentElement.innerHTML)
        ' No icon reference in the page HTML resets the tab to image 0.
        If fic = "" Then
            Tab.ImageIndex = 0
            Exit Sub
        Else
            If Tab.ImageIndex <> 0 Then
                Dim i As Integer
                Dim TabIndexes(0) As Integer

                For i = 0 To tc.TabPages.Count - 1
                    If tc.TabPages(i).ImageIndex <> Tab.ImageIndex Then
                        TabIndexes(UBound(TabIndexes)) = i
                    End If
                Next
                If i = 0 Then
                    host.imlTabs.Images.RemoveAt(Tab.ImageIndex)
                End If
            End If
            ' AddStrip returns the index of the first image it adds, and that index becomes the
            ' tab's icon.
            Tab.ImageIndex = host.imlTabs.Images.AddStrip(fi.dldImage(fic, axw.Document.domain, axw.LocationURL))
        End If
    End Sub


#End Region

#Region " Beveiliging "
    Enum SecureLockIconConstants
        secureLockIconUnsecure = 0
        secureLockIconMixed = 1
        secureLockIconUnknownBits = 2
        secureLockIcon40Bit = 3
        secureLockIcon56Bit = 4
        secureLockIconFortezza = 5
        secureLockIcon128Bit = 6
    End Enum
    ''' <summary>
    ''' Only the unsecure value 0 counts as not secure; every other value, including mixed content
    ''' (1), sets beveilig.
    ''' </summary>
    Private Sub axw_SetSecureLockIcon(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_SetSecureLockIconEvent) Handles axw.SetSecureLockIcon
        Dim bvl As SecureLockIconConstants = e.secureLockIcon
        Select Case bvl
            Case SecureLockIconConstants.secureLockIconUnsecure
                beveilig = False
            Case Else
                beveilig = True
        End Select
    End Sub

#End Region

#Region " Browser volgen "
    Private Sub axw_BeforeNavigate2(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_BeforeNavigate2Event) Handles axw.BeforeNavigate2
        ' A navigation brings its tab to the front unless the tab is closing.
        If Not Tab Is Nothing And sluiten = False Then tc.SelectedTab = Me.Tab
        With host
            ' An address containing "fout_" plus the language code and ".htm" is the error page. A
            ' "unite:" prefix, in any letter case, is cancelled and handed to the host as a
            ' command. Anything else is a normal navigation and clears the popup and error flags.
            If InStr(e.uRL, "fout_" + tl.Waarde("lanc") + ".htm") > 0 Then
                fout = True
                .ppb = False
            ElseIf LCase(Strings.Left(e.uRL, 6)) = "unite:" Then
                e.cancel = True
                .browsercommando(e.uRL)
            Else
                popup = False
                fout = False
                .ppb = False
            End If
        End With
    End Sub

    Private Sub axw_NavigateError(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_NavigateErrorEvent) Handles axw.NavigateError
        e.pDisp = axw.Application
        ' Any status other than 200 loads the error page for that code.
        If Not e.statusCode = 200 Then
            BrowserFout(e.statusCode)
        End If
    End Sub

#End Region

#Region " Tab afsluiten "
    Private Sub host_TabGewist(ByVal pagina As System.Windows.Forms.TabPage) Handles host.WisTab
        If pagina Is Me.Tab Then
            SluitBrowser()
        End If
    End Sub

    Private Sub SluitBrowser()
        Try
            ' sluiten is set before the about:blank navigation so that BeforeNavigate2 does not
            ' reselect the tab. Removing the last tab closes the whole host window.
            sluiten = True
            tc.TabPages.Remove(Me.Tab)
            axw.Navigate2("about:blank")
            If tc.TabPages.Count < 1 Then
                host.Close()
            End If

        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Quit, window closing and handle destruction can each reach SluitBrowser, so it may run more
    ''' than once; its exceptions are swallowed.
    ''' </summary>
    Private Sub axw_OnQuit(ByVal sender As Object, ByVal e As System.EventArgs) Handles axw.OnQuit
        SluitBrowser()
    End Sub

    Private Sub axw_WindowClosing(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_WindowClosingEvent) Handles axw.WindowClosing
        SluitBrowser()
    End Sub

    Private Sub axw_HandleDestroyed(ByVal sender As Object, ByVal e As System.EventArgs) Handles axw.HandleDestroyed
        SluitBrowser()
    End Sub
#End Region

    Private Sub axw_StatusTextChange(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_StatusTextChangeEvent) Handles axw.StatusTextChange
        If tc.SelectedTab Is Me.Tab Then
            ' While the browser is busy, a localized text replaces the browser's own status text.
            If axw.Busy Then
                host.sbpInfo.Text = tl.Waarde("bmo")
            Else
                host.sbpInfo.Text = e.text
            End If
        End If
    End Sub

#Region " Foutafhandeling "

    Public Sub BrowserFout(ByVal foutcode As String)
        fout = True
        ' The error address is the host's default property indexed by the language code, with the
        ' error code appended.
        Dim adres As String = host(tl.Waarde("lanc")) + foutcode
        axw.Navigate2(adres)
        host.ppb = False
    End Sub
    ''' <summary>
    ''' The host raises this for any tab; only the matching tab loads its error page.
    ''' </summary>
    Private Sub BrowserFout(ByVal foutcode As String, ByVal pagina As TabPage) Handles host.BrowserFout
        If pagina Is Me.Tab Then BrowserFout(foutcode)
    End Sub

#End Region


    Private Sub host_PBTU(ByVal pagina As System.Windows.Forms.TabPage) Handles host.PBTU
        If pagina Is Me.Tab Then
            Me.popupt = True
        End If
    End Sub

    Private Sub axw_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles axw.GotFocus
        ' Clearing AcceptButton keeps Enter inside the page from triggering the form's default
        ' button.
        host.AcceptButton = Nothing
    End Sub

    Private Sub axw_CommandStateChange(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_CommandStateChangeEvent) Handles axw.CommandStateChange
        ' Command 1 is forward and 2 is back, kept also while the tab is hidden. Other commands only
        ' re-apply the stored states.
        If e.command = 1 Then Me.volgende = e.enable
        If e.command = 2 Then Me.vorige = e.enable
        ' The stored states reach the toolbar only while this tab is selected.
        If tc.SelectedTab Is Me.Tab Then
            host.tbbVorige.Enabled = Me.vorige
            host.tbbVolgende.Enabled = Me.volgende
        End If
    End Sub

    Private Sub host_infobalk_verbergen() Handles host.infobalk_verbergen
        If tc.SelectedTab Is Me.Tab Then
            ' Hiding the info bar ends the blocked-popup state of the selected tab.
            Me.popup = False
            host.ZetIcoon(False, FrmUnite.icoon.popup)
        End If
    End Sub

    Private Sub tl_NieuwBestand(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tl.NieuwBestand
        Try
            ' When the language file changes, the tab and window texts are rebuilt in the new
            ' language and the lock icon is set again.
            Me.ZetTitel()
            If Me.beveilig Then host.ZetIcoon(True, FrmUnite.icoon.bev)
        Catch
        End Try
    End Sub

    Private Sub host_ControleerMenuBewerk() Handles host.ControleerMenuBewerk
        If host.tcBrowser.SelectedTab Is Tab Then
            ' Each edit menu item follows the ENABLED bit the browser reports for the matching
            ' command; an error page disables mnBW.
            host.mnKnippen.Enabled = ControleerHandeling(OLECMDID.OLECMDID_CUT)
            host.mnKopie.Enabled = ControleerHandeling(OLECMDID.OLECMDID_COPY)
            host.mnPlakken.Enabled = ControleerHandeling(OLECMDID.OLECMDID_PASTE)
            host.mnAS.Enabled = ControleerHandeling(OLECMDID.OLECMDID_SELECTALL)
            If Me.fout Then
                host.mnBW.Enabled = False
            Else
                host.mnBW.Enabled = True
            End If
        End If
    End Sub
    Private Function ControleerHandeling(ByVal _OLECMDID As SHDocVw.OLECMDID) As Boolean
        Dim _cmd As Integer
        Dim HandelingControleren As Boolean
        _cmd = axw.QueryStatusWB(_OLECMDID)
        ' Same bit test as VoerUit: status 3 gives True, 1 gives False.
        HandelingControleren = (_cmd And SHDocVw.OLECMDF.OLECMDF_ENABLED) <> 0
        Return HandelingControleren
    End Function

    Private Sub host_NieuweTabURL(ByVal url As String) Handles host.NieuweTabURL
        ' Only the selected tab passes the address on, so one event does not open several new
        ' tabs.
        If tc.SelectedTab IsNot Tab Then Exit Sub
        host.nieuweBrowser(url)
    End Sub

    Private Function ControleerURL(ByVal url As String) As Boolean
        Try
            Dim i As Integer
            For i = 0 To Systeem.popup.Length - 1
                If Strings.Left(url, Systeem.popup(i).Length) = Systeem.popup(i) Then
                    Return True
                End If
            Next
        Catch
            Return False
        End Try
    End Function

    Private Sub axw_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles axw.Enter

    End Sub
End Class
