''' <summary>
''' Turns search terms into result-page addresses for a fixed set of search sites, and reads terms
''' back out of such addresses or out of typed input such as "yahoo:cats". Each constructor calls
''' LaadVar, which fills the address prefixes and the current site, so those fields are set before
''' zoeken runs. zoeken encodes the terms with ZoekOpdracht and appends them to the chosen prefix.
''' ZoekTermen finds the query parameter in an address, and ZoekInString decodes it with
''' SpecialChar, which reverses that encoding. zoeken and zoekkey both update the value read through
''' the site property, so it reflects the last such call.
''' </summary>
Public Class clsZoekEngine

    Public Enum zoeksite
        Google
        MSN
        AltaVista
        Yahoo
        Google_Images
        Download_com
        Tweakers
    End Enum
    ''' <summary>
    ''' Address prefixes; zoeken appends the encoded terms directly after the trailing "=" of each.
    ''' </summary>
    Private google, msn, altavista, yahoo, dld_com, g_img, tweakers As String
    Private zs As zoeksite
    Public ReadOnly Property site() As zoeksite
        Get
            Return zs
        End Get
    End Property
    ''' <summary>
    ''' Every constructor goes through here, so the prefixes are never empty when zoeken reads them.
    ''' </summary>
    Private Sub LaadVar(ByVal Site As zoeksite)
        google = "http://www.google.com/search?q="
        msn = "http://search.msn.com/results.aspx?q="
        altavista = "http://www.altavista.com/web/results?q="
        yahoo = "http://search.yahoo.com/search?p="
        dld_com = "http://www.download.com/3120-20-0.html?qt="
        g_img = "http://images.google.com/images?q="
        tweakers = "http://www.tweakers.net/meuktracker?Query="
        zs = Site
    End Sub
    Private Sub Vervang(ByRef Huidig As String, ByVal Vervang As String, ByVal Door As String)
        Huidig = Replace(Huidig, Vervang, Door)
    End Sub
    ''' <summary>
    ''' Order matters: "+" becomes a space before "%2B" becomes "+". So "a%2Bb+c" decodes to "a+b
    ''' c", and a literal plus is not turned into a space.
    ''' </summary>
    Private Function SpecialChar(ByVal URLW As String) As String
        Dim nw As String
        nw = URLW
        Vervang(nw, "%C3%A9", "é")
        Vervang(nw, "%C3%A0", "à")
        Vervang(nw, "%20", " ")
        Vervang(nw, "+", " ")
        Vervang(nw, "%2B", "+")
        Vervang(nw, "%22", """")
        Vervang(nw, "%5C", "\")
        Vervang(nw, "%2F", "/")
        Vervang(nw, "%3A", ":")
        Return nw
    End Function
    ''' <summary>
    ''' Literal "+" is escaped before spaces become "+", so "a+b c" encodes to "a%2Bb+c" and
    ''' SpecialChar can tell the two apart. The accented letters become their UTF-8 percent forms.
    ''' </summary>
    Private Function ZoekOpdracht(ByVal termen As String) As String
        Dim nw As String
        nw = termen
        Vervang(nw, "é", "%C3%A9")
        Vervang(nw, "à", "%C3%A0")
        Vervang(nw, "+", "%2B")
        Vervang(nw, " ", "+")
        Vervang(nw, """", "%22")
        Vervang(nw, "\", "%5C")
        Vervang(nw, "/", "%2F")
        Vervang(nw, ":", "%3A")
        Return nw
    End Function
    Private Function ZoekInString(ByVal url As String, ByVal zoek As String) As String
        Dim positie As Integer
        Dim tekst As String
        positie = InStr(url, zoek)
        ' InStr is 1-based, so this keeps everything after zoek. For "x?q=abc&y" with "q=",
        ' positie is 3 and the length kept is 9-3-2+1=5, giving "abc&y".
        tekst = SpecialChar(Microsoft.VisualBasic.Right(url, url.Length - positie - zoek.Length + 1))
        ' Cuts at the first "&" so later parameters are dropped, turning "abc&y" into "abc". An
        ' "&" in the first position leaves the text uncut.
        If InStr(tekst, "&") - 1 > 0 Then
            tekst = Microsoft.VisualBasic.Left(tekst, InStr(tekst, "&") - 1)
        End If
        Return tekst
    End Function

    Public Sub New()
        LaadVar(zoeksite.Google)
    End Sub
    Public Sub New(ByVal site As zoeksite)
        LaadVar(site)
    End Sub
    Public Sub New(ByVal site As String)
        ' The string must be numeric, in enum order from Google=0, so "3" selects Yahoo.
        ' Non-numeric text makes CInt throw.
        LaadVar(CType(CInt(site), zoeksite))
    End Sub
    ''' <summary>
    ''' Also records machine as the current site. Google addresses get an extra sourceid parameter
    ''' after the terms. A value outside the listed cases leaves uri as Nothing.
    ''' </summary>
    Public Function zoeken(ByVal naar As String, ByVal machine As zoeksite) As String
        Dim tevinden As String
        Dim uri As String
        tevinden = ZoekOpdracht(naar)
        Select Case machine
            Case zoeksite.MSN
                uri = msn & tevinden
                zs = zoeksite.MSN
            Case zoeksite.Google
                uri = google & tevinden & "&sourceid=IxriTra"
                zs = zoeksite.Google
            Case zoeksite.AltaVista
                uri = altavista & tevinden
                zs = zoeksite.AltaVista
            Case zoeksite.Download_com
                uri = dld_com & tevinden
                zs = zoeksite.Download_com
            Case zoeksite.Google_Images
                uri = g_img & tevinden
                zs = zoeksite.Google_Images
            Case zoeksite.Tweakers
                uri = tweakers & tevinden
                zs = zoeksite.Tweakers
            Case zoeksite.Yahoo
                uri = yahoo & tevinden
                zs = zoeksite.Yahoo
        End Select
        Return uri
    End Function
    Public Function zoekkey(ByVal URL As String) As String

        Dim zoek_google As String = "google:"
        Dim zoek_msn As String = "msn:"
        Dim zoek_yahoo As String = "yahoo:"
        Dim zoek_altavista As String = "altavista:"
        Dim zoek_download_com As String = "download.com:"
        Dim zoek_g_img As String = "google image:"
        Dim zoek_tweakers As String = "tweakers:"
        Dim tmpURL As String
        Dim tekst As String
        Dim zoeksite As zoeksite

        ' Matching uses a lower-case copy, so "Yahoo:" and "yahoo:" both match. The terms are cut
        ' from the original URL and keep their case, so "Yahoo:Cats" returns "Cats".
        tmpURL = LCase(URL)

        If Left(tmpURL, zoek_google.Length) = zoek_google Then
            zoeksite = zoeksite.Google
            tekst = Microsoft.VisualBasic.Right(URL, URL.Length - zoek_google.Length)
        End If
        If Left(tmpURL, zoek_msn.Length) = zoek_msn Then
            zoeksite = zoeksite.MSN
            tekst = Microsoft.VisualBasic.Right(URL, URL.Length - zoek_msn.Length)
        End If
        If Left(tmpURL, zoek_altavista.Length) = zoek_altavista Then
            zoeksite = zoeksite.AltaVista
            tekst = Microsoft.VisualBasic.Right(URL, URL.Length - zoek_altavista.Length)
        End If
        If Left(tmpURL, zoek_yahoo.Length) = zoek_yahoo Then
            zoeksite = zoeksite.Yahoo
            tekst = Microsoft.VisualBasic.Right(URL, URL.Length - zoek_yahoo.Length)
        End If
        If Left(tmpURL, zoek_download_com.Length) = zoek_download_com Then
            zoeksite = zoeksite.Download_com
            tekst = Microsoft.VisualBasic.Right(URL, URL.Length - zoek_download_com.Length)
        End If
        If Left(tmpURL, zoek_g_img.Length) = zoek_g_img Then
            zoeksite = zoeksite.Google_Images
            tekst = Microsoft.VisualBasic.Right(URL, URL.Length - zoek_g_img.Length)
        End If
        If Left(tmpURL, zoek_tweakers.Length) = zoek_tweakers Then
            zoeksite = zoeksite.Tweakers
            tekst = Microsoft.VisualBasic.Right(URL, URL.Length - zoek_tweakers.Length)
        End If

        ' In VB, Nothing compares equal to "". So when no prefix matched, or the prefix had
        ' nothing after it, the current site is left unchanged. The result is then Nothing or "".
        If tekst <> "" Then
            zs = zoeksite
        End If

        Return tekst
    End Function

    Public Function ZoekTermen(ByVal url As String) As String
        Dim zoekterm, nw As String
        nw = url

        zoekterm = LCase(nw)

        ' Returns Nothing unless one of these site names appears in the lower-cased address at a
        ' position above 0.
        If zoekterm.IndexOf("google") < 1 And zoekterm.IndexOf("msn") < 1 _
                And zoekterm.IndexOf("tweakers") < 1 And zoekterm.IndexOf("yahoo") < 1 _
                And zoekterm.IndexOf("altavista") < 1 Then
            Return Nothing
        Else
            ' The parameter names are tried in this order and InStr is case-sensitive, so "Query="
            ' is reached only when "q=", "p=" and "qt=" are all absent.
            If InStr(url, "q=") > 0 Then
                zoekterm = ZoekInString(url, "q=")
            ElseIf InStr(url, "p=") > 0 Then
                zoekterm = ZoekInString(url, "p=")
            ElseIf InStr(url, "qt=") > 0 Then
                zoekterm = ZoekInString(url, "qt=")
            ElseIf InStr(url, "Query=") <> 0 Then
                zoekterm = ZoekInString(url, "Query=")
            Else
                zoekterm = ""
            End If
            Return zoekterm
        End If
    End Function
End Class
''' <summary>
''' Finds the icon named in a page's HTML and downloads it as an Image.
''' </summary>
Public Class FavIcon
    Public Function zoekFAVIcon(ByVal tekst As String) As String
        Dim linkBegin, linkEind As Integer
        Dim link, nw2 As String
        ' Searching runs on a lower-cased copy, so the returned path is lower case as well.
        nw2 = LCase(tekst)
        linkBegin = InStr(nw2, "<link")
        ' Only the first "<link" tag is examined, and only when it starts after the first
        ' character. Otherwise the result is "".
        If linkBegin > 1 Then
            linkEind = InStr(linkBegin, nw2, ">")
            ' Cuts out the tag from "<link" through the first ">" after it. The Right call starts
            ' the text at linkBegin, and Left keeps linkEind-linkBegin+1 characters.
            link = Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Right(nw2, nw2.Length - linkBegin + 1), linkEind - linkBegin + 1)
            If InStr(link, "icon") > 0 Then
                Dim hrefBegin, icoEind As Integer
                hrefBegin = InStr(link, "href=") + 5
                ' Only an .ico address is used; any other icon counts as none.
                If InStr(hrefBegin, link, ".ico") = 0 Then Return ""
                icoEind = InStr(hrefBegin, link, ".ico") + 3
                ' hrefBegin points at the quote after "href=", which Right drops. For <link
                ' rel="icon" href="/a.ico">, hrefBegin is 23 and icoEind is 29, giving the six
                ' characters "/a.ico".
                Return Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Right(link, link.Length - hrefBegin), icoEind - hrefBegin)
            Else
                Return ""
            End If
        Else
            Return ""
        End If

    End Function
    ''' <summary>
    ''' Turns the path from zoekFAVIcon into a full address and downloads it.
    ''' </summary>
    Public Function dldImage(ByVal url As String, ByVal domein As String, ByVal locatie As String) As Image
        Dim nw As String
        nw = url
        ' A root-relative path is not used as given. It is replaced by /favicon.ico on domein.
        If Left(nw, 1) = "/" Then
            nw = "http://" & domein & "/favicon.ico"
        End If
        If Left(nw, 4) <> "http" Then
            nw = locatie & nw
        End If

        Return download(nw)
    End Function

    Private Function download(ByVal url As String) As Image
        Dim reader As System.IO.Stream
        Dim objRequest As System.Net.WebRequest
        Dim objResponse As System.Net.WebResponse

        objRequest = System.Net.WebRequest.Create(url)
        ' Timeout is in milliseconds, so GetResponse waits at most 15 seconds.
        objRequest.Timeout = 15000

        objResponse = objRequest.GetResponse()
        reader = New System.IO.MemoryStream
        objResponse.GetResponseStream().CopyTo(reader)
        reader.Position = 0
        ' Closing the response frees its connection. Image.FromStream needs its stream to stay
        ' open for as long as the image is used, so it reads from the copy in memory. Failed
        ' requests and non-image data throw here or in GetResponse.
        objResponse.Close()
        Return Image.FromStream(reader)
    End Function

End Class
''' <summary>
''' Names the running Windows release from Environment.OSVersion.
''' </summary>
Module winversie
    ''' <summary>
    ''' With alleenversie set, only "major.minor" is returned, for example "5.1". Otherwise the
    ''' platform and that version pick a name, and buildnummer adds the build after a space.
    ''' </summary>
    Public Function winver(Optional ByVal buildnummer As Boolean = False, _
    Optional ByVal alleenversie As Boolean = False) As String
        Dim versie, versiebeschrijving, buildnummertekst As String

        versie = CStr(System.Environment.OSVersion.Version.Major) + "." + _
                 CStr(System.Environment.OSVersion.Version.Minor)
        buildnummertekst = CStr(System.Environment.OSVersion.Version.Build)

        If alleenversie = True Then
            Return versie
        Else
            Select Case System.Environment.OSVersion.Platform
                Case PlatformID.Win32Windows
                    Select Case versie
                        Case "4.0"
                            versiebeschrijving = "Windows 95"
                        Case "4.1"
                            ' On version 4.1, build 2222 is the only thing that separates Windows
                            ' 98 SE from Windows 98.
                            If buildnummertekst = "2222" Then
                                versiebeschrijving = "Windows 98 SE"
                            Else
                                versiebeschrijving = "Windows 98"
                            End If
                        Case "4.9"
                            versiebeschrijving = "Windows ME"
                        Case Else
                            versiebeschrijving = "Windows 9x (" + versie + ")"
                    End Select
                Case PlatformID.Win32NT
                    ' NT versions other than 5.0, 5.1 and 5.2 leave versiebeschrijving as Nothing.
                    ' The result is then Nothing, or a space and the build number when buildnummer
                    ' is set.
                    Select Case versie
                        Case "5.0"
                            versiebeschrijving = "Windows 2000"
                        Case "5.1"
                            versiebeschrijving = "Windows XP"
                        Case "5.2"
                            versiebeschrijving = "Windows 2003"
                    End Select
            End Select

            If buildnummer = True Then
                Return versiebeschrijving + " " + buildnummertekst
            Else
                Return versiebeschrijving
            End If
        End If
    End Function
End Module
