Imports System.IO
Imports BeldeRex.Unite
Imports Xunit

Public Class StartTests
    <Fact>
    Sub ProgrammaStartOpDeStartpagina()
        Using p As New Proces()
            p.Start("")
            p.WachtOpVenster("BeldeRex Unite.RENVOBEX - BeldeRex startpagina")
        End Using
    End Sub

    <Fact>
    Sub EersteTabbladToontDeStartpagina()
        Dim venster As FrmUnite = OpenVenster()
        Assert.Equal("BeldeRex startpagina", venster.tcBrowser.SelectedTab.Text)
        ' The form's caption ends with the selected tab's text from the line above.
        Assert.Equal("BeldeRex Unite.RENVOBEX - BeldeRex startpagina", venster.Text)
        Assert.Equal("http://www.homepage.example", venster.cmbURL.Text)
        venster.Close()
    End Sub
End Class
