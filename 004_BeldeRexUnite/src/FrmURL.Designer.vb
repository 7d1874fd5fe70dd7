<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmURL
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents lblOpenen As System.Windows.Forms.Label
    Friend WithEvents knpAnnuleren As BeldeRex.Controls.Button
    Friend WithEvents knpOK As BeldeRex.Controls.Button
    Friend WithEvents cmbURL As BeldeRex.Controls.Combobox
    Friend WithEvents sl As BeldeRex.Controls.Scheidingslijn
    Friend WithEvents chkNT As System.Windows.Forms.CheckBox
    Friend WithEvents knpThuis As BeldeRex.Controls.Button
    Friend WithEvents lblMSE As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmURL))
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.lblInfo = New System.Windows.Forms.Label
        Me.lblOpenen = New System.Windows.Forms.Label
        Me.knpAnnuleren = New BeldeRex.Controls.Button
        Me.knpOK = New BeldeRex.Controls.Button
        Me.cmbURL = New BeldeRex.Controls.Combobox
        Me.sl = New BeldeRex.Controls.Scheidingslijn
        Me.chkNT = New System.Windows.Forms.CheckBox
        Me.knpThuis = New BeldeRex.Controls.Button
        Me.lblMSE = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(7, 4)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 3
        Me.PictureBox3.TabStop = False
        '
        'lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(64, 6)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(248, 32)
        Me.lblInfo.TabIndex = 4
        Me.lblInfo.Text = "Voer de URL van de webpagina die je wilt bekijken in."
        '
        'lblOpenen
        '
        Me.lblOpenen.AutoSize = True
        Me.lblOpenen.Location = New System.Drawing.Point(8, 56)
        Me.lblOpenen.Name = "lblOpenen"
        Me.lblOpenen.Size = New System.Drawing.Size(48, 16)
        Me.lblOpenen.TabIndex = 6
        Me.lblOpenen.Text = "Openen:"
        '
        'knpAnnuleren
        '
        Me.knpAnnuleren.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.knpAnnuleren.Location = New System.Drawing.Point(240, 95)
        Me.knpAnnuleren.Name = "knpAnnuleren"
        Me.knpAnnuleren.TabIndex = 7
        Me.knpAnnuleren.Text = "Annuleren"
        '
        'knpOK
        '
        Me.knpOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.knpOK.Enabled = False
        Me.knpOK.Location = New System.Drawing.Point(160, 95)
        Me.knpOK.Name = "knpOK"
        Me.knpOK.TabIndex = 7
        Me.knpOK.Text = "OK"
        '
        'cmbURL
        '
        Me.cmbURL.Location = New System.Drawing.Point(64, 50)
        Me.cmbURL.Name = "cmbURL"
        Me.cmbURL.Size = New System.Drawing.Size(224, 21)
        Me.cmbURL.TabIndex = 11
        Me.cmbURL.ZoekInUrls = True
        '
        'sl
        '
        Me.sl.Kleur = System.Drawing.SystemColors.ActiveCaption
        Me.sl.Location = New System.Drawing.Point(0, 72)
        Me.sl.Name = "sl"
        Me.sl.Size = New System.Drawing.Size(320, 16)
        Me.sl.TaalWaarde = "urlopen"
        Me.sl.TabIndex = 12
        Me.sl.Titel = ""
        '
        'chkNT
        '
        Me.chkNT.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkNT.Location = New System.Drawing.Point(4, 88)
        Me.chkNT.Name = "chkNT"
        Me.chkNT.TabIndex = 13
        Me.chkNT.Text = "Nieuwe Tab"
        '
        'knpThuis
        '
        Me.knpThuis.Image = CType(resources.GetObject("knpThuis.Image"), System.Drawing.Image)
        Me.knpThuis.Location = New System.Drawing.Point(288, 49)
        Me.knpThuis.Name = "knpThuis"
        Me.knpThuis.Size = New System.Drawing.Size(32, 23)
        Me.knpThuis.TabIndex = 14
        '
        'lblMSE
        '
        Me.lblMSE.AutoSize = True
        Me.lblMSE.Location = New System.Drawing.Point(0, 112)
        Me.lblMSE.Name = "lblMSE"
        Me.lblMSE.Size = New System.Drawing.Size(64, 16)
        Me.lblMSE.TabIndex = 15
        Me.lblMSE.Text = "©BeldeRex®"
        '
        'FrmURL
        '
        Me.AcceptButton = Me.knpOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.knpAnnuleren
        Me.ClientSize = New System.Drawing.Size(322, 128)
        Me.Controls.Add(Me.knpThuis)
        Me.Controls.Add(Me.chkNT)
        Me.Controls.Add(Me.cmbURL)
        Me.Controls.Add(Me.lblOpenen)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.knpAnnuleren)
        Me.Controls.Add(Me.knpOK)
        Me.Controls.Add(Me.sl)
        Me.Controls.Add(Me.lblMSE)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmURL"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "URL Openen"
        Me.ResumeLayout(False)

    End Sub

End Class
