Partial Class FrmInstel
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtThuis As System.Windows.Forms.TextBox
    Friend WithEvents knpOK As BeldeRex.Controls.Button
    Friend WithEvents knpGeen As BeldeRex.Controls.Button
    Friend WithEvents knpStandaard As BeldeRex.Controls.Button
    Friend WithEvents knpOpslaan As BeldeRex.Controls.Button
    Friend WithEvents chkNWB As System.Windows.Forms.CheckBox
    Friend WithEvents chkPB As System.Windows.Forms.CheckBox
    Friend WithEvents tcInstel As System.Windows.Forms.TabControl
    Friend WithEvents TBPStandaard As System.Windows.Forms.TabPage
    Friend WithEvents lblSUrl As System.Windows.Forms.Label
    Friend WithEvents lblGes As System.Windows.Forms.Label
    Friend WithEvents knpWis As BeldeRex.Controls.Button
    Friend WithEvents TbbSysteem As System.Windows.Forms.TabPage
    Friend WithEvents chkZBV As System.Windows.Forms.CheckBox
    Friend WithEvents slInst As BeldeRex.Controls.Scheidingslijn
    Friend WithEvents cmbTalen As System.Windows.Forms.ComboBox
    Friend WithEvents knpToepassen As BeldeRex.Controls.Button
    Friend WithEvents grpBTalen As System.Windows.Forms.GroupBox
    Friend WithEvents knpAnnuleren As BeldeRex.Controls.Button
    Friend WithEvents cmbOFI As System.Windows.Forms.ComboBox
    Friend WithEvents lblOFI As System.Windows.Forms.Label
    Friend WithEvents chkLite As System.Windows.Forms.CheckBox
    Friend WithEvents cmbTabs As System.Windows.Forms.ComboBox
    Friend WithEvents lblT As System.Windows.Forms.Label
    Friend WithEvents TBPOverig As System.Windows.Forms.TabPage
    Friend WithEvents lblbh As System.Windows.Forms.Label
    Friend WithEvents pcbInst As System.Windows.Forms.PictureBox
    Friend WithEvents iml As System.Windows.Forms.ImageList
    Friend WithEvents chkPG As System.Windows.Forms.CheckBox
    Friend WithEvents chkAupgeb As System.Windows.Forms.CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmInstel))
        Me.txtThuis = New System.Windows.Forms.TextBox
        Me.knpOK = New BeldeRex.Controls.Button
        Me.knpGeen = New BeldeRex.Controls.Button
        Me.knpStandaard = New BeldeRex.Controls.Button
        Me.knpOpslaan = New BeldeRex.Controls.Button
        Me.chkNWB = New System.Windows.Forms.CheckBox
        Me.chkPB = New System.Windows.Forms.CheckBox
        Me.tcInstel = New System.Windows.Forms.TabControl
        Me.TBPStandaard = New System.Windows.Forms.TabPage
        Me.cmbTabs = New System.Windows.Forms.ComboBox
        Me.lblT = New System.Windows.Forms.Label
        Me.cmbOFI = New System.Windows.Forms.ComboBox
        Me.lblOFI = New System.Windows.Forms.Label
        Me.knpWis = New BeldeRex.Controls.Button
        Me.lblGes = New System.Windows.Forms.Label
        Me.lblSUrl = New System.Windows.Forms.Label
        Me.TbbSysteem = New System.Windows.Forms.TabPage
        Me.grpBTalen = New System.Windows.Forms.GroupBox
        Me.cmbTalen = New System.Windows.Forms.ComboBox
        Me.knpToepassen = New BeldeRex.Controls.Button
        Me.chkZBV = New System.Windows.Forms.CheckBox
        Me.chkLite = New System.Windows.Forms.CheckBox
        Me.TBPOverig = New System.Windows.Forms.TabPage
        Me.chkAupgeb = New System.Windows.Forms.CheckBox
        Me.pcbInst = New System.Windows.Forms.PictureBox
        Me.lblbh = New System.Windows.Forms.Label
        Me.chkPG = New System.Windows.Forms.CheckBox
        Me.slInst = New BeldeRex.Controls.Scheidingslijn
        Me.knpAnnuleren = New BeldeRex.Controls.Button
        Me.iml = New System.Windows.Forms.ImageList(Me.components)
        Me.tcInstel.SuspendLayout()
        Me.TBPStandaard.SuspendLayout()
        Me.TbbSysteem.SuspendLayout()
        Me.grpBTalen.SuspendLayout()
        Me.TBPOverig.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtThuis
        '
        Me.txtThuis.Location = New System.Drawing.Point(8, 24)
        Me.txtThuis.Name = "txtThuis"
        Me.txtThuis.Size = New System.Drawing.Size(256, 20)
        Me.txtThuis.TabIndex = 1
        Me.txtThuis.Text = "http://www.homepage.example"
        '
        'knpOK
        '
        Me.knpOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.knpOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.knpOK.Location = New System.Drawing.Point(160, 216)
        Me.knpOK.Name = "knpOK"
        Me.knpOK.TabIndex = 2
        Me.knpOK.Text = "OK"
        '
        'knpGeen
        '
        Me.knpGeen.BackColor = System.Drawing.SystemColors.Control
        Me.knpGeen.Location = New System.Drawing.Point(8, 48)
        Me.knpGeen.Name = "knpGeen"
        Me.knpGeen.TabIndex = 3
        Me.knpGeen.Text = "&Geen"
        '
        'knpStandaard
        '
        Me.knpStandaard.BackColor = System.Drawing.SystemColors.Control
        Me.knpStandaard.Location = New System.Drawing.Point(96, 48)
        Me.knpStandaard.Name = "knpStandaard"
        Me.knpStandaard.TabIndex = 3
        Me.knpStandaard.Text = "&Standaard"
        '
        'knpOpslaan
        '
        Me.knpOpslaan.BackColor = System.Drawing.SystemColors.Control
        Me.knpOpslaan.Location = New System.Drawing.Point(184, 48)
        Me.knpOpslaan.Name = "knpOpslaan"
        Me.knpOpslaan.TabIndex = 3
        Me.knpOpslaan.Text = "&Opslaan"
        '
        'chkNWB
        '
        Me.chkNWB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkNWB.Location = New System.Drawing.Point(10, 32)
        Me.chkNWB.Name = "chkNWB"
        Me.chkNWB.Size = New System.Drawing.Size(216, 24)
        Me.chkNWB.TabIndex = 1
        Me.chkNWB.Text = "Website - Programma"
        '
        'chkPB
        '
        Me.chkPB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPB.Location = New System.Drawing.Point(10, 8)
        Me.chkPB.Name = "chkPB"
        Me.chkPB.Size = New System.Drawing.Size(216, 24)
        Me.chkPB.TabIndex = 0
        Me.chkPB.Text = "Popup-blocker"
        '
        'tcInstel
        '
        Me.tcInstel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcInstel.Controls.Add(Me.TBPStandaard)
        Me.tcInstel.Controls.Add(Me.TbbSysteem)
        Me.tcInstel.Controls.Add(Me.TBPOverig)
        Me.tcInstel.Location = New System.Drawing.Point(30, 3)
        Me.tcInstel.Name = "tcInstel"
        Me.tcInstel.SelectedIndex = 0
        Me.tcInstel.Size = New System.Drawing.Size(282, 191)
        Me.tcInstel.TabIndex = 6
        '
        'TBPStandaard
        '
        Me.TBPStandaard.BackColor = System.Drawing.SystemColors.Window
        Me.TBPStandaard.Controls.Add(Me.cmbTabs)
        Me.TBPStandaard.Controls.Add(Me.lblT)
        Me.TBPStandaard.Controls.Add(Me.cmbOFI)
        Me.TBPStandaard.Controls.Add(Me.lblOFI)
        Me.TBPStandaard.Controls.Add(Me.knpWis)
        Me.TBPStandaard.Controls.Add(Me.lblGes)
        Me.TBPStandaard.Controls.Add(Me.lblSUrl)
        Me.TBPStandaard.Controls.Add(Me.txtThuis)
        Me.TBPStandaard.Controls.Add(Me.knpGeen)
        Me.TBPStandaard.Controls.Add(Me.knpStandaard)
        Me.TBPStandaard.Controls.Add(Me.knpOpslaan)
        Me.TBPStandaard.Location = New System.Drawing.Point(4, 22)
        Me.TBPStandaard.Name = "TBPStandaard"
        Me.TBPStandaard.Size = New System.Drawing.Size(274, 165)
        Me.TBPStandaard.TabIndex = 0
        Me.TBPStandaard.Text = "Standaard"
        '
        'cmbTabs
        '
        Me.cmbTabs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTabs.Items.AddRange(New Object() {"Boven", "Onder"})
        Me.cmbTabs.Location = New System.Drawing.Point(128, 96)
        Me.cmbTabs.Name = "cmbTabs"
        Me.cmbTabs.Size = New System.Drawing.Size(136, 21)
        Me.cmbTabs.TabIndex = 9
        '
        'lblT
        '
        Me.lblT.AutoSize = True
        Me.lblT.Location = New System.Drawing.Point(92, 99)
        Me.lblT.Name = "lblT"
        Me.lblT.Size = New System.Drawing.Size(33, 16)
        Me.lblT.TabIndex = 8
        Me.lblT.Text = "Tabs:"
        '
        'cmbOFI
        '
        Me.cmbOFI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOFI.Location = New System.Drawing.Point(128, 131)
        Me.cmbOFI.Name = "cmbOFI"
        Me.cmbOFI.Size = New System.Drawing.Size(136, 21)
        Me.cmbOFI.TabIndex = 7
        '
        'lblOFI
        '
        Me.lblOFI.Location = New System.Drawing.Point(8, 136)
        Me.lblOFI.Name = "lblOFI"
        Me.lblOFI.Size = New System.Drawing.Size(112, 16)
        Me.lblOFI.TabIndex = 6
        Me.lblOFI.Text = "Open favorieten in:"
        '
        'knpWis
        '
        Me.knpWis.BackColor = System.Drawing.SystemColors.Control
        Me.knpWis.Location = New System.Drawing.Point(8, 96)
        Me.knpWis.Name = "knpWis"
        Me.knpWis.TabIndex = 5
        Me.knpWis.Text = "Wis"
        '
        'lblGes
        '
        Me.lblGes.AutoSize = True
        Me.lblGes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGes.Location = New System.Drawing.Point(8, 80)
        Me.lblGes.Name = "lblGes"
        Me.lblGes.Size = New System.Drawing.Size(76, 16)
        Me.lblGes.TabIndex = 4
        Me.lblGes.Text = "Geschiedenis:"
        '
        'lblSUrl
        '
        Me.lblSUrl.AutoSize = True
        Me.lblSUrl.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSUrl.Location = New System.Drawing.Point(8, 8)
        Me.lblSUrl.Name = "lblSUrl"
        Me.lblSUrl.Size = New System.Drawing.Size(54, 16)
        Me.lblSUrl.TabIndex = 0
        Me.lblSUrl.Text = "StartURL:"
        '
        'TbbSysteem
        '
        Me.TbbSysteem.BackColor = System.Drawing.SystemColors.Window
        Me.TbbSysteem.Controls.Add(Me.grpBTalen)
        Me.TbbSysteem.Controls.Add(Me.chkZBV)
        Me.TbbSysteem.Controls.Add(Me.chkNWB)
        Me.TbbSysteem.Controls.Add(Me.chkPB)
        Me.TbbSysteem.Controls.Add(Me.chkLite)
        Me.TbbSysteem.Location = New System.Drawing.Point(4, 22)
        Me.TbbSysteem.Name = "TbbSysteem"
        Me.TbbSysteem.Size = New System.Drawing.Size(274, 165)
        Me.TbbSysteem.TabIndex = 1
        Me.TbbSysteem.Text = "Systeem"
        '
        'grpBTalen
        '
        Me.grpBTalen.Controls.Add(Me.cmbTalen)
        Me.grpBTalen.Controls.Add(Me.knpToepassen)
        Me.grpBTalen.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpBTalen.Location = New System.Drawing.Point(8, 104)
        Me.grpBTalen.Name = "grpBTalen"
        Me.grpBTalen.Size = New System.Drawing.Size(224, 56)
        Me.grpBTalen.TabIndex = 5
        Me.grpBTalen.TabStop = False
        Me.grpBTalen.Text = "Talen"
        '
        'cmbTalen
        '
        Me.cmbTalen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTalen.Location = New System.Drawing.Point(8, 24)
        Me.cmbTalen.Name = "cmbTalen"
        Me.cmbTalen.Size = New System.Drawing.Size(121, 21)
        Me.cmbTalen.TabIndex = 3
        '
        'knpToepassen
        '
        Me.knpToepassen.BackColor = System.Drawing.SystemColors.Control
        Me.knpToepassen.Location = New System.Drawing.Point(136, 23)
        Me.knpToepassen.Name = "knpToepassen"
        Me.knpToepassen.TabIndex = 4
        Me.knpToepassen.Text = "&Toepassen"
        '
        'chkZBV
        '
        Me.chkZBV.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkZBV.Location = New System.Drawing.Point(10, 55)
        Me.chkZBV.Name = "chkZBV"
        Me.chkZBV.Size = New System.Drawing.Size(212, 24)
        Me.chkZBV.TabIndex = 2
        Me.chkZBV.Text = "Zoekbalk verbergen"
        '
        'chkLite
        '
        Me.chkLite.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkLite.Location = New System.Drawing.Point(10, 79)
        Me.chkLite.Name = "chkLite"
        Me.chkLite.Size = New System.Drawing.Size(212, 24)
        Me.chkLite.TabIndex = 2
        Me.chkLite.Text = "Lite modus"
        '
        'TBPOverig
        '
        Me.TBPOverig.BackColor = System.Drawing.Color.White
        Me.TBPOverig.Controls.Add(Me.chkAupgeb)
        Me.TBPOverig.Controls.Add(Me.pcbInst)
        Me.TBPOverig.Controls.Add(Me.lblbh)
        Me.TBPOverig.Controls.Add(Me.chkPG)
        Me.TBPOverig.Location = New System.Drawing.Point(4, 22)
        Me.TBPOverig.Name = "TBPOverig"
        Me.TBPOverig.Size = New System.Drawing.Size(274, 165)
        Me.TBPOverig.TabIndex = 2
        Me.TBPOverig.Text = "%ovg"
        '
        'chkAupgeb
        '
        Me.chkAupgeb.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAupgeb.Location = New System.Drawing.Point(10, 32)
        Me.chkAupgeb.Name = "chkAupgeb"
        Me.chkAupgeb.Size = New System.Drawing.Size(232, 24)
        Me.chkAupgeb.TabIndex = 3
        Me.chkAupgeb.Text = "%aupgeb"
        '
        'pcbInst
        '
        Me.pcbInst.Location = New System.Drawing.Point(8, 144)
        Me.pcbInst.Name = "pcbInst"
        Me.pcbInst.Size = New System.Drawing.Size(16, 16)
        Me.pcbInst.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcbInst.TabIndex = 2
        Me.pcbInst.TabStop = False
        '
        'lblbh
        '
        Me.lblbh.Location = New System.Drawing.Point(32, 144)
        Me.lblbh.Name = "lblbh"
        Me.lblbh.Size = New System.Drawing.Size(232, 16)
        Me.lblbh.TabIndex = 1
        '
        'chkPG
        '
        Me.chkPG.BackColor = System.Drawing.Color.White
        Me.chkPG.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPG.Location = New System.Drawing.Point(10, 8)
        Me.chkPG.Name = "chkPG"
        Me.chkPG.Size = New System.Drawing.Size(224, 24)
        Me.chkPG.TabIndex = 0
        Me.chkPG.Text = "%plgeb"
        '
        'slInst
        '
        Me.slInst.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.slInst.Kleur = System.Drawing.SystemColors.ActiveCaption
        Me.slInst.Location = New System.Drawing.Point(32, 200)
        Me.slInst.Name = "slInst"
        Me.slInst.Size = New System.Drawing.Size(280, 16)
        Me.slInst.TaalWaarde = "instel"
        Me.slInst.TabIndex = 7
        Me.slInst.Titel = ""
        '
        'knpAnnuleren
        '
        Me.knpAnnuleren.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.knpAnnuleren.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.knpAnnuleren.Location = New System.Drawing.Point(236, 216)
        Me.knpAnnuleren.Name = "knpAnnuleren"
        Me.knpAnnuleren.TabIndex = 2
        Me.knpAnnuleren.Text = "Annuleren"
        '
        'iml
        '
        Me.iml.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.iml.ImageSize = New System.Drawing.Size(16, 16)
        Me.iml.ImageStream = CType(resources.GetObject("iml.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.iml.TransparentColor = System.Drawing.Color.Transparent
        '
        'FrmInstel
        '
        Me.AcceptButton = Me.knpOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(314, 247)
        Me.Controls.Add(Me.slInst)
        Me.Controls.Add(Me.tcInstel)
        Me.Controls.Add(Me.knpOK)
        Me.Controls.Add(Me.knpAnnuleren)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmInstel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Instellingen..."
        Me.tcInstel.ResumeLayout(False)
        Me.TBPStandaard.ResumeLayout(False)
        Me.TbbSysteem.ResumeLayout(False)
        Me.grpBTalen.ResumeLayout(False)
        Me.TBPOverig.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub


End Class
