Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports Telsano.IO


Namespace Telsano.PrintPreview

	''' <summary>
	''' Double-clicking the control in the designer creates a CurrentPageChanged handler.
	''' </summary>
	<DefaultEvent("CurrentPageChanged")> _
	Public Class AwPrintPreview

#Region "Fields and constants"
		' Constants for paper size
		Private Const A3_WIDTH As Single = 297 ' millimeter
		Private Const A3_HEIGHT As Single = 420 ' millimeter
		Private Const A4_WIDTH As Single = 210 ' millimeter
		Private Const A4_HEIGHT As Single = 297 ' millimeter
		Private Const A5_WIDTH As Single = 148 ' millimeter
		Private Const A5_HEIGHT As Single = 210 ' millimeter
		Private Const A6_WIDTH As Single = 105 ' millimeter
		Private Const A6_HEIGHT As Single = 148 ' millimeter
		Private Const B3_WIDTH As Single = 364 ' millimeter
		Private Const B3_HEIGHT As Single = 515 ' millimeter
		Private Const B4_WIDTH As Single = 257 ' millimeter
		Private Const B4_HEIGHT As Single = 364 ' millimeter
		Private Const B5_WIDTH As Single = 182 ' millimeter
		Private Const B5_HEIGHT As Single = 257 ' millimeter
		Private Const B6_WIDTH As Single = 128 ' millimeter
		Private Const B6_HEIGHT As Single = 182 ' millimeter
		Private Const LT_WIDTH As Single = 215.9 ' millimeter
		Private Const LT_HEIGHT As Single = 279.4 ' millimeter
		Private Const LG_WIDTH As Single = 215.9 ' millimeter
		Private Const LG_HEIGHT As Single = 355.6 ' millimeter
		Private Const PC_WIDTH As Single = 100 ' millimeter
		Private Const PC_HEIGHT As Single = 148 ' millimeter

		' Paper size
		Private _paperKind As AwPaperKind = AwPaperKind.A4
		Private _paperSize As AwPaperSizeF = New AwPaperSizeF(A4_WIDTH, A4_HEIGHT)
		Private _orientation As Orientation = Orientation.Vertical

		' Number of pages
		Private _pageCount As Integer = 1

		Private _handCursor1 As Cursor
		Private _handCursor2 As Cursor
		Private _hand_cur_name_1 As String = ""
		Private _hand_cur_name_2 As String = ""

		Private _handCursorEnabled As Boolean = False

		' Expansion/contraction magnification to preview by default
		Private _previewScale As Single = 1.0
		' Buffer size more than the size of the preview
		Private _edgeSize As Integer = 10

		' Scroll by wheel of the mouse
		Private _hsbWheelScroll As Boolean = False

		' For pan operate with the mouse
		Private _mouseDownX As Integer
		Private _mouseDownY As Integer

		' Value of position of the scrollbar
		Private _hScrollPos As Single
		Private _vScrollPos As Single

		' Scale
		Private _scale As Single() = New Single(11) { _
		  0.2F, _
		  0.4F, _
		  0.6F, _
		  0.8F, _
		  1.0F, _
		  1.25F, _
		  1.5F, _
		  1.75F, _
		  2.0F, _
		  3.0F, _
		  4.0F, _
		  5.0F}


		' Number of copies
		Private _copies As Integer = 1
		' Collate
		Private _collate As Boolean = False
		' Current copy number
		Private _currentCopyNum As Integer = 1

		' Current page number
		Private _currentPageNum As Integer = 1

		Private _cs As ConvertScale = New ConvertScale()

		' Assembly from which the cursor resources are loaded.
		Private _asm As System.Reflection.Assembly = _
		  System.Reflection.Assembly.GetExecutingAssembly()

#End Region


		Public Sub New()
			InitializeComponent()
			' This sizes the page for A4 portrait at 100% before the control is first shown.
			setPreviewPage()
			_hand_cur_name_1 = "AwHand1.cur"
			_hand_cur_name_2 = "AwHand2.cur"
		End Sub


#Region "Property"

		' This property sets the paper kind(A4, A5, B5, ...).
		<Category("Paper"), _
		 Description("Sets the paper kind."), _
		 RefreshProperties(RefreshProperties.Repaint)> _
		Public Property PaperKind() As AwPaperKind
			Get
				Return _paperKind
			End Get
			Set(ByVal Value As AwPaperKind)
				' For Custom the stored PaperSize is kept; every other kind overwrites it with its
				' standard size.
				_paperKind = Value
				setPreviewPage()
			End Set
		End Property


		' This property sets the orientation of paper.
		<Category("Paper"), _
		 Description("Sets the orientation of paper.")> _
		Public Property PaperOrientation() As Orientation
			Get
				Return _orientation
			End Get
			Set(ByVal Value As Orientation)
				_orientation = Value
				setPreviewPage()
			End Set
		End Property


		' This property sets the page count. This must be executed 
		' before the page is displayed. 
		<Category("Paper"), _
		 DefaultValue(1), _
		 Description("Sets the page count.")> _
		Public Property PageCount() As Integer
			Get
				Return _pageCount
			End Get
			Set(ByVal Value As Integer)
				_pageCount = Value

				Dim visible As Boolean
				If 0 < _pageCount Then
					visible = True
				Else
					visible = False
				End If

				' A count of zero or less hides the page and disables navigation. The page-number
				' box keeps showing the existing current page.
				picturePage.Visible = visible
				toolStrip1.Enabled = visible
				vScrollBar.Enabled = visible
				hScrollBar.Enabled = visible
				textPageNum.Visible = visible
				labelPageCount.Visible = visible
				textScale.Visible = visible
				labelPercent.Visible = visible

				labelPageCount.Text = _pageCount.ToString()
				textPageNum.Text = _currentPageNum.ToString()
			End Set
		End Property


		' This property sets the page size. Unit of page size is mm. The value of the paperSize 
		' is valid only if the value of the paperKind is Custom. 
		<Category("Paper"), _
		 TypeConverter(GetType(PaperSizeFConverter)), _
		 DesignerSerializationVisibility(DesignerSerializationVisibility.Content), _
		 Description("Sets the paper size. The unit to be used is millimeter. Can change only if setting of PaperKind is Custom."), _
		 RefreshProperties(RefreshProperties.Repaint)> _
		Public Property PaperSize() As AwPaperSizeF
			Get
				Return _paperSize
			End Get
			Set(ByVal Value As AwPaperSizeF)
				' Unless PaperKind is Custom, setPreviewPage replaces this size at once with the
				' size of the selected kind.
				_paperSize = Value
				setPreviewPage()
			End Set
		End Property


		' This property specifies that the toolbar is invisible. 
		<Category("Display"), _
		 DefaultValue(True), _
		 Description("Sets the value that indicates whether it displays the toolbar.")> _
		Public Property ToolbarVisible() As Boolean
			Get
				Return panelToolbar.Visible
			End Get
			Set(ByVal Value As Boolean)
				panelToolbar.Visible = Value
				If Value Then
					' 25 is the toolbar panel's height, so the preview area starts just below it.
					panelBase.Top = 25
					panelBase.Height = Me.Height - 25
				Else
					panelBase.Top = 0
					panelBase.Height = Me.Height
				End If
			End Set
		End Property


		' This property specifies that the hand cursor is enabled.
		<Category("Display"), _
		 DefaultValue(False), _
		 Description("Sets the value that indicates whether it uses the hand cursor.")> _
		Public Property HandCursorEnabled() As Boolean
			Get
				Return _handCursorEnabled
			End Get
			Set(ByVal Value As Boolean)
				_handCursorEnabled = Value
				' This reloads the cursors immediately instead of waiting for the Load event.
				PrintPreview_Load(Nothing, Nothing)
			End Set
		End Property


		' This property sets the document name.
		<Category("Others"), _
		 DefaultValue("Document"), _
		 Description("Sets the document name.")> _
		Public Property DocumentName() As String
			Get
				Return printDocument.DocumentName
			End Get
			Set(ByVal Value As String)
				printDocument.DocumentName = Value
			End Set
		End Property


		' This property does the page number being displayed.
		<Browsable(False)> _
		Public ReadOnly Property PageNumber() As Integer
			Get
				Return _currentPageNum
			End Get
		End Property


		' This property does the zoom value of the text being displayed.
		<Browsable(False)> _
		Public Property PreviewScale() As Single
			Get
				Return _previewScale
			End Get
			Set(ByVal Value As Single)
				_previewScale = Value
				' The scale is clamped to the first and last steps, 0.2 to 5.0, so _scale must
				' stay in ascending order.
				If _previewScale < _scale(0) Then
					_previewScale = _scale(0)
				Else
					If _scale(_scale.GetUpperBound(0)) < _previewScale Then
						_previewScale = _scale(_scale.GetUpperBound(0))
					End If
				End If
				textScale.Text = Convert.ToString(_previewScale * 100)
				setPreviewPage()
			End Set
		End Property

#End Region


#Region "Method"

		''' <summary>
		''' This method is the same processing as refresh method of PictureBox. 
		''' </summary>
		''' <remarks>
		''' </remarks>
		Public Sub PageRefresh()
			picturePage.Refresh()
		End Sub


		''' <summary>
		''' This method prints displayed page. 
		''' </summary>
		''' <remarks>
		''' An error raised during printing is shown to the user.
		''' </remarks>
		Public Sub Print()

			Dim backup As Integer = _currentPageNum
			Dim dlg As AwDlgPrint = _
			 New AwDlgPrint(printDocument.PrinterSettings, _pageCount, _currentPageNum)

			If dlg.ShowDialog() = DialogResult.OK Then

				If printDocument.PrinterSettings.PrintToFile Then
					Dim filename As String = AwFileDialog.GetSaveFileName( _
					"Save", _
					"", _
					printDocument.DocumentName, _
					"Print data files (*.prn)|*.prn|All files (*.*)|*.*")

					' An empty file name ends Print before anything is sent to the printer.
					If "" = filename Then
						Exit Sub
					End If

					' Output goes to the chosen file.
					printDocument.PrinterSettings.PrintFileName = filename
				End If

				Windows.Forms.Cursor.Current = Cursors.WaitCursor

				' Execute printing
				_currentCopyNum = 1
				_currentPageNum = 1
				_copies = printDocument.PrinterSettings.Copies
				_collate = printDocument.PrinterSettings.Collate
				' The driver is told to print one copy because copies and collation are produced
				' by the PrintPage loop from _copies and _collate. Both are read before Copies is
				' reset, so the user's choice still drives the loop.
				printDocument.PrinterSettings.Copies = 1
				setPrinterPaperKind()

				' Any exception from Print, including ones thrown by CurrentPageChanged handlers
				' during printing, ends the job and is shown to the user.
				Try
					printDocument.Print()
				Catch ex As Exception
					MessageBox.Show(ex.Message, "Confirmation", _
						MessageBoxButtons.OK, MessageBoxIcon.Warning)
				End Try

				' The print loop moves _currentPageNum through the range, so the previewed page is
				' restored here.
				_currentPageNum = backup
				PageRefresh()
				Windows.Forms.Cursor.Current = Cursors.Default
			End If
		End Sub


		''' <summary>
		''' This method goes to the first page. 
		''' </summary>
		''' <remarks>
		''' </remarks>
		Public Sub MoveFirstPage()
			_currentPageNum = 1

			PageRefresh()
		End Sub


		''' <summary>
		''' This method goes to the previous page. 
		''' </summary>
		''' <remarks>
		''' </remarks>
		Public Sub MovePreviousPage()
			If 1 < _currentPageNum Then
				_currentPageNum -= 1
			End If

			PageRefresh()
		End Sub


		''' <summary>
		''' This method goes to the next page. 
		''' </summary>
		''' <remarks>
		''' </remarks>
		Public Sub MoveNextPage()
			If _currentPageNum < _pageCount Then
				_currentPageNum += 1
			End If

			PageRefresh()
		End Sub


		''' <summary>
		''' This method goes to the last page. 
		''' </summary>
		''' <remarks>
		''' </remarks>
		Public Sub MoveLastPage()
			_currentPageNum = _pageCount

			PageRefresh()
		End Sub


		''' <summary>
		''' This method moves to the page that specifies the page number. 
		''' </summary>
		''' <param name="pageNum">Page number that want to move to</param>
		''' <remarks>
		''' </remarks>
		Public Sub MovePage(ByVal pageNum As Integer)
			Try
				_currentPageNum = pageNum
				If _pageCount < _currentPageNum Then
					_currentPageNum = _pageCount
				Else
					If _currentPageNum < 1 Then
						_currentPageNum = 1
					End If
				End If
			Catch
				'nothing to do
			End Try

			textPageNum.Text = _currentPageNum.ToString()
			PageRefresh()
		End Sub

