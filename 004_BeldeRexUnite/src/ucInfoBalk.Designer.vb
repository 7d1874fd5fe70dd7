<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucInfoBalk
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ucInfoBalk))
        Me.lblInfo = New System.Windows.Forms.Label
        Me.pcbInfo = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.ForeColor = System.Drawing.Color.White
        Me.lblInfo.Location = New System.Drawing.Point(0, 0)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(400, 16)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = "BeldeRex Unite.MSE"
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pcbInfo
        '
        Me.pcbInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pcbInfo.Image = CType(resources.GetObject("pcbInfo.Image"), System.Drawing.Image)
        Me.pcbInfo.Location = New System.Drawing.Point(407, 1)
        Me.pcbInfo.Name = "pcbInfo"
        Me.pcbInfo.Size = New System.Drawing.Size(13, 13)
        Me.pcbInfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pcbInfo.TabIndex = 1
        Me.pcbInfo.TabStop = False
        '
        'ucInfoBalk
        '
        Me.BackColor = System.Drawing.Color.Red
        Me.Controls.Add(Me.pcbInfo)
        Me.Controls.Add(Me.lblInfo)
        Me.Name = "ucInfoBalk"
        Me.Size = New System.Drawing.Size(424, 16)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents pcbInfo As System.Windows.Forms.PictureBox

End Class
