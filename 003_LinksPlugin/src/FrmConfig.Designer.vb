<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConfig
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

    Friend WithEvents Scheidingslijn1 As BeldeRex.Controls.Scheidingslijn
    Friend WithEvents chkSorteer As System.Windows.Forms.CheckBox
    Friend WithEvents knpOK As System.Windows.Forms.Button
    Friend WithEvents knpAnnu As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Scheidingslijn1 = New BeldeRex.Controls.Scheidingslijn
        Me.chkSorteer = New System.Windows.Forms.CheckBox
        Me.knpOK = New System.Windows.Forms.Button
        Me.knpAnnu = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Scheidingslijn1
        '
        Me.Scheidingslijn1.Location = New System.Drawing.Point(0, 40)
        Me.Scheidingslijn1.Name = "Scheidingslijn1"
        Me.Scheidingslijn1.Size = New System.Drawing.Size(248, 16)
        Me.Scheidingslijn1.TaalWaarde = Nothing
        Me.Scheidingslijn1.TabIndex = 0
        Me.Scheidingslijn1.Titel = Nothing
        '
        'chkSorteer
        '
        Me.chkSorteer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSorteer.Location = New System.Drawing.Point(8, 8)
        Me.chkSorteer.Name = "chkSorteer"
        Me.chkSorteer.Size = New System.Drawing.Size(240, 24)
        Me.chkSorteer.TabIndex = 1
        Me.chkSorteer.Text = "%sort"
        '
        'knpOK
        '
        Me.knpOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.knpOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.knpOK.Location = New System.Drawing.Point(96, 64)
        Me.knpOK.Name = "knpOK"
        Me.knpOK.Size = New System.Drawing.Size(72, 23)
        Me.knpOK.TabIndex = 2
        Me.knpOK.Text = "&OK"
        '
        'knpAnnu
        '
        Me.knpAnnu.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.knpAnnu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.knpAnnu.Location = New System.Drawing.Point(175, 64)
        Me.knpAnnu.Name = "knpAnnu"
        Me.knpAnnu.Size = New System.Drawing.Size(72, 23)
        Me.knpAnnu.TabIndex = 3
        Me.knpAnnu.Text = "%annu"
        '
        'FrmConfig
        '
        Me.AcceptButton = Me.knpOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.knpAnnu
        Me.ClientSize = New System.Drawing.Size(250, 96)
        Me.Controls.Add(Me.knpAnnu)
        Me.Controls.Add(Me.knpOK)
        Me.Controls.Add(Me.chkSorteer)
        Me.Controls.Add(Me.Scheidingslijn1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmConfig"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "%inst"
        Me.ResumeLayout(False)

    End Sub

End Class