#End Region

#Region "Event"

		'Raised when the preview drawing is changed by movement
		'of current page. 
		<Category("Behavior"), _
		 Description("When the drawing target page was changed, it is raised.")> _
		Public Event CurrentPageChanged As AwCurrentPageChangedEventHandler

#End Region


#Region "InheritedMethod"

		Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
			Dim newPos As Single
			If _hsbWheelScroll Then
				' One wheel notch is a Delta of 120, so each notch moves SmallChange pixels.
				' Turning the wheel away from the user scrolls up or left.
				newPos = hScrollBar.Value - hScrollBar.SmallChange * (e.Delta / 120.0F)
				scrollHorizontal(newPos)
				_hScrollPos = hScrollBar.Value / (hScrollBar.Maximum - hScrollBar.LargeChange)

			Else
				newPos = vScrollBar.Value - vScrollBar.SmallChange * (e.Delta / 120.0F)
				scrollVertical(newPos)
				_vScrollPos = vScrollBar.Value / (vScrollBar.Maximum - vScrollBar.LargeChange)


			End If
		End Sub

#End Region


#Region "Serialization and Deserialization."

		' This function exists for set the reset value. 
		Private Function ShouldSerializePaperKind() As Boolean
			Return _paperKind <> AwPaperKind.A4
		End Function


		' This method exists for set the reset value. 
		Private Sub ResetPaperKind()
			_paperKind = AwPaperKind.A4
		End Sub


		' This function exists for set the reset value. 
		Private Function ShouldSerializePaperOrientation() As Boolean
			Return _orientation <> Orientation.Vertical
		End Function


		' This method exists for set the reset value. 
		Private Sub ResetPaperOrientation()
			_orientation = Orientation.Vertical
		End Sub


		' This function exists for set the reset value. 
		Private Function ShouldSerializePaperSize() As Boolean
			' A4 is the default, so only other sizes are written by the designer.
			Return Not (_paperSize.Width = A4_WIDTH AndAlso _paperSize.Height = A4_HEIGHT)
		End Function


		' This method exists for set the reset value. 
		Private Sub ResetPaperSize()
			_paperSize = New AwPaperSizeF(A4_WIDTH, A4_HEIGHT)
		End Sub

