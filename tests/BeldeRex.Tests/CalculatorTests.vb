Imports BeldeRex.Calculator
Imports Xunit

Public Class CalculatorTests
    Private ReadOnly b As New berekeningen

    <Fact>
    Sub RekentDeZesBewerkingen()
        Assert.Equal(5.0, b.berekening(berekeningen.bewerkingen.Optellen, 2, 3))
        Assert.Equal(-1.0, b.berekening(berekeningen.bewerkingen.Aftrekken, 2, 3))
        Assert.Equal(6.0, b.berekening(berekeningen.bewerkingen.Keer, 2, 3))
        ' Division returns a fraction: 5 / 2 = 2.5.
        Assert.Equal(2.5, b.berekening(berekeningen.bewerkingen.Delen, 5, 2))
        ' The square root uses only the first number.
        Assert.Equal(3.0, b.berekening(berekeningen.bewerkingen.Wortel, 9))
        Assert.Equal(8.0, b.berekening(berekeningen.bewerkingen.Macht, 2, 3))
    End Sub

    <Theory>
    <InlineData(berekeningen.bewerkingen.Delen, 1.0, 0.0, "Kan niet door 0 delen!")>
    <InlineData(berekeningen.bewerkingen.Wortel, -4.0, 0.0, "Je kan alleen uit positieve getallen een wortel trekken!")>
    <InlineData(berekeningen.bewerkingen.Macht, 0.0, 0.0, "0 tot de macht 0 is niet mogelijk!")>
    <InlineData(berekeningen.bewerkingen.Keer, 1.0E+308, 10.0, "Het getal is te groot!")>
    <InlineData(berekeningen.bewerkingen.Keer, -1.0E+308, 10.0, "Het getal is te klein!")>
    <InlineData(9, 1.0, 1.0, "Geen (correcte) bewerking geselecteerd!")>
    Sub WeigertOngeldigeBerekeningen(bew As berekeningen.bewerkingen, g1 As Double, g2 As Double, melding As String)
        Dim ex As Exception = Assert.ThrowsAny(Of Exception)(Function() b.berekening(bew, g1, g2))
        Assert.Equal(melding, ex.Message)
    End Sub

    <Fact>
    Sub ConverteertEnBenoemtEnRondtAf()
        ' "3,5" reads as 3.5, and reading stops at the first non-digit: "12abc" gives 12.
        Assert.Equal(3.5, b.conventeer("3,5"))
        Assert.Equal(12.0, b.conventeer("12abc"))
        ' Cbewerk turns an index into an operation (3 gives Delen) and an operation into its
        ' symbol.
        Assert.Equal(berekeningen.bewerkingen.Delen, b.Cbewerk(3))
        Assert.Equal({"+", "-", "*", "/", "Wortel", "^"}, {b.Cbewerk(berekeningen.bewerkingen.Optellen), b.Cbewerk(berekeningen.bewerkingen.Aftrekken),
            b.Cbewerk(berekeningen.bewerkingen.Keer), b.Cbewerk(berekeningen.bewerkingen.Delen), b.Cbewerk(berekeningen.bewerkingen.Wortel), b.Cbewerk(berekeningen.bewerkingen.Macht)})
        b.antwoord = 1.25
        ' With one decimal, 1.25 gives 1.2, while the stored value stays 1.25.
        Assert.Equal(1.2, b.antwoord(1))
        Assert.Equal(1.25, b.antwoord)
    End Sub
End Class
