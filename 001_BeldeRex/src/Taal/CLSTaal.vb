' Holds the interface texts of one language, read from a CSV file of name;text lines, and looks
' them up by name regardless of case. namen and teksten are parallel arrays filled by inlezen, so
' index i in one belongs to index i in the other. Setting Bestand rereads the file and then raises
' NieuwBestand. VanTaalNaam builds the path from a bare language name and has the attached ITaal
' window apply the texts through ZetTaal. zoekTalen and Huidig turn full paths in the language
' folder back into bare names.
Namespace Taal
Public Class CLSTaal

    Public Event NieuwBestand(ByVal sender As Object, ByVal e As EventArgs)

    Protected Friend namen(0) As String
    Protected Friend teksten(0) As String
    Protected Friend AppPad As String
    ''' <summary>
    ''' Optional window; only VanTaalNaam uses it, and only when a constructor received one.
    ''' </summary>
    Dim ven As ITaal
    Private _map As String = "Talen"

    Private Const slash As String = "\"

    Public Sub New(ByVal AppPad As String)
        Me.AppPad = AppPad
    End Sub

    Public Sub New(ByVal bestand As String, ByVal AppPad As String)
        ' With an empty bestand no file is read yet; AppPad is kept, so VanTaalNaam can load one.
        Me.AppPad = AppPad
        If bestand <> "" Then
            _best = bestand
            inlezen()
        End If
    End Sub

    Public Sub New(ByVal bestand As String, ByVal AppPad As String, ByVal map As String)
        Me.AppPad = AppPad
        ' The folder is used by Map, Huidig and VanTaalNaam, not by inlezen, which reads the full
        ' path in bestand.
        _map = map
        If bestand <> "" Then
            _best = bestand
            inlezen()
        End If
    End Sub

    Public Sub New(ByVal bestand As String, ByVal AppPad As String, ByVal Venster As ITaal)
        Me.AppPad = AppPad
        ven = Venster
        If bestand <> "" Then
            _best = bestand
            inlezen()
        End If
    End Sub

    Public Sub New(ByVal bestand As String, ByVal AppPad As String, ByVal map As String, ByVal Venster As ITaal)
        Me.AppPad = AppPad
        _map = map
        ven = Venster
        If bestand <> "" Then
            _best = bestand
            inlezen()
        End If
    End Sub

    Public Property Map() As String
        Get
            ' For example, AppPad "C:\App" with the default folder gives "C:\App\Talen".
            Return AppPad & slash & _map
        End Get
        Set(ByVal value As String)
            _map = value
        End Set
    End Property

    Protected Friend _best As String

    Property Bestand() As String
        Get
            Return _best
        End Get
        Set(ByVal value As String)
            _best = value
            ' The event is raised only after reading succeeds; if inlezen throws, the new name is
            ' kept but no event follows.
            inlezen()
            RaiseEvent NieuwBestand(Me, New EventArgs)
        End Set
    End Property

#Region " Wijzig s.v.p. niet. "
    Function zoekTalen() As String()
        Dim talen() As String
        talen = IO.Directory.GetFiles(Map, "*.csv")
        Dim teller As Integer
        For teller = 0 To UBound(talen)
            ' With Map "C:\App\Talen" (12 characters), "C:\App\Talen\English.csv" keeps its last
            ' 24-12-1 = 11 characters, "English.csv", and the next line drops ".csv". With no .csv
            ' files, UBound is -1 and the loop is skipped.
            talen(teller) = Right(talen(teller), talen(teller).Length - Map.Length - 1)
            talen(teller) = Left(talen(teller), talen(teller).Length - 4)
        Next
        Return talen
    End Function

    Function Huidig() As String
        Dim t As String = _best
        ' Assumes AppPad, a separator, the folder with its separator and a four-character
        ' extension.
        t = Right(t, t.Length - AppPad.Length - 1)
        t = Right(t, t.Length - _map.Length - 1)
        ' With AppPad "C:\App" and folder "Talen", "C:\App\Talen\English.csv" becomes
        ' "Talen\English.csv", then "English.csv", then "English".
        t = Left(t, t.Length - 4)
        Return t
    End Function

    Sub VanTaalNaam(taal As String)
        Bestand = Map & slash & taal & ".csv"
        If ven IsNot Nothing Then
            ven.ZetTaal()
        End If
    End Sub

    Sub inlezen()
        ' Resetting to one element clears the previous language; an empty file leaves that single
        ' slot holding Nothing.
        ReDim namen(0)
        ReDim teksten(0)
        Dim teller As Integer = -1
        ' Opened outside the Try, so a missing file throws before the Finally, and nothing needs
        ' closing.
        FileOpen(1, Bestand, OpenMode.Input)
        Try
            Do Until EOF(1)
                teller = teller + 1
                ReDim Preserve namen(teller)
                ReDim Preserve teksten(teller)
                ' Every line needs at least one ';', otherwise delen(1) throws; text after a second
                ' ';' is dropped: "Titel;Hallo;x" gives "titel" and "Hallo".
                Dim delen() As String = Split(LineInput(1), ";")
                namen(teller) = LCase(delen(0))
                teksten(teller) = delen(1)
            Loop
        Finally
            FileClose(1)
        End Try
    End Sub

    Function Waarde(ByVal variabel As String) As String
        Dim variabels As String = LCase(variabel)
        Try
            ' For a missing name IndexOf returns -1, indexing throws, and the empty Catch leaves
            ' the result Nothing; the overloads below behave the same way.
            Waarde = teksten(Array.IndexOf(namen, variabels))
        Catch
        End Try
    End Function

    Function Waarde(ByVal variabel As String, ByVal vervang As String, ByVal door As String) As String
        Dim variabels As String = LCase(variabel)
        Try
            Dim Waarde1 As String = teksten(Array.IndexOf(namen, variabels))
            Waarde1 = Replace(Waarde1, vervang, door)
            Return Waarde1
        Catch
        End Try
    End Function

    Function Waarde(ByVal variabel As String, ByVal vervang As String, ByVal door As String, ByVal vervang2 As String, ByVal door2 As String) As String
        Dim variabels As String = LCase(variabel)
        Try
            Dim Waarde1 As String = teksten(Array.IndexOf(namen, variabels))
            Waarde1 = Replace(Waarde1, vervang, door)
            ' Replacements run in order, so the second also applies to text inserted by the first.
            Waarde1 = Replace(Waarde1, vervang2, door2)
            Return Waarde1
        Catch
        End Try
    End Function

    Function Waarde(ByVal variabel As String, ByVal vervang As String, ByVal door As String, ByVal vervang2 As String, ByVal door2 As String, ByVal vervang3 As String, ByVal door3 As String) As String
        Dim variabels As String = LCase(variabel)
        Try
            Dim Waarde1 As String = teksten(Array.IndexOf(namen, variabels))
            Waarde1 = Replace(Waarde1, vervang, door)
            Waarde1 = Replace(Waarde1, vervang2, door2)
            Waarde1 = Replace(Waarde1, vervang3, door3)
            Return Waarde1
        Catch
        End Try
    End Function

    Function Waarde(ByVal var1 As String, ByVal var2 As String, Optional ByVal spatie As Boolean = True) As String
        ' Unknown names give Nothing, which concatenates as empty text. Texts "Open" and "bestand"
        ' give "Open bestand", or "Openbestand" with spatie False.
        Dim v1 As String = Waarde(var1)
        Dim v2 As String = Waarde(var2)
        If Not spatie Then
            Return v1 & v2
        End If
        Return v1 & " " & v2
    End Function
#End Region
End Class
End Namespace