#End Region


		' Set the paper size that was set in Paper objects. 
		Private Sub setPreviewPage()

			' Set the paper size to the preview control by the paper kind that select. 
			Select Case _paperKind
				Case AwPaperKind.A3
					_paperSize.Width = A3_WIDTH
					_paperSize.Height = A3_HEIGHT
				Case AwPaperKind.A4
					_paperSize.Width = A4_WIDTH
					_paperSize.Height = A4_HEIGHT
				Case AwPaperKind.A5
					_paperSize.Width = A5_WIDTH
					_paperSize.Height = A5_HEIGHT
				Case AwPaperKind.A6
					_paperSize.Width = A6_WIDTH
					_paperSize.Height = A6_HEIGHT
				Case AwPaperKind.B3
					_paperSize.Width = B3_WIDTH
					_paperSize.Height = B3_HEIGHT
				Case AwPaperKind.B4
					_paperSize.Width = B4_WIDTH
					_paperSize.Height = B4_HEIGHT
				Case AwPaperKind.B5
					_paperSize.Width = B5_WIDTH
					_paperSize.Height = B5_HEIGHT
				Case AwPaperKind.B6
					_paperSize.Width = B6_WIDTH
					_paperSize.Height = B6_HEIGHT
				Case AwPaperKind.Letter
					_paperSize.Width = LT_WIDTH
					_paperSize.Height = LT_HEIGHT
				Case AwPaperKind.Legal
					_paperSize.Width = LG_WIDTH
					_paperSize.Height = LG_HEIGHT
				Case AwPaperKind.Postcard
					_paperSize.Width = PC_WIDTH
					_paperSize.Height = PC_HEIGHT
				Case AwPaperKind.Custom

				Case Else
					_paperSize.Width = A4_WIDTH
					_paperSize.Height = A4_HEIGHT
			End Select

			' The temporary label, in the page colour, covers the area while picturePage is hidden
			' and resized, so the resize does not flicker. It is removed at the end.
			Dim lb As Label = New Label()
			lb.Size = picturePage.Size
			lb.Location = picturePage.Location
			lb.BackColor = picturePage.BackColor
			panelBase.Controls.Add(lb)
			picturePage.Visible = False

			Dim g As Graphics = picturePage.CreateGraphics()
			g.Clear(picturePage.BackColor)
			g.Dispose()

			Dim w As Single = _paperSize.Width * _previewScale
			Dim h As Single = _paperSize.Height * _previewScale
			If _orientation = Orientation.Vertical Then
				picturePage.Width = _cs.ToPixel(AwScale.Millimeter, w)
				picturePage.Height = _cs.ToPixel(AwScale.Millimeter, h)
			Else
				picturePage.Width = _cs.ToPixel(AwScale.Millimeter, h)
				picturePage.Height = _cs.ToPixel(AwScale.Millimeter, w)
			End If

			setScrollBar()

			' Scroll positions are kept as fractions of the scroll range, so after a zoom or paper
			' change the same relative part of the page stays in view.
			scrollHorizontal((hScrollBar.Maximum - hScrollBar.LargeChange) * _hScrollPos)
			scrollVertical((vScrollBar.Maximum - vScrollBar.LargeChange) * _vScrollPos)

			revisePagePos()

			picturePage.Refresh()
			picturePage.Visible = 0 < _pageCount
			panelBase.Controls.Remove(lb)
			lb.Dispose()
		End Sub


		' Paper size passed the print manager. 
		Private Sub setPrinterPaperKind()
			' These values are hundredths of an inch, the unit of Printing.PaperSize, so they must
			' agree with the millimetre constants above.
			Dim w As Integer = 827    ' A4 size
			Dim h As Integer = 1169
			Dim printerHas As Boolean = False   ' Does the printer have paper size. 

			Select Case _paperKind
				Case AwPaperKind.A3
					w = 1169 : h = 1654
				Case AwPaperKind.A4
					w = 827 : h = 1169
				Case AwPaperKind.A5
					w = 583 : h = 827
				Case AwPaperKind.A6
					w = 413 : h = 583
				Case AwPaperKind.B3
					w = 1433 : h = 2028
				Case AwPaperKind.B4
					w = 1012 : h = 1433
				Case AwPaperKind.B5
					w = 717 : h = 1012
				Case AwPaperKind.B6
					w = 504 : h = 717
				Case AwPaperKind.Letter
					w = 850 : h = 1100
				Case AwPaperKind.Legal
					w = 850 : h = 1400
				Case AwPaperKind.Postcard
					w = 394 : h = 583
				Case AwPaperKind.Custom
					' Custom millimetres become hundredths of an inch. For example, 100 mm is
					' 3.937 in, which gives 394.
					w = CInt(_cs.ToInch(AwScale.Millimeter, _paperSize.Width) * 100)
					h = CInt(_cs.ToInch(AwScale.Millimeter, _paperSize.Height) * 100)
			End Select

			For Each pr As Printing.PaperSize In printDocument.PrinterSettings.PaperSizes
				Dim width As Integer = pr.Width
				Dim height As Integer = pr.Height

				' 1% shortage, increase it is permit. 
				If w * 0.99 < width AndAlso width < w * 1.01 AndAlso _
				h * 0.99 < height AndAlso height < h * 1.01 Then

					printDocument.DefaultPageSettings.PaperSize = pr
					printerHas = True
					Exit For
				End If
			Next

			' When nothing matches, the user is warned but printing still goes ahead on the
			' printer's current paper size.
			If Not (printerHas) Then
				Dim notDefined As String
				notDefined = "The paper of specified size was not found.    "
				MessageBox.Show(notDefined, "Confirmation", _
					MessageBoxButtons.OK, MessageBoxIcon.Warning)
			End If

			If _orientation = Orientation.Vertical Then
				printDocument.DefaultPageSettings.Landscape = False
			Else
				printDocument.DefaultPageSettings.Landscape = True
			End If
		End Sub


		' Set the maximum, minimum and large change, small change of the scroll bar. 
		Private Sub setScrollBar()
			If _pageCount = 0 Then
				hScrollBar.Enabled = False
				vScrollBar.Enabled = False
				Return
			End If

			Dim pw As Single = panelBase.Width - vScrollBar.Width
			Dim ph As Single = panelBase.Height - hScrollBar.Height

			' The scroll extent is the page plus _edgeSize on both sides plus 4 for the border.
			' For example, a 794 px page gives 818.
			Dim bw As Single = picturePage.Width + _edgeSize * 2 + 4
			Dim bh As Single = picturePage.Height + _edgeSize * 2 + 4

			Try

				hScrollBar.Maximum = bw
				' This product equals the visible width, so the thumb shows the visible fraction
				' of the page. Exceptions here, such as a negative size on a very small control,
				' leave the previous settings in place.
				hScrollBar.LargeChange = bw * (pw / bw)
				' This overrides the designer's SmallChange of 5 with 20 pixels, which is also one
				' wheel notch.
				hScrollBar.SmallChange = 20
				If pw < bw Then
					hScrollBar.Enabled = True
				Else
					hScrollBar.Enabled = False
				End If

				vScrollBar.Maximum = bh
				vScrollBar.LargeChange = bh * (ph / bh)
				vScrollBar.SmallChange = 20
				If ph < bh Then
					vScrollBar.Enabled = True
				Else
					vScrollBar.Enabled = False
				End If
			Catch
				'nothing to do
			End Try

		End Sub


		' Fix the page position that the size is less than the display size. 
		Private Sub revisePagePos()
			Dim pw As Single = panelBase.Width - vScrollBar.Width
			Dim ph As Single = panelBase.Height - hScrollBar.Height

			Dim bw As Single = picturePage.Width + _edgeSize * 2 + 4
			Dim bh As Single = picturePage.Height + _edgeSize * 2 + 4

			' Used when the preview size is less than the display size. 
			If bw < pw Then
				' This only applies when the page plus margins fits. For example, pw 580 and a 400
				' px page give (580 - 400) / 2 - 2 = 88.
				picturePage.Left = CInt((pw - picturePage.Width) / 2) - 2
			End If

			If bh < ph Then
				picturePage.Top = CInt((ph - picturePage.Height) / 2) - 2
			End If
		End Sub


		''' <summary>
		''' Callers pass Single values, which are rounded to Integer here. The largest allowed value
		''' is Maximum minus the visible width, so the page's right edge stops at the view.
		''' </summary>
		Private Sub scrollHorizontal(ByVal newValue As Integer)
			' When the page fits, the bar is disabled and revisePagePos centres the page instead.
			If Not (hScrollBar.Enabled) Then
				Return
			End If

			Dim pw As Single = panelBase.Width - vScrollBar.Width

			Try
				If hScrollBar.Minimum <= newValue AndAlso _
				 newValue <= (hScrollBar.Maximum - pw) Then
					' Move within the range horizontal scroll bar 
					hScrollBar.Value = newValue ' Move the thumb
					' A value of 0 puts the page _edgeSize pixels from the left, and each extra
					' unit moves it one pixel left.
					picturePage.Left = _edgeSize - newValue ' Move the paper

				Else
					If newValue < hScrollBar.Minimum Then
						'Minus direction

						hScrollBar.Value = hScrollBar.Minimum ' Move the thumb
						picturePage.Left = _edgeSize - hScrollBar.Minimum ' Move the paper

					Else
						' Plus direction (newValue > hScrollBar.Maximum - pw)
						hScrollBar.Value = hScrollBar.Maximum - pw
						picturePage.Left = _edgeSize - (hScrollBar.Maximum - pw)
					End If
				End If
			Catch
				' Ignore by direct operation of scroll bar. 
			End Try

		End Sub


		Private Sub scrollVertical(ByVal newValue As Integer)
			If Not (vScrollBar.Enabled) Then
				Return
			End If

			Dim ph As Single = panelBase.Height - hScrollBar.Height

			Try
				If vScrollBar.Minimum <= newValue AndAlso _
				 newValue <= (vScrollBar.Maximum - ph) Then
					' Move within the range vertical scroll bar 
					vScrollBar.Value = newValue ' Move the thumb
					picturePage.Top = _edgeSize - newValue ' Move the paper

				Else
					If newValue < vScrollBar.Minimum Then
						'Minus direction

						vScrollBar.Value = vScrollBar.Minimum
						picturePage.Top = _edgeSize - vScrollBar.Minimum ' Move the paper

					Else
						' Plus direction (newValue > vScrollBar.Maximum - ph)
						vScrollBar.Value = vScrollBar.Maximum - ph
						picturePage.Top = _edgeSize - (vScrollBar.Maximum - ph)

					End If
				End If
			Catch
				' Ignore by direct operation of scroll bar. 
			End Try

		End Sub


		Private Sub PrintPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
			Try
				If _handCursorEnabled Then
					' If either cursor cannot be loaded from the assembly resources, both fall
					' back to the default cursor.
					_handCursor1 = New Cursor(_asm.GetManifestResourceStream(_hand_cur_name_1))
					_handCursor2 = New Cursor(_asm.GetManifestResourceStream(_hand_cur_name_2))
				Else
					_handCursor1 = Cursors.Default
					_handCursor2 = Cursors.Default
				End If
			Catch
				_handCursor1 = Cursors.Default
				_handCursor2 = Cursors.Default
			End Try
			Try
				picturePage.Cursor = _handCursor1
			Catch
				'Do nothing
			End Try
		End Sub


		' Repaint the picture when the control is updated. 
		Private Sub PrintPreview_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
			PrintPreview_Resize(Nothing, Nothing)
			' The hidden textDummy keeps focus so that the Ctrl shortcuts reach textDummy_KeyDown
			' after any repaint or button click.
			textDummy.Focus()
		End Sub


		' Repaint it when the control size is changed. 
		Private Sub PrintPreview_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
			setScrollBar()
			scrollHorizontal((hScrollBar.Maximum - hScrollBar.LargeChange) * _hScrollPos)
			scrollVertical((vScrollBar.Maximum - vScrollBar.LargeChange) * _vScrollPos)
			revisePagePos()
		End Sub


		' This method goes to the first page. 
		Private Sub toolStripButtonFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolStripButtonFirst.Click
			MoveFirstPage()
			textDummy.Focus()
		End Sub


		' This method goes to the previous page. 
		Private Sub toolStripButtonPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolStripButtonPrevious.Click
			MovePreviousPage()
			textDummy.Focus()
		End Sub


		' This method goes to the next page. 
		Private Sub toolStripButtonNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolStripButtonNext.Click
			MoveNextPage()
			textDummy.Focus()
		End Sub


		' This method goes to the last page. 
		Private Sub toolStripButtonLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolStripButtonLast.Click
			MoveLastPage()
			textDummy.Focus()
		End Sub


		' This method scales down. 
		Private Sub toolStripButtonDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolStripButtonDown.Click
			' The loop takes the step below the first step at or above the current scale, so an
			' off-grid 1.3 goes down to 1.25. At 0.2 the index is -1 and is held at 0.
			Dim idx As Integer = 0
			For i As Integer = 0 To _scale.GetUpperBound(0)
				If _previewScale <= _scale(i) Then
					idx = i - 1
					Exit For
				End If
			Next
			If idx < 0 Then
				idx = 0
			End If
			_previewScale = _scale(idx)
			textScale.Text = Convert.ToString(_previewScale * 100)

			setPreviewPage()
			textDummy.Focus()
		End Sub


		' This method scales up. 
		Private Sub toolStripButtonUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolStripButtonUp.Click
			' An exact match moves to the next step; an off-grid scale moves to the first larger
			' step, so 1.3 goes up to 1.5. At 5.0 the index runs past the end and is held at the
			' last step.
			Dim idx As Integer = 0
			For i As Integer = 0 To _scale.GetUpperBound(0)
				If _scale(i) = _previewScale Then
					idx = i + 1
					Exit For
				Else
					If _previewScale < _scale(i) Then
						idx = i
						Exit For
					End If
				End If
			Next

			If _scale.GetUpperBound(0) < idx Then
				idx = _scale.GetUpperBound(0)
			End If
			_previewScale = _scale(idx)
			textScale.Text = Convert.ToString(_previewScale * 100)

			setPreviewPage()
			textDummy.Focus()
		End Sub


		' Print the preview drawing using printing manager. 
		Private Sub toolStripButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolStripButtonPrint.Click
			Print()
			textDummy.Focus()
		End Sub


		' Event for draw the page. 
		Private Sub picturePage_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picturePage.Paint
			e.Graphics.Clear(picturePage.BackColor)

			' When the picture is hidden or print now, value of the page number is incorrect. 
			If _currentPageNum <= 0 Then
				_currentPageNum = 1
			Else
				If _pageCount < _currentPageNum Then
					_currentPageNum = _pageCount
				End If
			End If

			' The preview draws in millimetres scaled by _previewScale, matching PrintPage, so
			' handlers use one coordinate system. The Boolean in the event arguments is False here
			' and True when printing.
			e.Graphics.PageUnit = GraphicsUnit.Millimeter

			Dim M As Matrix = New Matrix()
			M.Scale(_previewScale, _previewScale)
			e.Graphics.MultiplyTransform(M, MatrixOrder.Append)
			M.Dispose()

			' A failing handler must not stop the preview from painting, so its exception is
			' dropped here. PrintPage does not do this.
			Try
				RaiseEvent CurrentPageChanged(Me, New AwGraphicsEventArgs( _
				 e.Graphics, False, _currentPageNum))
			Catch
				'nothing to do
			End Try
			labelPageCount.Text = _pageCount.ToString()
			textPageNum.Text = _currentPageNum.ToString()
		End Sub


		' Event that is called when a page is printed. In this subroutine, raised
		' to the CurrentPageChanged handlers. 
		Private Sub printDocument_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles printDocument.PrintPage
			' Each OffsetX or OffsetY read opens and deletes a printer device context, so every
			' printed page queries the printer twice.
			Dim pd As PrinterData = New PrinterData(printDocument.PrinterSettings.PrinterName)

			' The page range, copies and collation of the print dialog are handled here.
			Dim firstPage As Integer = 1
			Dim lastPage As Integer = _pageCount

			If PrintRange.SomePages = _
			 e.PageSettings.PrinterSettings.PrintRange Then
				firstPage = e.PageSettings.PrinterSettings.FromPage
				lastPage = e.PageSettings.PrinterSettings.ToPage

				If firstPage < 1 Then
					firstPage = 1
				End If

				' A From page larger than the To page prints just the From page.
				If lastPage < firstPage Then
					lastPage = firstPage
				End If

				If _pageCount < lastPage Then
					lastPage = _pageCount
				End If
			End If

			' Print starts the job at page 1, so the first PrintPage call jumps to the start of
			' the selected range here.
			If _currentPageNum < firstPage Then
				_currentPageNum = firstPage
			End If

			' A range that starts beyond the last page ends the job without drawing anything.
			If lastPage < _currentPageNum Then
				e.HasMorePages = False
				Exit Sub
			End If

			e.Graphics.PageUnit = GraphicsUnit.Millimeter

			Dim M As Matrix = New Matrix()
			' The page unit is millimetres, so shifting by the printer's physical margins in
			' millimetres moves the origin from the printable area to the paper edge. The host
			' then draws the same millimetre coordinates on paper as in the preview.
			M.Translate(-pd.OffsetX, -pd.OffsetY)
			M.Scale(1, 1)
			e.Graphics.MultiplyTransform(M, MatrixOrder.Append)
			M.Dispose()

			RaiseEvent CurrentPageChanged(Me, New AwGraphicsEventArgs( _
			 e.Graphics, True, _currentPageNum))

			' Collated order repeats the whole range per copy; uncollated order repeats each page.
			' Example with range 2 to 3 and two copies: collated prints 2, 3, 2, 3, and uncollated
			' prints 2, 2, 3, 3.
			If _collate Then
				'  Collate is executed. 
				If _currentPageNum < lastPage Then
					' In first 1 sheet. 

					_currentPageNum += 1
					e.HasMorePages = True
				ElseIf _currentCopyNum < _copies Then
					' At second remains. 

					_currentCopyNum += 1
					_currentPageNum = firstPage
					e.HasMorePages = True
				Else
					e.HasMorePages = False
				End If
			Else
				'  Collate is not executed

				If _currentCopyNum < _copies Then
					'At second remains. 

					_currentCopyNum += 1
					e.HasMorePages = True
				Else
					' In first 1 sheet. 

					If _currentPageNum < lastPage Then
						' In uncollated mode the copy counter restarts for every page, so each
						' page gets all its copies before the next page.
						_currentCopyNum = 1
						_currentPageNum += 1
						e.HasMorePages = True
					Else
						e.HasMorePages = False
					End If
				End If
			End If
		End Sub


