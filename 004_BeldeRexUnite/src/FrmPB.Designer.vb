<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPB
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
    Friend WithEvents knpOK As System.Windows.Forms.Button
    Friend WithEvents knpTV As BeldeRex.Controls.Button
    Friend WithEvents txtURL As TextBox
    Friend WithEvents knpWis As BeldeRex.Controls.Button
    Friend WithEvents knpHuidig As System.Windows.Forms.Button
    Friend WithEvents lbPTV As ListBox
    Friend WithEvents lblPTV As Label
    Friend WithEvents slPB As BeldeRex.Controls.Scheidingslijn
    Friend WithEvents lblURL As Label
    Friend WithEvents knpMeer As BeldeRex.Controls.Button
    Friend WithEvents ctmTV As ContextMenu
    Friend WithEvents ctmURL As MenuItem
    Friend WithEvents ctmdmn As MenuItem

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmPB))
        Me.knpOK = New System.Windows.Forms.Button
        Me.slPB = New BeldeRex.Controls.Scheidingslijn
        Me.knpTV = New BeldeRex.Controls.Button
        Me.txtURL = New System.Windows.Forms.TextBox
        Me.knpWis = New BeldeRex.Controls.Button
        Me.knpHuidig = New System.Windows.Forms.Button
        Me.lblURL = New System.Windows.Forms.Label
        Me.lbPTV = New System.Windows.Forms.ListBox
        Me.lblPTV = New System.Windows.Forms.Label
        Me.knpMeer = New BeldeRex.Controls.Button
        Me.ctmTV = New System.Windows.Forms.ContextMenu
        Me.ctmURL = New System.Windows.Forms.MenuItem
        Me.ctmdmn = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'knpOK
        '
        Me.knpOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.knpOK.Location = New System.Drawing.Point(237, 235)
        Me.knpOK.Name = "knpOK"
        Me.knpOK.TabIndex = 5
        Me.knpOK.Text = "OK"
        '
        'slPB
        '
        Me.slPB.Kleur = System.Drawing.SystemColors.ActiveCaption
        Me.slPB.Location = New System.Drawing.Point(25, 214)
        Me.slPB.Name = "slPB"
        Me.slPB.Size = New System.Drawing.Size(290, 16)
        Me.slPB.TaalWaarde = "popbl"
        Me.slPB.TabIndex = 6
        Me.slPB.Titel = ""
        '
        'knpTV
        '
        Me.knpTV.Enabled = False
        Me.knpTV.Image = CType(resources.GetObject("knpTV.Image"), System.Drawing.Image)
        Me.knpTV.Location = New System.Drawing.Point(280, 187)
        Me.knpTV.Name = "knpTV"
        Me.knpTV.Size = New System.Drawing.Size(32, 23)
        Me.knpTV.TabIndex = 4
        '
        'txtURL
        '
        Me.txtURL.Location = New System.Drawing.Point(64, 163)
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(248, 20)
        Me.txtURL.TabIndex = 1
        Me.txtURL.Text = ""
        '
        'knpWis
        '
        Me.knpWis.Enabled = False
        Me.knpWis.Image = CType(resources.GetObject("knpWis.Image"), System.Drawing.Image)
        Me.knpWis.Location = New System.Drawing.Point(248, 187)
        Me.knpWis.Name = "knpWis"
        Me.knpWis.Size = New System.Drawing.Size(32, 23)
        Me.knpWis.TabIndex = 3
        '
        'knpHuidig
        '
        Me.knpHuidig.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.knpHuidig.Location = New System.Drawing.Point(176, 187)
        Me.knpHuidig.Name = "knpHuidig"
        Me.knpHuidig.Size = New System.Drawing.Size(56, 23)
        Me.knpHuidig.TabIndex = 2
        Me.knpHuidig.Text = "Huidig"
        '
        'lblURL
        '
        Me.lblURL.AutoSize = True
        Me.lblURL.Location = New System.Drawing.Point(32, 165)
        Me.lblURL.Name = "lblURL"
        Me.lblURL.Size = New System.Drawing.Size(30, 16)
        Me.lblURL.TabIndex = 6
        Me.lblURL.Text = "URL:"
        '
        'lbPTV
        '
        Me.lbPTV.Location = New System.Drawing.Point(26, 16)
        Me.lbPTV.Name = "lbPTV"
        Me.lbPTV.Size = New System.Drawing.Size(288, 134)
        Me.lbPTV.TabIndex = 0
        '
        'lblPTV
        '
        Me.lblPTV.AutoSize = True
        Me.lblPTV.Location = New System.Drawing.Point(24, 0)
        Me.lblPTV.Name = "lblPTV"
        Me.lblPTV.Size = New System.Drawing.Size(113, 16)
        Me.lblPTV.TabIndex = 8
        Me.lblPTV.Text = "Popups toestaan van:"
        '
        'knpMeer
        '
        Me.knpMeer.Image = CType(resources.GetObject("knpMeer.Image"), System.Drawing.Image)
        Me.knpMeer.Location = New System.Drawing.Point(232, 187)
        Me.knpMeer.Name = "knpMeer"
        Me.knpMeer.Size = New System.Drawing.Size(16, 23)
        Me.knpMeer.TabIndex = 9
        '
        'ctmTV
        '
        Me.ctmTV.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ctmURL, Me.ctmdmn})
        '
        'ctmURL
        '
        Me.ctmURL.DefaultItem = True
        Me.ctmURL.Index = 0
        Me.ctmURL.Text = "%url%"
        '
        'ctmdmn
        '
        Me.ctmdmn.Index = 1
        Me.ctmdmn.Text = "%dmn%"
        '
        'FrmPB
        '
        Me.AcceptButton = Me.knpOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(315, 263)
        Me.Controls.Add(Me.knpMeer)
        Me.Controls.Add(Me.lblPTV)
        Me.Controls.Add(Me.lbPTV)
        Me.Controls.Add(Me.lblURL)
        Me.Controls.Add(Me.knpHuidig)
        Me.Controls.Add(Me.txtURL)
        Me.Controls.Add(Me.knpTV)
        Me.Controls.Add(Me.slPB)
        Me.Controls.Add(Me.knpOK)
        Me.Controls.Add(Me.knpWis)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmPB"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pop-up Blocker"
        Me.ResumeLayout(False)

    End Sub

End Class
