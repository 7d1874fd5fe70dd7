Module Systeem
    Public Const msew As String = "http://www.homepage.example"
    Public reg As New Register.klsSReg
    Private mser As String = "SOFTWARE\BeldeRex"
    Public mserg As String = mser & "\Geïnstalleerd"
    Public mserl As String = mser & "\Lader.RENVOBEX\Software"
    Public mseun As String = mser & "\Unite.RENVOBEX"
    Public thuis As String
    Public pb As Boolean
    Public prog As String = "BeldeRex Unite.RENVOBEX"
    Public _nwb As Boolean
    Public _zbv As Boolean = False
    Public popup(0) As String
    Public OFI As Integer = 0
    Public tbest, taal, st As String
    Public tl As BeldeRex.Taal.CLSTaal
    Public tbs As Integer
    Public lite As Boolean = False
    Public clite As New clsLite
    Public gpl As Boolean = True
    Public gupd As Boolean = True
    Public Enum onderdeel
        popups
        favorieten
        geschiedenis
        phising
    End Enum
    ''' <summary>
    ''' Returns a bullet on NT-based Windows and an asterisk on other platforms.
    ''' </summary>
    Public Function wwchar() As String
        If System.Environment.OSVersion.Platform = System.PlatformID.Win32NT Then
            wwchar = "●"
        Else
            wwchar = "*"
        End If
    End Function
    ''' <summary>
    ''' In lite mode the data files sit next to the executable. Otherwise they go under local
    ''' application data in a IxriTra folder. If the folder cannot be created the error is ignored,
    ''' so the returned path may point into a missing folder.
    ''' </summary>
    Public ReadOnly Property bestand(ByVal o As onderdeel) As String
        Get
            Dim r As String
            Dim appdata As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\IxriTra"
            If lite Then
                appdata = AppPad()
            End If
            If Not IO.Directory.Exists(appdata) Then
                Try
                    IO.Directory.CreateDirectory(appdata)
                Catch ex As Exception
                End Try
            End If
            Select Case o
                Case onderdeel.popups
                    r = appdata & "\popup.renvobex"
                Case onderdeel.geschiedenis
                    r = appdata & "\URLges.renvobex"
                Case onderdeel.favorieten
                    r = appdata & "\Fav.renvobex"
                Case onderdeel.phising
                    r = appdata & "\philist.renvobex"
            End Select
            Return r
        End Get
    End Property
    ''' <summary>
    ''' Each line of the popup file adds one entry to popup. An empty file leaves popup as it was.
    ''' File number 1 is fixed, so no other file may be open under that number.
    ''' </summary>
    Friend Sub popupsinlezen()
        'Popupblok lezen
        FileOpen(1, bestand(onderdeel.popups), OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
        Dim i As Integer
        Do Until EOF(1)
            ReDim Preserve popup(i)
            popup(i) = LineInput(1)
            i += 1
        Loop
        FileClose(1)
    End Sub
    'Sub om de instelingen op te slaan in het register
    Public Sub RegisterOpslaan()
        ' In lite mode everything is written to ixritra.cfg beside the executable, and the
        ' registry is not touched.
        If lite Then
            clite.Exporteer(AppPad() & "\ixritra.cfg")
        Else
            reg.type = Register.regtypes.CurrentUser
            reg.InstellingOpslaan(mseun, "website", thuis)
            reg.InstellingOpslaan(mseun, "pb", CStr(pb))
            reg.InstellingOpslaan(mseun, "nwb", CStr(_nwb))
            reg.InstellingOpslaan(mseun, "zbv", CStr(_zbv))
            reg.InstellingOpslaan(mseun, "tl", taal)
            reg.InstellingOpslaan(mseun, "ofi", CStr(OFI))
            reg.InstellingOpslaan(mseun, "tbs", CStr(tbs))
            reg.InstellingOpslaan(mseun, "gpl", CStr(gpl))
            reg.InstellingOpslaan(mseun, "gupd", CStr(gupd))
        End If
    End Sub
    'Sub om de instellingen te laden
    Public Sub Laadregister()
        ' The presence of ixritra.cfg alone switches the program to portable mode. Otherwise each
        ' registry value falls back to the default shown when it is absent.
        If IO.File.Exists(AppPad() & "\ixritra.cfg") Then
            lite = True
            clite.Importeer(AppPad() & "\ixritra.cfg")
        Else
            reg.type = Register.regtypes.CurrentUser
            thuis = reg.InstellingOpenen(mseun, "website", CStr(msew))
            pb = reg.InstellingOpenen(mseun, "pb", "True")
            _nwb = reg.InstellingOpenen(mseun, "nwb", "False")
            _zbv = reg.InstellingOpenen(mseun, "zbv", "False")
            taal = reg.InstellingOpenen(mseun, "tl", "Nederlands")
            OFI = reg.InstellingOpenen(mseun, "ofi", 0)
            tbs = reg.InstellingOpenen(mseun, "tbs", 0)
            gpl = reg.InstellingOpenen(mseun, "gpl", "True")
            gupd = reg.InstellingOpenen(mseun, "gupd", "True")
        End If
    End Sub
    ''' <summary>
    ''' Cuts the file name and its backslash off the executable path. For example,
    ''' "C:\Unite\IxriTra.exe" gives "C:\Unite". This only works while the file name is exactly as
    ''' long as IxriTra.exe.
    ''' </summary>
    Public Function AppPad() As String
        Dim pad As String
        pad = Application.ExecutablePath
        pad = Left(pad, pad.Length - "IxriTra.exe".Length - 1)
        Return pad
    End Function
    Public Function ConvertToDomain(ByVal url As String) As String
        Dim rr As String = url
        Dim start As String
        If url.StartsWith("http://") Then
            start = "http://"
        ElseIf url.StartsWith("https://") Then
            start = "https://"
        ElseIf url.StartsWith("ftp://") Then
            start = "ftp://"
        Else
            Return rr
        End If
        rr = Right(url, url.Length - start.Length)
        Dim ind As Integer = rr.IndexOf("/")
        If ind > -1 Then
            rr = Left(rr, ind)
        End If
        Return rr
    End Function
End Module
