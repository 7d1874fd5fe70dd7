Imports System.IO
Imports BeldeRex.Taal
Imports Xunit

''' <summary>
''' The test class is its own ITaal, so every ZetTaal call from CLSTaal is counted in gezet.
''' </summary>
Public Class TaalTests
    Implements ITaal

    Private gezet As Integer

    Public Sub ZetTaal() Implements ITaal.ZetTaal
        gezet += 1
    End Sub

    Private Function MaakTalen() As String
        Dim map As String = NieuweMap()
        Directory.CreateDirectory(Path.Combine(map, "Talen"))
        ' Each line is key;value, and a third field is ignored, since Naam still gives Wereld.
        File.WriteAllLines(Path.Combine(map, "Talen", "nl.csv"), {"Titel;Hallo %n", "Naam;Wereld;x", "Drie;%a-%b-%c"})
        File.WriteAllLines(Path.Combine(map, "Talen", "en.csv"), {"titel;Hello %n"})
        Return map
    End Function

    <Fact>
    Sub LeestOpzoekenEnVervangen()
        Dim map As String = MaakTalen()
        Dim kapot As String = Path.Combine(map, "Talen", "kapot.csv")
        File.WriteAllLines(kapot, {"zonder scheidingsteken"})
        ' A line with no semicolon makes the constructor throw.
        Assert.ThrowsAny(Of Exception)(Function() New CLSTaal(kapot, map))
        Dim tl As New CLSTaal(map & "\Talen\nl.csv", map)
        ' Lookups ignore case: TITEL and naam both match.
        Assert.Equal("Hallo %n", tl.Waarde("TITEL"))
        Assert.Equal("Wereld", tl.Waarde("naam"))
        Assert.Equal("Hallo Piet", tl.Waarde("titel", "%n", "Piet"))
        ' Replacements come in pairs; %c stays because no pair names it.
        Assert.Equal("1-2-%c", tl.Waarde("drie", "%a", "1", "%b", "2"))
        Assert.Equal("1-2-3", tl.Waarde("drie", "%a", "1", "%b", "2", "%c", "3"))
        ' A second key's value follows after a space; with False an unknown key adds nothing.
        Assert.Equal("Hallo %n Wereld", tl.Waarde("titel", "naam"))
        Assert.Equal("Wereld", tl.Waarde("onbekend", "naam", False))
        Assert.Null(tl.Waarde("onbekend"))
    End Sub

    <Fact>
    Sub ZoektEnWisseltTaal()
        Dim map As String = MaakTalen()
        Directory.Move(Path.Combine(map, "Talen"), Path.Combine(map, "Lang"))
        ' No file yet, and a folder of another name than Talen.
        Dim tl As New CLSTaal("", map, "Lang", Me)
        Dim nieuw As Integer
        AddHandler tl.NieuwBestand, Sub() nieuw += 1
        Dim talen As String() = tl.zoekTalen()
        Array.Sort(talen)
        Assert.Equal({"en", "nl"}, talen)
        tl.VanTaalNaam("nl")
        Assert.Equal("nl", tl.Huidig())
        tl.VanTaalNaam("en")
        Assert.Equal("en", tl.Huidig())
        Assert.Equal("Hello %n", tl.Waarde("Titel"))
        ' Each VanTaalNaam call raised NieuwBestand once and called ZetTaal once, so both counts
        ' are two.
        Assert.Equal(2, nieuw)
        Assert.Equal(2, gezet)
    End Sub
End Class
