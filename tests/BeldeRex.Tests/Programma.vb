Imports System.IO
Imports System.Threading
Imports BeldeRex.Unite
Imports Xunit

''' <summary>
''' Builds the program's main window as OpstartEngine.main does, and answers its dialogs.
''' </summary>
Module Programma
    ''' <summary>
    ''' As the program starts: with nieuw, as on a first start (no settings, no data files); with
    ''' laden, a Load handler that runs after the program's own.
    ''' </summary>
    Function OpenVenster(Optional ByVal url As String = "", Optional ByVal nieuw As Boolean = True, Optional ByVal updates As Boolean = False, Optional ByVal laden As EventHandler = Nothing) As FrmUnite
        If nieuw Then
            Try
                Systeem.reg.WisInstelling(BeldeRex.Register.regtypes.CurrentUser, "SOFTWARE\BeldeRex", "Unite.RENVOBEX")
            Catch
            End Try
            For Each bestand As String In {"ixritra.cfg", "plugins.renvobex", Path.GetFileName(Systeem.bestand(Systeem.onderdeel.favorieten)), Path.GetFileName(Systeem.bestand(Systeem.onderdeel.popups)), Path.GetFileName(Systeem.bestand(Systeem.onderdeel.geschiedenis))}
                File.Delete(Path.Combine(Systeem.AppPad(), bestand))
            Next
            Systeem.lite = False
            File.Delete(Systeem.bestand(Systeem.onderdeel.favorieten))
            File.Delete(Systeem.bestand(Systeem.onderdeel.popups))
            File.Delete(Systeem.bestand(Systeem.onderdeel.geschiedenis))
            ReDim Systeem.popup(0)
        End If
        Systeem.Laadregister()
        Systeem.gupd = updates
        Systeem.tbest = "talen\" & Systeem.taal & ".csv"
        Systeem.tl = New BeldeRex.Taal.CLSTaal(Systeem.tbest, Systeem.AppPad())
        Dim venster As New FrmUnite
        venster.ZetTaal()
        venster.zoekbalk()
        If url = "" Then venster.nieuweBrowser() Else venster.nieuweBrowser(url)
        If laden IsNot Nothing Then AddHandler venster.Load, laden
        venster.Show()
        Geladen(venster)
        Return venster
    End Function

    ''' <summary>
    ''' Runs the message loop until the condition holds, 20 seconds at most.
    ''' </summary>
    Sub Wacht(ByVal conditie As Func(Of Boolean))
        Dim einde As Date = Date.Now.AddSeconds(20)
        Do Until conditie() OrElse Date.Now > einde
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
        If Not conditie() Then
            For Each f As Form In Application.OpenForms
                Console.WriteLine("DEBUG form " & f.GetType().Name & " " & f.Text)
                If TypeOf f Is FrmUnite Then
                    For Each t As TabPage In CType(f, FrmUnite).tcBrowser.TabPages
                        Console.WriteLine("DEBUG tab " & t.Text & " " & CType(t.Controls(0), UCWB).axw.LocationURL & " busy " & CType(t.Controls(0), UCWB).axw.Busy)
                    Next
                End If
            Next
        End If
        Assert.True(conditie(), "Timed out")
    End Sub

    ''' <summary>
    ''' Runs actie without a network (the proxy at a closed port) until klaar holds.
    ''' </summary>
    Sub ZonderNetwerk(ByVal actie As Action, ByVal klaar As Func(Of Boolean))
        Dim proxy As Net.IWebProxy = Net.WebRequest.DefaultWebProxy
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:9")
        Try
            actie()
            Wacht(klaar)
        Finally
            Net.WebRequest.DefaultWebProxy = proxy
        End Try
    End Sub

    Function Browser(ByVal venster As FrmUnite, Optional ByVal index As Integer = -1) As UCWB
        Dim tab As TabPage = If(index < 0, venster.tcBrowser.SelectedTab, venster.tcBrowser.TabPages(index))
        Return CType(tab.Controls(0), UCWB)
    End Function

    ''' <summary>
    ''' Waits until every tab has loaded its page.
    ''' </summary>
    Sub Geladen(ByVal venster As FrmUnite)
        Wacht(Function() venster.tcBrowser.TabPages.Cast(Of TabPage).All(Function(t) CType(t.Controls(0), UCWB).axw.LocationURL <> "" AndAlso Not CType(t.Controls(0), UCWB).axw.Busy))
        For i As Integer = 1 To 10
            Application.DoEvents()
            Thread.Sleep(10)
        Next
    End Sub

    ''' <summary>
    ''' Navigates the current tab as the address bar's Go button does, and waits for the page.
    ''' </summary>
    Sub Ga(ByVal venster As FrmUnite, ByVal adres As String)
        Dim voor As String = Browser(venster).axw.LocationURL
        venster.cmbURL.Text = adres
        venster.knpGa.PerformClick()
        Wacht(Function() Browser(venster).axw.LocationURL <> voor AndAlso Not Browser(venster).axw.Busy)
        Geladen(venster)
    End Sub

    ''' <summary>
    ''' Types a browser command into the address bar and sends it with Go.
    ''' </summary>
    Sub Commando(ByVal venster As FrmUnite, ByVal commando As String)
        venster.cmbURL.Text = commando
        venster.knpGa.PerformClick()
        Dim einde As Date = Date.Now.AddMilliseconds(300)
        Do Until Date.Now > einde
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' Once a form whose type is named naam opens (MessageBoxForm for a message box), actie gets
    ''' it; gives back the form answered.
    ''' </summary>
    Function Beantwoord(ByVal naam As String, ByVal actie As Action(Of Form)) As Func(Of Form)
        Dim dialoog As Form = Nothing
        Dim klok As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler klok.Tick, Sub()
                                  For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                      If f.GetType().Name = naam AndAlso f.Visible Then
                                          klok.Stop()
                                          ' As a user sees it first: painted.
                                          f.Refresh()
                                          dialoog = f
                                          actie(f)
                                          Exit For
                                      End If
                                  Next
                              End Sub
        klok.Start()
        Return Function() dialoog
    End Function

    ''' <summary>
    ''' Answers the next message box with the button whose text is knop, and gives back its text.
    ''' </summary>
    Function Bericht(ByVal knop As String) As Func(Of String)
        Dim tekst As String = Nothing
        Beantwoord("MessageBoxForm", Sub(f)
                                         ' Mono's message box draws its text itself and keeps it in a field.
                                         ' One shown from another thread than the window's counts as not shown.
                                         If Not f.InvokeRequired Then tekst = String.Join(" ", f.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Where(Function(v) v.FieldType Is GetType(String)).Select(Function(v) CStr(v.GetValue(f))))
                                         Klik(f, knop)
                                     End Sub)
        Return Function() tekst
    End Function

    Function Alle(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(k) {k}.Concat(Alle(k)))
    End Function

    ''' <summary>
    ''' Clicks the button with this text, once the form (maybe on another thread) has it.
    ''' </summary>
    Sub Klik(ByVal f As Form, ByVal tekst As String)
        Dim einde As Date = Date.Now.AddSeconds(5)
        Do Until Alle(f).OfType(Of System.Windows.Forms.Button).Any(Function(b) b.Text.Replace("&", "") = tekst) OrElse Date.Now > einde
            Thread.Sleep(50)
        Loop
        Alle(f).OfType(Of System.Windows.Forms.Button).First(Function(b) b.Text.Replace("&", "") = tekst).PerformClick()
    End Sub
End Module
