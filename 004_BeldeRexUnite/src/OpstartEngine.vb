''' <summary>
''' Starts the program by loading settings and opening the CSV under talen named by Systeem.taal,
''' falling back to Nederlands.csv when that file is missing. It then hands the command line to
''' commandos. A switch that commandos handles returns True, and the process ends without a window.
''' Otherwise a named mutex lets only one instance continue; that instance builds FrmUnite, opens a
''' first browser (on the URL argument if one was given) and runs the message loop. Systeem.tl must
''' exist before commandos and the form use it.
''' </summary>
Public Class OpstartEngine
    ''' <summary>
    ''' Shared, so it lives for the whole process; once main's WaitOne succeeds, the mutex stays
    ''' held until exit.
    ''' </summary>
    Shared mtx As New System.Threading.Mutex(False, "IxriTra")
    <System.STAThread()> _
    Public Shared Sub main()
        Systeem.Laadregister()
        Systeem.tbest = "talen\" & Systeem.taal & ".csv"
        ' For example, taal "English" is checked as AppPad() & "\talen\English.csv".
        If System.IO.File.Exists(AppPad() & "\" & Systeem.tbest) Then
            Systeem.tl = New BeldeRex.Taal.CLSTaal(Systeem.tbest, AppPad)
        Else
            Systeem.taal = "Nederlands"
            Systeem.tbest = "talen\Nederlands.csv"
            Systeem.tl = New BeldeRex.Taal.CLSTaal(Systeem.tbest, AppPad)
        End If
        Dim urlopen As String
        If commandos(urlopen) Then

        ElseIf Not mtx.WaitOne(0, False) Then
            ' WaitOne(0) returns at once; False means another instance already owns the mutex, so
            ' only a message is shown.
            MessageBox.Show(Systeem.tl.Waarde("pig"), Systeem.prog, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            'Creeër het hoofdformulier
            Dim UniteRif As New FrmUnite
            If (System.Environment.OSVersion.Platform = System.PlatformID.Win32NT) Then
                UniteRif.tcBrowser.ShowToolTips = True
            End If
            'Taal zetten
            UniteRif.ZetTaal()
            UniteRif.zoekbalk()
            'Creeër een nieuwe browser
            If urlopen = "" Then
                UniteRif.nieuweBrowser()
            Else
                UniteRif.nieuweBrowser(urlopen)
            End If
            ' With gpl False the mnPlins menu is hidden.
            If Not Systeem.gpl Then
                UniteRif.mnPlins.Visible = False
            End If
            'Laat het zien
            Application.Run(UniteRif)
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when a maintenance switch ran. With no first argument the indexing throws,
    ''' the outer Catch swallows it and the result is False, so startup goes on without a URL.
    ''' </summary>
    Private Shared Function commandos(ByRef urlopen As String) As Boolean
        Dim tls As String
        Dim browser As String
        Try
            browser = System.Environment.GetCommandLineArgs()(1).ToString()
            ' The second argument is optional; its absence is swallowed here.
            Try
                tls = System.Environment.GetCommandLineArgs()(2).ToString()
            Catch ex As Exception
            End Try
            Select Case browser
                Case "/instal"
                    Systeem.reg.InstalleerNF("BeldeRex", "Unite.RENVOBEX", Application.ExecutablePath)
                    ' When no second argument is given, the language is stored as Nederlands.
                    If tls = "" Then
                        Systeem.reg.InstellingOpslaan(Register.regtypes.CurrentUser, Systeem.mseun, "tl", "Nederlands")
                    Else
                        Systeem.reg.InstellingOpslaan(Register.regtypes.CurrentUser, Systeem.mseun, "tl", tls)
                    End If
                    Return True
                ' RegisterOpslaan sees lite as True and exports ixritra.cfg beside the executable.
                Case "/lite"
                    Systeem.clite.ZetLite(True)
                    Systeem.lite = True
                    If tls = "" Then
                        Systeem.taal = "Nederlands"
                    Else
                        Systeem.taal = tls
                    End If
                    Systeem.RegisterOpslaan()
                    Return True
                Case "/delete"
                    Try
                        Dim appdata As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\IxriTra"
                        Systeem.reg.type = Register.regtypes.CurrentUser
                        Systeem.reg.WisInstelling(Systeem.mseun, "", "", False)
                        Systeem.reg.type = Register.regtypes.LocalMachine
                        Systeem.reg.WisInstelling("SOFTWARE\BeldeRex\Geïnstalleerd", "", "Unite.RENVOBEX", False)
                        If IO.File.Exists(appdata & "\popup.renvobex") Then
                            IO.File.Delete(appdata & "\popup.renvobex")
                        End If
                        If IO.File.Exists(appdata & "\Fav.renvobex") Then
                            IO.File.Delete(appdata & "\Fav.renvobex")
                        End If
                        If IO.File.Exists(appdata & "\URLges.renvobex") Then
                            IO.File.Delete(appdata & "\URLges.renvobex")
                        End If
                        Try
                            ' Directory.Delete without recursion fails on a non-empty folder,
                            ' leaving other files such as philist.renvobex in place.
                            IO.Directory.Delete(appdata)
                        Catch ex As Exception
                        End Try
                    Catch ex As Exception
                    End Try
                    ' Returned even when a deletion above failed.
                    Return True
                ' There is no Return here, so the function returns False and main starts normally
                ' with the new language; Systeem.st keeps the previous one.
                Case "/taal"
                    If tls <> "" Then
                        Systeem.st = Systeem.taal
                        Systeem.taal = tls
                        Systeem.tbest = "talen\" & Systeem.taal & ".csv"
                        Systeem.tl.Bestand = Systeem.tbest
                    End If
                ' An empty first argument compares equal to Nothing and is ignored.
                Case Nothing
                Case Else
                    ' Any other first argument is taken as the URL for the first browser.
                    urlopen = browser
            End Select
        Catch ex As Exception
        End Try
        Return False
    End Function
End Class
