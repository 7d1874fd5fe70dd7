' Shows an image full-screen in a borderless window, and sets, clears or reads the Windows desktop
' wallpaper. afbVoorbeeld keeps a copy of the image and builds a new black, maximized form with a
' centered PictureBox on each OpenForm call. It reports the form's load and closing through its
' own events. afbAchtergrond saves a bitmap as a BMP file at progmap & bestops and passes that
' path to the Win32 SystemParametersInfo call. The current wallpaper path is read from the user's
' registry through Register.klsSReg.
Imports Microsoft.Win32
Namespace Afbeelding
Public Class afbVoorbeeld
    Public Event form_sluit()
    Public Event form_open()
    Private WithEvents fB As New Form
    Private WithEvents img As New PictureBox
    Private p_afb As Image
    Private Property afb() As Image
        Get
            Return p_afb
        End Get
        Set(ByVal value As Image)
            p_afb = value.Clone
        End Set
    End Property
    ''' <summary>
    ''' A new Form and PictureBox are created on every call. Both fields are WithEvents, so the
    ''' Handles clauses move to the new instances. afb must already be set, because it is read here.
    ''' </summary>
    Private Sub Maakform()
        fB = New Form
        img = New PictureBox
        fB.BackColor = Color.Black
        fB.WindowState = FormWindowState.Maximized
        fB.FormBorderStyle = FormBorderStyle.None
        fB.ShowInTaskbar = False
        img.Image = afb
        img.Dock = DockStyle.Fill
        img.SizeMode = PictureBoxSizeMode.CenterImage
        fB.Controls.Add(img)
    End Sub
    Private Sub fB_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles fB.Closing
        RaiseEvent form_sluit()
    End Sub
    Private Sub fB_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles fB.Load
        RaiseEvent form_open()
    End Sub
    ''' <summary>
    ''' One handler serves both controls. The PictureBox is docked to fill the form, so its
    ''' double-clicks never reach the form itself.
    ''' </summary>
    Private Sub fB_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fB.DoubleClick, img.DoubleClick
        fB.Close()
    End Sub
    ''' <summary>
    ''' The order matters: the image is stored before Maakform reads it, and TopMost is set before
    ''' Show. Show is modeless, so this returns at once, and form_open is raised while the form
    ''' loads.
    ''' </summary>
    Public Sub OpenForm(ByVal afbeelding As Image, Optional ByVal tm As Boolean = False)
        afb = afbeelding
        Maakform()
        fB.TopMost = tm
        fB.Show()
    End Sub
End Class
Public Class afbAchtergrond
    Private Declare Function SystemParametersInfo Lib "user32" Alias "SystemParametersInfoA" (ByVal uAction As Integer, ByVal uParam As Integer, ByVal lpvParam As String, ByVal fuWinIni As Integer) As Integer

    ''' <summary>
    ''' SPI_SETDESKWALLPAPER (20) with the flags 1 Or 2 = 3 makes Windows store the new wallpaper in
    ''' the user profile and broadcast the settings change.
    ''' </summary>
    Private Const SPI_SETDESKWALLPAPER As Integer = 20
    Private Const SPIF_SENDWININICHANGE As Integer = 2
    Private Const SPIF_UPDATEINIFILE As Integer = 1
    Private p_afb As Image
    Public Property afb() As Image
        Get
            Return p_afb
        End Get
        Set(ByVal value As Image)
            p_afb = value.Clone
        End Set
    End Property
    Private p_prog As String
    Private p_map As String
    Private p_bo As String
    Public Property progmap() As String
        Get
            ' When no path is set, the program folder with a trailing backslash is used. A path
            ' that is set is used as given, so it must end in a backslash itself: C:\App\ with
            ' bestops bg.bmp gives C:\App\bg.bmp.
            If p_map = "" Then Return Application.StartupPath & "\" Else Return p_map
        End Get
        Set(ByVal value As String)
            p_map = value
        End Set
    End Property
    Public Property bestops() As String
        Get
            Return p_bo
        End Get
        Set(ByVal value As String)
            p_bo = value
        End Set
    End Property
    Public Property programma() As String
        Get
            Return p_prog
        End Get
        Set(ByVal value As String)
            p_prog = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the SystemParametersInfo result, which is nonzero on success. If bn is empty or afb
    ''' is Nothing, no bitmap is made and Save throws. That case, an unreadable file and a failed
    ''' save all end in the Catch, which shows one message and returns 0.
    ''' </summary>
    Public Function WindowsAchtergrond(ByVal optie As openen, Optional ByVal bn As String = "") As Integer
        Dim afbeelding As Bitmap
        Try
            Dim ret As Integer
            Select Case optie
                Case openen.UitBestand
                    If bn <> "" Then
                        afbeelding = New Bitmap(bn)
                    End If
                Case openen.Image
                    If afb IsNot Nothing Then
                        afbeelding = New Bitmap(afb)
                    End If
            End Select
            Application.DoEvents()
            afbeelding.Save(progmap & bestops, Imaging.ImageFormat.Bmp)
            ret = SystemParametersInfo(SPI_SETDESKWALLPAPER, 0, progmap & bestops, SPIF_UPDATEINIFILE Or SPIF_SENDWININICHANGE)
            afbeelding.Dispose()
            Return ret
        Catch
            If afbeelding IsNot Nothing Then afbeelding.Dispose()
            MessageBox.Show("Het gekozen bestand is géén geldige afbeelding!", programma & " - Fout", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Function GeenAchtergrond() As Integer
        Return SystemParametersInfo(SPI_SETDESKWALLPAPER, 0, "", SPIF_UPDATEINIFILE Or SPIF_SENDWININICHANGE)
    End Function
    Public Function HuidigeAchtergrond() As String
        Dim reg As New Register.klsSReg
        Try
            Return reg.InstellingOpenen(Register.regtypes.CurrentUser, "Control Panel\Desktop", "Wallpaper", "")
        Catch
            Return ""
        End Try
    End Function
End Class
End Namespace