#Region "key event"
		Private _keyCancelRequested As Boolean = False

		Private Sub textDummy_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles textDummy.KeyDown
			' Shortcuts work only with Ctrl held and only while there is at least one page.
			If 0 < _pageCount AndAlso e.Control Then
				Select Case e.KeyCode
					Case Keys.Home
						toolStripButtonFirst_Click(Nothing, Nothing)
					Case Keys.Left
						toolStripButtonPrevious_Click(Nothing, Nothing)
					Case Keys.Right
						toolStripButtonNext_Click(Nothing, Nothing)
					Case Keys.End
						toolStripButtonLast_Click(Nothing, Nothing)
					Case Keys.Down
						toolStripButtonDown_Click(Nothing, Nothing)
					Case Keys.Up
						toolStripButtonUp_Click(Nothing, Nothing)
					Case Keys.P
						' Setting this flag swallows the character that follows the KeyDown, so
						' Ctrl+P or Enter is not typed or beeped. Focus can move before the
						' KeyPress arrives, so every KeyPress handler clears the flag.
						_keyCancelRequested = True
						toolStripButtonPrint_Click(Nothing, Nothing)
				End Select
			End If
		End Sub


		Private Sub textDummy_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textDummy.KeyPress
			If _keyCancelRequested Then
				e.Handled = True
				_keyCancelRequested = False
			End If
		End Sub


		Private Sub textPageNum_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles textPageNum.KeyDown
			If e.KeyCode = Keys.Enter Then
				_keyCancelRequested = True
				textPageNum_Leave(Nothing, Nothing)
				textDummy.Focus()
			End If
		End Sub


		Private Sub textPageNum_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textPageNum.KeyPress
			If _keyCancelRequested Then
				e.Handled = True
				_keyCancelRequested = False
			End If
		End Sub


		Private Sub textPageNum_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles textPageNum.Leave
			Try
				' Text that is not a number sends the view to page 1. Other numbers are clamped by
				' MovePage.
				Dim pageNum As Integer = Integer.Parse(textPageNum.Text)
				MovePage(pageNum)

			Catch
				MovePage(1)

			End Try
		End Sub


		Private Sub textScale_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles textScale.KeyDown
			If e.KeyCode = Keys.Enter Then
				_keyCancelRequested = True
				textScale_Leave(Nothing, Nothing)
				textDummy.Focus()
			End If
		End Sub


		Private Sub textScale_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textScale.KeyPress
			If _keyCancelRequested Then
				e.Handled = True
				_keyCancelRequested = False
			End If
		End Sub


		Private Sub textScale_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles textScale.Leave
			Try
				' Text that is not a number leaves the scale unchanged. The PreviewScale setter
				' then clamps the value and rewrites the text, so "900" becomes 500 and "30" stays
				' 30 even though it is between steps.
				_previewScale = Convert.ToSingle(textScale.Text) / 100
			Catch
				'nothing to do
			End Try

			Me.PreviewScale = _previewScale
		End Sub
