Imports System.IO
Imports BeldeRex.Unite
Imports Xunit

Public Class StartTests
    <Fact>
    Sub ProgrammaStartOpDeStartpagina()
        ' As a user starts it: IxriTra.exe from its own folder, with no argument, settings of its own.
        Dim thuis As String = NieuweMap()
        Dim start As New ProcessStartInfo("mono", "IxriTra.exe") With {.UseShellExecute = False, .WorkingDirectory = Environment.CurrentDirectory}
        start.EnvironmentVariables("HOME") = thuis
        Using programma As Process = Process.Start(start)
            Try
                Dim einde As Date = Date.Now.AddSeconds(40)
                Dim vensters As String = ""
                Do Until vensters.Contains("""BeldeRex Unite.RENVOBEX - BeldeRex startpagina""") OrElse Date.Now > einde
                    Threading.Thread.Sleep(500)
                    Dim xwininfo As Process = Process.Start(New ProcessStartInfo("xwininfo", "-root -tree") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                    vensters = xwininfo.StandardOutput.ReadToEnd()
                Loop
                Assert.Contains("""BeldeRex Unite.RENVOBEX - BeldeRex startpagina""", vensters)
            Finally
                programma.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Sub EersteTabbladToontDeStartpagina()
        Dim venster As FrmUnite = OpenVenster()
        Assert.Equal("BeldeRex startpagina", venster.tcBrowser.SelectedTab.Text)
        Assert.Equal("BeldeRex Unite.RENVOBEX - BeldeRex startpagina", venster.Text)
        Assert.Equal("http://www.homepage.example", venster.cmbURL.Text)
        venster.Close()
    End Sub
End Class
