' Shows a list of bookmarks, each a name and a URL, held in the parallel arrays naam and url and
' in a text file with one "name;url" line per entry. inlezen fills the arrays and the list view
' from the file. Each add, delete, move or edit changes the arrays first, then opslaan writes them
' out and calls inlezen, so the view is rebuilt from the file. Row indexes in lvF therefore match
' array indexes. Activating a row or using the menu passes its URL to the host form, to open in
' the current or a new browser depending on Systeem.OFI.
#Region " Imports "
Imports BeldeRex.Taal
#End Region

Partial Public Class ucFavorieten
    Private WithEvents host As FrmUnite
    ''' <summary>
    ''' WithEvents on the shared language object lets tl_NieuwBestand refresh the captions.
    ''' </summary>
    Private WithEvents tl As CLSTaal = Systeem.tl
    Private _best As String
    ''' <summary>
    ''' Starts with one slot holding Nothing; VB string comparison treats Nothing as empty, so
    ''' opslaan skips that slot and it never reaches the file.
    ''' </summary>
    Dim naam(0) As String
    Dim url(0) As String

#Region " Bestand "
    Public ReadOnly Property bestand() As Object
        Get
            ' The path is looked up from Systeem for the favorites part each time the property is
            ' read.
            Return Systeem.bestand(Systeem.onderdeel.favorieten)
        End Get
    End Property

    Public Sub inlezen()
        ' A missing file leaves the list and the arrays as they are.
        If IO.File.Exists(bestand) = False Then Exit Sub

        lvF.Items.Clear()

        Dim i As Integer = -1

        ' File number 1 is fixed, so opslaan has to close it before calling here, or this open
        ' would throw.
        FileOpen(1, bestand, OpenMode.Input)
        While EOF(1) = False
            i += 1
            ' ReDim Preserve sizes the arrays one slot per line, so after n lines they hold
            ' exactly n entries; an empty file leaves the old arrays in place.
            ReDim Preserve naam(i)
            ReDim Preserve url(i)

            ' Each line is "name;address". The address is the last field, so a name may hold ";".
            Dim data As String() = Split(LineInput(1), ";")

            ' For "News;x;y", Split gives three fields, so the name joins the first two into
            ' "News;x" and the url is "y". A line with no ";" gives an empty name and the whole
            ' line as url.
            naam(i) = String.Join(";", data, 0, UBound(data))
            url(i) = data(UBound(data))
        End While
        Try
            For index = 0 To naam.Length - 1
                Dim Item As New ListViewItem(naam(index))
                Item.SubItems.Add(url(index))
                lvF.Items.Add(Item)
            Next
        Catch ex As NullReferenceException
        Catch ex As Exception
            Throw ex
        End Try
        FileClose(1)
    End Sub

    Private Sub opslaan()
        FileOpen(1, bestand, OpenMode.Output)

        For index = 0 To naam.Length - 1
            ' Entries with an empty name or url are not written, which is how the initial Nothing
            ' slot is dropped.
            If naam(index) <> "" And url(index) <> "" Then
                PrintLine(1, naam(index) & ";" & url(index))
            End If
        Next

        FileClose(1)

        ' Reloading rebuilds the list view from the file just written, so the rows and the arrays
        ' stay in the same order.
        inlezen()
    End Sub
#End Region

#Region " Procesures "
    Public Sub Toevoegen(ByVal _naam As String, ByVal _url As String)
        ' A url that is already present (exact, case-sensitive match) is ignored, so duplicates
        ' are not stored; the name is not checked.
        If Array.IndexOf(url, _url) = -1 Then
            Dim lengte As Integer = naam.Length

            ReDim Preserve naam(lengte)
            ReDim Preserve url(lengte)

            naam(lengte) = _naam
            url(lengte) = _url

            opslaan()
        End If
    End Sub

    Private Sub Wissen()
        ' Only continues when the selected row's name is found in the arrays.
        If Array.IndexOf(naam, lvF.SelectedItems(0).Text) = -1 Then Exit Sub

        ' Asks for confirmation, passing "name (url)" to the language text for its "%u"
        ' placeholder.
        Dim vraag As DialogResult = MessageBox.Show(tl.Waarde("vwuuf", "%u", lvF.SelectedItems(0).Text & " (" & lvF.SelectedItems(0).SubItems(1).Text & ")"), Systeem.prog, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If vraag = DialogResult.No Then Exit Sub

        lvF.Items.RemoveAt(lvF.Items.IndexOf(lvF.SelectedItems(0)))

        ' The arrays are rebuilt from the remaining rows in their order; with no rows left, ReDim
        ' to -1 gives zero-length arrays.
        ReDim naam(lvF.Items.Count - 1)
        ReDim url(lvF.Items.Count - 1)
        For index As Integer = 0 To lvF.Items.Count - 1
            naam(index) = lvF.Items.Item(index).Text
            url(index) = lvF.Items.Item(index).SubItems(1).Text
        Next

        opslaan()
    End Sub

    Private Sub omhoog(ByVal index As Integer)
        ' For index 0, naam(index - 1) throws and the catch leaves everything unchanged, so the
        ' first row cannot move up.
        Try
            Dim waarde As String = naam(index)
            Dim nieuw As String = naam(index - 1)
            naam(index) = nieuw
            naam(index - 1) = waarde

            waarde = url(index)
            nieuw = url(index - 1)
            url(index) = nieuw
            url(index - 1) = waarde

            opslaan()

            ' The selection is set after opslaan because its reload clears and refills the list.
            lvF.Items(index - 1).Selected = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub omlaag(ByVal index As Integer)
        ' The last row has nothing below it, so nothing happens.
        If index >= naam.Length - 1 Then Exit Sub

        Dim waarde As String = naam(index)
        Dim nieuw As String = naam(index + 1)
        naam(index) = nieuw
        naam(index + 1) = waarde

        waarde = url(index)
        nieuw = url(index + 1)
        url(index) = nieuw
        url(index + 1) = waarde

        opslaan()

        lvF.Items(index + 1).Selected = True
    End Sub
#End Region

#Region " Eigenschappen "
    Private Sub ZetTaal()
        lblF.Text = tl.Waarde("fav")
        cmhNaam.Text = tl.Waarde("nm")
        cmhURL.Text = tl.Waarde("url")
        tbbNieuw.ToolTipText = tl.Waarde("aft")
        tbbWis.ToolTipText = tl.Waarde("ufw")

        mnHuidig.Text = tl.Waarde("mnHuidig")
        mnNieuwe.Text = tl.Waarde("mnNieuwe")
        mnHT.Text = tl.Waarde("HT")
        mnNT.Text = tl.Waarde("nt")
        ' The leading & makes the first letter the menu's access key.
        mnBw.Text = "&" & tl.Waarde("bw")
    End Sub
#End Region

#Region " Sub New() "
    Public Sub New(ByVal host As FrmUnite)
        MyBase.New()
        InitializeComponent()
        ZetTaal()

        Me.host = host
        Me.Visible = False
    End Sub
#End Region

#Region " Events "
    Private Sub ucFavorieten_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every resize now triggers a repaint, and the Paint handler re-runs the layout.
        Me.ResizeRedraw = True
    End Sub

    Private Sub ucFavorieten_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        NieuweGrootte()
    End Sub

    Private Sub NieuweGrootte()
        ' Stretches the list to full width between the top panel and the bottom toolbar.
        lvF.Top = pnlTB.Height
        lvF.Left = 0
        lvF.Height = Me.Height - pnlTB.Height - tbF.Height
        lvF.Width = Me.Width
    End Sub

    Private Sub ucFavorieten_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Me.Visible = True Then
            If IO.File.Exists(_best) Then inlezen()
            NieuweGrootte()
        Else
            ' Hiding clears every tooltip set by the hover handlers.
            TTInfo.RemoveAll()
        End If
    End Sub

    Private Sub lvF_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvF.ItemActivate
        ' OFI 0 opens the URL in the current browser; any other value opens a new one.
        If Systeem.OFI = 0 Then
            host.startURL(lvF.SelectedItems(0).SubItems(1).Text)
        Else
            host.nieuweBrowser(lvF.SelectedItems(0).SubItems(1).Text)
        End If
    End Sub

    Private Sub lvF_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvF.SelectedIndexChanged
        If lvF.SelectedItems.Count = 0 Then
            tbbWis.Enabled = False
        Else
            tbbWis.Enabled = True
        End If
    End Sub

    Private Sub mnHuidig_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnHuidig.Click
        Toevoegen(host.titel, host.url)
    End Sub

    Private Sub mnNieuwe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnNieuwe.Click
        If FrmFT.Weergeven(host.titel, host.url, Me, False, False) = Windows.Forms.DialogResult.OK Then
            Toevoegen(FrmFT.Titel, FrmFT.URL)
        End If
    End Sub

    Private Sub mnNT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnNT.Click
        host.nieuweBrowser(lvF.SelectedItems(0).SubItems(1).Text)
    End Sub

    Private Sub mnHT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnHT.Click
        host.startURL(lvF.SelectedItems(0).SubItems(1).Text)
    End Sub

    Private Sub ctmOpen_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmOpen.Popup
        If lvF.SelectedItems.Count = 0 Then
            mnHT.Enabled = False
            mnNT.Enabled = False
            mnBw.Enabled = False
        Else
            mnHT.Enabled = True
            mnNT.Enabled = True
            mnBw.Enabled = True
        End If

        ' The default (bold) menu item follows OFI; values other than 0 or 1 leave the defaults as
        ' they were.
        If Systeem.OFI = 0 Then
            mnHT.DefaultItem = True
            mnNT.DefaultItem = False
        ElseIf Systeem.OFI = 1 Then
            mnNT.DefaultItem = True
            mnHT.DefaultItem = False
        End If
    End Sub

    Private Sub lvF_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvF.MouseHover
        Try
            TTInfo.SetToolTip(lvF, lvF.SelectedItems(0).Text & ControlChars.CrLf & lvF.SelectedItems(0).SubItems(1).Text)
        Catch
        End Try
    End Sub

    Private Sub pcbSluit_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbSluit.MouseHover
        Try
            TTInfo.SetToolTip(pcbSluit, tl.Waarde("sdf"))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub pcbSluit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbSluit.Click
        Me.Hide()
    End Sub

    Private Sub tbF_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbF.ButtonClick
        ' Buttons are told apart by their Tag string; an unknown tag does nothing.
        Select Case e.Button.Tag
            Case "nieuw"
                mnHuidig_Click(New Object, New EventArgs)
            Case "wis"
                Wissen()
            Case "omhoog"
                If lvF.SelectedItems.Count > 0 Then omhoog(lvF.SelectedItems(0).Index)
            Case "omlaag"
                If lvF.SelectedItems.Count > 0 Then omlaag(lvF.SelectedItems(0).Index)
        End Select
    End Sub

    Private Sub mnBw_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnBw.Click
        Dim _naam As String = lvF.SelectedItems(0).SubItems(0).Text
        Dim _url As String = lvF.SelectedItems(0).SubItems(1).Text
        Dim index As Integer = lvF.SelectedItems(0).Index

        ' On OK, the edited title and URL overwrite the selected entry; unlike Toevoegen, the url
        ' is not compared with the other entries.
        If FrmFT.Weergeven(_naam, _url, Me, False, True) = Windows.Forms.DialogResult.OK Then
            ' The rows are in the order of the arrays, so the selected row's index is the bookmark.
            naam(index) = FrmFT.Titel
            url(index) = FrmFT.URL
            opslaan()
        End If
    End Sub
#End Region

#Region " Functions "
    ''' <summary>
    ''' The index follows the row order; an index out of range throws.
    ''' </summary>
    Public Function KrijgUrl(ByVal index As Integer) As String
        Return url(index)
    End Function

    ''' <summary>
    ''' Returns the array itself, not a copy; after the next ReDim here, the caller's reference no
    ''' longer follows the list.
    ''' </summary>
    Public Function KrijgNamen() As String()
        Return naam
    End Function
#End Region

    ''' <summary>
    ''' Re-applies all captions whenever tl raises NieuwBestand.
    ''' </summary>
    Private Sub tl_NieuwBestand(ByVal sender As Object, ByVal e As System.EventArgs) Handles tl.NieuwBestand
        ZetTaal()
    End Sub
End Class
