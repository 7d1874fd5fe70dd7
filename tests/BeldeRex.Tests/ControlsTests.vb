Imports System.IO
Imports BeldeRex.Controls
Imports BeldeRex.Taal
Imports Xunit

Public Class ControlsTests
    Private Function OpFormulier(c As Control) As Form
        Dim f As New Form
        f.Controls.Add(c)
        f.Show()
        Return f
    End Function

    <Fact>
    Sub KnopKliktEnTekent()
        ' The "&" marks a mnemonic; the test checks that one click is raised and that drawing to a
        ' bitmap does not throw.
        Dim k As New BeldeRex.Controls.Button With {.Text = "&OK", .Size = New Size(75, 23)}
        Dim kliks As Integer
        AddHandler k.Click, Sub() kliks += 1
        OpFormulier(k)
        k.PerformClick()
        Using bmp As New Bitmap(75, 23)
            k.DrawToBitmap(bmp, New Rectangle(0, 0, 75, 23))
        End Using
        Assert.Equal(1, kliks)
    End Sub

    <Fact>
    Sub ComboboxGeschiedenisEnAanvullen()
        Dim map As String = NieuweMap()
        Dim bestand As String = Path.Combine(map, "urls.txt")
        File.WriteAllLines(bestand, {"http://www.een.example/", "http://twee.example/"})
        ' Bestand loads each line of the file as an item.
        Dim c As New Combobox With {.Bestand = bestand, .ZoekInUrls = True}
        Assert.Equal(2, c.Items.Count)
        ' Controleer matches case-insensitively; an unknown address returns false and is added, so
        ' saving writes it as a third line.
        Assert.True(c.Controleer("HTTP://TWEE.EXAMPLE/"))
        Assert.False(c.Controleer("http://drie.example/"))
        c.BestandOpslaan()
        Assert.Equal({"http://www.een.example/", "http://twee.example/", "http://drie.example/"}, File.ReadAllLines(bestand))
        ' On a panel, not on the form itself.
        Dim paneel As New Panel
        paneel.Controls.Add(c)
        Dim f As Form = OpFormulier(paneel)
        f.ActiveControl = c
        c.Text = "www.een"
        Assert.Equal("http://www.een.example/", c.Text)
        Assert.Equal(".example/", c.SelectedText)
    End Sub

    <Fact>
    Sub ComboboxKniptKopieertEnPlakt()
        Dim c As New Combobox
        OpFormulier(c)
        c.Text = "abcdef"
        c.Select(0, 3)
        ' Cut removes the selection and makes paste available; pasting at position 3 appends
        ' "abc".
        c.Knippen()
        Assert.Equal("def", c.Text)
        Assert.True(c.KanPlakken)
        c.Select(3, 0)
        c.Plakken()
        Assert.Equal("defabc", c.Text)
        c.Select(0, 1)
        c.Kopiëren()
        Clipboard.GetDataObject()
        Assert.Equal("d", Clipboard.GetText())
    End Sub

    <Fact>
    Sub ScheidingslijnTitelUitTaalbestand()
        Dim map As String = NieuweMap()
        Directory.CreateDirectory(Path.Combine(map, "Talen"))
        File.WriteAllLines(Path.Combine(map, "Talen", "nl.csv"), {"kop;Instellingen"})
        File.WriteAllLines(Path.Combine(map, "Talen", "en.csv"), {"kop;Settings"})
        Dim tl As New CLSTaal(map & "\Talen\nl.csv", map)
        Dim s As New Scheidingslijn With {.Size = New Size(200, 16)}
        s.TaalWaarde = "kop"
        ' Without a language object the title is empty; once one is set, the title follows its
        ' file, and switching to "en" changes the title at once.
        Assert.Equal("", s.Titel)
        s.Taal = tl
        Assert.Equal("Instellingen", s.Titel)
        tl.VanTaalNaam("en")
        Assert.Equal("Settings", s.Titel)
        ' XPModus Altijd sets the colour to ActiveCaption.
        s.XPModus(Scheidingslijn.XPStijl.Altijd)
        Assert.Equal(SystemColors.ActiveCaption, s.Kleur)
        OpFormulier(s)
        Using bmp As New Bitmap(200, 16)
            s.DrawToBitmap(bmp, New Rectangle(0, 0, 200, 16))
        End Using
    End Sub

    <Fact>
    Sub BladerboxBladertDoorMappenEnBestanden()
        Dim map As String = NieuweMap()
        Directory.CreateDirectory(Path.Combine(map, "sub"))
        File.WriteAllText(Path.Combine(map, "a.txt"), "a")
        File.WriteAllText(Path.Combine(map, "b.txt"), "b")
        File.WriteAllText(Path.Combine(map, "c.dat"), "c")
        Dim b As New Bladerbox With {.MapIcoonKlein = New Bitmap(16, 16), .MapIcoonGroot = New Bitmap(32, 32), .Filter = {"*.txt"}}
        OpFormulier(b)
        Dim lv As ListView = b.Controls(0)
        Dim paden As New List(Of String), bestanden As New List(Of String)
        AddHandler b.PadVeranderd, Sub(p) paden.Add(p)
        AddHandler b.ActiveerBestand, Sub(f) bestanden.Add(f)
        b.openmap(map)
        ' Activating with nothing selected leaves the list as it was.
        b.ActiveerGeselecteerd()
        ' Opening a folder raises PadVeranderd once with its path.
        Assert.Equal({map}, paden)
        Dim namen = (From i As ListViewItem In lv.Items Select i.Text).ToArray()
        ' ".." and the folder come first, then only files matching the filter, so c.dat is left
        ' out; only the file names are sorted because their order is not fixed.
        Assert.Equal({"..", "sub", "a.txt", "b.txt"}, namen.Take(2).Concat(namen.Skip(2).OrderBy(Function(n) n)))
        Assert.Equal(16, lv.SmallImageList.ImageSize.Width)
        lv.Items(1).Selected = True
        ' Activating a folder opens it; "sub" is empty, so only ".." remains.
        b.ActiveerGeselecteerd()
        Assert.Equal({".."}, (From i As ListViewItem In lv.Items Select i.Text).ToArray())
        b.omhoog()
        Assert.Equal(4, lv.Items.Count)
        ' Index 2 has a next file but no previous one because item 1 is a folder, and index 3 is
        ' the other way round.
        Assert.True(b.kanVolgende(2))
        Assert.False(b.kanVolgende(3))
        Assert.False(b.KanVorige(2))
        lv.Items(2).Selected = True
        ' From item 2, next opens item 3 and previous then opens item 2, and each raises
        ' ActiveerBestand with a full existing path.
        b.VolgendeOpenen()
        Assert.True(b.KanVorige(3))
        b.VorigeOpenen()
        Assert.Equal({namen(3), namen(2)}, bestanden.Select(Function(f) Path.GetFileName(f.Replace("\", "/"))).ToArray())
        Assert.True(File.Exists(bestanden(0)))
        b.Weergave = Bladerbox.WeergaveType.GroteIconen
        Assert.Equal(32, lv.LargeImageList.ImageSize.Width)
        Assert.Equal(4, lv.Items.Count)
        ' No folder icons and no filter: the defaults.
        Dim alles As New Bladerbox
        OpFormulier(alles)
        alles.openmap(map)
        ' The defaults show all three files, the folder and "..", which makes 5.
        Assert.Equal(5, CType(alles.Controls(0), ListView).Items.Count)
    End Sub
End Class
