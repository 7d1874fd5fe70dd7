' Reads, writes and deletes Windows registry keys and values. klsRegister holds one RegistryKey at
' a time. Each public call first opens the given path under the hive chosen by type, closing the
' key held before, then works relative to it and records the path in laatste. klsSReg wraps one
' klsRegister and copies its own type into it before each operation. It builds tasks on top:
' saving and reading settings, deleting keys or values, the per-user Run entry, file-extension
' registration and an installed marker under LocalMachine. Some paths rethrow failures with Dutch
' messages; others swallow them or return a default.
Imports Microsoft.Win32
Imports System.IO
Namespace Register
Public Class klsRegister
    Private rk As RegistryKey
    Private p_type As regtypes
    Public Property type() As regtypes
        Get
            Return p_type
        End Get
        Set(ByVal value As regtypes)
            p_type = value
        End Set
    End Property

    ''' <summary>
    ''' Path of the last key opened or created, relative to the hive. Callers pass it back in to
    ''' reopen that key.
    ''' </summary>
    Private p_laatste As String
    Public ReadOnly Property laatste() As String
        Get
            Return p_laatste
        End Get
    End Property
    Private Sub maaksleutel(ByVal naam As String)
        Try
            ' Relative to rk; an existing key is opened rather than rejected, and closed again.
            rk.CreateSubKey(naam).Close()
        Catch ex As Exception
            Throw New Exception("De registersleutel kon niet gemaakt worden")
        End Try
    End Sub
    Private Sub waardeopslaan(ByVal naam As String, ByVal waarde As Object)
        Try
            rk.SetValue(naam, waarde)
        Catch ex As Exception
            Throw New Exception("De waarden konden niet opgeslagen worden")
        End Try
    End Sub
    Private Sub verwijdersleutel(ByVal naam As String)
        Try
            rk.DeleteSubKeyTree(naam)
        Catch ex As Exception
            Throw New Exception("Kon de sleutel niet verwijderen")
        End Try
    End Sub
    Public Sub wiswaarde(ByVal pad As String, ByVal waarde As String)
        Try
            opensleutel(pad)
            rk.DeleteValue(waarde)
        Catch ex As Exception
            Throw New Exception("Kon de waarde niet verwijderen")
        End Try
    End Sub
    ''' <summary>
    ''' OpenSubKey returns Nothing for a missing key instead of throwing. This step therefore
    ''' succeeds and laatste is still updated; the error only appears at the next use of rk, inside
    ''' that caller's Catch.
    ''' </summary>
    Private Sub opensleutel(ByVal open As String)
        Try
            ' The key opened before is closed first; rk only ever holds the last one.
            If rk IsNot Nothing Then rk.Close()
            Select Case type
                Case regtypes.ClassesRoot
                    rk = Registry.ClassesRoot.OpenSubKey(open, True)
                Case regtypes.CurrentConfig
                    rk = Registry.CurrentConfig.OpenSubKey(open, True)
                Case regtypes.CurrentUser
                    rk = Registry.CurrentUser.OpenSubKey(open, True)
                Case regtypes.DynData
                    rk = Registry.DynData.OpenSubKey(open, True)
                Case regtypes.LocalMachine
                    rk = Registry.LocalMachine.OpenSubKey(open, True)
                Case regtypes.PreformanceData
                    rk = Registry.PerformanceData.OpenSubKey(open, True)
                Case regtypes.Users
                    rk = Registry.Users.OpenSubKey(open, True)
            End Select
            p_laatste = open
        Catch ex As Exception
            Throw New Exception("De registersleutel kon niet geopend worden")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the parent, creates maak under it, and leaves rk on the parent. For example, open
    ''' SOFTWARE with maak X\Geïnstalleerd gives laatste SOFTWARE\X\Geïnstalleerd, which callers
    ''' reopen before writing into it.
    ''' </summary>
    Public Sub maakenopen(ByVal open As String, ByVal maak As String)
        Try
            opensleutel(open)
            maaksleutel(maak)
            p_laatste = open & "\" & maak
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Resets type to ClassesRoot, so a later call that does not set type works in that hive. It
    ''' needs a key to have been opened first, because rk is closed without a check.
    ''' </summary>
    Public Sub sluit()
        rk.Close()
        p_laatste = ""
        type = regtypes.ClassesRoot
    End Sub
    Public Sub waardenopslaan(ByVal open As String, ByVal naam As String, ByVal waarden As Object)
        Try
            opensleutel(open)
            waardeopslaan(naam, waarden)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub VerwijderS(ByVal open As String, ByVal naam As String)
        Try
            opensleutel(open)
            verwijdersleutel(naam)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Unlike wiswaarde, any failure here is ignored, including a value that does not exist.
    ''' </summary>
    Public Sub VerwijderW(ByVal open As String, ByVal naam As String)
        Try
            opensleutel(open)
            rk.DeleteValue(naam)
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' The type parameter is the value name and hides the property. GetValue returns waarde when
    ''' that value does not exist.
    ''' </summary>
    Public Function Uitlezen(ByVal sleutel As String, ByVal type As String, Optional ByVal waarde As Object = Nothing) As Object
        opensleutel(sleutel)
        Try
            Return rk.GetValue(type, waarde)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
''' <summary>
''' Keeps its own type and laatste and copies type into klsReg at the start of each operation. The
''' overloads that take a type therefore change it for all later calls that do not pass one.
''' </summary>
Public Class klsSReg
    Private klsReg As New klsRegister

    Private p_type As regtypes
    Public Property type() As regtypes
        Get
            Return p_type
        End Get
        Set(ByVal value As regtypes)
            p_type = value
        End Set
    End Property
    Private p_laatste As String
    Public ReadOnly Property Laatste()
        Get
            Return p_laatste
        End Get
    End Property
    Public Sub InstellingOpslaan(ByVal type As regtypes, ByVal pad As String, ByVal wnaam As String, ByVal winh As Object)
        Try
            Me.type = type
            iopslaan(pad, wnaam, winh)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub InstellingOpslaan(ByVal pad As String, ByVal wnaam As String, ByVal winh As Object)
        Try
            iopslaan(pad, wnaam, winh)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' si is a String, so every value is stored as registry text; an Integer 5 is saved as "5". A
    ''' new klsRegister creates sp under the hive root and is then closed. laatste ends as sp,
    ''' because waardenopslaan reopens sp after maakenopen.
    ''' </summary>
    Private Sub iopslaan(ByVal sp As String, ByVal sw As String, ByVal si As String)
        Try
            klsReg = New klsRegister
            klsReg.type = type
            klsReg.maakenopen("", sp)
            klsReg.waardenopslaan(sp, sw, si)
            p_laatste = klsReg.laatste
            klsReg.sluit()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Sub om Windows Register-instellingen te wissen. Subs moeten niet gewist worden; ze worden automatisch verwijderd. 
    ''' </summary>
    ''' <param name="type">Het startpunt.</param>
    ''' <param name="pad">Het pad waaarvan SubPad wordt gewist.</param>
    ''' <param name="SubPad">Het pad dat gewist wordt (kan leeg zijn). Als leeg, wordt pad gewist.</param>
    ''' <param name="waarde">De waarde die gewist wordt (kan leeg zijn)</param>
    Public Sub WisInstelling(ByVal type As regtypes, ByVal pad As String, Optional ByVal SubPad As String = "", Optional ByVal waarde As String = "", Optional ByVal aw As Boolean = False)
        Try
            Me.type = type
            Wisi(pad, SubPad, waarde, aw)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub WisInstelling(ByVal pad As String, Optional ByVal SubPad As String = "", Optional ByVal waarde As String = "", Optional ByVal aw As Boolean = False)
        Try
            Wisi(pad, SubPad, waarde, aw)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' An empty waarde with aw False deletes the subkey tree SubPad under pad, and failures are
    ''' reported. Otherwise the value waarde is deleted from pad or from pad\SubPad, and VerwijderW
    ''' ignores any failure. aw True sends an empty waarde down the value branch.
    ''' </summary>
    Private Sub Wisi(ByVal pad As String, Optional ByVal SubPad As String = "", Optional ByVal waarde As String = "", Optional ByVal aw As Boolean = False)
        Try
            klsReg.type = type
            If waarde = "" And aw = False Then
                klsReg.VerwijderS(pad, SubPad)
            Else
                If SubPad = "" Then
                    klsReg.VerwijderW(pad, waarde)
                Else
                    klsReg.VerwijderW(pad & "\" & SubPad, waarde)
                End If
            End If
            p_laatste = klsReg.laatste
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' The per-user Run key. opstarten writes naam = pad there or deletes that value, ignoring
    ''' errors; autostart checks whether it is set.
    ''' </summary>
    Private Const r_pad As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Run"
    Public Sub opstarten(ByVal ops As opst, ByVal naam As String, Optional ByVal pad As String = "")
        Try
            klsReg.type = regtypes.CurrentUser
            Select Case ops
                Case opst.Opslaan
                    klsReg.waardenopslaan(r_pad, naam, pad)
                Case opst.Wis
                    klsReg.wiswaarde(r_pad, naam)
            End Select
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Registreer een bestandextentie
    ''' </summary>
    ''' <param name="extentie">De bestandsextentie (.doc, .xls, .docx etc...), de punt kan "\" of vrij gelaten worden</param>
    ''' <param name="naam">De naam van de extentie. Bijv. Microsoft Word Document</param>
    ''' <param name="oms">De omschrijving van ".mde" bestanden. (Bijv. Microsoft Access File)</param>
    ''' <param name="icoon">Het pad van het icoon dat aan die extentie gekoppeld moet worden.</param>
    ''' <param name="cmd">Het pad van de opende cmd ("C:\Program Files\Notepad.exe %1")</param>
    Public Sub bestandstype(ByVal extentie As String, ByVal naam As String, ByVal oms As String, ByVal icoon As String, ByVal cmd As String)
        Try
            type = regtypes.ClassesRoot
            InstellingOpslaan(extentie, "", naam)
            InstellingOpslaan(naam, "", oms)
            InstellingOpslaan(naam & "\DefaultIcon", "", icoon)
            InstellingOpslaan(naam & "\Shell", "", "Openen")
            InstellingOpslaan(Laatste & "\Openen", "", "&Openen")
            InstellingOpslaan(Laatste & "\Command", "", cmd)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    Public Sub bestandexttv(ByVal extentie As String, ByVal naam As String)
        Try
            type = regtypes.ClassesRoot
            InstellingOpslaan(extentie, "", naam)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the extension key and the naam key under ClassesRoot. A failure on the first skips
    ''' the second and is ignored. It is declared without a return type, so it returns Nothing.
    ''' </summary>
    Public Function wisbestand(ByVal extentie As String, ByVal naam As String)
        Try
            type = regtypes.ClassesRoot
            WisInstelling(extentie)
            WisInstelling(naam)
        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' True only when the default value of the extension key equals naam. A missing key or a read
    ''' error gives the empty default, which matches no non-empty naam.
    ''' </summary>
    Public Function isgeregistreerd(ByVal extentie As String, ByVal naam As String) As Boolean
        Try
            type = regtypes.ClassesRoot
            Dim inn As String = InstellingOpenen(extentie, "", "")
            If inn = naam Then
                isgeregistreerd = True
            Else
                isgeregistreerd = False
            End If
        Catch ex As Exception
            isgeregistreerd = False
        End Try
    End Function
    ''' <summary>
    ''' Leest een waarde uit in een bepaalde sleutel. 
    ''' </summary>
    ''' <param name="type">Het type start</param>
    ''' <param name="pad">Het pad waarin gezocht wordt. (Bijv. Software\Microsoft\Windows\CurrentVersion)</param>
    ''' <param name="wnaam">De naam van de waarde die opgezocht wordt.</param>
    ''' <returns>Geeft de waarde van de bepaalde sleutel. Als er iets misgaat: standaard.</returns>
    Public Function InstellingOpenen(ByVal type As regtypes, ByVal pad As String, Optional ByVal wnaam As String = "", Optional ByVal standaard As Object = Nothing) As Object
        Try
            Me.type = type
            Return IOpen(pad, wnaam, standaard)
        Catch
            Return standaard
        End Try
    End Function
    Public Function InstellingOpenen(ByVal pad As String, Optional ByVal wnaam As String = "", Optional ByVal standaard As Object = Nothing) As Object
        Try
            Return IOpen(pad, wnaam, standaard)
        Catch
            Return standaard
        End Try
    End Function
    ''' <summary>
    ''' The Object that is read is converted to a String. Data that cannot convert, like any other
    ''' failure, returns standaard. When Uitlezen fails, sluit is skipped and the key stays open
    ''' until the next open closes it.
    ''' </summary>
    Private Function IOpen(ByVal pad As String, Optional ByVal wnaam As String = "", Optional ByVal standaard As Object = Nothing) As Object
        Try
            klsReg.type = type
            Dim inh As String = klsReg.Uitlezen(pad, wnaam, standaard)
            p_laatste = klsReg.laatste
            klsReg.sluit()
            Return inh
        Catch
            Return standaard
        End Try
    End Function
    Public Function Installeer(ByVal uitgever As String, ByVal naam As String, Optional ByVal info As Object = "") As Boolean
        Try
            If info = "" Then info = Date.Now.ToString
            Dim s As String = uitgever & "\Geïnstalleerd"
            klsReg.type = regtypes.LocalMachine
            klsReg.maakenopen("SOFTWARE", s)
            If klsReg.Uitlezen(klsReg.laatste, naam, "") = "" Then
                klsReg.waardenopslaan(klsReg.laatste, naam, info)
                Return True
            Else
                Throw New Exception("De software is al geïnstalleerd")
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Same as Installeer, but an existing entry is left as it is and every error is swallowed.
    ''' </summary>
    Public Sub InstalleerNF(ByVal uitgever As String, ByVal naam As String, Optional ByVal info As Object = "")
        Try
            If info = "" Then info = Date.Now.ToString
            Dim s As String = uitgever & "\Geïnstalleerd"
            klsReg.type = regtypes.LocalMachine
            klsReg.maakenopen("SOFTWARE", s)
            If klsReg.Uitlezen(klsReg.laatste, naam, "") = "" Then
                klsReg.waardenopslaan(klsReg.laatste, naam, info)
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' True when the Run key holds non-empty text under naam; any failure gives False.
    ''' </summary>
    Public Function autostart(ByVal naam As String) As Boolean
        Try
            klsReg.type = regtypes.CurrentUser
            If klsReg.Uitlezen(r_pad, naam, "") = "" Then
                autostart = False
            Else
                autostart = True
            End If
        Catch
            autostart = False
        End Try
    End Function
End Class
End Namespace
