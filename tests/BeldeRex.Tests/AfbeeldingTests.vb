Imports System.IO
Imports BeldeRex.Afbeelding
Imports Xunit

''' <summary>
''' The tests build bitmaps on disk or in memory and compare each result string and file with the
''' exact expected text or size.
''' </summary>
Public Class AfbeeldingTests
    ''' <summary>
    ''' Saves a blank bitmap of the given size as foto.bmp in the folder and returns its full path;
    ''' a second call on the same folder overwrites that file.
    ''' </summary>
    Private Function MaakBmp(map As String, breedte As Integer, hoogte As Integer) As String
        Dim bestand As String = Path.Combine(map, "foto.bmp")
        Using b As New Bitmap(breedte, hoogte)
            b.Save(bestand, Imaging.ImageFormat.Bmp)
        End Using
        Return bestand
    End Function

    <Fact>
    Sub LeestAfbeeldingEnResoluties()
        Dim a As New BeldeRex.Afbeelding.afbeelding
        Dim scherm As String = Screen.PrimaryScreen.Bounds.Width & "x" & Screen.PrimaryScreen.Bounds.Height
        ' With no picture loaded, the "both" mode puts the screen part first, with its heading and
        ' a blank line, and then the no-picture message.
        Assert.Equal("Schermresolutie:" & vbNewLine & scherm & vbNewLine & vbNewLine & "Er is geen afbeelding geopend!", a.resoluite(resolutiemodus.beide))
        Assert.Equal("Er is geen afbeelding geopend!", a.resoluite(resolutiemodus.afbeelding))
        ' Setting only the file path is enough for the picture's resolution to be read: 20x10 is
        ' reported right after.
        a.bestand = MaakBmp(NieuweMap(), 20, 10)
        Assert.Equal("Afbeeldingsresolutie:" & vbNewLine & "20x10", a.resoluite(resolutiemodus.afbeelding))
        Assert.False(a.ResVergelijk())
        ' The third text becomes the screen heading, so the screen mode now starts with "Screen:"
        ' instead of "Schermresolutie:".
        a.ZetTeksten("Geen", "Image", "Screen")
        Assert.Equal("Screen:" & vbNewLine & scherm, a.resoluite(resolutiemodus.scherm))
        a.afb = New Bitmap(Screen.PrimaryScreen.Bounds.Width, Screen.PrimaryScreen.Bounds.Height)
        Assert.True(a.ResVergelijk())
        a.wis()
    End Sub

    <Fact>
    Sub VoorbeeldOpentEnSluitBijDubbelklik()
        Dim v As New afbVoorbeeld
        Dim open, dicht As Boolean
        AddHandler v.form_open, Sub() open = True
        AddHandler v.form_sluit, Sub() dicht = True
        v.OpenForm(New Bitmap(8, 8))
        Assert.True(open)
        Dim frm As Form = Application.OpenForms(Application.OpenForms.Count - 1)
        Assert.Equal(FormBorderStyle.None, frm.FormBorderStyle)
        ' OnDoubleClick is protected on Control, so it is fetched by reflection with NonPublic and
        ' Instance and invoked on the form's first child control to act as a double click.
        Dim dubbelklik = GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        dubbelklik.Invoke(frm.Controls(0), {EventArgs.Empty})
        Assert.True(dicht)
    End Sub

    <Fact>
    Sub ZetBureaubladAchtergrond()
        Dim map As String = NieuweMap()
        Dim a As New afbAchtergrond With {.progmap = map & "/", .bestops = "achtergrond.bmp", .programma = "Test"}
        ' A non-zero result counts as success; the picture is stored under progmap plus bestops.
        Assert.NotEqual(0, a.WindowsAchtergrond(openen.UitBestand, MaakBmp(map, 4, 4)))
        Assert.True(File.Exists(Path.Combine(map, "achtergrond.bmp")))
        Assert.Equal(map & "/achtergrond.bmp", a.HuidigeAchtergrond())
        a.afb = New Bitmap(6, 6)
        Assert.NotEqual(0, a.WindowsAchtergrond(openen.Image))
        ' Width 6 instead of 4 proves the in-memory picture overwrote the file from the first
        ' call.
        Assert.Equal(6, Image.FromFile(Path.Combine(map, "achtergrond.bmp")).Width)
        Assert.NotEqual(0, a.GeenAchtergrond())
        ' After the background is removed, the current background reads as an empty string.
        Assert.Equal("", a.HuidigeAchtergrond())
    End Sub
End Class
