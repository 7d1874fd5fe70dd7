' Stand-in for Internet Explorer's web browser control (AxSHDocVw.AxWebBrowser). It renders
' nothing: a page's text is shown in a read-only text box. Addresses load as the real control
' loads them, with its events in its order, and only the members the program uses are here.
Imports System.Collections.Concurrent
Imports System.ComponentModel
Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Threading

Namespace AxSHDocVw
    Public Class AxWebBrowser
        Inherits Control
        Implements ISupportInitialize

        Public Event BeforeNavigate2(ByVal sender As Object, ByVal e As DWebBrowserEvents2_BeforeNavigate2Event)
        Public Event NavigateComplete2(ByVal sender As Object, ByVal e As DWebBrowserEvents2_NavigateComplete2Event)
        Public Event NavigateError(ByVal sender As Object, ByVal e As DWebBrowserEvents2_NavigateErrorEvent)
        Public Event DocumentComplete(ByVal sender As Object, ByVal e As DWebBrowserEvents2_DocumentCompleteEvent)
        Public Event DownloadComplete As EventHandler
        Public Event ProgressChange(ByVal sender As Object, ByVal e As DWebBrowserEvents2_ProgressChangeEvent)
        Public Event StatusTextChange(ByVal sender As Object, ByVal e As DWebBrowserEvents2_StatusTextChangeEvent)
        Public Event SetSecureLockIcon(ByVal sender As Object, ByVal e As DWebBrowserEvents2_SetSecureLockIconEvent)
        Public Event CommandStateChange(ByVal sender As Object, ByVal e As DWebBrowserEvents2_CommandStateChangeEvent)
        Public Event NewWindow2(ByVal sender As Object, ByVal e As DWebBrowserEvents2_NewWindow2Event)
        Public Event WindowClosing(ByVal sender As Object, ByVal e As DWebBrowserEvents2_WindowClosingEvent)
        Public Event OnQuit As EventHandler

        ''' <summary>
        ''' The code Internet Explorer reports when no answer came (INET_E_RESOURCE_NOT_FOUND).
        ''' </summary>
        Private Const GeenAntwoord As Integer = -2146697211

        Private ReadOnly tekst As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill}
        ' Work for the control's own thread, done from its message loop as the real control does.
        Private ReadOnly wachtrij As New ConcurrentQueue(Of Action)
        Private WithEvents klok As New System.Windows.Forms.Timer With {.Interval = 10, .Enabled = True}
        Private ReadOnly geschiedenis As New List(Of String)
        Private positie As Integer = -1
        ' Raised for every navigation, so a page that Stop or a newer navigation overtook is dropped.
        Private volgnummer As Integer
        Private _busy As Boolean
        Private _document As New Document

        Public Sub New()
            Controls.Add(tekst)
        End Sub

        ''' <summary>
        ''' Mono's text box takes its first height back when its window is made, after the dock laid
        ''' it out, so it is laid out again once the windows are made.
        ''' </summary>
        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            PerformLayout()
        End Sub

        ''' <summary>
        ''' Both are only stored and never read here; in the real control OcxState carries the
        ''' control's persisted state and RegisterAsBrowser registers it as a top-level browser
        ''' window.
        ''' </summary>
        Public Property OcxState As AxHost.State
        Public Property RegisterAsBrowser As Boolean

        Public ReadOnly Property Application As Object
            Get
                Return Me
            End Get
        End Property

        ''' <summary>
        ''' A plain object with four properties, where the real control returns the MSHTML document
        ''' and its whole object model; late-bound code that reads any other member fails here.
        ''' </summary>
        Public ReadOnly Property Document As Object
            Get
                Return _document
            End Get
        End Property

        Public ReadOnly Property LocationURL As String
            Get
                Return _document.location.href
            End Get
        End Property

        Public ReadOnly Property LocationName As String
            Get
                Return If(_document.title <> "", _document.title, _document.location.href)
            End Get
        End Property

        Public ReadOnly Property Busy As Boolean
            Get
                Return _busy
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>
        ''' Returns at once; the page loads afterwards on the control's own thread.
        ''' </summary>
        Public Sub Navigate2(ByVal URL As Object)
            Dim adres As String = CStr(URL)
            wachtrij.Enqueue(Sub() Navigeer(adres, True))
        End Sub

        ''' <summary>
        ''' With no earlier page GoBack, and with no later page GoForward, does nothing here, while
        ''' the real control throws a COM exception.
        ''' </summary>
        Public Sub GoBack()
            If positie > 0 Then Naar(positie - 1)
        End Sub

        Public Sub GoForward()
            If positie < geschiedenis.Count - 1 Then Naar(positie + 1)
        End Sub

        Public Sub Refresh2()
            If positie >= 0 Then wachtrij.Enqueue(Sub() Laden(geschiedenis(positie), False))
        End Sub

        Public Sub [Stop]()
            wachtrij.Enqueue(Sub()
                                 volgnummer += 1
                                 _busy = False
                             End Sub)
        End Sub

        ''' <summary>
        ''' Every command is reported as supported, and only select-all (once a page has loaded) and
        ''' copy (with text selected) can be enabled, while the real control reports each command's
        ''' own state.
        ''' </summary>
        Public Function QueryStatusWB(ByVal cmdID As SHDocVw.OLECMDID) As SHDocVw.OLECMDF
            Dim aan As Boolean
            Select Case cmdID
                Case SHDocVw.OLECMDID.OLECMDID_SELECTALL
                    aan = positie >= 0
                Case SHDocVw.OLECMDID.OLECMDID_COPY
                    aan = tekst.SelectionLength > 0
            End Select
            Return SHDocVw.OLECMDF.OLECMDF_SUPPORTED Or If(aan, SHDocVw.OLECMDF.OLECMDF_ENABLED, 0)
        End Function

        ''' <summary>
        ''' Commands other than select-all and copy do nothing, and cmdexecopt, pvaIn and pvaOut are
        ''' ignored, unlike the real control, which carries out commands such as print or save as.
        ''' </summary>
        Public Sub ExecWB(ByVal cmdID As SHDocVw.OLECMDID, ByVal cmdexecopt As SHDocVw.OLECMDEXECOPT, ByRef pvaIn As Object, ByRef pvaOut As Object)
            Select Case cmdID
                Case SHDocVw.OLECMDID.OLECMDID_SELECTALL
                    tekst.SelectAll()
                Case SHDocVw.OLECMDID.OLECMDID_COPY
                    tekst.Copy()
            End Select
        End Sub

        Private Sub klok_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles klok.Tick
            Dim actie As Action = Nothing
            While wachtrij.TryDequeue(actie)
                actie()
            End While
        End Sub

        Private Sub Naar(ByVal index As Integer)
            wachtrij.Enqueue(Sub()
                                 positie = index
                                 Navigeer(geschiedenis(index), False)
                             End Sub)
        End Sub

        ''' <summary>
        ''' An exception from a handler does not come out of the control.
        ''' </summary>
        Private Shared Sub Veilig(ByVal actie As Action)
            Try
                actie()
            Catch
            End Try
        End Sub

        Private Sub Navigeer(ByVal adres As String, ByVal nieuw As Boolean)
            Dim voor As New DWebBrowserEvents2_BeforeNavigate2Event(adres)
            Veilig(Sub() RaiseEvent BeforeNavigate2(Me, voor))
            If voor.cancel Then Return
            Laden(adres, nieuw)
        End Sub

        Private Sub Laden(ByVal adres As String, ByVal nieuw As Boolean)
            If Not (adres.StartsWith("about:") OrElse adres.Contains("://") OrElse adres.StartsWith("/") OrElse adres.Contains("\") OrElse adres.IndexOf(":") = 1) Then
                adres = "http://" & adres
            End If
            volgnummer += 1
            Dim nummer As Integer = volgnummer
            _busy = True
            Veilig(Sub() RaiseEvent ProgressChange(Me, New DWebBrowserEvents2_ProgressChangeEvent(0, 100)))
            Veilig(Sub() RaiseEvent StatusTextChange(Me, New DWebBrowserEvents2_StatusTextChangeEvent(adres)))
            Dim lader As New Thread(Sub()
                                          Dim html As String = Nothing
                                          Dim code As Integer
                                          Try
                                              html = Ophalen(adres)
                                          Catch ex As WebException When TypeOf ex.Response Is HttpWebResponse
                                              code = CInt(CType(ex.Response, HttpWebResponse).StatusCode)
                                              ex.Response.Close()
                                          Catch ex As Exception
                                              code = GeenAntwoord
                                          End Try
                                          wachtrij.Enqueue(Sub() Geladen(nummer, adres, html, code, nieuw))
                                      End Sub)
            lader.IsBackground = True
            lader.Start()
        End Sub

        Private Shared Function Ophalen(ByVal adres As String) As String
            If adres.StartsWith("about:") Then Return ""
            If adres.StartsWith("http://", StringComparison.OrdinalIgnoreCase) OrElse adres.StartsWith("https://", StringComparison.OrdinalIgnoreCase) Then
                Dim verzoek As WebRequest = WebRequest.Create(adres)
                Using antwoord As WebResponse = verzoek.GetResponse(), lezer As New StreamReader(antwoord.GetResponseStream())
                    Return lezer.ReadToEnd()
                End Using
            End If
            Dim pad As String = adres
            If pad.StartsWith("file:") Then pad = New Uri(pad).LocalPath
            If pad.Contains("?") Then pad = pad.Substring(0, pad.IndexOf("?"))
            Return File.ReadAllText(pad.Replace("\"c, Path.DirectorySeparatorChar))
        End Function

        Private Sub Geladen(ByVal nummer As Integer, ByVal adres As String, ByVal html As String, ByVal code As Integer, ByVal nieuw As Boolean)
            If nummer <> volgnummer Then Return
            _busy = False
            If html Is Nothing Then
                Veilig(Sub() RaiseEvent NavigateError(Me, New DWebBrowserEvents2_NavigateErrorEvent(Me, code)))
                Return
            End If
            If nieuw Then
                If positie < geschiedenis.Count - 1 Then geschiedenis.RemoveRange(positie + 1, geschiedenis.Count - positie - 1)
                geschiedenis.Add(adres)
                positie = geschiedenis.Count - 1
            End If
            Dim doc As New Document
            doc.title = WebUtility.HtmlDecode(Regex.Match(html, "<title>([\s\S]*?)</title>", RegexOptions.IgnoreCase).Groups(1).Value.Trim())
            doc.location.href = adres
            doc.documentElement.innerHTML = html
            If adres.Contains("://") AndAlso Not adres.StartsWith("file:") Then doc.domain = New Uri(adres).Host
            _document = doc
            Dim zichtbaar As String = Regex.Replace(html, "<(script|style|title)[\s\S]*?</\1>", "", RegexOptions.IgnoreCase)
            zichtbaar = Regex.Replace(zichtbaar, "<(br|p|div|h\d|li|tr)\b", vbLf & "$0", RegexOptions.IgnoreCase)
            tekst.Text = WebUtility.HtmlDecode(Regex.Replace(zichtbaar, "<[^>]*>", "")).Trim().Replace(vbCr, "").Replace(vbLf, vbCrLf)
            Dim beveiligd As Boolean = adres.StartsWith("https://", StringComparison.OrdinalIgnoreCase)
            Veilig(Sub() RaiseEvent NavigateComplete2(Me, New DWebBrowserEvents2_NavigateComplete2Event))
            Veilig(Sub() RaiseEvent SetSecureLockIcon(Me, New DWebBrowserEvents2_SetSecureLockIconEvent(If(beveiligd, 6, 0))))
            Veilig(Sub() RaiseEvent CommandStateChange(Me, New DWebBrowserEvents2_CommandStateChangeEvent(1, positie < geschiedenis.Count - 1)))
            Veilig(Sub() RaiseEvent CommandStateChange(Me, New DWebBrowserEvents2_CommandStateChangeEvent(2, positie > 0)))
            Veilig(Sub() RaiseEvent ProgressChange(Me, New DWebBrowserEvents2_ProgressChangeEvent(100, 100)))
            Veilig(Sub() RaiseEvent StatusTextChange(Me, New DWebBrowserEvents2_StatusTextChangeEvent("")))
            Veilig(Sub() RaiseEvent DownloadComplete(Me, EventArgs.Empty))
            Veilig(Sub() RaiseEvent DocumentComplete(Me, New DWebBrowserEvents2_DocumentCompleteEvent))
            ' No script runs: any window.open with a quoted address in the page source, even in a
            ' comment, raises NewWindow2 once after the load, where the real control raises it
            ' only when a new window is actually requested, such as by running script.
            Dim venster As Match = Regex.Match(html, "window\.open\(\s*[""']([^""']+)[""']")
            If venster.Success Then
                Dim nieuwVenster As New DWebBrowserEvents2_NewWindow2Event
                Veilig(Sub() RaiseEvent NewWindow2(Me, nieuwVenster))
                If Not nieuwVenster.cancel AndAlso TypeOf nieuwVenster.ppDisp Is AxWebBrowser Then
                    CType(nieuwVenster.ppDisp, AxWebBrowser).Navigate2(New Uri(New Uri(adres), venster.Groups(1).Value).ToString())
                End If
            End If
            ' Likewise a window.close() anywhere in the source raises WindowClosing after each
            ' load, without any script running.
            If Regex.IsMatch(html, "window\.close\(\s*\)") Then
                Veilig(Sub() RaiseEvent WindowClosing(Me, New DWebBrowserEvents2_WindowClosingEvent))
            End If
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then klok.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class
End Namespace
