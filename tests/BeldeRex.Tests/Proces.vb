Imports System.IO
Imports Xunit

''' <summary>
''' Starts the program as a user does, in a copy of its folder with settings of its own, and reads
''' the titles of the windows it shows from the X server.
''' </summary>
Class Proces
    Implements IDisposable

    Public ReadOnly Map As String = NieuweMap()
    Public ReadOnly Thuis As String = NieuweMap()
    Private programma As Process

    ''' <summary>
    ''' lite holds the lines of ixritra.cfg (portable mode), or Nothing.
    ''' </summary>
    Sub New(Optional ByVal lite As String() = Nothing)
        ' cp, because under MONO_IOMAP File.Copy would put talen\ into the folder Talen\ that is
        ' also there, and leave talen\ empty.
        Process.Start("cp", "-R " & Environment.CurrentDirectory & "/. " & Map).WaitForExit()
        If lite IsNot Nothing Then File.WriteAllLines(Path.Combine(Map, "ixritra.cfg"), lite)
    End Sub

    Function Start(ByVal args As String) As Process
        Dim info As New ProcessStartInfo("mono", "IxriTra.exe " & args) With {.UseShellExecute = False, .WorkingDirectory = Map}
        info.EnvironmentVariables("HOME") = Thuis
        programma = Process.Start(info)
        Return programma
    End Function

    Shared Function Vensters() As String
        Dim xwininfo As Process = Process.Start(New ProcessStartInfo("xwininfo", "-root -tree") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Return xwininfo.StandardOutput.ReadToEnd()
    End Function

    Sub WachtOpVenster(ByVal titel As String)
        Dim einde As Date = Date.Now.AddSeconds(40)
        Do Until Vensters().Contains("""" & titel & """") OrElse Date.Now > einde
            Threading.Thread.Sleep(300)
        Loop
        Assert.Contains("""" & titel & """", Vensters())
    End Sub

    ''' <summary>
    ''' A value the program saved in its registry settings (Mono keeps them in files).
    ''' </summary>
    Function Instelling(ByVal naam As String) As String
        Dim waarden As String = Path.Combine(Thuis, ".mono/registry/CurrentUser/software/belderex/unite.renvobex/values.xml")
        If Not File.Exists(waarden) Then Return Nothing
        Dim xml As XElement = XElement.Load(waarden)
        Return xml.Elements("value").Where(Function(v) CStr(v.Attribute("name")) = naam).Select(Function(v) v.Value).FirstOrDefault()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If programma IsNot Nothing AndAlso Not programma.HasExited Then programma.Kill()
    End Sub
End Class
