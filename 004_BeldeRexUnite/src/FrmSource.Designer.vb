Partial Class FrmSource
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

	Friend WithEvents txtSource As System.Windows.Forms.TextBox
	Friend WithEvents tbOpslaan As System.Windows.Forms.ToolBar
	Friend WithEvents imlSCV As System.Windows.Forms.ImageList
	Friend WithEvents tbbOpslaan As System.Windows.Forms.ToolBarButton
	Friend WithEvents tbbSep001 As System.Windows.Forms.ToolBarButton
	Friend WithEvents lblURL As System.Windows.Forms.Label
	Friend WithEvents ctmSource As System.Windows.Forms.ContextMenu
	Friend WithEvents ctmKopie As System.Windows.Forms.MenuItem
	Friend WithEvents ctmBar001 As System.Windows.Forms.MenuItem
	Friend WithEvents mnOpsl As System.Windows.Forms.MenuItem

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmSource))
		Me.txtSource = New System.Windows.Forms.TextBox
		Me.tbOpslaan = New System.Windows.Forms.ToolBar
		Me.tbbOpslaan = New System.Windows.Forms.ToolBarButton
		Me.tbbSep001 = New System.Windows.Forms.ToolBarButton
		Me.imlSCV = New System.Windows.Forms.ImageList(Me.components)
		Me.lblURL = New System.Windows.Forms.Label
		Me.ctmSource = New System.Windows.Forms.ContextMenu
		Me.ctmKopie = New System.Windows.Forms.MenuItem
		Me.ctmBar001 = New System.Windows.Forms.MenuItem
		Me.mnOpsl = New System.Windows.Forms.MenuItem
		Me.SuspendLayout()
		'
		'txtSource
		'
		Me.txtSource.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtSource.BackColor = System.Drawing.Color.White
		Me.txtSource.ContextMenu = Me.ctmSource
		Me.txtSource.Location = New System.Drawing.Point(0, 26)
		Me.txtSource.Multiline = True
		Me.txtSource.Name = "txtSource"
		Me.txtSource.ReadOnly = True
		Me.txtSource.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.txtSource.Size = New System.Drawing.Size(376, 253)
		Me.txtSource.TabIndex = 0
		Me.txtSource.Text = ""
		Me.txtSource.WordWrap = False
		'
		'tbOpslaan
		'
		Me.tbOpslaan.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
		Me.tbOpslaan.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbOpslaan, Me.tbbSep001})
		Me.tbOpslaan.Divider = False
		Me.tbOpslaan.DropDownArrows = True
		Me.tbOpslaan.ImageList = Me.imlSCV
		Me.tbOpslaan.Location = New System.Drawing.Point(0, 0)
		Me.tbOpslaan.Name = "tbOpslaan"
		Me.tbOpslaan.ShowToolTips = True
		Me.tbOpslaan.Size = New System.Drawing.Size(376, 26)
		Me.tbOpslaan.TabIndex = 1
		'
		'tbbOpslaan
		'
		Me.tbbOpslaan.ImageIndex = 0
		Me.tbbOpslaan.ToolTipText = "%ops%"
		'
		'tbbSep001
		'
		Me.tbbSep001.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
		'
		'imlSCV
		'
		Me.imlSCV.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
		Me.imlSCV.ImageSize = New System.Drawing.Size(16, 16)
		Me.imlSCV.ImageStream = CType(resources.GetObject("imlSCV.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imlSCV.TransparentColor = System.Drawing.Color.Transparent
		'
		'lblURL
		'
		Me.lblURL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblURL.Location = New System.Drawing.Point(33, 6)
		Me.lblURL.Name = "lblURL"
		Me.lblURL.Size = New System.Drawing.Size(335, 16)
		Me.lblURL.TabIndex = 2
		Me.lblURL.Text = "URL:"
		'
		'ctmSource
		'
		Me.ctmSource.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ctmKopie, Me.ctmBar001, Me.mnOpsl})
		'
		'ctmKopie
		'
		Me.ctmKopie.Index = 0
		Me.ctmKopie.Text = "%kopie"
		'
		'ctmBar001
		'
		Me.ctmBar001.Index = 1
		Me.ctmBar001.Text = "-"
		'
		'mnOpsl
		'
		Me.mnOpsl.Index = 2
		Me.mnOpsl.Text = "%knpopslaan"
		'
		'FrmSource
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(376, 278)
		Me.Controls.Add(Me.lblURL)
		Me.Controls.Add(Me.tbOpslaan)
		Me.Controls.Add(Me.txtSource)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "FrmSource"
		Me.Text = "Source Viewer"
		Me.ResumeLayout(False)

	End Sub

End Class
