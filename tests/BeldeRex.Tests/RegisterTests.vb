Imports BeldeRex.Register
Imports Xunit

''' <summary>
''' Checks the registry settings class against the real registry: storing, reading and deleting
''' values, a one-time install marker, the Run entry for starting at logon, and file-type
''' registration. Each key, name and extension gets a fresh GUID, so runs do not meet each other's
''' entries.
''' </summary>
Public Class RegisterTests
    Private ReadOnly sleutel As String = "SOFTWARE\BeldeRexTest\" & Guid.NewGuid().ToString("N")
    Private ReadOnly reg As New klsSReg

    <Fact>
    Sub BewaartLeestEnWistInstellingen()
        reg.InstellingOpslaan(regtypes.CurrentUser, sleutel & "\Sub", "naam", 12)
        ' An integer is read back as the string 12; the overload without a hive finds the same key
        ' and falls back to its default for a missing name.
        Assert.Equal("12", reg.InstellingOpenen(regtypes.CurrentUser, sleutel & "\Sub", "naam", "x"))
        Assert.Equal("x", reg.InstellingOpenen(sleutel & "\Sub", "anders", "x"))
        ' With an empty second argument only the named value goes; with a subkey name the whole
        ' subkey and its values go.
        reg.WisInstelling(sleutel & "\Sub", "", "naam")
        Assert.Equal("weg", reg.InstellingOpenen(sleutel & "\Sub", "naam", "weg"))
        reg.InstellingOpslaan(sleutel & "\Sub", "naam", "a")
        reg.WisInstelling(sleutel, "Sub")
        Assert.Equal("weg", reg.InstellingOpenen(sleutel & "\Sub", "naam", "weg"))
        Assert.Equal("std", reg.InstellingOpenen(regtypes.LocalMachine, sleutel & "\Nergens", "naam", "std"))
    End Sub

    <Fact>
    Sub InstalleertEenKeer()
        Dim uitgever As String = "BeldeRexTest" & Guid.NewGuid().ToString("N")
        Assert.True(reg.Installeer(uitgever, "Prog", "eerste"))
        ' A second install under the same publisher throws with a Dutch message, and InstalleerNF
        ' does not throw yet leaves the first marker value unchanged.
        Dim ex As Exception = Assert.ThrowsAny(Of Exception)(Function() reg.Installeer(uitgever, "Prog", "tweede"))
        Assert.Equal("De software is al geïnstalleerd", ex.Message)
        reg.InstalleerNF(uitgever, "Prog", "derde")
        Assert.Equal("eerste", reg.InstellingOpenen(regtypes.LocalMachine, "SOFTWARE\" & uitgever & "\Geïnstalleerd", "Prog"))
    End Sub

    <Fact>
    Sub StartMetAanmelden()
        ' The Run key is there on every Windows installation.
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run").Close()
        Dim naam As String = "BeldeRexTest" & Guid.NewGuid().ToString("N")
        Assert.False(reg.autostart(naam))
        reg.opstarten(opst.Opslaan, naam, "/pad/prog.exe")
        Assert.True(reg.autostart(naam))
        reg.opstarten(opst.Wis, naam)
        Assert.False(reg.autostart(naam))
    End Sub

    <Fact>
    Sub RegistreertBestandstypen()
        Dim ext As String = ".brt" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim naam As String = "BeldeRexTest" & ext
        reg.bestandstype(ext, naam, "Test bestand", "/pad/icoon.ico", "/pad/prog %1")
        Assert.True(reg.isgeregistreerd(ext, naam))
        Assert.Equal("/pad/prog %1", reg.InstellingOpenen(regtypes.ClassesRoot, naam & "\Shell\Openen\Command"))
        ' Pointing the extension at another type makes it count as no longer registered to the
        ' original name.
        reg.bestandexttv(ext, "Ander")
        Assert.False(reg.isgeregistreerd(ext, naam))
        reg.wisbestand(ext, naam)
        Assert.False(reg.isgeregistreerd(ext, "Ander"))
        ' Once removed, the type key's default value falls back to the empty default given.
        Assert.Equal("", reg.InstellingOpenen(regtypes.ClassesRoot, naam, "", ""))
    End Sub
End Class
