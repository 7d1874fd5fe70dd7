Imports System.IO
Imports Xunit

Public Class OpdrachtregelTests
    ' Portable settings: home page about:blank, Dutch, no update check.
    Private ReadOnly leeg As String() = {"about:blank", "True", "False", "False", "Nederlands", "0", "0", "True", "False"}

    <Fact>
    Sub AdresOpentDatAdres()
        Using p As New Proces()
            ' A plain address argument opens that page; the window title puts the program name
            ' before the page title.
            p.Start("http://www.unite-browser.example/")
            p.WachtOpVenster("BeldeRex Unite.RENVOBEX - BeldeRex Unite")
        End Using
    End Sub

    <Fact>
    Sub TaalStartInDieTaal()
        Using p As New Proces(leeg)
            ' "/taal English" gives an English start, so the blank page is named "Untitled".
            p.Start("/taal English")
            p.WachtOpVenster("BeldeRex Unite.RENVOBEX - Untitled")
        End Using
    End Sub

    <Fact>
    Sub OpgeslagenTaalBijDeVolgendeStart()
        ' The same English title comes from the saved language in the fifth setting, with no
        ' argument.
        Using p As New Proces({"about:blank", "True", "False", "False", "English", "0", "0", "True", "False"})
            p.Start("")
            p.WachtOpVenster("BeldeRex Unite.RENVOBEX - Untitled")
        End Using
    End Sub

    <Fact>
    Sub InstallerenEnVerwijderenZonderVenster()
        Using p As New Proces()
            ' "/instal" exits within 30 seconds and saves the language under "tl"; "/delete"
            ' removes that setting and the data folder.
            Assert.True(p.Start("/instal English").WaitForExit(30000))
            Assert.Equal("English", p.Instelling("tl"))
            Dim data As String = Path.Combine(p.Thuis, ".local/share/IxriTra")
            Directory.CreateDirectory(data)
            File.WriteAllText(Path.Combine(data, "Fav.renvobex"), "Naam;http://www.homepage.example/")
            Assert.True(p.Start("/delete").WaitForExit(30000))
            Assert.Null(p.Instelling("tl"))
            Assert.False(Directory.Exists(data))
        End Using
    End Sub

    <Fact>
    Sub LiteSchrijftDeInstellingenBijHetProgramma()
        Using p As New Proces()
            ' "/lite" writes ixritra.cfg next to the program instead, with the home page on its
            ' first line and the language on its fifth, and leaves "tl" unset.
            Assert.True(p.Start("/lite English").WaitForExit(30000))
            Dim cfg As String() = File.ReadAllLines(Path.Combine(p.Map, "ixritra.cfg"))
            Assert.Equal({"http://www.homepage.example", "English"}, {cfg(0), cfg(4)})
            Assert.Null(p.Instelling("tl"))
        End Using
    End Sub
End Class
