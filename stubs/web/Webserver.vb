' Stand-in for every web host the code names. A proxy on 127.0.0.1 (http_proxy points at it):
' "GET http://host/path" is answered from sites/HOST/PATH (a folder's index.html, or the file named
' by its query), "CONNECT host:443" is answered over TLS with the certificate sites/stand-in.pfx.
' Dynamic answers: the phishing report (?rap=DOMAIN, added to meldingen.txt), the web links
' (links.php, ?gob sorts by visits) and the search engines' results pages. Anything else is 404.
' Usage: Webserver.exe [port] [sites folder]
Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Threading

Module Webserver
    Private sites As String
    Private certificaat As X509Certificate2
    Private ReadOnly zoekmachines As String() = {"www.google.com", "search.msn.com", "www.altavista.com", "search.yahoo.com", "www.download.com", "images.google.com", "www.tweakers.net"}

    Sub Main(ByVal args As String())
        Dim poort As Integer = If(args.Length > 0, CInt(args(0)), 18080)
        sites = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../sites"))
        certificaat = New X509Certificate2(Path.Combine(sites, "stand-in.pfx"), "")
        Dim luisteraar As New TcpListener(IPAddress.Loopback, poort)
        luisteraar.Start()
        Console.WriteLine("Web stand-in on 127.0.0.1:" & poort & ", serving " & Path.GetFullPath(sites))
        Do
            Dim klant As TcpClient = luisteraar.AcceptTcpClient()
            ThreadPool.QueueUserWorkItem(Sub() Behandel(klant))
        Loop
    End Sub

    Private Function LeesRegel(ByVal s As Stream) As String
        Dim regel As New StringBuilder
        Do
            Dim b As Integer = s.ReadByte()
            If b < 0 OrElse b = 10 Then Exit Do
            If b <> 13 Then regel.Append(ChrW(b))
        Loop
        Return regel.ToString()
    End Function

    ''' <summary>
    ''' Reads a request line and its headers; returns the line and the Host header.
    ''' </summary>
    Private Function LeesVerzoek(ByVal s As Stream, ByRef host As String) As String
        Dim verzoek As String = LeesRegel(s)
        Do
            Dim kop As String = LeesRegel(s)
            If kop = "" Then Exit Do
            If kop.StartsWith("Host:", StringComparison.OrdinalIgnoreCase) Then host = kop.Substring(5).Trim()
        Loop
        Return verzoek
    End Function

    Private Sub Behandel(ByVal klant As TcpClient)
        Try
            Using klant
                Dim s As Stream = klant.GetStream()
                Dim host As String = ""
                ' The method is only checked for CONNECT; any other request is answered as a GET,
                ' its body is not read, and each connection carries a single request before it is
                ' closed, where an HTTP/1.1 host may keep it open for more.
                Dim delen As String() = LeesVerzoek(s, host).Split(" "c)
                Dim adres As String = delen(1)
                If delen(0) = "CONNECT" Then
                    Dim ok As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 200 Connection established" & vbCrLf & vbCrLf)
                    s.Write(ok, 0, ok.Length)
                    Dim tls As New SslStream(s)
                    tls.AuthenticateAsServer(certificaat)
                    s = tls
                    delen = LeesVerzoek(s, host).Split(" "c)
                    adres = "https://" & host & delen(1)
                ElseIf adres.StartsWith("/") Then
                    adres = "http://" & host & adres
                End If
                Dim status As String = "200 OK"
                Dim inhoud As Byte() = Antwoord(New Uri(adres), status)
                ' Content-Type is chosen from the address alone, image/x-icon for .ico and HTML
                ' otherwise, whatever the file holds, and the 404 page also goes out as HTML.
                Dim kop As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 " & status & vbCrLf & "Content-Type: " & If(adres.EndsWith(".ico"), "image/x-icon", "text/html; charset=utf-8") & vbCrLf &
                                                           "Content-Length: " & inhoud.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                s.Write(kop, 0, kop.Length)
                s.Write(inhoud, 0, inhoud.Length)
                s.Flush()
            End Using
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub

    Private Function Parameter(ByVal query As String, ByVal naam As String) As String
        For Each paar As String In query.TrimStart("?"c).Split("&"c)
            Dim delen As String() = paar.Split({"="c}, 2)
            If delen(0) = naam Then Return If(delen.Length > 1, WebUtility.UrlDecode(delen(1)), "")
        Next
        Return Nothing
    End Function

    Private Function Pagina(ByVal titel As String, ByVal tekst As String) As Byte()
        Return Encoding.UTF8.GetBytes("<html><head><title>" & WebUtility.HtmlEncode(titel) & "</title></head><body><p>" & WebUtility.HtmlEncode(tekst) & "</p></body></html>")
    End Function

    Private Function Antwoord(ByVal adres As Uri, ByRef status As String) As Byte()
        Dim map As String = Path.Combine(sites, adres.Host)
        Dim query As String = adres.Query
        Console.WriteLine(adres.ToString())
        If adres.Host = "phi.updates.example" AndAlso Parameter(query, "rap") IsNot Nothing Then
            SyncLock sites
                File.AppendAllText(Path.Combine(map, "meldingen.txt"), Parameter(query, "rap") & vbLf)
            End SyncLock
            Return Pagina("Gemeld", "Gemeld: " & Parameter(query, "rap") & " (" & Parameter(query, "ln") & ")")
        End If
        If adres.Host = "weblinks.example" AndAlso adres.AbsolutePath = "/links.php" Then
            ' links.txt holds "name;url;visits" lines.
            Dim links = File.ReadAllLines(Path.Combine(map, "links.txt")).Select(Function(r) r.Split(";"c))
            If Parameter(query, "gob") IsNot Nothing Then links = links.OrderByDescending(Function(l) CInt(l(2)))
            Return Encoding.UTF8.GetBytes(String.Join(vbCrLf, links.Select(Function(l) l(0) & ";" & l(1))) & vbCrLf)
        End If
        If zoekmachines.Contains(adres.Host) Then
            Dim termen As String = If(Parameter(query, "q"), If(Parameter(query, "p"), If(Parameter(query, "qt"), Parameter(query, "Query"))))
            Return Pagina("Results for " & termen, adres.Host & " results for: " & termen)
        End If
        Dim bestand As String = Path.Combine(map, Uri.UnescapeDataString(adres.AbsolutePath).TrimStart("/"c))
        If Directory.Exists(bestand) Then
            Dim naam As String = query.TrimStart("?"c).Split("&"c, "="c)(0)
            bestand = Path.Combine(bestand, If(naam <> "" AndAlso File.Exists(Path.Combine(bestand, naam)), naam, "index.html"))
        End If
        If File.Exists(bestand) Then Return File.ReadAllBytes(bestand)
        status = "404 Not Found"
        Return Pagina("404 Not Found", "Not found: " & adres.ToString())
    End Function
End Module
