' Bladerbox is a Panel-based folder browser that fills itself with one ListView showing the
' folders and files of a directory. openmap drives every listing. It rebuilds the shared image
' list with the folder icon at index 0, then adds "..", then the folders through mapjes, then the
' files through bestandjes, and only then stores the new folder in _pad. When an item is
' activated, ".." goes to omhoog, an existing file raises ActiveerBestand with its full path, and
' anything else is opened as a folder. Weergave, herladen and the next/previous helpers all depend
' on _pad, _wt and _icoontjes staying in step.
Imports System.IO
Imports System.ComponentModel
Namespace Controls
    Public Class Bladerbox
        Inherits Panel
        Private WithEvents lv As New ListView
        ''' <summary>
        ''' Holds the current folder without a trailing backslash, for example "C:" or "C:\Data".
        ''' Only openmap sets it, and only after listing succeeded. While it is still Nothing, pad
        ''' yields "\".
        ''' </summary>
        Private _pad As String
        ''' <summary>
        ''' Each pattern is passed to Directory.GetFiles on its own, in array order. A file that
        ''' matches two patterns is therefore listed twice.
        ''' </summary>
        Private _filter() As String = {"*.*"}
        ''' <summary>
        ''' The same ImageList serves as both the small and the large image list. Weergave switches
        ''' its ImageSize between 16x16 and 32x32.
        ''' </summary>
        Private _icoontjes As New Windows.Forms.ImageList
        Private _mapicoonkl, _mapicoongr As Image
        ''' <summary>
        ''' Only openmap reads this, so a change shows at the next listing.
        ''' </summary>
        Private _ohk As Boolean = True
        Private _sico As Boolean = True
        Private _wt As WeergaveType = WeergaveType.KleineIconen
        Public Event PadVeranderd(ByVal pad As String)
        Public Event Fout(ByVal melding As String)
        Public Event ActiveerBestand(ByVal Bestand As String)
        Public Event GeselecteerdItem(ByVal item As String)
        Enum ItemActivering
            Standaard
            EnkeleKlik
            DubbeleKlik
        End Enum
        Enum WeergaveType
            KleineIconen
            Lijst
            GroteIconen
        End Enum
        <Category("Bestanden"), Description("Het icoon voor mappen (16x16 pixel)")> _
        Public Property MapIcoonKlein() As Image
            Get
                Return _mapicoonkl
            End Get
            Set(ByVal value As Image)
                _mapicoonkl = value
                If Not (value Is Nothing) Then
                    _sico = False
                End If
            End Set
        End Property
        <Category("Bestanden"), Description("Het icoon voor mappen (32x32 pixel)")> _
        Public Property MapIcoonGroot() As Image
            Get
                Return _mapicoongr
            End Get
            Set(ByVal value As Image)
                _mapicoongr = value
                If Not (value Is Nothing) Then
                    _sico = False
                End If
            End Set
        End Property
        <Category("Informatie"), Description("Het huidige pad")> _
        Public ReadOnly Property pad() As String
            Get
                ' Adds the separator back, so "C:" becomes "C:\". That length of 3 is how
                ' HoogsteNiveau, herladen and openmap recognise a drive root.
                Return _pad + "\"
            End Get
        End Property
        <Category("Bestanden"), Description("Kies het filter voor de bestanden"), DefaultValue("*.*")> _
        Public Property Filter() As String()
            Get
                Return _filter
            End Get
            Set(ByVal value As String())
                _filter = value
                herladen()
            End Set
        End Property
        <Category("Bestanden"), Description("Verberg de selectie als de bladerbox niet geslecteerd is."), DefaultValue(GetType(Boolean), "True")> _
        Public Property VerbergSelectie() As Boolean
            Get
                Return lv.HideSelection
            End Get
            Set(ByVal value As Boolean)
                lv.HideSelection = value
            End Set
        End Property
        <Category("Bestanden"), Description("Kies de Activering van de Items"), DefaultValue(GetType(ItemActivering), "Standaard")> _
        Public Property Activering() As ItemActivering
            Get
                ' The three ItemActivation values map one to one onto ItemActivering, and the
                ' setter below does the reverse.
                Select Case lv.Activation
                    Case ItemActivation.OneClick
                        Return ItemActivering.EnkeleKlik
                    Case ItemActivation.Standard
                        Return ItemActivering.Standaard
                    Case ItemActivation.TwoClick
                        Return ItemActivering.DubbeleKlik
                End Select
            End Get
            Set(ByVal value As ItemActivering)
                Select Case value
                    Case ItemActivering.EnkeleKlik
                        lv.Activation = ItemActivation.OneClick
                    Case ItemActivering.DubbeleKlik
                        lv.Activation = ItemActivation.TwoClick
                    Case ItemActivering.Standaard
                        lv.Activation = ItemActivation.Standard
                End Select
            End Set
        End Property
        <Category("Bestanden"), Description("Selecteer het aangewezen Item"), DefaultValue(GetType(Boolean), "false")> _
        Public Property SelecteerAaangewezen() As Boolean
            Get
                Return lv.HoverSelection
            End Get
            Set(ByVal value As Boolean)
                lv.HoverSelection = value
            End Set
        End Property
        <Category("Informatie"), Description("Is het Hoogst Mogelijke nieveau geopend?")> _
        Public ReadOnly Property HoogsteNiveau() As Boolean
            Get
                ' Only a drive root such as "C:\" has exactly three characters once pad adds the
                ' backslash.
                If pad.Length = 3 Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
        <Category("Bestanden"), Description("Laat de omhoogknop zien."), DefaultValue(GetType(Boolean), "true")> _
        Public Property OmhoogKnop() As Boolean
            Get
                Return _ohk
            End Get
            Set(ByVal value As Boolean)
                _ohk = value
            End Set
        End Property
        <Category("Informatie"), Description("Welke index is er geselecteerd?")>
        Public ReadOnly Property GeselecteerdeIndex As Integer
            Get
                ' Needs a selection, so check selectie first. MultiSelect is off, so index 0 is
                ' the only selected item.
                Return lv.SelectedItems(0).Index
            End Get
        End Property
        <Category("Bestanden"), Description("De weergave van de bladerbox"), DefaultValue(GetType(WeergaveType), "KleineIconen")> _
        Public Property Weergave() As WeergaveType
            Get
                Return _wt
            End Get
            Set(ByVal value As WeergaveType)
                ' Returning early for an unchanged value avoids clearing and reloading the list.
                If _wt = value Then
                    Exit Property
                Else
                    _wt = value
                End If
                Select Case value
                    ' KleineIconen uses the Details view with the single name column, and Lijst
                    ' uses the List view. Both use 16x16 images.
                    Case WeergaveType.KleineIconen, WeergaveType.Lijst
                        If value = WeergaveType.Lijst Then
                            lv.View = View.List
                        Else
                            lv.View = View.Details
                        End If
                        ' Setting ImageSize on a WinForms ImageList discards its images, which is
                        ' why the list is reloaded below.
                        _icoontjes.ImageSize = New Size(16, 16)
                    Case WeergaveType.GroteIconen
                        lv.View = View.LargeIcon
                        _icoontjes.ImageSize = New Size(32, 32)
                End Select
                ' Reloads only at run time and only once a folder has been opened.
                If Not Me.DesignMode Then
                    If Not _pad = "" Then
                        herladen()
                        lv.Sort()
                        lv.ArrangeIcons(ListViewAlignment.Left)
                    End If
                End If
            End Set
        End Property
        Function selectie() As Boolean
            If lv.SelectedItems.Count = 0 Then
                Return False
            Else
                Return True
            End If
        End Function
        Public Sub VolgendeOpenen()
            ' Since MultiSelect is off, selecting the next item replaces the current selection. A
            ' selection must exist and must not be the last item; kanVolgende checks this.
            lv.Items(lv.SelectedItems(0).Index + 1).Selected = True
            ActiveerGeselecteerd()
        End Sub
        Public Sub VorigeOpenen()
            lv.Items(lv.SelectedItems(0).Index - 1).Selected = True
            ActiveerGeselecteerd()
        End Sub
        ''' <summary>
        ''' Re-lists the current folder through pad, which ends in a backslash, and drops a ".."
        ''' entry when that folder is a drive root.
        ''' </summary>
        Public Sub herladen()
            Try
                openmap(pad)
                If pad.Length = 3 Then
                    If lv.Items(0).Text = ".." Then
                        lv.Items(0).Remove()
                    End If
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        Public Sub omhoog()
            Try
                ' _pad has no trailing separator, so a drive root such as "C:" holds none.
                If InStr(_pad, "\") = 0 And InStr(_pad, "/") = 0 Then
                    Throw New Exception("Hoofdmap")
                End If
                ' Cuts at the last separator and adds a backslash. For example, "C:\Data\Foto" has
                ' its last backslash at position 8, giving "C:\Data\"; "C:\Data" gives "C:\", and
                ' openmap then stores "C:".
                Dim op As String = Microsoft.VisualBasic.Left(_pad, Math.Max(InStrRev(_pad, "\"), InStrRev(_pad, "/")) - 1) + "\"
                openmap(op)
            Catch ex As Exception
                ' Only the root case leaves this method, with a new message. Other exceptions end
                ' here, and failures inside openmap have already been reported through Fout.
                If ex.Message = "Hoofdmap" Then
                    Throw New Exception("Je bent al in de hoofdmap")
                End If
            End Try
        End Sub

        ''' <summary>
        ''' True only when a next item exists and it is a file in the current folder. With 5 items
        ''' and SpeelIndex 4, Items(5) throws and the Catch returns False.
        ''' </summary>
        Function kanVolgende(ByVal SpeelIndex As Integer) As Boolean
            Try
                Dim volgende As String = _pad + "\" + lv.Items(SpeelIndex + 1).Text
                If lv.Items.Count = 0 Then

                    Throw New Exception()
                End If
                If SpeelIndex < 0 Then

                    Throw New Exception()
                End If
                ' Folders fail File.Exists, so a folder as the next item also gives False.
                If lv.Items.Count - 1 = SpeelIndex Or Not File.Exists(volgende) Then
                    Return False
                Else
                    Return True
                End If
            Catch ex As Exception

                Return False
            End Try
        End Function
        ''' <summary>
        ''' Returns False for index 0 or below, when the previous item is "..", or when it is a
        ''' folder. Because folders are listed before files, the first file never has a valid
        ''' previous item.
        ''' </summary>
        Function KanVorige(ByVal SpeelIndex As Integer) As Boolean
            Try
                If lv.Items.Count = 0 Then

                    Throw New Exception()
                End If

                If SpeelIndex <= 0 Then
                    Return False
                End If
                If lv.Items(SpeelIndex - 1).Text = ".." Then

                    Throw New Exception()
                End If
                Dim vorige As String = _pad + "\" + lv.Items(SpeelIndex - 1).Text
                If Not File.Exists(vorige) Then
                    Throw New Exception()
                End If
                Return True
            Catch ex As Exception

                Return False
            End Try
        End Function

        ''' <summary>
        ''' Accepts a path with or without a trailing backslash. The parameter hides the pad
        ''' property inside this method.
        ''' </summary>
        Public Sub openmap(ByVal pad As String)
            Dim i As Integer
            Try
                ' Image index 0 must be the folder icon, because ".." and every folder item use
                ' index 0. Without a folder icon a blank image keeps that place.
                _icoontjes.Images.Clear()
                ' Index 0 of the image list always holds the folder image in the size that fits
                ' the current view.
                If _wt = WeergaveType.KleineIconen Or _wt = WeergaveType.Lijst Then
                    _icoontjes.Images.Add(If(_mapicoonkl, New Bitmap(16, 16)))
                Else
                    _icoontjes.Images.Add(If(_mapicoongr, New Bitmap(32, 32)))
                End If
                lv.Items.Clear()
                ' ".." is left out at a drive root ("C:\" has length 3) or when OmhoogKnop is off.
                If Not (pad.Length = 3) And _ohk Then
                    lv.Items.Add("..", 0)
                End If
                ' The order is fixed: "..", then all folders, then files grouped in filter order.
                ' KanVorige relies on this order.
                mapjes(pad)
                For i = 0 To Filter.Length - 1
                    bestandjes(pad, i)
                Next
                ' _pad changes only after mapjes and bestandjes succeed, so a failed listing keeps
                ' the previous folder for relative navigation.
                If Microsoft.VisualBasic.Right(pad, 1) = "\" Then
                    _pad = Microsoft.VisualBasic.Left(pad, pad.Length - 1)
                Else
                    _pad = pad
                End If
            Catch ex As Exception
                ' Failures for the path "\", which herladen passes before any folder is open, are
                ' not reported through Fout.
                If Not pad = "\" Then
                    RaiseEvent Fout(ex.Message)
                End If
            Finally
                ' Runs even after a failure. Width -1 sizes the column to its widest item, and
                ' PadVeranderd gets the requested path whether or not listing worked.
                lv.Columns(0).Width = -1
                RaiseEvent PadVeranderd(pad)
            End Try
        End Sub
        ''' <summary>
        ''' A folder that does not exist raises a message, which openmap forwards through Fout. Each
        ''' folder item uses image index 0.
        ''' </summary>
        Private Sub mapjes(ByVal pad As String)
            Dim i As Integer, mappen As String()
            Try
                If Not Directory.Exists(pad) Then
                    Throw New Exception("De gekozen map bestaat niet")
                End If
                mappen = Directory.GetDirectories(pad)
                For i = 0 To UBound(mappen)
                    ' Keeps only the part after the last backslash or slash. For example
                    ' "C:\Data\Foto" becomes "Foto".
                    lv.Items.Add(Microsoft.VisualBasic.Right(mappen(i), mappen(i).Length - Math.Max(InStrRev(mappen(i), "\"), InStrRev(mappen(i), "/"))), 0)
                Next
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Appends one image per file and gives the item the index of that image, Count - 1. Items
        ''' and images therefore stay aligned in the order they are added.
        ''' </summary>
        Private Sub bestandjes(ByVal pad As String, Optional ByVal findex As Integer = 0)
            Dim i As Integer, bestanden As String()
            Try
                bestanden = Directory.GetFiles(pad, Filter(findex))
                For i = 0 To UBound(bestanden)
                    If _wt = WeergaveType.GroteIconen Then
                        ' The icon request asks for a large or small icon to match the size that
                        ' Weergave set on _icoontjes.
                        _icoontjes.Images.Add(Afbeelding.Icoon.KrijgStandaardIcoon(bestanden(i), Afbeelding.Icoon.IconSize.LargeIcon, ""))
                    Else
                        _icoontjes.Images.Add(Afbeelding.Icoon.KrijgStandaardIcoon(bestanden(i), Afbeelding.Icoon.IconSize.SmallIcon, ""))
                    End If
                    lv.Items.Add(Microsoft.VisualBasic.Right(bestanden(i), bestanden(i).Length - Math.Max(InStrRev(bestanden(i), "\"), InStrRev(bestanden(i), "/"))), _icoontjes.Images.Count - 1)
                Next
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Builds a header-less Details view with one "Bestandsnaam" column. This matches the
        ''' KleineIconen default in _wt.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.Controls.Add(lv)
            lv.Dock = DockStyle.Fill
            lv.HeaderStyle = ColumnHeaderStyle.None
            lv.Columns.Add("Bestandsnaam", -1, HorizontalAlignment.Left)
            _icoontjes.ColorDepth = ColorDepth.Depth32Bit
            _icoontjes.ImageSize = New Size(16, 16)
            lv.SmallImageList = _icoontjes
            lv.LargeImageList = _icoontjes
            _wt = WeergaveType.KleineIconen
            lv.View = View.Details
            lv.MultiSelect = False
        End Sub

        ''' <summary>
        ''' Builds the full path from _pad and the item text. The exception omhoog throws at the
        ''' root is not caught here, so it reaches the code that triggered the activation.
        ''' </summary>
        Private Sub lv_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv.ItemActivate
            If lv.SelectedItems.Count = 0 Then
            ElseIf lv.SelectedItems(0).Text = ".." Then
                omhoog()
            Else
                Dim f As String = _pad + "\" + lv.SelectedItems(0).Text
                Try
                    If File.Exists(f) Then
                        RaiseEvent ActiveerBestand(f)
                    Else
                        ' Anything that is not an existing file is treated as a subfolder of the
                        ' current folder.
                        openmap(f)
                    End If
                Catch ex As Exception
                    RaiseEvent Fout(ex.Message)
                End Try
            End If
        End Sub

        ''' <summary>
        ''' This event also fires when the selection is cleared. SelectedItems(0) then throws and
        ''' the empty Catch suppresses it, so GeselecteerdItem is only raised while an item is
        ''' selected.
        ''' </summary>
        Private Sub lv_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv.SelectedIndexChanged
            Try
                Dim f As String = _pad + "\" + lv.SelectedItems(0).Text
                RaiseEvent GeselecteerdItem(f)
            Catch
            End Try
        End Sub

        Public Sub ActiveerGeselecteerd()
            ' Handles the current selection as if the user had activated it; with no selection it
            ' does nothing.
            lv_ItemActivate(New Object, New EventArgs)
        End Sub

    End Class
End Namespace
