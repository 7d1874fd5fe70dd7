''' <summary>
''' Saves nine shared settings to a plain text file and loads them back, one value per line, and
''' switches between two ways of storing the program's data. Importeer and Exporteer must keep the
''' same field order, because each line is matched to a value only by its position. ZetLite(True)
''' moves the history, popup and favourites files from a folder under local application data into
''' the startup folder, then deletes that folder and removes the registry entries. ZetLite(False)
''' moves those files back, deletes ixritra.cfg, registers the program and saves the registry
''' settings.
''' </summary>
Public Class clsLite

    Public Sub Importeer(ByVal bestand As String)
        ' FreeFile gives an unused file number, and Finally releases it even when the open fails.
        Dim l As Integer = FreeFile()
        Try
            ' If the file is missing or has fewer than nine lines, reading stops at the failing
            ' line with no error raised. Values already read keep their new contents and the rest
            ' stay unchanged.
            FileOpen(l, bestand, OpenMode.Input)
            thuis = LineInput(l)
            pb = LineInput(l)
            _nwb = LineInput(l)
            _zbv = LineInput(l)
            taal = LineInput(l)
            OFI = LineInput(l)
            tbs = LineInput(l)
            gpl = LineInput(l)
            gupd = LineInput(l)
        Catch ex As IO.FileNotFoundException
        Catch ex As Exception
        Finally
            FileClose(l)
        End Try
    End Sub
    Public Sub Exporteer(ByVal bestand As String)
        Dim l As Integer = FreeFile()
        Try
            ' OpenMode.Output replaces any existing file. There is no Catch here, so a write error
            ' reaches the caller after the file is closed.
            FileOpen(l, bestand, OpenMode.Output)
            PrintLine(l, thuis)
            PrintLine(l, pb)
            PrintLine(l, _nwb)
            PrintLine(l, _zbv)
            PrintLine(l, taal)
            PrintLine(l, OFI)
            PrintLine(l, tbs)
            PrintLine(l, gpl)
            PrintLine(l, gupd)
        Finally
            FileClose(l)
        End Try
    End Sub
    Public Sub ZetLite(ByVal l As Boolean)
        ' trg is the per-user data folder and bron is the folder the program starts from. Each
        ' file name has one path in each folder.
        Dim trg As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\IxriTra"
        Dim bron As String = Application.StartupPath
        Dim hist As String = trg & "\URLges.renvobex"
        Dim hish As String = bron & "\URLges.renvobex"
        Dim popup As String = trg & "\popup.renvobex"
        Dim poph As String = bron & "\popup.renvobex"
        Dim fav As String = trg & "\Fav.renvobex"
        Dim fah As String = bron & "\Fav.renvobex"

        If l Then
            If IO.Directory.Exists(trg) Then
                ' Any copies in bron are deleted first, because File.Move throws when the target
                ' file already exists.
                If IO.File.Exists(fah) Then IO.File.Delete(fah)
                If IO.File.Exists(hish) Then IO.File.Delete(hish)
                If IO.File.Exists(poph) Then IO.File.Delete(poph)
                If IO.File.Exists(hist) Then IO.File.Move(hist, hish)
                If IO.File.Exists(popup) Then IO.File.Move(popup, poph)
                If IO.File.Exists(fav) Then IO.File.Move(fav, fah)
                ' The True argument deletes trg together with everything still inside it.
                IO.Directory.Delete(trg, True)
                ' Registry errors are ignored, so the files stay moved even if the clean-up fails.
                Try
                    reg.type = Register.regtypes.CurrentUser
                    reg.WisInstelling(mseun, "", "", False)
                    reg.type = Register.regtypes.LocalMachine
                    reg.WisInstelling("SOFTWARE\BeldeRex\Geïnstalleerd", "", "Unite.RENVOBEX", False)
                Catch
                End Try
            End If
        Else
            If Not IO.Directory.Exists(trg) Then IO.Directory.CreateDirectory(trg)
            ' File.Delete does not throw when the file is absent, so this step runs even when no
            ' config file exists.
            IO.File.Delete(bron & "\ixritra.cfg")

            ' Old copies in trg are cleared for the same reason as above: Move cannot overwrite.
            If IO.File.Exists(fav) Then IO.File.Delete(fav)
            If IO.File.Exists(hist) Then IO.File.Delete(hist)
            If IO.File.Exists(popup) Then IO.File.Delete(popup)

            If IO.File.Exists(hish) Then IO.File.Move(hish, hist)
            If IO.File.Exists(poph) Then IO.File.Move(poph, popup)
            If IO.File.Exists(fah) Then IO.File.Move(fah, fav)
            reg.InstalleerNF("BeldeRex", "Unite.RENVOBEX", Application.ExecutablePath)
            RegisterOpslaan()
        End If
    End Sub
End Class
