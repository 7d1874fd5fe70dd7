Imports BeldeRex.Taal
Public Class FrmURL

    ''' <summary>
    ''' Read from Systeem.tl once, when the form is created; zetTaal and the sl assignment in
    ''' FrmURL_Load both use this reference.
    ''' </summary>
    Private tl As CLSTaal = Systeem.tl

    Private Sub cmbURL_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbURL.TextChanged
        ' The OK button is enabled only while the box holds some text, and spaces alone count as
        ' text.
        If cmbURL.Text <> "" Then knpOK.Enabled = True Else knpOK.Enabled = False
    End Sub

    Private Sub FrmURL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' sl gets the same language object before the captions are filled in.
        sl.Taal = tl
        zetTaal()
    End Sub

#Region "Taal zetten"
    Private Sub zetTaal()
        Me.Text = tl.Waarde("urlopen")
        lblInfo.Text = tl.Waarde("lblinfo")
        lblOpenen.Text = tl.Waarde("lblopenen")
        chkNT.Text = tl.Waarde("nt")
        knpOK.Text = tl.Waarde("ok")
        knpAnnuleren.Text = tl.Waarde("annuleren")
    End Sub
#End Region

    Private Sub knpThuis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles knpThuis.Click
        ' Setting Text raises cmbURL_TextChanged, so OK becomes enabled whenever thuis is not
        ' empty.
        cmbURL.Text = thuis
    End Sub
End Class
