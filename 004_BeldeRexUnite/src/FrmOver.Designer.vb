<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmOver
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
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents knpOK As System.Windows.Forms.Button
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Scheidingslijn1 As BeldeRex.Controls.Scheidingslijn
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents lblRENVOBEX As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmOver))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.knpOK = New System.Windows.Forms.Button
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.Scheidingslijn1 = New BeldeRex.Controls.Scheidingslijn
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.lblRENVOBEX = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(256, 80)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(160, 60)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(77, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(177, 75)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "BeldeRex Unite.RENVOBEX"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(8, 80)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox2.TabIndex = 2
        Me.PictureBox2.TabStop = False
        '
        'knpOK
        '
        Me.knpOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.knpOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.knpOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.knpOK.Location = New System.Drawing.Point(334, 179)
        Me.knpOK.Name = "knpOK"
        Me.knpOK.Size = New System.Drawing.Size(72, 24)
        Me.knpOK.TabIndex = 3
        Me.knpOK.Text = "&OK"
        '
        'PictureBox3
        '
        Me.PictureBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(413, 77)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 7
        Me.PictureBox3.TabStop = False
        '
        'Scheidingslijn1
        '
        Me.Scheidingslijn1.Kleur = System.Drawing.SystemColors.ActiveCaption
        Me.Scheidingslijn1.Location = New System.Drawing.Point(-2, 160)
        Me.Scheidingslijn1.Name = "Scheidingslijn1"
        Me.Scheidingslijn1.Size = New System.Drawing.Size(417, 16)
        Me.Scheidingslijn1.TaalWaarde = Nothing
        Me.Scheidingslijn1.TabIndex = 8
        Me.Scheidingslijn1.Titel = "BeldeRex Unite.RENVOBEX"
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(1, 130)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(72, 29)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 10
        Me.PictureBox4.TabStop = False
        '
        'lblRENVOBEX
        '
        Me.lblRENVOBEX.AutoSize = True
        Me.lblRENVOBEX.Location = New System.Drawing.Point(1, 196)
        Me.lblRENVOBEX.Name = "lblRENVOBEX"
        Me.lblRENVOBEX.Size = New System.Drawing.Size(64, 16)
        Me.lblRENVOBEX.TabIndex = 12
        Me.lblRENVOBEX.Text = "©BeldeRex®"
        '
        'FrmOver
        '
        Me.AcceptButton = Me.knpOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(413, 211)
        Me.Controls.Add(Me.lblRENVOBEX)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.Scheidingslijn1)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.knpOK)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmOver"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Over..."
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