#End Region


#Region "scroll bar"
		Private Sub hScrollBar_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hScrollBar.Scroll
			scrollHorizontal(e.NewValue)
			' The position is stored as a 0 to 1 fraction of Maximum minus LargeChange.
			' setPreviewPage and the resize handler scale it back to the new range.
			_hScrollPos = hScrollBar.Value / (hScrollBar.Maximum - hScrollBar.LargeChange)
		End Sub

		Private Sub hScrollBar_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles hScrollBar.MouseEnter
			' While the pointer is over the horizontal bar, the wheel scrolls sideways instead of
			' vertically.
			_hsbWheelScroll = True
		End Sub
		Private Sub hScrollBar_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles hScrollBar.MouseLeave
			_hsbWheelScroll = False
		End Sub

		Private Sub vScrollBar_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vScrollBar.Scroll
			scrollVertical(e.NewValue)
			_vScrollPos = vScrollBar.Value / (vScrollBar.Maximum - vScrollBar.LargeChange)
		End Sub
#End Region

#Region "Picture handling"

		Private Sub picturePage_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picturePage.MouseDown
			If e.Button = Windows.Forms.MouseButtons.Left Then
				Try
					picturePage.Cursor = _handCursor2
				Catch
					'nothing to do
				End Try
				_mouseDownX = e.X
				_mouseDownY = e.Y

			End If
		End Sub

		Private Sub picturePage_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picturePage.MouseUp
			Try
				picturePage.Cursor = _handCursor1
			Catch
				'nothing to do
			End Try
		End Sub

		Private Sub picturePage_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picturePage.MouseMove
			If e.Button = Windows.Forms.MouseButtons.Left Then
				If hScrollBar.Enabled = True Then
					' e.X is relative to picturePage, which moves with every step, so the
					' difference stays the cursor's distance from the grabbed point. The page
					' follows the cursor without updating _mouseDownX.
					scrollHorizontal(hScrollBar.Value + (_mouseDownX - e.X))
					_hScrollPos = hScrollBar.Value / (hScrollBar.Maximum - hScrollBar.LargeChange)
				End If

				If vScrollBar.Enabled = True Then
					scrollVertical(vScrollBar.Value + (_mouseDownY - e.Y))
					_vScrollPos = vScrollBar.Value / (vScrollBar.Maximum - vScrollBar.LargeChange)
				End If
			End If
		End Sub
