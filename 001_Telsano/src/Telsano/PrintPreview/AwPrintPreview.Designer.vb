Namespace Telsano.PrintPreview
Partial Class AwPrintPreview
	Inherits System.Windows.Forms.UserControl

#Region " コンポーネントデザイナで生成されたコード "
 '	<desc>
 ' 使用されているリソースをすべてクリーンアップします。
 '	</desc>
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

 '	<desc>
 ' デザイナ サポートに必要なメソッドです.
 ' コード エディタを使ってこのメソッドの内容を変更しないでください。
 '	</desc>
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(AwPrintPreview))
		Me.imageList = New System.Windows.Forms.ImageList(Me.components)
		Me.printDocument = New System.Drawing.Printing.PrintDocument()
		Me.panelBase = New System.Windows.Forms.Panel()
		Me.textDummy = New System.Windows.Forms.TextBox()
		Me.hScrollBar = New System.Windows.Forms.HScrollBar()
		Me.vScrollBar = New System.Windows.Forms.VScrollBar()
		Me.pictureCorner = New System.Windows.Forms.PictureBox()
		Me.picturePage = New System.Windows.Forms.PictureBox()
		Me.panelToolbar1 = New System.Windows.Forms.Panel()
		Me.toolBar1 = New System.Windows.Forms.ToolBar()
		Me.toolBarButton_1_0 = New System.Windows.Forms.ToolBarButton()
		Me.toolBarButton_1_1 = New System.Windows.Forms.ToolBarButton()
		Me.labelNaviSeparator = New System.Windows.Forms.Label()
		Me.textPageNum = New System.Windows.Forms.TextBox()
		Me.labelPageCount = New System.Windows.Forms.Label()
		Me.labelPercent = New System.Windows.Forms.Label()
		Me.textScale = New System.Windows.Forms.TextBox()
		Me.toolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.panelToolbar2 = New System.Windows.Forms.Panel()
		Me.toolBar2 = New System.Windows.Forms.ToolBar()
		Me.toolBarButton_2_0 = New System.Windows.Forms.ToolBarButton()
		Me.toolBarButton_2_1 = New System.Windows.Forms.ToolBarButton()
		Me.toolBarButton_2_2 = New System.Windows.Forms.ToolBarButton()
		Me.toolBarButton_2_3 = New System.Windows.Forms.ToolBarButton()
		Me.panelToolbar3 = New System.Windows.Forms.Panel()
		Me.toolBar3 = New System.Windows.Forms.ToolBar()
		Me.toolBarButton_3_0 = New System.Windows.Forms.ToolBarButton()
		Me.toolBarButton_3_1 = New System.Windows.Forms.ToolBarButton()
		Me.toolBarButton_3_2 = New System.Windows.Forms.ToolBarButton()
		Me.panelNavi = New System.Windows.Forms.Panel()
		Me.panelScale = New System.Windows.Forms.Panel()
		Me.panelToolbar = New System.Windows.Forms.Panel()
		Me.panelBase.SuspendLayout()
		Me.panelToolbar1.SuspendLayout()
		Me.panelToolbar2.SuspendLayout()
		Me.panelToolbar3.SuspendLayout()
		Me.panelNavi.SuspendLayout()
		Me.panelScale.SuspendLayout()
		Me.panelToolbar.SuspendLayout()
		Me.SuspendLayout()
		'
		'imageList
		'
		Me.imageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
		Me.imageList.ImageSize = New System.Drawing.Size(16, 16)
		Me.imageList.ImageStream = CType(resources.GetObject("imageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imageList.TransparentColor = System.Drawing.Color.Transparent
		'
		'printDocument
		'
		Me.printDocument.DocumentName = "Document"
		'
		'panelBase
		'
		Me.panelBase.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.panelBase.BackColor = System.Drawing.SystemColors.ControlDark
		Me.panelBase.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.panelBase.Controls.AddRange(New System.Windows.Forms.Control() {Me.textDummy, Me.hScrollBar, Me.vScrollBar, Me.pictureCorner, Me.picturePage})
		Me.panelBase.Location = New System.Drawing.Point(0, 23)
		Me.panelBase.Name = "panelBase"
		Me.panelBase.Size = New System.Drawing.Size(599, 326)
		Me.panelBase.TabIndex = 1
		'
		'textDummy
		'
		Me.textDummy.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.textDummy.Location = New System.Drawing.Point(-20, -20)
		Me.textDummy.Name = "textDummy"
		Me.textDummy.Size = New System.Drawing.Size(12, 12)
		Me.textDummy.TabIndex = 0
		Me.textDummy.Text = ""
		'
		'hScrollBar
		'
		Me.hScrollBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.hScrollBar.Cursor = System.Windows.Forms.Cursors.Default
		Me.hScrollBar.Location = New System.Drawing.Point(0, 306)
		Me.hScrollBar.Name = "hScrollBar"
		Me.hScrollBar.Size = New System.Drawing.Size(579, 16)
		Me.hScrollBar.SmallChange = 5
		Me.hScrollBar.TabIndex = 1
		'
		'vScrollBar
		'
		Me.vScrollBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.vScrollBar.Cursor = System.Windows.Forms.Cursors.Default
		Me.vScrollBar.Location = New System.Drawing.Point(579, 0)
		Me.vScrollBar.Name = "vScrollBar"
		Me.vScrollBar.Size = New System.Drawing.Size(16, 306)
		Me.vScrollBar.SmallChange = 5
		Me.vScrollBar.TabIndex = 0
		'
		'pictureCorner
		'
		Me.pictureCorner.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.pictureCorner.BackColor = System.Drawing.SystemColors.Control
		Me.pictureCorner.Location = New System.Drawing.Point(579, 306)
		Me.pictureCorner.Name = "pictureCorner"
		Me.pictureCorner.Size = New System.Drawing.Size(16, 16)
		Me.pictureCorner.TabIndex = 7
		Me.pictureCorner.TabStop = False
		'
		'picturePage
		'
		Me.picturePage.BackColor = System.Drawing.Color.White
		Me.picturePage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.picturePage.Location = New System.Drawing.Point(10, 10)
		Me.picturePage.Name = "picturePage"
		Me.picturePage.Size = New System.Drawing.Size(560, 280)
		Me.picturePage.TabIndex = 8
		Me.picturePage.TabStop = False
		'
		'panelToolbar1
		'
		Me.panelToolbar1.Controls.AddRange(New System.Windows.Forms.Control() {Me.toolBar1})
		Me.panelToolbar1.Location = New System.Drawing.Point(2, 0)
		Me.panelToolbar1.Name = "panelToolbar1"
		Me.panelToolbar1.Size = New System.Drawing.Size(48, 23)
		Me.panelToolbar1.TabIndex = 0
		'
		'toolBar1
		'
		Me.toolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
		Me.toolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.toolBarButton_1_0, Me.toolBarButton_1_1})
		Me.toolBar1.Divider = False
		Me.toolBar1.DropDownArrows = True
		Me.toolBar1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.toolBar1.ImageList = Me.imageList
		Me.toolBar1.Name = "toolBar1"
		Me.toolBar1.ShowToolTips = True
		Me.toolBar1.Size = New System.Drawing.Size(48, 23)
		Me.toolBar1.TabIndex = 0
		Me.toolBar1.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
		Me.toolBar1.Wrappable = False
		'
		'toolBarButton_1_0
		'
		Me.toolBarButton_1_0.ImageIndex = 0
		Me.toolBarButton_1_0.ToolTipText = "Move to First Page(Ctrl+Home)"
		'
		'toolBarButton_1_1
		'
		Me.toolBarButton_1_1.ImageIndex = 1
		Me.toolBarButton_1_1.ToolTipText = "Move to Previous Page(Ctrl+Left)"
		'
		'labelNaviSeparator
		'
		Me.labelNaviSeparator.BackColor = System.Drawing.SystemColors.Window
		Me.labelNaviSeparator.Location = New System.Drawing.Point(45, 0)
		Me.labelNaviSeparator.Name = "labelNaviSeparator"
		Me.labelNaviSeparator.Size = New System.Drawing.Size(10, 15)
		Me.labelNaviSeparator.TabIndex = 1
		Me.labelNaviSeparator.Text = "/"
		Me.labelNaviSeparator.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'textPageNum
		'
		Me.textPageNum.BackColor = System.Drawing.SystemColors.Window
		Me.textPageNum.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.textPageNum.ForeColor = System.Drawing.SystemColors.WindowText
		Me.textPageNum.ImeMode = System.Windows.Forms.ImeMode.Off
		Me.textPageNum.Location = New System.Drawing.Point(0, 1)
		Me.textPageNum.MaxLength = 6
		Me.textPageNum.Name = "textPageNum"
		Me.textPageNum.Size = New System.Drawing.Size(40, 12)
		Me.textPageNum.TabIndex = 0
		Me.textPageNum.TabStop = False
		Me.textPageNum.Tag = ""
		Me.textPageNum.Text = "0"
		Me.textPageNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.toolTip1.SetToolTip(Me.textPageNum, "Page Position")
		'
		'labelPageCount
		'
		Me.labelPageCount.BackColor = System.Drawing.SystemColors.Window
		Me.labelPageCount.Location = New System.Drawing.Point(60, 0)
		Me.labelPageCount.Name = "labelPageCount"
		Me.labelPageCount.Size = New System.Drawing.Size(40, 15)
		Me.labelPageCount.TabIndex = 2
		Me.labelPageCount.Text = "0"
		Me.labelPageCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'labelPercent
		'
		Me.labelPercent.BackColor = System.Drawing.SystemColors.Window
		Me.labelPercent.Location = New System.Drawing.Point(29, 0)
		Me.labelPercent.Name = "labelPercent"
		Me.labelPercent.Size = New System.Drawing.Size(13, 15)
		Me.labelPercent.TabIndex = 1
		Me.labelPercent.Text = "%"
		Me.labelPercent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'textScale
		'
		Me.textScale.BackColor = System.Drawing.SystemColors.Window
		Me.textScale.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.textScale.ForeColor = System.Drawing.SystemColors.WindowText
		Me.textScale.ImeMode = System.Windows.Forms.ImeMode.Off
		Me.textScale.Location = New System.Drawing.Point(1, 1)
		Me.textScale.MaxLength = 4
		Me.textScale.Name = "textScale"
		Me.textScale.Size = New System.Drawing.Size(26, 12)
		Me.textScale.TabIndex = 0
		Me.textScale.TabStop = False
		Me.textScale.Tag = ""
		Me.textScale.Text = "100"
		Me.textScale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.toolTip1.SetToolTip(Me.textScale, "Scale")
		'
		'panelToolbar2
		'
		Me.panelToolbar2.Controls.AddRange(New System.Windows.Forms.Control() {Me.toolBar2})
		Me.panelToolbar2.Location = New System.Drawing.Point(158, 0)
		Me.panelToolbar2.Name = "panelToolbar2"
		Me.panelToolbar2.Size = New System.Drawing.Size(77, 23)
		Me.panelToolbar2.TabIndex = 2
		'
		'toolBar2
		'
		Me.toolBar2.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
		Me.toolBar2.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.toolBarButton_2_0, Me.toolBarButton_2_1, Me.toolBarButton_2_2, Me.toolBarButton_2_3})
		Me.toolBar2.Divider = False
		Me.toolBar2.DropDownArrows = True
		Me.toolBar2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.toolBar2.ImageList = Me.imageList
		Me.toolBar2.Name = "toolBar2"
		Me.toolBar2.ShowToolTips = True
		Me.toolBar2.Size = New System.Drawing.Size(77, 23)
		Me.toolBar2.TabIndex = 0
		Me.toolBar2.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
		Me.toolBar2.Wrappable = False
		'
		'toolBarButton_2_0
		'
		Me.toolBarButton_2_0.ImageIndex = 2
		Me.toolBarButton_2_0.ToolTipText = "Move to Next Page(Ctrl+Right)"
		'
		'toolBarButton_2_1
		'
		Me.toolBarButton_2_1.ImageIndex = 3
		Me.toolBarButton_2_1.ToolTipText = "Move to Last Page(Ctrl+End)"
		'
		'toolBarButton_2_2
		'
		Me.toolBarButton_2_2.Enabled = False
		Me.toolBarButton_2_2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
		'
		'toolBarButton_2_3
		'
		Me.toolBarButton_2_3.ImageIndex = 4
		Me.toolBarButton_2_3.ToolTipText = "Scale Down(Ctrl+Down)"
		'
		'panelToolbar3
		'
		Me.panelToolbar3.Controls.AddRange(New System.Windows.Forms.Control() {Me.toolBar3})
		Me.panelToolbar3.Location = New System.Drawing.Point(287, 0)
		Me.panelToolbar3.Name = "panelToolbar3"
		Me.panelToolbar3.Size = New System.Drawing.Size(55, 23)
		Me.panelToolbar3.TabIndex = 4
		'
		'toolBar3
		'
		Me.toolBar3.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
		Me.toolBar3.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.toolBarButton_3_0, Me.toolBarButton_3_1, Me.toolBarButton_3_2})
		Me.toolBar3.Divider = False
		Me.toolBar3.DropDownArrows = True
		Me.toolBar3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.toolBar3.ImageList = Me.imageList
		Me.toolBar3.Name = "toolBar3"
		Me.toolBar3.ShowToolTips = True
		Me.toolBar3.Size = New System.Drawing.Size(55, 23)
		Me.toolBar3.TabIndex = 0
		Me.toolBar3.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
		Me.toolBar3.Wrappable = False
		'
		'toolBarButton_3_0
		'
		Me.toolBarButton_3_0.ImageIndex = 5
		Me.toolBarButton_3_0.ToolTipText = "Scale Up(Ctrl+Up)"
		'
		'toolBarButton_3_1
		'
		Me.toolBarButton_3_1.Enabled = False
		Me.toolBarButton_3_1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
		'
		'toolBarButton_3_2
		'
		Me.toolBarButton_3_2.ImageIndex = 6
		Me.toolBarButton_3_2.ToolTipText = "Print(Ctrl+P)"
		'
		'panelNavi
		'
		Me.panelNavi.BackColor = System.Drawing.SystemColors.Window
		Me.panelNavi.Controls.AddRange(New System.Windows.Forms.Control() {Me.labelPageCount, Me.labelNaviSeparator, Me.textPageNum})
		Me.panelNavi.Location = New System.Drawing.Point(54, 4)
		Me.panelNavi.Name = "panelNavi"
		Me.panelNavi.Size = New System.Drawing.Size(100, 15)
		Me.panelNavi.TabIndex = 1
		'
		'panelScale
		'
		Me.panelScale.BackColor = System.Drawing.SystemColors.Window
		Me.panelScale.Controls.AddRange(New System.Windows.Forms.Control() {Me.textScale, Me.labelPercent})
		Me.panelScale.Location = New System.Drawing.Point(238, 4)
		Me.panelScale.Name = "panelScale"
		Me.panelScale.Size = New System.Drawing.Size(45, 15)
		Me.panelScale.TabIndex = 3
		'
		'panelToolbar
		'
		Me.panelToolbar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.panelToolbar.Controls.AddRange(New System.Windows.Forms.Control() {Me.panelToolbar1, Me.panelNavi, Me.panelToolbar2, Me.panelScale, Me.panelToolbar3})
		Me.panelToolbar.Name = "panelToolbar"
		Me.panelToolbar.Size = New System.Drawing.Size(600, 23)
		Me.panelToolbar.TabIndex = 0
		'
		'AwPrintPreview
		'
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.panelToolbar, Me.panelBase})
		Me.Name = "AwPrintPreview"
		Me.Size = New System.Drawing.Size(600, 350)
		Me.panelBase.ResumeLayout(False)
		Me.panelToolbar1.ResumeLayout(False)
		Me.panelToolbar2.ResumeLayout(False)
		Me.panelToolbar3.ResumeLayout(False)
		Me.panelNavi.ResumeLayout(False)
		Me.panelScale.ResumeLayout(False)
		Me.panelToolbar.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

	Private components As System.ComponentModel.IContainer
	Private WithEvents textScale As System.Windows.Forms.TextBox
	Private WithEvents textPageNum As System.Windows.Forms.TextBox
	Private WithEvents picturePage As System.Windows.Forms.PictureBox
	Private WithEvents vScrollBar As System.Windows.Forms.VScrollBar
	Private WithEvents textDummy As System.Windows.Forms.TextBox
	Private WithEvents toolBar1 As System.Windows.Forms.ToolBar
	Private WithEvents hScrollBar As System.Windows.Forms.HScrollBar
	Private WithEvents toolBar2 As System.Windows.Forms.ToolBar
	Private WithEvents printDocument As System.Drawing.Printing.PrintDocument
	Private WithEvents toolBar3 As System.Windows.Forms.ToolBar
	Private panelBase As System.Windows.Forms.Panel
	Private pictureCorner As System.Windows.Forms.PictureBox
	Private labelPercent As System.Windows.Forms.Label
	Private labelPageCount As System.Windows.Forms.Label
	Private labelNaviSeparator As System.Windows.Forms.Label
	Private toolTip1 As System.Windows.Forms.ToolTip
	Private panelToolbar1 As System.Windows.Forms.Panel
	Private panelToolbar2 As System.Windows.Forms.Panel
	Private panelToolbar3 As System.Windows.Forms.Panel
	Private panelNavi As System.Windows.Forms.Panel
	Private panelScale As System.Windows.Forms.Panel
	Private toolBarButton_1_0 As System.Windows.Forms.ToolBarButton
	Private toolBarButton_1_1 As System.Windows.Forms.ToolBarButton
	Private toolBarButton_2_0 As System.Windows.Forms.ToolBarButton
	Private toolBarButton_2_1 As System.Windows.Forms.ToolBarButton
	Private toolBarButton_2_2 As System.Windows.Forms.ToolBarButton
	Private toolBarButton_2_3 As System.Windows.Forms.ToolBarButton
	Private toolBarButton_3_0 As System.Windows.Forms.ToolBarButton
	Private toolBarButton_3_1 As System.Windows.Forms.ToolBarButton
	Private toolBarButton_3_2 As System.Windows.Forms.ToolBarButton
	Private imageList As System.Windows.Forms.ImageList
	Private panelToolbar As System.Windows.Forms.Panel
#End Region

End Class
End Namespace
