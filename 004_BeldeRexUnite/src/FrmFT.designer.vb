Partial Class FrmFT
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents txtURL As System.Windows.Forms.TextBox
    Friend WithEvents knpTV As BeldeRex.Controls.Button
    Friend WithEvents knpAn As BeldeRex.Controls.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Scheidingslijn1 As BeldeRex.Controls.Scheidingslijn
    Friend WithEvents lblTitel As System.Windows.Forms.Label
    Friend WithEvents txtTitel As System.Windows.Forms.TextBox
    Friend WithEvents lblURL As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblURL = New System.Windows.Forms.Label
        Me.txtURL = New System.Windows.Forms.TextBox
        Me.lblTitel = New System.Windows.Forms.Label
        Me.txtTitel = New System.Windows.Forms.TextBox
        Me.knpTV = New BeldeRex.Controls.Button
        Me.knpAn = New BeldeRex.Controls.Button
        Me.Scheidingslijn1 = New BeldeRex.Controls.Scheidingslijn
        Me.SuspendLayout()
        '
        'lblURL
        '
        Me.lblURL.AutoSize = True
        Me.lblURL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblURL.Location = New System.Drawing.Point(10, 34)
        Me.lblURL.Name = "lblURL"
        Me.lblURL.Size = New System.Drawing.Size(30, 16)
        Me.lblURL.TabIndex = 0
        Me.lblURL.Text = "URL:"
        '
        'txtURL
        '
        Me.txtURL.Location = New System.Drawing.Point(48, 32)
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(235, 20)
        Me.txtURL.TabIndex = 1
        Me.txtURL.Text = ""
        '
        'lblTitel
        '
        Me.lblTitel.AutoSize = True
        Me.lblTitel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitel.Location = New System.Drawing.Point(9, 11)
        Me.lblTitel.Name = "lblTitel"
        Me.lblTitel.Size = New System.Drawing.Size(29, 16)
        Me.lblTitel.TabIndex = 2
        Me.lblTitel.Text = "Titel:"
        '
        'txtTitel
        '
        Me.txtTitel.Location = New System.Drawing.Point(48, 8)
        Me.txtTitel.Name = "txtTitel"
        Me.txtTitel.Size = New System.Drawing.Size(235, 20)
        Me.txtTitel.TabIndex = 0
        Me.txtTitel.Text = ""
        '
        'knpTV
        '
        Me.knpTV.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.knpTV.Location = New System.Drawing.Point(125, 80)
        Me.knpTV.Name = "knpTV"
        Me.knpTV.TabIndex = 2
        Me.knpTV.Text = "Toevoegen"
        '
        'knpAn
        '
        Me.knpAn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.knpAn.Location = New System.Drawing.Point(208, 80)
        Me.knpAn.Name = "knpAn"
        Me.knpAn.TabIndex = 3
        Me.knpAn.Text = "Annuleren"
        '
        'Scheidingslijn1
        '
        Me.Scheidingslijn1.Kleur = System.Drawing.SystemColors.ActiveCaption
        Me.Scheidingslijn1.Location = New System.Drawing.Point(0, 56)
        Me.Scheidingslijn1.Name = "Scheidingslijn1"
        Me.Scheidingslijn1.Size = New System.Drawing.Size(290, 16)
        Me.Scheidingslijn1.TaalWaarde = ""
        Me.Scheidingslijn1.TabIndex = 5
        Me.Scheidingslijn1.Titel = ""
        '
        'FrmFT
        '
        Me.AcceptButton = Me.knpTV
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.knpAn
        Me.ClientSize = New System.Drawing.Size(290, 112)
        Me.Controls.Add(Me.Scheidingslijn1)
        Me.Controls.Add(Me.knpTV)
        Me.Controls.Add(Me.txtTitel)
        Me.Controls.Add(Me.lblTitel)
        Me.Controls.Add(Me.txtURL)
        Me.Controls.Add(Me.lblURL)
        Me.Controls.Add(Me.knpAn)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmFT"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Toevoegen"
        Me.ResumeLayout(False)

    End Sub

End Class
