Namespace PrintTB
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer = Nothing

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.menuStrip1 = New System.Windows.Forms.MenuStrip
        Me.menuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.menuFileExit = New System.Windows.Forms.ToolStripMenuItem
        Me.menuTool = New System.Windows.Forms.ToolStripMenuItem
        Me.menuToolDefaultCursor = New System.Windows.Forms.ToolStripMenuItem
        Me.menuToolHandCursor = New System.Windows.Forms.ToolStripMenuItem
        Me.menuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.menuHelpReadme = New System.Windows.Forms.ToolStripMenuItem
        Me.menuHelpWebsite = New System.Windows.Forms.ToolStripMenuItem
        Me.menuHelpAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.awPrintPreview1 = New Telsano.PrintPreview.AwPrintPreview
        Me.menuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'menuStrip1
        '
        Me.menuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuFile, Me.menuTool, Me.menuHelp})
        Me.menuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.menuStrip1.Name = "menuStrip1"
        Me.menuStrip1.Size = New System.Drawing.Size(792, 24)
        Me.menuStrip1.TabIndex = 0
        Me.menuStrip1.Text = "menuStrip1"
        '
        'menuFile
        '
        Me.menuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuFileExit})
        Me.menuFile.Name = "menuFile"
        Me.menuFile.Size = New System.Drawing.Size(211, 20)
        Me.menuFile.Text = "&File"
        '
        'menuFileExit
        '
        Me.menuFileExit.Name = "menuFileExit"
        Me.menuFileExit.Size = New System.Drawing.Size(255, 22)
        Me.menuFileExit.Text = "E&xit"
        '
        'menuTool
        '
        Me.menuTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuToolDefaultCursor, Me.menuToolHandCursor})
        Me.menuTool.Name = "menuTool"
        Me.menuTool.Size = New System.Drawing.Size(215, 20)
        Me.menuTool.Text = "&Tools"
        '
        'menuToolDefaultCursor
        '
        Me.menuToolDefaultCursor.Checked = True
        Me.menuToolDefaultCursor.CheckState = System.Windows.Forms.CheckState.Checked
        Me.menuToolDefaultCursor.Name = "menuToolDefaultCursor"
        Me.menuToolDefaultCursor.Size = New System.Drawing.Size(445, 22)
        Me.menuToolDefaultCursor.Text = "Use &Default Cursor"
        '
        'menuToolHandCursor
        '
        Me.menuToolHandCursor.Name = "menuToolHandCursor"
        Me.menuToolHandCursor.Size = New System.Drawing.Size(445, 22)
        Me.menuToolHandCursor.Text = "Use &Hand Cursor"
        '
        'menuHelp
        '
        Me.menuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuHelpReadme, Me.menuHelpWebsite, Me.menuHelpAbout})
        Me.menuHelp.Name = "menuHelp"
        Me.menuHelp.Size = New System.Drawing.Size(211, 20)
        Me.menuHelp.Text = "&Help"
        '
        'menuHelpReadme
        '
        Me.menuHelpReadme.Name = "menuHelpReadme"
        Me.menuHelpReadme.Size = New System.Drawing.Size(321, 22)
        Me.menuHelpReadme.Text = "&Readme"
        '
        'menuHelpWebsite
        '
        Me.menuHelpWebsite.Name = "menuHelpWebsite"
        Me.menuHelpWebsite.Size = New System.Drawing.Size(321, 22)
        Me.menuHelpWebsite.Text = "A&sterworld"
        '
        'menuHelpAbout
        '
        Me.menuHelpAbout.Name = "menuHelpAbout"
        Me.menuHelpAbout.Size = New System.Drawing.Size(321, 22)
        Me.menuHelpAbout.Text = "&About"
        '
        'awPrintPreview1
        '
        Me.awPrintPreview1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.awPrintPreview1.DocumentName = "SampleDocument"
        Me.awPrintPreview1.Location = New System.Drawing.Point(0, 24)
        Me.awPrintPreview1.Name = "awPrintPreview1"
        Me.awPrintPreview1.PageCount = 3
        Me.awPrintPreview1.PreviewScale = 1
        Me.awPrintPreview1.Size = New System.Drawing.Size(792, 542)
        Me.awPrintPreview1.TabIndex = 1
        '
        'FormMain
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(792, 566)
        Me.Controls.Add(Me.awPrintPreview1)
        Me.Controls.Add(Me.menuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.menuStrip1
        Me.Name = "FormMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Print Preview Control Trial Box"
        Me.menuStrip1.ResumeLayout(False)
        Me.menuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private menuStrip1 As System.Windows.Forms.MenuStrip
    Private menuFile As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuFileExit As System.Windows.Forms.ToolStripMenuItem
    Private menuTool As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuToolDefaultCursor As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuToolHandCursor As System.Windows.Forms.ToolStripMenuItem
    Private menuHelp As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuHelpReadme As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuHelpWebsite As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuHelpAbout As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents awPrintPreview1 As Telsano.PrintPreview.AwPrintPreview

End Class
End Namespace
