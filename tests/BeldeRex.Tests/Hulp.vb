Imports System.IO

''' <summary>
''' A fresh folder under the temp folder for one test.
''' </summary>
Module Hulp
    Function NieuweMap() As String
        Dim map As String = Path.Combine(Path.GetTempPath(), "brtest" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(map)
        Return map
    End Function
End Module
