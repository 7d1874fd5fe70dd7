Namespace Afbeelding
''' <summary>
''' What afbeelding.resoluite describes: the image, the screen or both.
''' </summary>
Public Enum resolutiemodus
    afbeelding
    scherm
    beide
End Enum
''' <summary>
''' Where afbAchtergrond.WindowsAchtergrond takes its picture from: a file or its afb image.
''' </summary>
Public Enum openen
    UitBestand
    Image
End Enum
Public Class Icoon
    Public Enum IconSize
        SmallIcon
        LargeIcon
    End Enum
    ''' <summary>
    ''' The icon the system shows for bestand, 16x16 (SmallIcon) or 32x32 (LargeIcon). The callers
    ''' pass an empty tekst, which is not used.
    ''' </summary>
    Public Shared Function KrijgStandaardIcoon(ByVal bestand As String, ByVal grootte As IconSize, ByVal tekst As String) As Image
        Dim zijde As Integer = IIf(grootte = IconSize.LargeIcon, 32, 16)
        Return New Bitmap(Icon.ExtractAssociatedIcon(bestand).ToBitmap(), zijde, zijde)
    End Function
End Class
End Namespace
