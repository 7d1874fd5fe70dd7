' Holds one image and reports its pixel size, and the primary screen's, as labelled text. inlezen
' reads images from file and is reached through bestand or resoluite; afb keeps its own clone, and
' the copy that was read is disposed right after. ar and sr format the stored image and the
' screen, resoluite chooses between them, and ResVergelijk checks whether both sizes match.
' ZetTeksten replaces the label texts that ar and sr use.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Afbeelding

Public Class afbeelding
    Dim p_afb As Image
    Dim p_best As String
    Const nl As String = vbNewLine
    Dim gafb As String = "Er is geen afbeelding geopend!"
    Dim afbr As String = "Afbeeldingsresolutie:"
    Dim scr As String = "Schermresolutie:"

    Property afb() As Image
        Get
            Return p_afb
        End Get
        Set(ByVal value As Image)
            ' A clone is stored, so the caller may dispose its own image afterwards; Nothing
            ' means no image.
            p_afb = If(value Is Nothing, Nothing, value.Clone)
        End Set
    End Property

    Property bestand() As String
        Get
            Return p_best
        End Get
        Set(ByVal value As String)
            ' The name is stored after reading, because inlezen falls back to the current file.
            Dim gelezen As Image = inlezen(value)
            afb = gelezen
            If gelezen IsNot Nothing Then gelezen.Dispose()
            p_best = value
        End Set
    End Property

    ''' <summary>
    ''' With an empty name the current file is read again, and a failure yields Nothing. With a
    ''' name, a failure falls back to the current file, and an error there reaches the caller.
    ''' </summary>
    Private Function inlezen(Optional ByVal best As String = "") As Image
        If best = "" Then
            Try
                Return Image.FromFile(bestand)
            Catch
            End Try
        Else
            Try
                Return Image.FromFile(best)
            Catch
                Return Image.FromFile(bestand)
            End Try
        End If
    End Function

    Private Function sr() As String
        Dim hoogte, breedte As Integer

        hoogte = Screen.PrimaryScreen.Bounds.Height
        breedte = Screen.PrimaryScreen.Bounds.Width
        ' A screen 1920 wide and 1080 high gives "1920x1080", placed on the line after the label.
        Dim p As String = breedte & "x" & hoogte

        Return scr & nl & p
    End Function

    Private Function ar() As String
        Dim hoogte, breedte As Integer

        If afb IsNot Nothing Then
            hoogte = afb.Height
            breedte = afb.Width
            Dim p As String = breedte & "x" & hoogte

            Return afbr & nl & p
        End If
        Return gafb
    End Function

    Function resoluite(ByVal rm As resolutiemodus, Optional ByVal best As String = "") As String
        Select Case rm
            Case resolutiemodus.afbeelding
                ' An empty best rereads the current file, so calling with no name refreshes afb
                ' from bestand.
                Dim gelezen As Image = inlezen(best)
                afb = gelezen
                If gelezen IsNot Nothing Then gelezen.Dispose()
                Return ar()
            Case resolutiemodus.scherm
                Return sr()
            Case resolutiemodus.beide
                Return sr() & vbNewLine & vbNewLine & ar()
        End Select
    End Function

    Function ResVergelijk() As Boolean
        Try
            ' With no image afb is Nothing; the exception this raises is caught below, and the
            ' result is False.
            If Screen.PrimaryScreen.Bounds.Height <> afb.Height Or Screen.PrimaryScreen.Bounds.Width <> afb.Width Then
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Sub wis()
        afb.Dispose()
    End Sub

    Sub ZetTeksten(ByVal _gafb As String, ByVal _afbr As String, ByVal _scr As String)
        gafb = _gafb
        ' The colon is added here, so ZetTeksten("x", "Image size", "Screen size") makes ar start
        ' with "Image size:".
        afbr = _afbr & ":"
        scr = _scr & ":"
    End Sub
End Class
End Namespace
