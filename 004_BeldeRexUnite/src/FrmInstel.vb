' Settings form that copies shared settings into its controls on Load and writes them back when OK
' is clicked, calling RegisterOpslaan to persist them. The home page text has its own save button,
' and the opgeslagen flag records whether the text box was edited since the last save. Applying a
' language replaces tl with a new CLSTaal built from a csv file and relabels every control through
' zetTaal. Paint draws a gradient strip with the form caption rotated upward.
Imports System.Drawing.Drawing2D
Imports BeldeRex.Taal

Public Class FrmInstel
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Cleared by txtThuis_TextChanged and set again by a save or by Load. Because Load assigns
    ''' txtThuis.Text, which fires TextChanged, the flag must be reset after that assignment.
    ''' </summary>
    Dim opgeslagen As Boolean = True
    Private WithEvents tl As CLSTaal = Systeem.tl
    Dim urlB As String = "http://files.example/downloads/"
    Dim urlD As String = "unitetalen.php?br=unite"
    Dim bst As String = "setupunitetalen.zip"
    Dim url As String
    Private Sub knpGeen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles knpGeen.Click
        ' Setting the text fires TextChanged, so the new value counts as unsaved until saved.
        txtThuis.Text = "about:blank"
    End Sub

    Private Sub knpStandaard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles knpStandaard.Click
        txtThuis.Text = "http://www.homepage.example"
    End Sub

    Private Sub knpOpslaan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles knpOpslaan.Click
        thuis = txtThuis.Text
        RegisterOpslaan()
        opgeslagen = True
        ' The confirmation shows the home page value that was just saved.
        MessageBox.Show(tl.Waarde("bpin") & vbNewLine & thuis, prog, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub txtThuis_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtThuis.TextChanged
        opgeslagen = False
    End Sub

    Private Sub knpWis_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles knpWis.Click
        If MessageBox.Show(tl.Waarde("wru"), prog, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
            ' The file is deleted only after the user answers Yes.
            Dim b As String = bestand(onderdeel.geschiedenis)
            IO.File.Delete(b)
        End If
    End Sub

    Private Sub knpToepassen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles knpToepassen.Click
        ' For example, "Nederlands" in cmbTalen becomes talen\Nederlands.csv, which is read from
        ' under AppPad().
        Dim T As String = "talen\" & cmbTalen.Text & ".csv"
        tl = New CLSTaal(AppPad() & "\" & T, AppPad())
        ' zetTaal reads from the new tl, so it must run after the assignment above.
        zetTaal()
    End Sub

    Private Sub FrmInstel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtThuis.Text = thuis
        ' Only edits after loading count as unsaved.
        opgeslagen = True
        chkPB.Checked = pb
        chkNWB.Checked = _nwb
        chkZBV.Checked = _zbv
        chkLite.Checked = lite
        'en talen
        For index As Integer = 0 To UBound(tl.zoekTalen)
            cmbTalen.Items.Add(tl.zoekTalen(index))
        Next
        cmbTalen.Text = taal
        ' Strings.Right with Length - 1 drops the first character, so "xAbc" becomes "Abc". The
        ' same applies to the next line.
        cmbOFI.Items.Add(Strings.Right(tl.Waarde("HT"), tl.Waarde("HT").Length - 1))
        cmbOFI.Items.Add(Strings.Right(tl.Waarde("nt"), tl.Waarde("nt").Length - 1))
        ' Only indexes 0 and 1 exist, so OFI must be 0, 1 or -1. Any other value makes
        ' SelectedIndex throw.
        cmbOFI.SelectedIndex = OFI
        ' tabbladen
        cmbTabs.Items.Clear()
        cmbTabs.Items.Add(tl.Waarde("bvn"))
        cmbTabs.Items.Add(tl.Waarde("ond"))

        ' As with cmbOFI, tbs must be 0, 1 or -1.
        cmbTabs.SelectedIndex = tbs
        slInst.Taal = tl
        chkPG.Checked = gpl
        chkAupgeb.Checked = gupd
    End Sub

    Private Sub knpOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles knpOK.Click
        pb = chkPB.Checked
        _nwb = chkNWB.Checked
        taal = cmbTalen.Text
        _zbv = chkZBV.Checked
        OFI = cmbOFI.SelectedIndex
        tbs = cmbTabs.SelectedIndex
        ' ZetLite is called only when the box differs from the stored value.
        If chkLite.Checked <> lite Then
            lite = chkLite.Checked
            clite.ZetLite(lite)
        End If
        ' If the user answers No, RegisterOpslaan is not called. The values assigned above stay in
        ' memory but are not passed through that call.
        If Not opgeslagen Then
            If MessageBox.Show(tl.Waarde("bpo"), prog, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                thuis = txtThuis.Text
                RegisterOpslaan()
            End If
        Else
            RegisterOpslaan()
        End If


    End Sub


    Private Sub FrmInstel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        With e.Graphics
            ' The gradient spans the whole client area, but only the 25-pixel strip is filled, so
            ' the strip shows the top-to-bottom colour run.
            Dim verloop As New LinearGradientBrush(ClientRectangle, System.Drawing.Color.Gold, Color.Black, LinearGradientMode.Vertical)
            Dim r As New Rectangle(0, 0, 25, ClientSize.Height)

            .FillRectangle(verloop, r)

            ' Moving the origin near the bottom left and rotating by 270 degrees makes the caption
            ' read upward along the strip.
            .TranslateTransform(2, ClientSize.Height - 10)
            .RotateTransform(270)
            Dim letter As New Font("Verdana", 10, FontStyle.Bold)
            .DrawString(Text, letter, Brushes.White, 0, 0)
            letter.Dispose()
            verloop.Dispose()
        End With
    End Sub

    Public Sub zetTaal()
        Dim kmp As String = "&"
        Dim p As String = "..."
        With tl
            Try
                slInst.Titel = .Waarde("instel")
                Text = .Waarde("instel") & p
                TBPStandaard.Text = .Waarde("Standaard")
                lblSUrl.Text = .Waarde("surl")
                knpGeen.Text = .Waarde("knpGeen")
                ' The leading "&" makes the first letter of the label the button's access key.
                knpStandaard.Text = kmp & .Waarde("Standaard")
                knpOpslaan.Text = .Waarde("knpOpslaan", "%e", kmp)
                lblGes.Text = .Waarde("lblges")
                knpWis.Text = .Waarde("knpwis")
                knpOK.Text = .Waarde("ok")
                TbbSysteem.Text = .Waarde("syst")
                chkPB.Text = .Waarde("popbl")
                chkNWB.Text = .Waarde("wp")
                chkZBV.Text = .Waarde("zbv")
                grpBTalen.Text = .Waarde("tln")
                knpToepassen.Text = .Waarde("toepassen")
                knpAnnuleren.Text = .Waarde("annuleren")
                lblOFI.Text = .Waarde("ofi") & ":"
                chkLite.Text = .Waarde("gli")
                lblT.Text = .Waarde("tbs") & ":"
                TBPOverig.Text = .Waarde("ovg")
                chkPG.Text = .Waarde("plgeb")
                chkAupgeb.Text = .Waarde("aupgeb")
                ' lblbh is relabeled only if a checkbox click has already filled it, so an empty
                ' label stays empty.
                If lblbh.Text <> "" Then
                    lblbh.Text = tl.Waarde("jmdbos")
                End If
            Finally
                ' Runs even if a lookup throws, so the Paint handler redraws the rotated caption
                ' with the new Text.
                Refresh()
            End Try

        End With
    End Sub

    Private Sub chkPG_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPG.Click
        pcbInst.Image = iml.Images.Item(0)
        lblbh.Text = tl.Waarde("jmdbos")
        ' The value is stored as soon as the box is clicked, not when OK is clicked.
        gpl = chkPG.Checked
    End Sub


    Private Sub chkAupgeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAupgeb.Click
        pcbInst.Image = iml.Images.Item(0)
        lblbh.Text = tl.Waarde("jmdbos")
        gupd = chkAupgeb.Checked
    End Sub
End Class
