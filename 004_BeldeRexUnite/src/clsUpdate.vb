''' <summary>
''' Checks in the background whether a newer release exists and reports the result through two
''' events. ControleerNu stores the start-up flag and starts a thread that runs Controleer.
''' Controleer downloads a small file into the folder given to the constructor, reads its first line
''' as the latest version, and compares that with the current version. All events are raised on that
''' worker thread, not on the caller's thread, so handlers that touch forms must switch threads
''' themselves.
''' </summary>
Public Class clsUpdate

#Region "Declaraties, Eventhandlers, Events"


#Region "Constanten"
    Private Const _server As String = "http://updates.example/"
    Private Const _controleUrl As String = _server & "downloads/controle.php?app=unite"
    Private Const _downloadUrl As String = _server & "unite"
#End Region

#Region "Member variabelen"
    Private _pad As String
    Private trd As Threading.Thread
    Private _huidigeVersie As String
    Private _opstart As Boolean  'wanneer ControleerNu voor de eerste keer wordt uitgevoerd
#End Region

#Region "Eventhandlers"
    Public Delegate Sub NieuweVersieEventHandler(ByVal sender As Object, ByVal e As NieuweVersieEventArgs)
    Public Delegate Sub GeenNieuweVersieEventHandler(ByVal sender As Object, ByVal e As EventArgs)
#End Region

#Region "Events"
    Public Event NieuweVersie As NieuweVersieEventHandler
    Public Event GeenNieuweVersie As GeenNieuweVersieEventHandler
#End Region

#Region "NieuweVersieEventArgs"
    Public Class NieuweVersieEventArgs
        Inherits EventArgs
        Private _v As String
        ''' <summary>
        ''' Declared without a type, so it returns Object; the value is the version string given to
        ''' New.
        ''' </summary>
        Public ReadOnly Property Versie()
            Get
                Return _v
            End Get
        End Property
        Public Sub New(ByVal Versie As String)
            _v = Versie
        End Sub
    End Class
#End Region
#End Region

#Region "Constructors"
    'Constructor
    Public Sub New(ByVal AppPad As String, ByVal Huidig As String)
        _pad = AppPad
        _huidigeVersie = Huidig
    End Sub
#End Region


    Public Sub ControleerNu(Optional ByVal opstart As Boolean = False)
        ' Controleer reads this field at the end of its run, on the other thread.
        _opstart = opstart
        trd = New Threading.Thread(AddressOf Controleer)
        ' This call returns at once; the result arrives only through NieuweVersie or
        ' GeenNieuweVersie.
        trd.Start()
    End Sub

#Region "Member functies en Subs"
    Public ReadOnly Property DownloadURL() As String
        Get
            Return _downloadUrl
        End Get
    End Property
#End Region

#Region "Geïmplementeerde functies en Subs"
#Region "Private functies"

    Private Sub Controleer()
        Dim wc As New Net.WebClient
        Dim l As Integer = FreeFile()
        Dim v As String
        Dim nieuwer As Boolean
        Try
            ' Any failure in the download, the read or the version parse ends in the Catch below,
            ' and then no event is raised.
            wc.DownloadFile(_controleUrl, _pad & "\tmp.mse")
            FileOpen(l, _pad & "\tmp.mse", OpenMode.Input, OpenAccess.Read)
            ' Only the first line of the downloaded file is used. A line with a single number such
            ' as 3, or with no leading digits, makes New Version throw.
            v = LineInput(l)
            ' Compared part by part as numbers, so 10.0 is newer than 9.0. A suffix such as "+abc"
            ' after the numbers is left out.
            nieuwer = New Version(Text.RegularExpressions.Regex.Match(_huidigeVersie, "^[\d.]+").Value) < New Version(Text.RegularExpressions.Regex.Match(v, "^[\d.]+").Value)
        Catch
            ' Without a version from the update server there is nothing to report.
            Exit Sub
        Finally
            ' Finally still runs after the Exit Sub in Catch, so the file number is released on
            ' every path.
            FileClose(l)
        End Try
        IO.File.Delete(_pad & "\tmp.mse")

        ' Example: current 2.4 and downloaded 2.10 raise NieuweVersie. Equal versions at start-up
        ' raise nothing, and any other check raises GeenNieuweVersie.
        If nieuwer Then
            RaiseEvent NieuweVersie(Me, New NieuweVersieEventArgs(v))
        ElseIf Not _opstart Then
            RaiseEvent GeenNieuweVersie(Me, New EventArgs)
        End If
    End Sub

#End Region
#End Region

End Class
