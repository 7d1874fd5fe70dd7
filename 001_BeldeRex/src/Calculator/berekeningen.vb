' Performs one arithmetic operation on doubles for a calculator, and converts between operation
' codes, symbols and input text. berekening hands a bewerkingen value to a private helper, and
' each helper rejects its own invalid operands. berekening then turns an infinite result into an
' exception, so callers get a finite number, NaN, or a Dutch error message. The getal1, getal2,
' bewerking and antwoord properties only hold values for the caller; berekening works from its own
' parameters.
Namespace Calculator
Public NotInheritable Class berekeningen
    Public Enum bewerkingen As Integer
        Optellen
        Aftrekken
        Keer
        Delen
        Wortel
        Macht
    End Enum
    Private p_get1 As Double
    Private p_get2 As Double
    Private p_ans As Double
    ''' <summary>
    ''' Kept as an Integer; the bewerking property casts it back to the enum when read.
    ''' </summary>
    Private p_bew As Integer
    Public Property getal1() As Double
        Get
            Return p_get1
        End Get
        Set(ByVal value As Double)
            p_get1 = value
        End Set
    End Property
    Public Property getal2() As Double
        Get
            Return p_get2
        End Get
        Set(ByVal value As Double)
            p_get2 = value
        End Set
    End Property
    ''' <summary>
    ''' A value of -1 returns the number unrounded. Any other value goes to Math.Round as the digit
    ''' count, which accepts 0 to 15; for example, 2.71828 with 2 gives 2.72.
    ''' </summary>
    Public Property antwoord(Optional ByVal afronden As Integer = -1) As Double
        Get
            If afronden = -1 Then
                Return p_ans
            Else
                Return Math.Round(p_ans, afronden)
            End If
        End Get
        Set(ByVal value As Double)
            p_ans = value
        End Set
    End Property
    Public Property bewerking() As bewerkingen
        Get
            Return CType(p_bew, bewerkingen)
        End Get
        Set(ByVal value As bewerkingen)
            p_bew = value
        End Set
    End Property

    Public Function berekening(ByVal bew As bewerkingen, ByVal getal1 As Double, Optional ByVal getal2 As Double = 0) As Double
        Dim getal As Double
        Select Case bew
            Case bewerkingen.Optellen
                getal = optellen(getal1, getal2)
            Case bewerkingen.Aftrekken
                getal = aftrekken(getal1, getal2)
            Case bewerkingen.Keer
                getal = keer(getal1, getal2)
            Case bewerkingen.Delen
                getal = delen(getal1, getal2)
            Case bewerkingen.Wortel
                getal = wortel(getal1)
            Case bewerkingen.Macht
                getal = macht(getal1, getal2)
            Case Else
                Throw New Exception("Geen (correcte) bewerking geselecteerd!")
        End Select
        ' Overflow shows up here rather than in the helpers: 1E308 * 10 gives +Infinity and raises
        ' the too-large error. NaN, such as from Pow(-8, 0.5), is returned unchanged.
        If Double.IsPositiveInfinity(getal) Then
            Throw New Exception("Het getal is te groot!")
        ElseIf Double.IsNegativeInfinity(getal) Then
            Throw New Exception("Het getal is te klein!")
        End If
        Return getal
    End Function
    Public Function conventeer(ByVal txt As String) As Double
        ' Commas become points before Val, which always reads a point as the decimal separator, so
        ' "3,5" gives 3.5. Val stops at the first character it cannot read, and gives 0 for text
        ' with no leading number. If Val throws, a leading minus sign chooses the too-small
        ' message.
        Dim st As String = Replace(txt, ",", ".")
        Try
            Return Val(st)
        Catch ex As Exception
            If Left(txt, 1) = "-" Then
                Throw New Exception("Het getal is te klein", ex)
            Else
                Throw New Exception("Het getal is te groot", ex)
            End If
        End Try
    End Function
    ''' <summary>
    ''' Converts an index to the enum without a range check; for example, 3 gives Delen.
    ''' </summary>
    Public Function Cbewerk(ByVal ind As Integer) As bewerkingen
        Return ind
    End Function
    ''' <summary>
    ''' An index outside the enum matches no case and returns Nothing.
    ''' </summary>
    Public Function Cbewerk(ByVal bew As bewerkingen) As String
        Dim bw As String
        Select Case bew
            Case bewerkingen.Optellen
                bw = "+"
            Case bewerkingen.Aftrekken
                bw = "-"
            Case bewerkingen.Keer
                bw = "*"
            Case bewerkingen.Delen
                bw = "/"
            Case bewerkingen.Wortel
                bw = "Wortel"
            Case bewerkingen.Macht
                bw = "^"
        End Select
        Return bw
    End Function
#Region "Bewerkingen"
    Private Function optellen(ByVal getal1 As Double, ByVal getal2 As Double) As Double
        Try
            Return getal1 + getal2
        Catch
            Throw New Exception("Kon de getallen niet optellen!")
        End Try
    End Function
    Private Function aftrekken(ByVal getal1 As Double, ByVal getal2 As Double) As Double
        Try
            Return getal1 - getal2
        Catch
            Throw New Exception("Kon de getallen niet van elkaar aftrekken!")
        End Try
    End Function
    Private Function keer(ByVal getal1 As Double, ByVal getal2 As Double) As Double
        Try
            Return getal1 * getal2
        Catch
            Throw New Exception("Kon de getallen niet vermedigvuldigen!")
        End Try
    End Function
    ''' <summary>
    ''' A zero divisor is refused before dividing, so berekening never sees the infinities that 1/0
    ''' would give.
    ''' </summary>
    Private Function delen(ByVal getal1 As Double, ByVal getal2 As Double) As Double
        Try
            If getal2 = 0 Then
                Throw New Exception("Kan niet door 0 delen!")
            End If
            Try
                Return getal1 / getal2
            Catch
                Throw New Exception("Kon de getallen niet door elkaar delen!")
            End Try
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Private Function wortel(ByVal getal As Double) As Double
        Try
            ' Negative input is refused here; Math.Sqrt would otherwise return NaN.
            If getal < 0 Then
                Throw New Exception("Je kan alleen uit positieve getallen een wortel trekken!")
            Else
                Try
                    Return Math.Sqrt(getal)
                Catch
                    Throw New Exception("Kon de wortel niet uit " & getal & " trekken.")
                End Try
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Private Function macht(ByVal getal1 As Double, ByVal getal2 As Double) As Double
        Try
            ' Only 0^0 is refused. Zero to a negative power gives +Infinity, which berekening
            ' reports as too large.
            If getal2 = 0 AndAlso getal1 = 0 Then
                Throw New Exception("0 tot de macht 0 is niet mogelijk!")
            Else
                Try
                    Return Math.Pow(getal1, getal2)
                Catch
                    Throw New Exception("Kon de macht niet verheffen!")
                End Try
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region
End Class
End Namespace
