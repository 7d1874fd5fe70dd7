Partial Class FrmPlugIns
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmPlugIns))
        Me.lvPlugins = New System.Windows.Forms.ListView
        Me.cmhNaam = New System.Windows.Forms.ColumnHeader
        Me.cmhStartmode = New System.Windows.Forms.ColumnHeader
        Me.cmhBestand = New System.Windows.Forms.ColumnHeader
        Me.cmhCopyright = New System.Windows.Forms.ColumnHeader
        Me.ctmnItem = New System.Windows.Forms.ContextMenu
        Me.mnConfig = New System.Windows.Forms.MenuItem
        Me.mnOver = New System.Windows.Forms.MenuItem
        Me.IMLLampjes = New System.Windows.Forms.ImageList(Me.components)
        Me.knpSluit = New BeldeRex.Controls.Button
        Me.knpStart = New BeldeRex.Controls.Button
        Me.knpStop = New BeldeRex.Controls.Button
        Me.tmHerlaad = New System.Windows.Forms.Timer(Me.components)
        Me.cbbStartmode = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'lvPlugins
        '
        Me.lvPlugins.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.cmhNaam, Me.cmhStartmode, Me.cmhBestand, Me.cmhCopyright})
        Me.lvPlugins.ContextMenu = Me.ctmnItem
        Me.lvPlugins.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvPlugins.FullRowSelect = True
        Me.lvPlugins.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvPlugins.HideSelection = False
        Me.lvPlugins.Location = New System.Drawing.Point(0, 0)
        Me.lvPlugins.Name = "lvPlugins"
        Me.lvPlugins.Size = New System.Drawing.Size(458, 224)
        Me.lvPlugins.SmallImageList = Me.IMLLampjes
        Me.lvPlugins.TabIndex = 0
        Me.lvPlugins.View = System.Windows.Forms.View.Details
        '
        'cmhNaam
        '
        Me.cmhNaam.Text = "%nm"
        Me.cmhNaam.Width = 113
        '
        'cmhStartmode
        '
        Me.cmhStartmode.Text = "%sm"
        Me.cmhStartmode.Width = 81
        '
        'cmhBestand
        '
        Me.cmhBestand.Text = "%best"
        Me.cmhBestand.Width = 136
        '
        'cmhCopyright
        '
        Me.cmhCopyright.Text = "%copyr"
        Me.cmhCopyright.Width = 120
        '
        'ctmnItem
        '
        Me.ctmnItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnConfig, Me.mnOver})
        '
        'mnConfig
        '
        Me.mnConfig.Index = 0
        Me.mnConfig.Text = "%conf"
        '
        'mnOver
        '
        Me.mnOver.Index = 1
        Me.mnOver.Text = "%ov"
        '
        'IMLLampjes
        '
        Me.IMLLampjes.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
        Me.IMLLampjes.ImageSize = New System.Drawing.Size(14, 14)
        Me.IMLLampjes.ImageStream = CType(resources.GetObject("IMLLampjes.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.IMLLampjes.TransparentColor = System.Drawing.Color.Transparent
        '
        'knpSluit
        '
        Me.knpSluit.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.knpSluit.Location = New System.Drawing.Point(376, 232)
        Me.knpSluit.Name = "knpSluit"
        Me.knpSluit.TabIndex = 1
        Me.knpSluit.Text = "%slt"
        '
        'knpStart
        '
        Me.knpStart.Enabled = False
        Me.knpStart.Image = CType(resources.GetObject("knpStart.Image"), System.Drawing.Image)
        Me.knpStart.Location = New System.Drawing.Point(128, 232)
        Me.knpStart.Name = "knpStart"
        Me.knpStart.Size = New System.Drawing.Size(32, 23)
        Me.knpStart.TabIndex = 3
        '
        'knpStop
        '
        Me.knpStop.Enabled = False
        Me.knpStop.Image = CType(resources.GetObject("knpStop.Image"), System.Drawing.Image)
        Me.knpStop.Location = New System.Drawing.Point(160, 232)
        Me.knpStop.Name = "knpStop"
        Me.knpStop.Size = New System.Drawing.Size(32, 23)
        Me.knpStop.TabIndex = 3
        '
        'tmHerlaad
        '
        Me.tmHerlaad.Interval = 1000
        '
        'cbbStartmode
        '
        Me.cbbStartmode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbbStartmode.Items.AddRange(New Object() {"%ha", "%aut", "%uit"})
        Me.cbbStartmode.Location = New System.Drawing.Point(8, 232)
        Me.cbbStartmode.Name = "cbbStartmode"
        Me.cbbStartmode.Size = New System.Drawing.Size(112, 21)
        Me.cbbStartmode.TabIndex = 4
        '
        'FrmPlugIns
        '
        Me.AcceptButton = Me.knpSluit
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(458, 264)
        Me.Controls.Add(Me.cbbStartmode)
        Me.Controls.Add(Me.knpStart)
        Me.Controls.Add(Me.knpSluit)
        Me.Controls.Add(Me.knpStop)
        Me.Controls.Add(Me.lvPlugins)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmPlugIns"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Plug-In's"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvPlugins As System.Windows.Forms.ListView
    Friend WithEvents cmhBestand As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmhCopyright As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmhNaam As System.Windows.Forms.ColumnHeader
    Friend WithEvents knpStart As BeldeRex.Controls.Button
    Friend WithEvents ctmnItem As System.Windows.Forms.ContextMenu
    Friend WithEvents cmhStartmode As System.Windows.Forms.ColumnHeader
    Friend WithEvents knpStop As BeldeRex.Controls.Button
    Friend WithEvents tmHerlaad As System.Windows.Forms.Timer
    Friend WithEvents cbbStartmode As System.Windows.Forms.ComboBox
    Friend WithEvents mnOver As System.Windows.Forms.MenuItem
    Friend WithEvents IMLLampjes As System.Windows.Forms.ImageList
    Friend WithEvents mnConfig As System.Windows.Forms.MenuItem
    Friend WithEvents knpSluit As BeldeRex.Controls.Button
End Class
