Namespace PrintTB
Partial Class FormMain
	Inherits System.Windows.Forms.Form

    Private WithEvents awPrintPreview1 As Telsano.PrintPreview.AwPrintPreview
    Private WithEvents menuFileExit As System.Windows.Forms.MenuItem
    Private WithEvents menuToolHandCursor As System.Windows.Forms.MenuItem
    Private WithEvents menuHelpReadme As System.Windows.Forms.MenuItem
	Private WithEvents menuToolDefaultCursor As System.Windows.Forms.MenuItem
    Private WithEvents menuHelpAbout As System.Windows.Forms.MenuItem
    Private WithEvents menuHelpWebsite As System.Windows.Forms.MenuItem
	Private mainMenu1 As System.Windows.Forms.MainMenu
	Private label1 As System.Windows.Forms.Label
	Private menuFile As System.Windows.Forms.MenuItem
	Private menuHelp As System.Windows.Forms.MenuItem
	Private menuTool As System.Windows.Forms.MenuItem

    Private components As System.ComponentModel.Container = Nothing

	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormMain))
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.menuFile = New System.Windows.Forms.MenuItem
        Me.menuFileExit = New System.Windows.Forms.MenuItem
        Me.menuTool = New System.Windows.Forms.MenuItem
        Me.menuToolDefaultCursor = New System.Windows.Forms.MenuItem
        Me.menuToolHandCursor = New System.Windows.Forms.MenuItem
        Me.menuHelp = New System.Windows.Forms.MenuItem
        Me.menuHelpReadme = New System.Windows.Forms.MenuItem
        Me.menuHelpWebsite = New System.Windows.Forms.MenuItem
        Me.menuHelpAbout = New System.Windows.Forms.MenuItem
        Me.awPrintPreview1 = New Telsano.PrintPreview.AwPrintPreview
        Me.label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'mainMenu1
        '
        Me.mainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuFile, Me.menuTool, Me.menuHelp})
        '
        'menuFile
        '
        Me.menuFile.Index = 0
        Me.menuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuFileExit})
        Me.menuFile.Text = "&File"
        '
        'menuFileExit
        '
        Me.menuFileExit.Index = 0
        Me.menuFileExit.Text = "E&xit"
        '
        'menuTool
        '
        Me.menuTool.Index = 1
        Me.menuTool.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuToolDefaultCursor, Me.menuToolHandCursor})
        Me.menuTool.Text = "&Tools"
        '
        'menuToolDefaultCursor
        '
        Me.menuToolDefaultCursor.Checked = True
        Me.menuToolDefaultCursor.Index = 0
        Me.menuToolDefaultCursor.Text = "Use &Default Cursor"
        '
        'menuToolHandCursor
        '
        Me.menuToolHandCursor.Index = 1
        Me.menuToolHandCursor.Text = "Use &Hand Cursor"
        '
        'menuHelp
        '
        Me.menuHelp.Index = 2
        Me.menuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuHelpReadme, Me.menuHelpWebsite, Me.menuHelpAbout})
        Me.menuHelp.Text = "&Help"
        '
        'menuHelpReadme
        '
        Me.menuHelpReadme.Index = 0
        Me.menuHelpReadme.Text = "&Readme"
        '
        'menuHelpWebsite
        '
        Me.menuHelpWebsite.Index = 1
        Me.menuHelpWebsite.Text = "Web&site"
        '
        'menuHelpAbout
        '
        Me.menuHelpAbout.Index = 2
        Me.menuHelpAbout.Text = "&About"
        '
        'awPrintPreview1
        '
        Me.awPrintPreview1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.awPrintPreview1.DocumentName = "SampleDocument"
        Me.awPrintPreview1.Location = New System.Drawing.Point(0, 2)
        Me.awPrintPreview1.Name = "awPrintPreview1"
        Me.awPrintPreview1.PageCount = 3
        Me.awPrintPreview1.PreviewScale = 1.0!
        Me.awPrintPreview1.Size = New System.Drawing.Size(792, 552)
        Me.awPrintPreview1.TabIndex = 1
        '
        'label1
        '
        Me.label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(792, 2)
        Me.label1.TabIndex = 0
        '
        'FormMain
        '
        Me.AutoScale = False
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(792, 553)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.label1, Me.awPrintPreview1})
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.mainMenu1
        Me.Name = "FormMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Print Preview Control Trial Box"
        Me.ResumeLayout(False)

    End Sub

End Class

End Namespace