#End Region


#Region "Inner class"
		' ConvertScale: converts values between inch, millimeter and screen pixel.
		Private Class ConvertScale
			Private Const LOGPIXELSX As Integer = 88                ' Logical pixels/inch in X 
			Private Const LOGPIXELSY As Integer = 90                ' Logical pixels/inch in Y
			Private Const MMINCH As Single = 25.4                   ' Millimeters/inch 

			Private _pixelX As Integer

			' dll for calculation of Dot. 
			Private Declare Function apiGetDeviceCaps Lib "gdi32.dll" _
			  Alias "GetDeviceCaps" _
			  (ByVal hdc As IntPtr, ByVal nIndex As Integer) As Integer

			Private Declare Function apiGetDC Lib "user32.dll" _
			  Alias "GetDC" _
			  (ByVal hWnd As IntPtr) As IntPtr

			Private Declare Function apiReleaseDC Lib "user32.dll" _
			  Alias "ReleaseDC" _
			  (ByVal hWnd As IntPtr, _
			  ByVal hDC As IntPtr) As Integer


			Public Sub New()
				' The screen resolution is read once, when the control is created. At 96 DPI, 210
				' mm becomes 210 x 96 / 25.4, which rounds to 794 px.
				Dim hdc As IntPtr = apiGetDC(IntPtr.Zero)
				_pixelX = apiGetDeviceCaps(hdc, LOGPIXELSX)
				apiReleaseDC(IntPtr.Zero, hdc)
			End Sub


			Public Function ToMillimeter(ByVal srcScale As AwScale, ByVal srcValue As Single) As Single
				Select Case srcScale
					Case AwScale.Inch
						Return srcValue * MMINCH
					Case AwScale.Millimeter
						Return srcValue
					Case AwScale.Pixel
						Return srcValue / _pixelX * MMINCH
					Case Else
						Return srcValue
				End Select
			End Function


			Public Function ToInch(ByVal srcScale As AwScale, ByVal srcValue As Single) As Single
				Select Case srcScale
					Case AwScale.Inch
						Return srcValue
					Case AwScale.Millimeter
						Return srcValue / MMINCH
					Case AwScale.Pixel
						Return srcValue / _pixelX
					Case Else
						Return srcValue
				End Select
			End Function


			Public Function ToPixel(ByVal srcScale As AwScale, ByVal srcValue As Single) As Integer
				Select Case srcScale
					Case AwScale.Inch
						Return CInt(srcValue * _pixelX)
					Case AwScale.Millimeter
						Return CInt(srcValue * (_pixelX / MMINCH))
					Case AwScale.Pixel
						Return CInt(srcValue)
					Case Else
						Return CInt(srcValue)
				End Select
			End Function

		End Class


		' PrinterData: This class manages printer's state. 
		Private Class PrinterData
			Private Const LOGPIXELSX As Integer = 88       ' Logical pixels/inch in X
			Private Const LOGPIXELSY As Integer = 90       ' Logical pixels/inch in Y

			Private Const PHYSICALWIDTH As Integer = 110   ' Physical Width in device units
			Private Const PHYSICALHEIGHT As Integer = 111  ' Physical Height in device units
			Private Const PHYSICALOFFSETX As Integer = 112 ' Physical Printable Area x margin
			Private Const PHYSICALOFFSETY As Integer = 113 ' Physical Printable Area y margin

			Private _printerName As String

			' dll for calculation of Dot. 
			Private Declare Function apiGetDeviceCaps Lib "gdi32.dll" _
			  Alias "GetDeviceCaps" _
			  (ByVal hdc As IntPtr, ByVal nIndex As Integer) As Integer

			' dll for the device information get of the printer. 
			Private Declare Function apiCreateDC Lib "gdi32.dll" _
			  Alias "CreateDC" _
			  (ByVal lpszDriver As String, _
			  ByVal lpszDevice As String, ByVal lpszOutput As String, _
			  ByVal lpInitData As Integer) As IntPtr

			Private Declare Function apiDeleteDC Lib "gdi32.dll" _
			  Alias "DeleteDC" _
			  (ByVal hdc As IntPtr) As Integer

			Private Enum PrinterDataType
				PageWidth = 0
				PageHeight
				PageOffsetX
				PageOffsetY
			End Enum


			Public Sub New(ByVal printerName As String)
				_printerName = printerName
			End Sub


			Friend ReadOnly Property Width() As Single
				Get
					Return getPrinterData(PrinterDataType.PageWidth)
				End Get
			End Property


			Friend ReadOnly Property Height() As Single
				Get
					Return getPrinterData(PrinterDataType.PageHeight)
				End Get
			End Property


			Friend ReadOnly Property OffsetX() As Single
				Get
					Return getPrinterData(PrinterDataType.PageOffsetX)
				End Get
			End Property


			Friend ReadOnly Property OffsetY() As Single
				Get
					Return getPrinterData(PrinterDataType.PageOffsetY)
				End Get
			End Property


			Private Function getPrinterData(ByVal dataType As PrinterDataType) As Single
				Dim pixelX As Integer = 0
				Dim pixelY As Integer = 0
				Dim width As Integer = 0
				Dim height As Integer = 0
				Dim offsetX As Integer = 0
				Dim offsetY As Integer = 0

				Dim MMINCH As Single = 25.4 ' mm/inch

				' Every call creates and deletes its own device context for the named printer.
				Dim hdc As IntPtr = apiCreateDC("", _printerName, "", 0&)

				pixelX = apiGetDeviceCaps(hdc, LOGPIXELSX)
				pixelY = apiGetDeviceCaps(hdc, LOGPIXELSY)
				width = apiGetDeviceCaps(hdc, PHYSICALWIDTH)
				height = apiGetDeviceCaps(hdc, PHYSICALHEIGHT)
				offsetX = apiGetDeviceCaps(hdc, PHYSICALOFFSETX)
				offsetY = apiGetDeviceCaps(hdc, PHYSICALOFFSETY)

				apiDeleteDC(hdc)

				Select Case dataType
					Case PrinterDataType.PageWidth
						' Unit is dot -> mm conversion 
						Return width * (MMINCH / pixelX)

					Case PrinterDataType.PageHeight
						' Unit is dot -> mm conversion 
						Return height * (MMINCH / pixelY)

					Case PrinterDataType.PageOffsetX
						' Unit is dot -> mm conversion 
						Return offsetX * (MMINCH / pixelX)

					Case PrinterDataType.PageOffsetY
						' Unit is dot -> mm conversion 
						Return offsetY * (MMINCH / pixelY)

					Case Else
						Return -1
				End Select
			End Function

		End Class

