Partial Class UCWB
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents axw As AxSHDocVw.AxWebBrowser

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(UCWB))
        Me.axw = New AxSHDocVw.AxWebBrowser
        CType(Me.axw, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'axw
        '
        Me.axw.Dock = System.Windows.Forms.DockStyle.Fill
        Me.axw.Enabled = True
        Me.axw.Location = New System.Drawing.Point(0, 0)
        Me.axw.OcxState = CType(resources.GetObject("axw.OcxState"), System.Windows.Forms.AxHost.State)
        Me.axw.Size = New System.Drawing.Size(392, 336)
        Me.axw.TabIndex = 0
        '
        'UCWB
        '
        Me.Controls.Add(Me.axw)
        Me.Name = "UCWB"
        Me.Size = New System.Drawing.Size(392, 336)
        CType(Me.axw, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
