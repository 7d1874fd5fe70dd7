Imports BeldeRex.Calculator
Imports BeldeRex.Controls
Imports BeldeRex.Register

''' <summary>
''' Example of the BeldeRex library: a calculation, a setting kept in the registry, and a window
''' that browses a folder (the first argument, else the current one) with its controls.
''' </summary>
Module Voorbeeld
    ''' <summary>
    ''' The read comes before the save, so the line printed shows the value stored by the previous
    ''' run, not the one this run writes.
    ''' </summary>
    Sub Main(ByVal args As String())
        Dim calc As New berekeningen
        Console.WriteLine("2 ^ 10 = " & calc.berekening(berekeningen.bewerkingen.Macht, 2, 10))
        Try
            calc.berekening(berekeningen.bewerkingen.Delen, 1, 0)
        Catch ex As Exception
            Console.WriteLine("1 / 0: " & ex.Message)
        End Try

        Dim reg As New klsSReg
        Console.WriteLine("Vorige start: " & reg.InstellingOpenen(regtypes.CurrentUser, "SOFTWARE\BeldeRex\Voorbeeld", "gestart", "nooit"))
        reg.InstellingOpslaan(regtypes.CurrentUser, "SOFTWARE\BeldeRex\Voorbeeld", "gestart", Date.Now.ToString)

        Dim venster As New Form With {.Text = "BeldeRex voorbeeld", .ClientSize = New Size(420, 360)}
        Dim adres As New Combobox With {.Dock = DockStyle.Top}
        Dim lijn As New Scheidingslijn With {.Titel = "Bestanden", .Dock = DockStyle.Top, .Height = 16}
        Dim blader As New Bladerbox With {.Dock = DockStyle.Fill, .MapIcoonKlein = New Bitmap(16, 16), .MapIcoonGroot = New Bitmap(32, 32)}
        Dim omhoog As New BeldeRex.Controls.Button With {.Text = "&Omhoog", .Dock = DockStyle.Bottom}
        AddHandler omhoog.Click, Sub() blader.omhoog()
        AddHandler blader.PadVeranderd, Sub(pad) adres.Text = pad
        AddHandler blader.ActiveerBestand, Sub(bestand)
                                               adres.Controleer(bestand)
                                               Console.WriteLine("Geopend: " & bestand)
                                           End Sub
        ' Docking is laid out from the last control in the collection to the first: omhoog takes
        ' the bottom, adres then lijn take the top below each other, and blader, added first,
        ' fills only the space that remains.
        venster.Controls.AddRange(New Control() {blader, lijn, adres, omhoog})
        ' The handlers above are attached before this call, so a PadVeranderd raised while the
        ' first folder opens already reaches adres.
        blader.openmap(If(args.Length > 0, args(0), Environment.CurrentDirectory))
        Application.Run(venster)
    End Sub
End Module