#End Region


#Region "PaperSizeFConverter"
		Private Class PaperSizeFConverter
			Inherits ExpandableObjectConverter

			Public Sub New()
			End Sub

			Public Overloads Overrides Function CanConvertFrom( _
			 ByVal context As System.ComponentModel.ITypeDescriptorContext, _
			 ByVal sourceType As Type) As Boolean
				If sourceType Is GetType(String) Then
					Return True
				End If
				Return MyBase.CanConvertFrom(context, sourceType)
			End Function

			Public Overloads Overrides Function ConvertFrom( _
			 ByVal context As System.ComponentModel.ITypeDescriptorContext, _
			 ByVal culture As System.Globalization.CultureInfo, _
			 ByVal value As Object) As Object
				If TypeOf value Is String Then
					Dim str As String = CStr(value)
					Dim retInfo As AwPaperSizeF = New AwPaperSizeF(A4_WIDTH, A4_HEIGHT)

					Dim strSplit As String()
					' The text is "width, height" in millimetres, the form ConvertTo writes. Fewer
					' than two parts or a part that is not a number throws.
					strSplit = str.Split(New Char() {","c})

					retInfo.Width = Single.Parse(strSplit(0).Trim(), System.Globalization.CultureInfo.InvariantCulture)
					retInfo.Height = Single.Parse(strSplit(1).Trim(), System.Globalization.CultureInfo.InvariantCulture)

					Return retInfo
				End If
				Return MyBase.ConvertFrom(context, culture, value)
			End Function

			Public Overloads Overrides Function ConvertTo( _
			 ByVal context As System.ComponentModel.ITypeDescriptorContext, _
			 ByVal culture As System.Globalization.CultureInfo, _
			 ByVal value As Object, _
			 ByVal destinationType As System.Type) As Object
				If destinationType Is GetType(String) Then
					Dim pInfo As AwPaperSizeF = DirectCast(value, AwPaperSizeF)
					Return pInfo.Width.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & pInfo.Height.ToString(System.Globalization.CultureInfo.InvariantCulture)
				End If
				Return MyBase.ConvertTo(context, culture, value, destinationType)
			End Function
		End Class

#End Region

	End Class

End Namespace
