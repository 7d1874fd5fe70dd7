Partial Public Class FrmFT

    ''' <summary>
    ''' Set only when the dialog closes with OK. After a Cancel they keep the values from the last
    ''' OK, so read them only after Weergeven returns OK.
    ''' </summary>
    Friend Shared Titel, URL As String

    ''' <summary>
    ''' Private so that callers must go through Weergeven.
    ''' </summary>
    Private Sub New() 'niet mogelijk zonder Titel en/of URL
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Geeft een form weer om gegevens toe te voegen aan de ListView
    ''' </summary>
    ''' <param name="titel">De naam die moet worden getoond, naast het icoon van de website in de ListView</param>
    ''' <param name="url">De webpagina die wordt geopend wanneer dubbelgeklikt wordt op het icoon in de ListView</param>
    ''' <param name="parent">Het venster dat eigenaar is van dit form</param>
    ''' <param name="bewerk">'True' indien dit form in bewerkingsmodus moet worden geladen</param>
    ''' <param name="urluit">'True' indien het URL-veld moet worden uitgeschakeld</param>
    ''' <returns>Dialogresult: de manier waarop dit form werd gesloten (OK of Cancel)</returns>
    ''' <remarks>De statische variabelen 'Titel' en 'URL' bevatten de aangepaste/nieuwe waarden indien het dr als OK werd beschouwd</remarks>
    Public Shared Function Weergeven(ByVal titel As String, ByVal url As String, ByVal parent As Control, Optional ByVal urluit As Boolean = False, Optional ByVal bewerk As Boolean = False) As DialogResult
        Dim fr As New FrmFT
        fr.txtTitel.Text = titel
        fr.txtURL.Text = url
        zetTaal(fr, bewerk)
        fr.txtURL.ReadOnly = urluit
        ' Anything but OK, including closing via the title bar, is reported as Cancel.
        If fr.ShowDialog(parent) = Windows.Forms.DialogResult.OK Then
            FrmFT.Titel = fr.txtTitel.Text
            FrmFT.URL = fr.txtURL.Text
            fr.Dispose()
            Return Windows.Forms.DialogResult.OK
        Else
            fr.Dispose()
            Return Windows.Forms.DialogResult.Cancel
        End If
    End Function

    Private Shared Sub zetTaal(ByVal _fr As FrmFT, ByVal bewerk As Boolean)
        With Systeem.tl
            _fr.lblTitel.Text = .Waarde("titel")
            _fr.lblURL.Text = .Waarde("url")
            Dim tek As String
            If Not bewerk Then
                tek = .Waarde("tv")
            Else
                tek = .Waarde("bw")
            End If
            ' One caption serves as the form title, the accept button and the separator title:
            ' "bw" when editing, otherwise "tv".
            _fr.Text = tek
            _fr.knpTV.Text = tek
            _fr.knpAn.Text = .Waarde("annuleren")
            _fr.Scheidingslijn1.Titel = tek
        End With
    End Sub

End Class
