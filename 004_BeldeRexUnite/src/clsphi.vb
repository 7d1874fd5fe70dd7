''' <summary>
''' Keeps a blocklist of domains, read line by line from a file that is downloaded from the mirror,
''' and answers whether a URL's domain is on it. The constructor deletes the local copy, so inlezen
''' finds no file and starts UpdatePHI on a thread. Until that download finishes the list is empty
''' and every address passes. UpdatePHI downloads the file and rereads it. It raises UpdateVoltooid
''' only for downloads started through Update, because the start flag is set for the download that
''' inlezen starts itself.
''' </summary>
Public Class clsphi

#Region "Declaraties, Eventhandlers, Events"
#Region "Constanten"
#End Region

#Region "Member variabelen"
    ''' <summary>
    ''' Gaps for empty lines stay Nothing, and before any read the array holds one Nothing element.
    ''' </summary>
    Private blcklist() As String
    ''' <summary>
    ''' De server waar de bestanden op staan
    ''' </summary>
    Private mirror As String = "http://phi.updates.example/"
    Private listurl As String = mirror & "?list"
    Private thrd As threading.Thread
    ''' <summary>
    ''' Fields are set up in declaration order, so mirror already has its value here.
    ''' </summary>
    Friend meldurl As String = mirror & "?rap="
    Private start As Boolean = False   'wanneer inlezen is uitgevoerd wanneer bestand niet bestaat
#End Region

#Region "Eventhandlers"
    Public Delegate Sub UpdateVoltooidEventHandler()
#End Region

#Region "Events"
    Public Event UpdateVoltooid As UpdateVoltooidEventHandler
#End Region
#End Region

#Region "Constructors"
    'Constructor
    Public Sub New()
        ' This makes every new instance download a fresh list instead of using an old one.
        If IO.File.Exists(bestand(onderdeel.phising)) Then IO.File.Delete(bestand(onderdeel.phising))
        inlezen()
    End Sub
#End Region

#Region "Member functies en Subs"
    ''' <summary>
    ''' Leest het PHI-bestand in
    ''' </summary>
    Public Sub inlezen()
        Dim h As Integer = FreeFile()
        ' Starting with one slot means CheckURL can search the array even when no file has been
        ' read yet.
        ReDim blcklist(0)
        ' start = True marks the download that follows as the start-up one, so it raises no
        ' UpdateVoltooid.
        If Not IO.File.Exists(bestand(onderdeel.phising)) Then start = True : thrd = New Threading.Thread(AddressOf UpdatePHI) : thrd.Start() : Exit Sub
        Dim i As Integer
        FileOpen(h, bestand(onderdeel.phising), OpenMode.Input)
        Dim l As String
        While Not EOF(h)
            ' The array grows by one for each line. Lines a, empty, b give {a, Nothing, b}.
            ReDim Preserve blcklist(i)
            l = LineInput(h)
            If l <> "" Then blcklist(i) = l
            i += 1
        End While
        FileClose(h)
    End Sub

    Public Sub Update()
        thrd = New Threading.Thread(AddressOf UpdatePHI)
        thrd.Start()
    End Sub
#End Region

#Region "Geïmplementeerde functies en Subs"
#Region "Private functies"
    ''' <summary>
    ''' Downloadt het PHI-bestand
    ''' </summary>
    Private Sub UpdatePHI()
        Dim wc As New Net.WebClient
        Try
            ' The old file is removed before the download, so a failed download leaves no list
            ' file behind.
            If IO.File.Exists(bestand(onderdeel.phising)) Then IO.File.Delete(bestand(onderdeel.phising))
            wc.DownloadFile(listurl, bestand(onderdeel.phising))
        Catch
            ' Without the list no address is flagged until an update succeeds; nothing is thrown
            ' on this thread.
            start = False
            Exit Sub
        End Try
        ' The file now exists, so inlezen reads it and does not start another thread.
        inlezen()
        If Not start Then
            RaiseEvent UpdateVoltooid()
        Else
            start = False
        End If
    End Sub
#End Region

#Region "Public functies"
    Public Function CheckURL(ByVal url As String) As Boolean
        Dim u As String = ConvertToDomain(url)
        ' The match must cover the whole domain string exactly, case included. A listed domain
        ' returns False and anything else returns True.
        If Array.IndexOf(blcklist, u) > -1 Then Return False
        Return True
    End Function
#End Region
#End Region

End Class
