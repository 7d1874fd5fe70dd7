''' <summary>
''' Dialog for keeping a list of popup addresses: the list box mirrors the shared popup array, and
''' each add or delete rewrites the popups file from that array. Addresses come from the text box,
''' from the host form's current url, or from its domain form. Each is normalized by checkURL before
''' it is stored.
''' </summary>
Public Class FrmPB
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Friend host As FrmUnite
    Private tl As Taal.CLSTaal = Systeem.tl
    Function checkURL(ByVal url As String) As String
        Select Case LCase(Strings.Left(url, 6))
            Case "http:/", "https:" 'url
            Case "file:/" 'file
            Case "ftp://" 'ftp
            Case Else
                url = "http://" & url
        End Select
        Return url
    End Function
    ''' <summary>
    ''' Writes every non-empty entry on its own line, replacing the old file, then reloads through
    ''' popupsinlezen. FileClose with no arguments closes every file opened with FileOpen, not just
    ''' number 1.
    ''' </summary>
    Private Sub opslaan()
        FileOpen(1, Systeem.bestand(Systeem.onderdeel.popups), OpenMode.Output)
        For i As Integer = 0 To popup.Length - 1
            If popup(i) <> "" Then
                PrintLine(1, popup(i))
            End If
        Next
        FileClose()
        popupsinlezen()
    End Sub

    Private Sub knpHuidig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles knpHuidig.Click
        txtURL.Text = host.url
    End Sub

    Private Sub knpTV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles knpTV.Click
        Dim _url As String = checkURL(txtURL.Text)
        With lbPTV
            If .Items.IndexOf(_url) <> -1 Then
                Exit Sub
            Else
                Dim nieuw As Integer = popup.Length
                ' popup(nieuw) gives nieuw + 1 slots, so the new address goes in the last one.
                ReDim Preserve popup(nieuw)
                popup(nieuw) = _url
                opslaan()
                ' Inlezen only appends, so the box is emptied first to avoid showing each entry
                ' twice.
                lbPTV.Items.Clear()
                Inlezen()
            End If
        End With
    End Sub

    Private Sub knpWis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles knpWis.Click
        If MessageBox.Show(tl.Waarde("wgu"), Systeem.prog, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' The delete button is only enabled while something is selected, so SelectedIndex is
            ' not -1 here.
            lbPTV.Items.RemoveAt(lbPTV.SelectedIndex)
            ' The array shrinks by one. With 3 entries this is ReDim popup(1), which gives 2
            ' slots. These are refilled from the list box, which already lacks the removed item.
            ReDim popup(popup.Length - 2)
            For i As Integer = 0 To popup.Length - 1
                popup(i) = lbPTV.Items(i)
            Next
            opslaan()
        End If
    End Sub

    Private Sub lbPTV_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbPTV.SelectedIndexChanged
        With lbPTV
            ' Without a selection there is nothing to delete, so the button is disabled. A
            ' selection also copies the address into the text box for editing or re-adding.
            If .SelectedIndex = -1 Then
                knpWis.Enabled = False
            Else
                knpWis.Enabled = True
                txtURL.Text = .GetItemText(.SelectedItem)
            End If
        End With
    End Sub

    Private Sub FrmPB_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        With e.Graphics
            Dim verloop As New Drawing2D.LinearGradientBrush(Me.ClientRectangle, Color.Gold, Color.Black, Drawing2D.LinearGradientMode.Vertical)
            Dim rct As New Rectangle(0, 0, 25, ClientSize.Height)
            .FillRectangle(verloop, rct)
            ' The origin moves near the bottom-left and the drawing turns 270 degrees, so the
            ' title reads upward inside the 25-pixel gradient strip.
            .TranslateTransform(2, ClientSize.Height - 10)
            .RotateTransform(270)
            Dim letter As New Font("Verdana", 10, FontStyle.Bold)
            .DrawString(Text, letter, Brushes.White, 0, 0)
            letter.Dispose()
            verloop.Dispose()
        End With
    End Sub

    Private Sub Inlezen()
        Try
            With lbPTV
                For i As Integer = 0 To popup.Length - 1
                    .Items.Add(popup(i))
                Next
            End With
        Catch ex As Exception
        End Try
    End Sub

    Private Sub FrmPB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Inlezen()
        zetTaal()
        slPB.Taal = tl
    End Sub

    Private Sub knpOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles knpOK.Click
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub zetTaal()
        Me.Text = tl.Waarde("popbl")
        lblPTV.Text = tl.Waarde("lblptv")
        lblURL.Text = tl.Waarde("url")
        knpHuidig.Text = tl.Waarde("knphuidig")
        knpOK.Text = tl.Waarde("OK")
        ctmURL.Text = tl.Waarde("url")
        ctmdmn.Text = tl.Waarde("dmn")
    End Sub

    Private Sub txtURL_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtURL.TextChanged
        If txtURL.Text = "" Then
            knpTV.Enabled = False
        Else
            knpTV.Enabled = True
        End If
    End Sub

    Private Sub ctmURL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmURL.Click
        txtURL.Text = host.url
    End Sub

    Private Sub ctmdmn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmdmn.Click
        txtURL.Text = Systeem.ConvertToDomain(host.url)
    End Sub

    Private Sub knpMeer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles knpMeer.Click
        ' Opens the context menu directly below the button.
        ctmTV.Show(knpMeer, New Point(0, knpMeer.Height))
    End Sub
End Class
