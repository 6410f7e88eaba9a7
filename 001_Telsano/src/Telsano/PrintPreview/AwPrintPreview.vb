' Hosts a zoomable, scrollable page preview in a user control and sends the same page drawing to a
' printer. The host draws each page in its CurrentPageChanged handler. That handler receives a
' Graphics set to millimetres, either scaled by the zoom for the preview or shifted by the
' printer's physical offset for printing, along with the page number and a printer flag. Changing
' paper kind, size, orientation or zoom goes through setPreviewPage, which resizes the page
' picture box; setScrollBar, the scroll restore and revisePagePos then place it, and stored scroll
' fractions keep the view's relative position across these rebuilds. Printing takes the copy count
' and collate flag into fields and steps pages itself in printDocument_PrintPage. Nested helpers
' convert units with the screen resolution, read printer geometry through GDI, and let the
' designer edit paper sizes as text.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Globalization
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports Telsano.IO

Namespace Telsano.PrintPreview
 '	<desc>
 ' PrintPreviewコントロールを定義するクラスです.
 '	</desc>
<DefaultEvent("CurrentPageChanged")> _
Partial Public Class AwPrintPreview

#Region " 内部定数 "
 '	<desc>
 ' A3用紙の幅を表します.
 '	</desc>
	Const A3_WIDTH As Single = 297

 '	<desc>
 ' A3用紙の高さを表します.
 '	</desc>
	Const A3_HEIGHT As Single = 420

 '	<desc>
 ' A4用紙の幅を表します.
 '	</desc>
	Const A4_WIDTH As Single = 210

 '	<desc>
 ' A4用紙の高さを表します.
 '	</desc>
	Const A4_HEIGHT As Single = 297

 '	<desc>
 ' A5用紙の幅を表します.
 '	</desc>
	Const A5_WIDTH As Single = 148

 '	<desc>
 ' A5用紙の高さを表します.
 '	</desc>
	Const A5_HEIGHT As Single = 210

 '	<desc>
 ' A6用紙の幅を表します.
 '	</desc>
	Const A6_WIDTH As Single = 105

 '	<desc>
 ' A6用紙の高さを表します.
 '	</desc>
	Const A6_HEIGHT As Single = 148

 '	<desc>
 ' B3用紙の幅を表します.
 '	</desc>
	Const B3_WIDTH As Single = 364

 '	<desc>
 ' B3用紙の高さを表します.
 '	</desc>
	Const B3_HEIGHT As Single = 515

 '	<desc>
 ' B4用紙の幅を表します.
 '	</desc>
	Const B4_WIDTH As Single = 257

 '	<desc>
 ' B4用紙の高さを表します.
 '	</desc>
	Const B4_HEIGHT As Single = 364

 '	<desc>
 ' B5用紙の幅を表します.
 '	</desc>
	Const B5_WIDTH As Single = 182

 '	<desc>
 ' B5用紙の高さを表します.
 '	</desc>
	Const B5_HEIGHT As Single = 257

 '	<desc>
 ' B6用紙の幅を表します.
 '	</desc>
	Const B6_WIDTH As Single = 128

 '	<desc>
 ' B6用紙の高さを表します.
 '	</desc>
	Const B6_HEIGHT As Single = 182

 '	<desc>
 ' LT用紙の幅を表します.
 '	</desc>
	Const LT_WIDTH As Single = 215.9

 '	<desc>
 ' LT用紙の高さを表します.
 '	</desc>
	Const LT_HEIGHT As Single = 279.4

 '	<desc>
 ' LG用紙の幅を表します.
 '	</desc>
	Const LG_WIDTH As Single = 215.9

 '	<desc>
 ' LG用紙の高さを表します.
 '	</desc>
	Const LG_HEIGHT As Single = 355.6

 '	<desc>
 ' PC用紙の幅を表します.
 '	</desc>
	Const PC_WIDTH As Single = 100

 '	<desc>
 ' PC用紙の高さを表します.
 '	</desc>
	Const PC_HEIGHT As Single = 148
#End Region

#Region " NavigationBar イメージインデックス "
 '	<desc>
 '	<summary>
 '	 先頭のページに移動を表すイメージインデックス
 '	</summary>
 '	</desc>
	Const FIRST_BTN As Integer = 0

 '	<desc>
 '	<summary>
 '	 前のページに移動を表すイメージインデックス
 '	</summary>
 '	</desc>
	Const PREVIOUS_BTN As Integer = 1

 '	<desc>
 '	<summary>
 '	 次のページに移動を表すイメージインデックス
 '	</summary>
 '	</desc>
	Const NEXT_BTN As Integer = 0

 '	<desc>
 '	<summary>
 '	 末尾のページに移動を表すイメージインデックス
 '	</summary>
 '	</desc>
	Const LAST_BTN As Integer = 1
#End Region

#Region " ScaleBar イメージインデックス "
 '	<desc>
 '	<summary>
 '	 縮小を表すイメージインデックス
 '	</summary>
 '	</desc>
	Const ZOOMDOWN_BTN As Integer = 3

 '	<desc>
 '	<summary>
 '	 拡大を表すイメージインデックス
 '	</summary>
 '	</desc>
	Const ZOOMUP_BTN As Integer = 0
#End Region

#Region " PrinterBar イメージインデックス "
 '	<desc>
 '	<summary>
 '	 印刷を表すイメージインデックス
 '	</summary>
 '	</desc>
	Const PRINT_BTN As Integer = 2
#End Region

#Region " フィールド "
	''' <summary>
	''' The kind selects the millimetre dimensions that setPreviewPage copies into _paperSize and
	''' the printer paper that setPrinterPaperKind looks up; only Custom leaves _paperSize as the
	''' caller set it.
	''' </summary>
	Dim _paperKind As AwPaperKind = AwPaperKind.A4
	Dim _paperSize As AwPaperSizeF = New AwPaperSizeF(A4_WIDTH, A4_HEIGHT)
	''' <summary>
	''' Vertical is portrait; any other value swaps width and height in the preview and sets
	''' Landscape when printing.
	''' </summary>
	Dim _orientation As System.Windows.Forms.Orientation = System.Windows.Forms.Orientation.Vertical
	''' <summary>
	''' Zero or less hides the page and disables the toolbars and scroll bars (see the PageCount
	''' setter); the navigation methods clamp the current page against this value.
	''' </summary>
	Dim _pageCount As Integer = 1
	''' <summary>
	''' _handCursor1 is shown while hovering and _handCursor2 while the left button drags the page;
	''' both fall back to the default cursor when hand cursors are off or the resource cannot be
	''' loaded.
	''' </summary>
	Dim _handCursor1 As System.Windows.Forms.Cursor
	Dim _handCursor2 As System.Windows.Forms.Cursor
	''' <summary>
	''' Manifest resource names read from the executing assembly; the constructor sets them.
	''' </summary>
	Dim _hand_cur_name_1 As String = ""
	Dim _hand_cur_name_2 As String = ""
	Dim _handCursorEnabled As Boolean = False
	''' <summary>
	''' Zoom factor where 1.0 means 100 %; it multiplies the millimetre paper size before conversion
	''' to pixels and scales the preview Graphics.
	''' </summary>
	Dim _previewScale As Single = 1.0
	''' <summary>
	''' Margin in pixels kept around the page inside the scroll area; scrollHorizontal and
	''' scrollVertical place the page at this offset minus the scroll value.
	''' </summary>
	Dim _edgeSize As Integer = 10
	''' <summary>
	''' True while the mouse is over the horizontal scroll bar, which makes the wheel scroll
	''' sideways instead of vertically.
	''' </summary>
	Dim _hsbWheelScroll As Boolean = False
	''' <summary>
	''' Where the left button went down on the page, in page coordinates; dragging scrolls by the
	''' distance from this point.
	''' </summary>
	Dim _mouseDownX As Integer
	Dim _mouseDownY As Integer
	''' <summary>
	''' Scroll position as a fraction of the scrollable range, Value divided by Maximum minus
	''' LargeChange, kept so a zoom or resize returns the view to the same relative place. Example:
	''' Value 150 with Maximum 1000 and LargeChange 700 gives 0.5, and after a zoom to Maximum 1600
	''' the view scrolls to (1600-700)*0.5 = 450.
	''' </summary>
	Dim _hScrollPos As Single
	Dim _vScrollPos As Single
	''' <summary>
	''' Zoom steps walked by the zoom buttons, in ascending order; the first and last entries also
	''' bound PreviewScale. The search loops in toolBar2_ButtonClick and toolBar3_ButtonClick rely
	''' on this ascending order.
	''' </summary>
	Dim _scale() As Single = {0.2, 0.4, 0.6, 0.8, 1.0, 1.25, 1.5, 1.75, 2.0, 3.0, 4.0, 5.0}
	''' <summary>
	''' Copy count and collate flag taken from the print dialog; the printer itself is set to one
	''' copy, and printDocument_PrintPage repeats pages to produce the copies.
	''' </summary>
	Dim _copies As Integer = 1
	Dim _collate As Boolean = False
	''' <summary>
	''' Copy and page being printed; _currentPageNum is also the page shown in the preview, which is
	''' why Print saves and restores it.
	''' </summary>
	Dim _currentCopyNum As Integer = 1
	Dim _currentPageNum As Integer = 1
	''' <summary>
	''' Reads the screen's horizontal resolution once, when the control is built.
	''' </summary>
	Dim _cs As New ConvertScale
	Dim _asm As [Assembly] = [Assembly].GetExecutingAssembly()
	''' <summary>
	''' Set by a KeyDown handler to swallow the KeyPress that follows the same keystroke (Enter or
	''' Ctrl+P), then cleared by the KeyPress handler.
	''' </summary>
	Dim _keyCancelRequested As Boolean = False
#End Region

#Region " イベント "
 '	<desc>
 '	<summary>
 ' カレントのページが変わった時に発生します.
 '	</summary>
 '	<remarks>
 '	<para>描画対象ページが変わった時に発生します.カレントページを変更するために
 ' 用意されたメソッドを呼び出した際や, ユーザの操作によって変わった時に発生します.
 '	</para>
 '	</remarks>
 '	</desc>
	<Description("When the drawing target page was changed, it is raised."), Category("Behavior")> _
	Public Event CurrentPageChanged As AwCurrentPageChangedEventHandler
#End Region

#Region " コンストラクタ "
 '	<desc>
 ' AwPrintPreviewコントロールの新しいインスタンスを初期化します.
 '	</desc>
	Public Sub New()
		MyBase.New()
		InitializeComponent()
		' Sizes the page picture box for the default A4 portrait at 100 % before any property is
		' set.
		setPreviewPage()
		' The cursor file names are only read in PrintPreview_Load, so they must be set before the
		' control loads.
		_hand_cur_name_1 = "AwHand1.cur"
		_hand_cur_name_2 = "AwHand2.cur"
	End Sub
#End Region

#Region " プロパティ "
 '	<desc>
 ' 用紙の種類を取得および設定します.
 '	</desc>
	<RefreshProperties(RefreshProperties.Repaint)> _
	<Category("Paper")> _
	<Description("Sets the paper kind.")> _
	Public Property PaperKind() As AwPaperKind
		Get
			Return _paperKind
		End Get
		Set(ByVal value As AwPaperKind)
			_paperKind = value
			' Recomputes _paperSize from the new kind and rebuilds the preview; for Custom the
			' current size is kept.
			setPreviewPage()
		End Set
	End Property

 '	<desc>
 ' 用紙の向きを取得および設定します.
 '	</desc>
	<Category("Paper")> _
	<Description("Sets the orientation of paper.")> _
	Public Property PaperOrientation() As System.Windows.Forms.Orientation
		Get
			Return _orientation
		End Get
		Set(ByVal value As System.Windows.Forms.Orientation)
			_orientation = value
			setPreviewPage()
		End Set
	End Property

 '	<desc>
 ' 用紙の枚数を取得および設定します.
 '	</desc>
	<Category("Paper")> _
	<DefaultValue(1)> _
	<Description("Sets the page count.")> _
	Public Property PageCount() As Integer
		Get
			Return _pageCount
		End Get
		Set(ByVal value As Integer)
			' Any positive count shows and enables the page, toolbars, scroll bars and page and
			' zoom fields; zero or negative hides or disables them. The current page number is not
			' clamped here; picturePage_Paint does that on the next paint.
			_pageCount = value
			Dim visible As Boolean
			If 0 < _pageCount Then
				visible = True
			Else
				visible = False
			End If
			picturePage.Visible = visible
			toolBar1.Enabled = visible
			toolBar2.Enabled = visible
			toolBar3.Enabled = visible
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

 '	<desc>
 ' 用紙の幅と高さを単位をミリにして取得および設定します.
 '	</desc>
	<Category("Paper")> _
	<RefreshProperties(RefreshProperties.Repaint)> _
	<DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
	<TypeConverter(GetType(PaperSizeFConverter))> _
	<Description("Sets the paper size. The unit to be used is millimeter. Can change only if setting of PaperKind is Custom.")> _
	Public Property PaperSize() As AwPaperSizeF
		Get
			Return _paperSize
		End Get
		Set(ByVal value As AwPaperSizeF)
			' setPreviewPage then overwrites the size with the kind's dimensions unless PaperKind
			' is Custom, so a new size only sticks with Custom.
			_paperSize = value
			setPreviewPage()
		End Set
	End Property

 '	<desc>
 ' ツールバーを表示するかどうかを表す値を取得および設定します.
 '	</desc>
	<Category("Display")> _
	<DefaultValue(True)> _
	<Description("Sets the value that indicates whether it displays the toolbar.")> _
	Public Property ToolbarVisible() As Boolean
		Get
			Return panelToolbar.Visible
		End Get
		Set(ByVal value As Boolean)
			' The toolbar strip is 25 pixels high; panelBase moves below it and shrinks by that
			' amount, or fills the control when the toolbar is hidden.
			panelToolbar.Visible = value
			If value Then
				panelBase.Top = 25
				panelBase.Height = Me.Height - 25
			Else
				panelBase.Top = 0
				panelBase.Height = Me.Height
			End If
		End Set
	End Property

 '	<desc>
 ' マウス・カーソルを手のマークにするかどうかを表す値を取得および設定します.
 '	</desc>
	<Category("Display")> _
	<DefaultValue(False)> _
	<Description("Sets the value that indicates whether it uses the hand cursor.")> _
	Public Property HandCursorEnabled() As Boolean
		Get
			Return _handCursorEnabled
		End Get
		Set(ByVal value As Boolean)
			_handCursorEnabled = value
			' Reruns the load handler so the cursors are rebuilt at once for the new setting.
			PrintPreview_Load(Nothing, Nothing)
		End Set
	End Property

 '	<desc>
 ' 文書の名前を取得および設定します.
 '	</desc>
	<Category("Others")> _
	<DefaultValue("Document")> _
	<Description("Sets the document name.")> _
	Public Property DocumentName() As String
		Get
			Return printDocument.DocumentName
		End Get
		Set(ByVal value As String)
			printDocument.DocumentName = value
		End Set
	End Property

 '	<desc>
 ' 現在のページの番号を取得します.
 '	</desc>
	<Browsable(False)> _
	Public ReadOnly Property PageNumber() As Integer
		Get
			Return _currentPageNum
		End Get
	End Property

 '	<desc>
 ' プレビューの拡大率を取得および設定します.
 '	</desc>
	<Browsable(False)> _
	Public Property PreviewScale() As Single
		Get
			Return _previewScale
		End Get
		Set(ByVal value As Single)
			' Values outside the _scale steps are clamped to the smallest or largest step, while
			' values in between are kept. For example, 1.1 stays 1.1, 0.1 becomes 0.2 and 7
			' becomes 5. The text box shows the percentage, such as 110.
			_previewScale = value
			If _previewScale < _scale(0) Then
				_previewScale = _scale(0)
			ElseIf _scale(_scale.GetUpperBound(0)) < _previewScale Then
				_previewScale = _scale(_scale.GetUpperBound(0))
			End If
			textScale.Text = Convert.ToString(_previewScale * 100)
			setPreviewPage()
		End Set
	End Property
#End Region

#Region " パブリック・メソッド "
 '	<desc>
 ' 現在のページを再描画します.
 '	</desc>
	Public Sub PageRefresh()
		' Painting raises CurrentPageChanged, so refreshing is how every navigation method makes
		' the host draw the new page.
		picturePage.Refresh()
	End Sub

 '	<desc>
 ' 印刷ダイアログボックスを表示し選択された印刷範囲の文書を印刷します.
 '	</desc>
	Public Sub Print()
		' The print loop moves _currentPageNum, and this value restores the previewed page
		' afterwards.
		Dim displayPageNumber As Integer = _currentPageNum
		' The dialog receives the printer settings, page count and current page; the settings it
		' edits are the ones printDocument uses below.
		Dim dlgPrint As New AwDlgPrint(printDocument.PrinterSettings, _pageCount, _currentPageNum)
		If dlgPrint.ShowDialog() = DialogResult.OK Then
			' Printing to file needs a target path; cancelling the save dialog, which yields an
			' empty path, abandons the print before anything is sent.
			If printDocument.PrinterSettings.PrintToFile Then
				Dim filePath As String = AwFileDialog.GetSaveFileName("Save", "", printDocument.DocumentName, "Print data files (*.prn)|*.prn|All files (*.*)|*.*")
				If filePath = "" Then
					Return
				Else
					' The chosen file path becomes the file that the print is written to.
					printDocument.PrinterSettings.PrintFileName = filePath
				End If
			End If
			System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
			' The page counter starts at 1, and printDocument_PrintPage raises it to the range
			' start. The copy count is taken from the dialog and the printer is told to print one
			' copy, because the page handler repeats pages itself in collated or uncollated order.
			_currentCopyNum = 1
			_currentPageNum = 1
			_copies = printDocument.PrinterSettings.Copies
			_collate = printDocument.PrinterSettings.Collate
			printDocument.PrinterSettings.Copies = 1
			' Paper and orientation must be on DefaultPageSettings before Print starts the job.
			setPrinterPaperKind()
			' An exception from Print is shown to the user, and the page restore and cursor reset
			' below still run.
			Try
				printDocument.Print()
			Catch exp As Exception
				MessageBox.Show(exp.Message, "Confirmation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			End Try
			_currentPageNum = displayPageNumber
			PageRefresh()
			System.Windows.Forms.Cursor.Current = Cursors.Default
		End If
	End Sub

 '	<desc>
 ' 先頭のページに移動します.
 '	</desc>
	Public Sub MoveFirstPage()
		_currentPageNum = 1
		PageRefresh()
	End Sub

 '	<desc>
 ' 前のページに移動します.
 '	</desc>
	Public Sub MovePreviousPage()
		' Stops at page 1; the refresh still happens, so the host redraws the same page.
		If 1 < _currentPageNum Then
			_currentPageNum = _currentPageNum - 1
		End If
		PageRefresh()
	End Sub

 '	<desc>
 ' 次のページに移動します.
 '	</desc>
	Public Sub MoveNextPage()
		If _currentPageNum < _pageCount Then
			_currentPageNum = _currentPageNum + 1
		End If
		PageRefresh()
	End Sub

 '	<desc>
 ' 最後のページに移動します.
 '	</desc>
	Public Sub MoveLastPage()
		' With PageCount 0 the page number becomes 0, and picturePage_Paint resets it to 1 when it
		' paints.
		_currentPageNum = _pageCount
		PageRefresh()
	End Sub

 '	<desc>
 ' 指定されたページに移動します.
 '	</desc>
	Public Sub MovePage(ByVal pageNum As Integer)
		' Page numbers outside 1..PageCount are clamped: with 5 pages, 9 becomes 5 and 0 or -3
		' becomes 1. The text box is updated here because the caller may have typed a different
		' number.
		Try
			_currentPageNum = pageNum
			If _pageCount < _currentPageNum Then
				_currentPageNum = _pageCount
			ElseIf _currentPageNum < 1 Then
				_currentPageNum = 1
			End If
		Catch
		End Try
		textPageNum.Text = _currentPageNum.ToString()
		PageRefresh()
	End Sub
#End Region

#Region " プロテクト・メソッド "
 '	<desc>
 ' マウス・ホイールを回転させた時に発生します.
 '	</desc>
	Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
		' One wheel notch reports a Delta of 120, so each notch moves the bar by SmallChange (20):
		' Delta 120 scrolls 20 pixels up or left, Delta -240 scrolls 40 down or right. The
		' fraction is stored afterwards so the next rebuild keeps the position.
		Dim scrollPos As Single
		If _hsbWheelScroll Then
			scrollPos = hScrollBar.Value - (hScrollBar.SmallChange * (e.Delta / 120.0F))
			scrollHorizontal(CInt(scrollPos))
			_hScrollPos = CSng(hScrollBar.Value) / CSng(hScrollBar.Maximum - hScrollBar.LargeChange)
		Else
			scrollPos = vScrollBar.Value - (vScrollBar.SmallChange * (e.Delta / 120.0F))
			scrollVertical(CInt(scrollPos))
			_vScrollPos = CSng(vScrollBar.Value) / CSng(vScrollBar.Maximum - vScrollBar.LargeChange)
		End If
	End Sub
#End Region

#Region " プライベート・メソッド "
 '	<desc>
 ' プロパティウィンドウの PageKind プロパティに対して明示的に設定がなされているかどうか
 ' を決定します.
 '	</desc>
	Private Function ShouldSerializePaperKind() As Boolean
		' The designer finds ShouldSerializeX and ResetX by name for property X; A4 is the default
		' that is not written into the designer code.
		Return _paperKind <> AwPaperKind.A4
	End Function

 '	<desc>
 ' プロパティウィンドウの PageKind プロパティを A4 に戻します.
 '	</desc>
	Private Sub ResetPaperKind()
		_paperKind = AwPaperKind.A4
	End Sub

 '	<desc>
 ' プロパティウィンドウの PageOrientation プロパティに対して明示的に設定がなされているかどうか
 ' を決定します.
 '	</desc>
	Private Function ShouldSerializePaperOrientation() As Boolean
		Return _orientation <> System.Windows.Forms.Orientation.Vertical
	End Function

 '	<desc>
 ' プロパティウィンドウの PageOrientation プロパティを Orientation.Vertical に戻します.
 '	</desc>
	Private Sub ResetPaperOrientation()
		_orientation = System.Windows.Forms.Orientation.Vertical
	End Sub

 '	<desc>
 ' プロパティウィンドウの PaperSize プロパティに対して明示的に設定がなされているかどうか
 ' を決定します.
 '	</desc>
	Private Function ShouldSerializePaperSize() As Boolean
		' Compared against the A4 dimensions whatever PaperKind is, so a size equal to A4 is never
		' serialized.
		If _paperSize.Width = A4_WIDTH AndAlso _paperSize.Height = A4_HEIGHT Then
			Return False
		End If
		Return True
	End Function

 '	<desc>
 ' プロパティウィンドウの PaperSize プロパティを A4 サイズに戻します.
 '	</desc>
	Private Sub ResetPaperSize()
		_paperSize = New AwPaperSizeF(A4_WIDTH, A4_HEIGHT)
	End Sub

	''' <summary>
	''' Rebuilds the preview for the current kind, orientation and zoom, and is called by the
	''' constructor, the paper and zoom properties and the zoom buttons. The size is computed first
	''' and the picture box resized. setScrollBar then sets the ranges that scrollHorizontal and
	''' scrollVertical clamp to, and revisePagePos centres the page last, overriding the scroll
	''' position in any direction where the page fits.
	''' </summary>
	Private Sub setPreviewPage()
		' Each standard kind overwrites _paperSize with its millimetre constants; Custom keeps
		' whatever PaperSize was set to, and an unlisted kind falls back to A4.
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
		' A plain label with the page's size, position and colour sits on the panel while the
		' picture box is hidden and resized, so that area keeps the page colour during the
		' rebuild; it is removed and disposed at the end.
		Dim label As Label = New Label()
		label.Size = picturePage.Size
		label.Location = picturePage.Location
		label.BackColor = picturePage.BackColor
		panelBase.Controls.Add(label)
		picturePage.Visible = False
		Dim g As Graphics = picturePage.CreateGraphics()
		g.Clear(picturePage.BackColor)
		g.Dispose()
		' Example at 100 % on a 96 pixel-per-inch screen: the A4 width of 210 mm becomes
		' 210*96/25.4 = 793.7, rounded to 794 pixels, and the height of 297 mm becomes 1123
		' pixels.
		Dim w As Single = _paperSize.Width * _previewScale
		Dim h As Single = _paperSize.Height * _previewScale
		' Horizontal orientation swaps the pixel width and height.
		If _orientation = System.Windows.Forms.Orientation.Vertical Then
			picturePage.Width = _cs.ToPixel(AwScale.Millimeter, w)
			picturePage.Height = _cs.ToPixel(AwScale.Millimeter, h)
		Else
			picturePage.Width = _cs.ToPixel(AwScale.Millimeter, h)
			picturePage.Height = _cs.ToPixel(AwScale.Millimeter, w)
		End If
		setScrollBar()
		' Reapplies the stored scroll fractions to the new ranges so the same relative part of the
		' page stays in view after the size change.
		scrollHorizontal(CInt((hScrollBar.Maximum - hScrollBar.LargeChange) * _hScrollPos))
		scrollVertical(CInt((vScrollBar.Maximum - vScrollBar.LargeChange) * _vScrollPos))
		revisePagePos()
		picturePage.Refresh()
		' The page reappears only when there is at least one page.
		picturePage.Visible = 0 < _pageCount
		panelBase.Controls.Remove(label)
		label.Dispose()
	End Sub

 '	<desc>
 ' 用紙の種類に応じてプリンタの設定を行ないます.
 '	</desc>
	Private Sub setPrinterPaperKind()
		' Sizes here are in hundredths of an inch, the unit of PrinterSettings.PaperSizes; the A4
		' values are the starting default and remain for any kind not listed.
		Dim width As Integer = 827
		Dim height As Integer = 1169
		Dim isExisting As Boolean = False
		Dim ps As System.Drawing.Printing.PaperSize
		Select Case _paperKind
			Case AwPaperKind.A3
				width = 1169
				height = 1654
			Case AwPaperKind.A4
				width = 827
				height = 1169
			Case AwPaperKind.A5
				width = 583
				height = 827
			Case AwPaperKind.A6
				width = 413
				height = 583
			Case AwPaperKind.B3
				width = 1433
				height = 2028
			Case AwPaperKind.B4
				width = 1012
				height = 1433
			Case AwPaperKind.B5
				width = 717
				height = 1012
			Case AwPaperKind.B6
				width = 504
				height = 717
			Case AwPaperKind.Letter
				width = 850
				height = 1100
			Case AwPaperKind.Legal
				width = 850
				height = 1400
			Case AwPaperKind.Postcard
				width = 394
				height = 583
			Case AwPaperKind.Custom
				' Custom converts millimetres to hundredths of an inch: 100 mm gives 100/25.4 =
				' 3.937 inches, so 394.
				width = CInt(_cs.ToInch(AwScale.Millimeter, _paperSize.Width) * 100)
				height = CInt(_cs.ToInch(AwScale.Millimeter, _paperSize.Height) * 100)
		End Select
		' The first printer paper strictly within 1 % of both dimensions is chosen. For A4 (827 x
		' 1169), widths between 818.73 and 835.27 and heights between 1157.31 and 1180.69 match.
		' Papers are compared in portrait form, and orientation is applied separately below.
		For Each ps In printDocument.PrinterSettings.PaperSizes
			Dim w As Integer = ps.Width
			Dim h As Integer = ps.Height
			If width * 0.99 < w AndAlso w < width * 1.01 AndAlso height * 0.99 < h AndAlso h < height * 1.01 Then
				printDocument.DefaultPageSettings.PaperSize = ps
				isExisting = True
				Exit For
			End If
		Next

		' When nothing matches, a warning is shown, the printer keeps its current paper, and Print
		' still goes on to print.
		If Not isExisting Then
			Dim message As String = "The paper of specified size was not found.    "
			MessageBox.Show(message, "Confirmation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
		End If

		If _orientation = System.Windows.Forms.Orientation.Vertical Then
			printDocument.DefaultPageSettings.Landscape = False
		Else
			printDocument.DefaultPageSettings.Landscape = True
		End If
	End Sub

 '	<desc>
 ' スクロールバーの設定を行ないます.
 '	</desc>
	Private Sub setScrollBar()
		' With no pages both bars are disabled, which also makes scrollHorizontal and
		' scrollVertical return at once.
		If _pageCount = 0 Then
			hScrollBar.Enabled = False
			vScrollBar.Enabled = False
			Return
		End If
		Dim ph As Single
		' pw and ph are the visible panel area beside the other bar; sw and sh are the scroll
		' extent, the page size plus the margin on both sides plus 4 pixels. Example: a 794-pixel
		' page with a 10-pixel margin gives sw = 818.
		Dim pw As Single = panelBase.Width - vScrollBar.Width
		Dim sw As Single = picturePage.Width + _edgeSize * 2 + 4
		ph = panelBase.Height - hScrollBar.Height
		Dim sh As Single = picturePage.Height + _edgeSize * 2 + 4
		Try
			hScrollBar.Maximum = CInt(sw)
			' sw*(pw/sw) works out to pw, so LargeChange is the visible width. With pw 600 and sw
			' 818 the bar covers 818 and is enabled, while a panel wider than 818 disables it. Any
			' exception while setting these properties is swallowed.
			hScrollBar.LargeChange = CInt(sw * (pw / sw))
			hScrollBar.SmallChange = 20
			If pw < sw Then
				hScrollBar.Enabled = True
			Else
				hScrollBar.Enabled = False
			End If

			vScrollBar.Maximum = CInt(sh)
			vScrollBar.LargeChange = CInt(sh * (ph / sh))
			vScrollBar.SmallChange = 20
			If ph < sh Then
				vScrollBar.Enabled = True
			Else
				vScrollBar.Enabled = False
			End If
		Catch
		End Try
	End Sub

 '	<desc>
 ' ページの描画位置の調整を行ないます.
 '	</desc>
	Private Sub revisePagePos()
		' Centres the page in any direction where its scroll extent fits in the visible area; with
		' pw 1000 and a 794-pixel page (sw 818), Left becomes (1000-794)/2-2 = 101. Where the page
		' does not fit, the position set by scrolling is left alone.
		Dim ph As Single
		Dim pw As Single = panelBase.Width - vScrollBar.Width
		Dim sw As Single = picturePage.Width + _edgeSize * 2 + 4
		ph = panelBase.Height - hScrollBar.Height
		Dim sh As Single = picturePage.Height + _edgeSize * 2 + 4
		If sw < pw Then
			picturePage.Left = CInt((pw - picturePage.Width) / 2) - 2
		End If
		If sh < ph Then
			picturePage.Top = CInt((ph - picturePage.Height) / 2) - 2
		End If
	End Sub

 '	<desc>
 ' 水平方向のスクロールを行ないます.
 '	</desc>
	Private Sub scrollHorizontal(ByVal newValue As Integer)
		' A disabled bar means the page fits, so nothing moves. The requested value is clamped to
		' Minimum..Maximum minus the visible width, and the page's Left becomes the margin minus
		' the value. Value 0 puts the page 10 pixels from the edge, and value 100 moves it to -90.
		If hScrollBar.Enabled = False Then
			Return
		End If
		Dim visibleWidth As Single = panelBase.Width - vScrollBar.Width
		Try
			If hScrollBar.Minimum <= newValue AndAlso newValue <= hScrollBar.Maximum - visibleWidth Then
				hScrollBar.Value = newValue
				picturePage.Left = _edgeSize - newValue
			ElseIf newValue < hScrollBar.Minimum Then
				hScrollBar.Value = hScrollBar.Minimum
				picturePage.Left = _edgeSize - hScrollBar.Minimum
			ElseIf hScrollBar.Maximum - visibleWidth < newValue Then
				hScrollBar.Value = CInt(hScrollBar.Maximum - visibleWidth)
				picturePage.Left = CInt(_edgeSize - (hScrollBar.Maximum - visibleWidth))
			End If
		Catch
		End Try
	End Sub

 '	<desc>
 ' 垂直方向のスクロールを行ないます.
 '	</desc>
	Private Sub scrollVertical(ByVal newValue As Integer)
		' The vertical counterpart of scrollHorizontal, clamping against the visible height and
		' moving the page's Top.
		If vScrollBar.Enabled = False Then
			Return
		End If
		Dim visibleHeight As Single = panelBase.Height - hScrollBar.Height
		Try
			If vScrollBar.Minimum <= newValue AndAlso newValue <= vScrollBar.Maximum - visibleHeight Then
				vScrollBar.Value = newValue
				picturePage.Top = _edgeSize - newValue
			ElseIf newValue < vScrollBar.Minimum Then
				vScrollBar.Value = vScrollBar.Minimum
				picturePage.Top = _edgeSize - vScrollBar.Minimum
			ElseIf vScrollBar.Maximum - visibleHeight < newValue Then
				vScrollBar.Value = CInt(vScrollBar.Maximum - visibleHeight)
				picturePage.Top = CInt(_edgeSize - (vScrollBar.Maximum - visibleHeight))
			End If
		Catch
		End Try

	End Sub
#End Region

#Region " イベント・ハンドラ "
 '	<desc>
 ' フォームが初めて表示される前に発生します.
 '	</desc>
	Private Sub PrintPreview_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
		' Cursor files are read as manifest resources of this assembly, and a missing resource or
		' load failure falls back to the default cursor for both. HandCursorEnabled also calls
		' this handler directly with null arguments.
		Try
			If _handCursorEnabled Then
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
		End Try
	End Sub

 '	<desc>
 ' 再描画するときに、処理中のすべての再描画が完了してから発生します.
 '	</desc>
	Private Sub PrintPreview_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles MyBase.Paint
		' Each paint of the control reapplies the scroll layout and gives focus to textDummy, so
		' the keyboard shortcuts in textDummy_KeyDown receive keys.
		PrintPreview_Resize(Nothing, Nothing)
		textDummy.Focus()
	End Sub

 '	<desc>
 ' ユーザーコントロールをサイズ変更します.
 '	</desc>
	Private Sub PrintPreview_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Resize
		' Same sequence as the end of setPreviewPage without resizing the page: new bar ranges,
		' the stored scroll fractions reapplied, then centring.
		setScrollBar()
		scrollHorizontal(CInt((hScrollBar.Maximum - hScrollBar.LargeChange) * _hScrollPos))
		scrollVertical(CInt((vScrollBar.Maximum - vScrollBar.LargeChange) * _vScrollPos))
		revisePagePos()
	End Sub

 '	<desc>
 ' ナビゲーション・ツールバーいずれかの項目が押された時に発生します.
 '	</desc>
	Private Sub toolBar1_ButtonClick(ByVal sender As Object, ByVal e As ToolBarButtonClickEventArgs) Handles toolBar1.ButtonClick
		' Button positions on toolBar1 are matched against the image index constants; only first
		' and previous are handled on this toolbar.
		Dim i As Integer = toolBar1.Buttons.IndexOf(e.Button)
		Select Case i
			Case FIRST_BTN
				MoveFirstPage()
			Case PREVIOUS_BTN
				MovePreviousPage()
		End Select
		textDummy.Focus()
	End Sub

 '	<desc>
 ' ナビゲーション・ボタンと縮小率ボタンのいずれかの項目が押された時に発生します.
 '	</desc>
	Private Sub toolBar2_ButtonClick(ByVal sender As Object, ByVal e As ToolBarButtonClickEventArgs) Handles toolBar2.ButtonClick
		Dim i As Integer = 0
		' toolBar2 holds next at position 0, last at 1 and zoom out at 3. These share values with
		' toolBar1's positions without clashing, because each handler only looks up buttons on its
		' own toolbar.
		Select Case toolBar2.Buttons.IndexOf(e.Button)
			Case NEXT_BTN
				MoveNextPage()
			Case LAST_BTN
				MoveLastPage()
			Case ZOOMDOWN_BTN
				Dim j As Integer
				' Zoom out finds the first step at least as large as the current scale and takes
				' the step below it. 1.0 finds index 4 and moves to 0.8, 1.1 finds 1.25 at index 5
				' and moves to 1.0, and 0.2 gives -1, which is clamped to 0.
				For j = 0 To _scale.GetUpperBound(0)
					If _previewScale <= _scale(j) Then
						i = j - 1
						Exit For
					End If
				Next
				If i < 0 Then
					i = 0
				End If
				_previewScale = _scale(i)
				textScale.Text = Convert.ToString(_previewScale * 100)
				setPreviewPage()
		End Select
		textDummy.Focus()
	End Sub

 '	<desc>
 ' 拡大率ボタンと印刷ボタンのいずれかの項目が押された時に発生します.
 '	</desc>
	Private Sub toolBar3_ButtonClick(ByVal sender As Object, ByVal e As ToolBarButtonClickEventArgs) Handles toolBar3.ButtonClick
		Dim i As Integer = 0
		Select Case toolBar3.Buttons.IndexOf(e.Button)
			Case ZOOMUP_BTN
				Dim j As Integer
				' An exact match moves one step up and a value between steps moves to the next
				' larger step. 1.0 and 1.1 both give 1.25, while 5.0 gives index 12, which is
				' clamped to 11 so the zoom stays 5.0.
				For j = 0 To _scale.GetUpperBound(0)
					If _scale(j) = _previewScale Then
						i = j + 1
						Exit For
					ElseIf _previewScale < _scale(j) Then
						i = j
						Exit For
					End If
				Next
				If _scale.GetUpperBound(0) < i Then
					i = _scale.GetUpperBound(0)
				End If
				_previewScale = _scale(i)
				textScale.Text = Convert.ToString(_previewScale * 100)
				setPreviewPage()
			' The print button is at position 2 on toolBar3, after zoom in at position 0.
			Case PRINT_BTN
				Print()
		End Select
		textDummy.Focus()
	End Sub

 '	<desc>
 ' ペイントイベント(Paint)の発生時に発生します.
 '	</desc>
	Private Sub picturePage_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles picturePage.Paint
		' The page number is pulled into range before the host draws, since MoveLastPage and
		' PageCount can leave it outside. The lower bound is checked first, so with PageCount 0 a
		' positive number ends as 0.
		e.Graphics.Clear(picturePage.BackColor)
		If _currentPageNum <= 0 Then
			_currentPageNum = 1
		ElseIf _pageCount < _currentPageNum Then
			_currentPageNum = _pageCount
		End If
		' Millimetre units plus a uniform scale by the zoom let the host draw in paper millimetres
		' at every zoom; at 2.0 a 10 mm line covers 20 mm on screen. Exceptions thrown by the
		' host's handler are swallowed, so a drawing error does not stop painting.
		e.Graphics.PageUnit = GraphicsUnit.Millimeter
		Dim m As New Matrix()
		m.Scale(_previewScale, _previewScale)
		e.Graphics.MultiplyTransform(m, MatrixOrder.Append)
		m.Dispose()
		Try
			RaiseEvent CurrentPageChanged(Me, New AwGraphicsEventArgs(e.Graphics, False, _currentPageNum))
		Catch
		End Try
		' Labels are refreshed after each paint so they follow page changes made anywhere.
		labelPageCount.Text = _pageCount.ToString()
		textPageNum.Text = _currentPageNum.ToString()
	End Sub

 '	<desc>
 ' 印刷ページの描画を開始するときに発生します.
 '	</desc>
	Private Sub printDocument_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles printDocument.PrintPage
		' Runs once per printed sheet; _currentPageNum and _currentCopyNum carry the state between
		' calls, starting from the values Print set. The printer's physical offsets are read again
		' for every page.
		Dim prnData As New PrinterData(printDocument.PrinterSettings.PrinterName)
		Dim startPage As Integer = 1
		Dim endPage As Integer = _pageCount
		' The range is clamped: FromPage below 1 becomes 1, an end before the start is raised to
		' the start, and ToPage above PageCount becomes PageCount.
		If e.PageSettings.PrinterSettings.PrintRange = PrintRange.SomePages Then
			startPage = e.PageSettings.PrinterSettings.FromPage
			endPage = e.PageSettings.PrinterSettings.ToPage
			If startPage < 1 Then
				startPage = 1
			End If
			If endPage < startPage Then
				endPage = startPage
			End If
			If _pageCount < endPage Then
				endPage = _pageCount
			End If
		End If
		' Printing begins at the range start, and a start beyond the last page prints nothing.
		' FromPage 7 with 5 pages gives endPage 5 and page 7, so HasMorePages is set False at
		' once.
		If _currentPageNum < startPage Then
			_currentPageNum = startPage
		End If
		If endPage < _currentPageNum Then
			e.HasMorePages = False
			Return
		End If
		e.Graphics.PageUnit = GraphicsUnit.Millimeter
		Dim m As New Matrix()
		' The printer's physical offset, converted to millimetres by PrinterData, shifts the
		' drawing up and left. Scale(1, 1) leaves the size unchanged, so printed output is at 100
		' % whatever the preview zoom.
		m.Translate(-prnData.OffsetX, -prnData.OffsetY)
		m.Scale(1.0F, 1.0F)
		e.Graphics.MultiplyTransform(m, MatrixOrder.Append)
		m.Dispose()
		' IsPrinter is True here and False in the preview, so handlers can tell printing from
		' screen drawing. Exceptions from handlers are not caught here, unlike in the preview.
		RaiseEvent CurrentPageChanged(Me, New AwGraphicsEventArgs(e.Graphics, True, _currentPageNum))
		' With collate, the whole range runs before the next copy starts; without it, each page
		' repeats for every copy before moving on. For pages 1-3 and 2 copies, collated order is
		' 1,2,3,1,2,3 and uncollated order is 1,1,2,2,3,3. HasMorePages tells the print loop
		' whether to call this handler again.
		If _collate Then
			If _currentPageNum < endPage Then
				_currentPageNum += 1
				e.HasMorePages = True
			ElseIf _currentCopyNum < _copies Then
				_currentCopyNum += 1
				_currentPageNum = startPage
				e.HasMorePages = True
			Else
				e.HasMorePages = False
			End If
		Else
			If _currentCopyNum < _copies Then
				_currentCopyNum += 1
				e.HasMorePages = True
			ElseIf _currentPageNum < endPage Then
				_currentCopyNum = 1
				_currentPageNum += 1
				e.HasMorePages = True
			Else
				e.HasMorePages = False
			End If
		End If
	End Sub
#End Region

#Region " テキスト・ボックス・ページ番号 "
 '	<desc>
 ' ページ番号に入力がない時に矢印キーに反応するテキストボックス.
 ' ページ番号入力を制御するテキストボックスではフォーカスを
 ' 持たないため, キーイベントを受け取ることが出来ない.そこで
 ' フォーカスを持たないこのテキストボックスにナビゲーションバーの
 ' イベントを割り当てる.
 '	</desc>
	Private Sub textDummy_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles textDummy.KeyDown
		' Shortcuts need Ctrl and at least one page. Each one reuses a toolbar handler by building
		' click arguments for the matching button, so keyboard and toolbar behave alike.
		' Ctrl+Home, Left, Right and End navigate, Ctrl+Down and Up zoom, and Ctrl+P prints.
		If 0 < _pageCount AndAlso e.Control Then
			Select Case e.KeyCode
				Case Keys.Home
					toolBar1_ButtonClick(Nothing, New ToolBarButtonClickEventArgs(toolBar1.Buttons(FIRST_BTN)))
				Case Keys.Left
					toolBar1_ButtonClick(Nothing, New ToolBarButtonClickEventArgs(toolBar1.Buttons(PREVIOUS_BTN)))
				Case Keys.Right
					toolBar2_ButtonClick(Nothing, New ToolBarButtonClickEventArgs(toolBar2.Buttons(NEXT_BTN)))
				Case Keys.End
					toolBar2_ButtonClick(Nothing, New ToolBarButtonClickEventArgs(toolBar2.Buttons(LAST_BTN)))
				Case Keys.Down
					toolBar2_ButtonClick(Nothing, New ToolBarButtonClickEventArgs(toolBar2.Buttons(ZOOMDOWN_BTN)))
				Case Keys.Up
					toolBar3_ButtonClick(Nothing, New ToolBarButtonClickEventArgs(toolBar3.Buttons(ZOOMUP_BTN)))
				Case Keys.P
					_keyCancelRequested = True ' 不正な文字が入力されないようにする
					toolBar3_ButtonClick(Nothing, New ToolBarButtonClickEventArgs(toolBar3.Buttons(PRINT_BTN)))
			End Select
		End If
	End Sub

 '	<desc>
 ' ページ番号にキーが押されても何もしないように制御する.次のコントロール
 ' にフォーカスを遷移したり, BELL 音を鳴らしたりせずに実現するためには
 ' KeyPressイベントで制御する必要がある.
 '	</desc>
	Private Sub textDummy_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles textDummy.KeyPress
		' KeyPress follows KeyDown for the same keystroke, so the flag set in KeyDown marks
		' exactly the character to drop.
		If _keyCancelRequested Then
			e.Handled = True
			_keyCancelRequested = False
		End If
	End Sub

 '	<desc>
 ' ページ番号入力時にEnterキーが押された時に発生します.
 '	</desc>
	Private Sub textPageNum_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles textPageNum.KeyDown
		' Enter commits the typed page number at once, as leaving the box would, then returns
		' focus to textDummy; the flag stops the Enter character reaching the box in KeyPress.
		If e.KeyCode = Keys.Enter Then
			_keyCancelRequested = True
			textPageNum_Leave(Nothing, Nothing)
			textDummy.Focus()
		End If
	End Sub

 '	<desc>
 ' キーが押された時に発生します.
 '	</desc>
	Private Sub textPageNum_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles textPageNum.KeyPress
		If _keyCancelRequested Then
			e.Handled = True
			_keyCancelRequested = False
		End If
	End Sub

 '	<desc>
 ' テキストボックスからフォーカスが離れるときに発生します.
 '	</desc>
	Private Sub textPageNum_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles textPageNum.Leave
		Try
			' Text that is not a whole number, including empty text, sends the preview to page 1;
			' numbers out of range are clamped by MovePage.
			Dim page As Integer = Integer.Parse(textPageNum.Text)
			MovePage(page)
		Catch
			MovePage(1)
		End Try
	End Sub
#End Region

#Region " テキスト・ボックス・拡大率 "
 '	<desc>
 ' 拡大率入力時にEnterキーが押された時に発生します.
 '	</desc>
	Private Sub textScale_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles textScale.KeyDown
		If e.KeyCode = Keys.Enter Then
			_keyCancelRequested = True
			textScale_Leave(Nothing, Nothing)
			textDummy.Focus()
		End If
	End Sub

 '	<desc>
 ' キーが押された時に発生します.
 '	</desc>
	Private Sub textScale_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles textScale.KeyPress
		If _keyCancelRequested Then
			e.Handled = True
			_keyCancelRequested = False
		End If
	End Sub

 '	<desc>
 ' テキストボックスからフォーカスが離れるときに発生します.
 '	</desc>
	Private Sub textScale_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles textScale.Leave
		Try
			' The text is a percentage, so "150" becomes 1.5; if conversion fails the previous
			' scale is kept. The PreviewScale setter then clamps the value to the _scale range,
			' rewrites the text and rebuilds the preview.
			_previewScale = Convert.ToSingle(textScale.Text) / 100
		Catch
		End Try
		Me.PreviewScale = _previewScale
	End Sub
#End Region

#Region " ユーザーコントロール・スクロールバー "
 '	<desc>
 ' マウスポインタが水平スクロールバーから離れた時に発生します.
 '	</desc>
	Private Sub hScrollBar_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles hScrollBar.MouseLeave
		_hsbWheelScroll = False
	End Sub

 '	<desc>
 ' ホイールボタンのイベントを認識します. 
 '	</desc>
	Private Sub hScrollBar_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles hScrollBar.MouseEnter
		' The wheel direction follows the pointer: while it is over the horizontal bar,
		' OnMouseWheel scrolls sideways.
		_hsbWheelScroll = True
	End Sub

 '	<desc>
 ' スクロールボックスの移動によって発生します.
 '	</desc>
	Private Sub hScrollBar_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles hScrollBar.Scroll
		' scrollHorizontal clamps e.NewValue, and the fraction is taken from the bar's resulting
		' value so a later rebuild restores this position.
		scrollHorizontal(e.NewValue)
		_hScrollPos = CSng(hScrollBar.Value) / CSng(hScrollBar.Maximum - hScrollBar.LargeChange)
	End Sub

 '	<desc>
 ' スクロールボックスの移動によって発生します.
 '	</desc>
	Private Sub vScrollBar_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles vScrollBar.Scroll
		scrollVertical(e.NewValue)
		_vScrollPos = CSng(vScrollBar.Value) / CSng(vScrollBar.Maximum - vScrollBar.LargeChange)
	End Sub
#End Region

#Region " ペイント・ボックス "
 '	<desc>
 ' ユーザーが、マウスボタンを押したときに発生します.
 '	</desc>
	Private Sub picturePage_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picturePage.MouseDown
		' Only the left button starts a drag; the grab cursor is shown and the press point
		' recorded.
		If e.Button = MouseButtons.Left Then
			Try
				picturePage.Cursor = _handCursor2
			Catch
			End Try
			_mouseDownX = e.X
			_mouseDownY = e.Y
		End If
	End Sub

 '	<desc>
 ' ユーザーが、いずれかのマウスボタンを離したときに発生します.
 '	</desc>
	Private Sub picturePage_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picturePage.MouseUp
		Try
			picturePage.Cursor = _handCursor1
		Catch
		End Try
	End Sub

 '	<desc>
 ' マウスポインタの移動時に発生します.
 '	</desc>
	Private Sub picturePage_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picturePage.MouseMove
		If e.Button = MouseButtons.Left Then
			If hScrollBar.Enabled Then
				' The page follows the pointer: moving the mouse 30 pixels right lowers the scroll
				' value by 30 and moves the page 30 right. The page moves under the pointer by the
				' same amount, so the press point stays valid without being updated.
				scrollHorizontal(hScrollBar.Value + (_mouseDownX - e.X))
				_hScrollPos = CSng(hScrollBar.Value) / CSng(hScrollBar.Maximum - hScrollBar.LargeChange)
			End If
			If vScrollBar.Enabled Then
				scrollVertical(vScrollBar.Value + (_mouseDownY - e.Y))
				_vScrollPos = CSng(vScrollBar.Value) / CSng(vScrollBar.Maximum - vScrollBar.LargeChange)
			End If
		End If
	End Sub
#End Region

' 座標変換を行ないます.
	Private Class ConvertScale
#Region " 内部定数 "
		''' <summary>
		''' LOGPIXELSX is the GetDeviceCaps index for logical pixels per inch across the width; 25.4
		''' is millimetres per inch.
		''' </summary>
		Const LOGPIXELSX As Integer = 88
		Const LOGPIXELSY As Integer = 90
		Const MMINCH As Single = 25.4
#End Region

#Region " Win API "
		<DllImport("gdi32.dll", EntryPoint:="GetDeviceCaps")> _
		Private Shared Function apiGetDeviceCaps(ByVal hdc As IntPtr, ByVal nIndex As Integer) As Integer
		End Function

		<DllImport("user32.dll", EntryPoint:="GetDC")> _
		Private Shared Function apiGetDC(ByVal hWnd As IntPtr) As IntPtr
		End Function

		<DllImport("user32.dll", EntryPoint:="ReleaseDC")> _
		Private Shared Function apiReleaseDC(ByVal hWnd As IntPtr, ByVal hDC As IntPtr) As Integer
		End Function
#End Region

#Region " フィールド "
		' モニタの１インチあたりのピクセル数
		Dim _pixelX As Integer
#End Region

#Region " コンストラクタ "
		' 新しいオブジェクトを初期化します.
		Public Sub New()
			' A device context for the whole screen (null window) is taken, queried once and
			' released, so every conversion uses the resolution current when the control was
			' created.
			Dim hdc As IntPtr = apiGetDC(System.IntPtr.Zero)
			_pixelX = apiGetDeviceCaps(hdc, LOGPIXELSX)
			apiReleaseDC(System.IntPtr.Zero, hdc)
		End Sub
#End Region

#Region " パブリック・メソッド "
		' スケールの単位をスケール定数からミリに変換します.
		Public Function ToMillimeter(ByVal srcScale As AwScale, ByVal srcValue As Single) As Single
			Select Case srcScale
				Case AwScale.Inch
					Return srcValue * MMINCH
				Case AwScale.Millimeter
					Return srcValue
				Case AwScale.Pixel
					' Example at 96 pixels per inch: 96 pixels gives 1 inch, or 25.4 mm. Units
					' other than inch, millimetre and pixel are returned unchanged.
					Return srcValue / _pixelX * MMINCH
				Case Else
					Return srcValue
			End Select
		End Function

		' スケールの単位をスケール定数からインチに変換します.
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

		' スケールの単位をスケール定数からピクセルに変換します.
		Public Function ToPixel(ByVal srcScale As AwScale, ByVal srcValue As Single) As Integer
			Select Case srcScale
				Case AwScale.Inch
					Return CInt(srcValue * _pixelX)
				Case AwScale.Millimeter
					' Millimetres are divided by 25.4 to get inches, multiplied by the resolution,
					' and then rounded to whole pixels by CInt.
					Return CInt(srcValue * (_pixelX / MMINCH))
				Case AwScale.Pixel
					Return CInt(srcValue)
				Case Else
					Return CInt(srcValue)
			End Select
		End Function
#End Region
	End Class

#Region " 内部クラス "
 '	<desc>
 ' プリンタのデータ情報にアクセスする手段を持ちます.
 '	</desc>
	Private Class PrinterData
#Region " 内部定数 "
		''' <summary>
		''' GetDeviceCaps indices for the resolution in dots per inch and for the physical page size
		''' and unprintable offsets in device units.
		''' </summary>
		Const LOGPIXELSX As Integer = 88 ' logical pixelsinch in X
		Const LOGPIXELSY As Integer = 90 ' logical pixelsinch in Y
		Const PHYSICALWIDTH As Integer = 110 ' Physical Width in device units
		Const PHYSICALHEIGHT As Integer = 111 ' Physical Height in device units
		Const PHYSICALOFFSETX As Integer = 112 ' Physical Printable Area x margin
		Const PHYSICALOFFSETY As Integer = 113 ' Physical Printable Area y margin
#End Region

#Region " 列挙 "
		Private Enum PrinterDataType
			PageWidth		' ページの幅
			PageHeight	' ページの高さ
			PageOffsetX	' X軸方向のオフセット
			PageOffsetY	' Y軸方向のオフセット
		End Enum
#End Region

#Region " Win API "
		<DllImport("gdi32.dll", EntryPoint:="GetDeviceCaps")> _
		Private Shared Function apiGetDeviceCaps(ByVal hdc As IntPtr, ByVal nIndex As Integer) As Integer
		End Function

		<DllImport("gdi32.dll", EntryPoint:="CreateDC", CharSet:=CharSet.Ansi)> _
		Private Shared Function apiCreateDC(ByVal lpszDriver As String, ByVal lpszDevice As String, _
						 ByVal lpszOutput As String, ByVal lpInitData As Integer) As IntPtr
		End Function

		<DllImport("gdi32.dll", EntryPoint:="DeleteDC")> _
		Private Shared Function apiDeleteDC(ByVal hdc As IntPtr) As Integer
		End Function
#End Region

#Region " フィールド "
		' プリンタ名
		Private _printerName As String
#End Region

#Region " コンストラクタ "
		' PrinterData を構築します.
		Public Sub New(ByVal printerName As String)
			_printerName = printerName
		End Sub
#End Region

#Region " パブリック・プロパティ "
		' ページ幅の取得
		Friend ReadOnly Property Width() As Single
			Get
				Return getPrinterData(PrinterDataType.PageWidth)
			End Get
		End Property

		' ページ高さの取得
		Friend ReadOnly Property Height() As Single
			Get
				Return getPrinterData(PrinterDataType.PageHeight)
			End Get
		End Property

		' X軸方向のオフセットの取得
		Friend ReadOnly Property OffsetX() As Single
			Get
				Return getPrinterData(PrinterDataType.PageOffsetX)
			End Get
		End Property

		' Y軸方向のオフセットの取得
		Friend ReadOnly Property OffsetY() As Single
			Get
				Return getPrinterData(PrinterDataType.PageOffsetY)
			End Get
		End Property
#End Region

#Region " プライベート・メソッド "
		''' <summary>
		''' Each call opens a device context for the named printer, reads all six values, deletes
		''' the context and returns the requested one in millimetres, computed as device units times
		''' 25.4 divided by dots per inch. For example, an X offset of 100 at 600 dots per inch is
		''' 100*25.4/600 = 4.23 mm. Every property read repeats the whole query.
		''' </summary>
		Private Function getPrinterData(ByVal dataType As PrinterDataType) As Single
			Dim pDC As IntPtr = apiCreateDC("", _printerName, "", 0)
			Dim pixelX As Integer
			Dim pixelY As Integer
			Dim width As Integer
			Dim height As Integer
			Dim offsetX As Integer
			Dim offsetY As Integer
			pixelX = apiGetDeviceCaps(pDC, LOGPIXELSX)
			pixelY = apiGetDeviceCaps(pDC, LOGPIXELSY)
			width = apiGetDeviceCaps(pDC, PHYSICALWIDTH)
			height = apiGetDeviceCaps(pDC, PHYSICALHEIGHT)
			offsetX = apiGetDeviceCaps(pDC, PHYSICALOFFSETX)
			offsetY = apiGetDeviceCaps(pDC, PHYSICALOFFSETY)
			apiDeleteDC(pDC)

			Select Case dataType
				Case PrinterDataType.PageWidth
					Return width * (25.4F / pixelX)
				Case PrinterDataType.PageHeight
					Return height * (25.4F / pixelY)
				Case PrinterDataType.PageOffsetX
					Return offsetX * (25.4F / pixelX)
				Case PrinterDataType.PageOffsetY
					Return offsetY * (25.4F / pixelY)
			End Select
			' Reached only for a value outside the four enumeration members.
			Return -1
		End Function
#End Region
	End Class
#End Region

#Region " 内部クラス "
 '	<desc>
 ' AwPaperSizeF データと文字列を相互に変換する手段を持ちます.
 ' Width および Height データはプロパティウィンドウで展開して編集できます.
 '	</desc>
	Private Class PaperSizeFConverter
		Inherits ExpandableObjectConverter

#Region " コンストラクタ "
		Public Sub New()
		End Sub
#End Region

#Region " パブリック・メソッド "
 '	<desc>
 ' 指定された型から変換できるかどうかを決定します.
 '	</desc>
		Public Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal sourceType As Type) As Boolean
			' Accepting String lets the property grid take text typed into the collapsed PaperSize
			' row.
			If sourceType Is GetType(String) Then Return True
			Return MyBase.CanConvertFrom(context, sourceType)
		End Function

 '	<desc>
 ' 指定された値を AwPaperSizeF に変換します.
 ' このメソッドでは, 文字列から変換します.
 '	</desc>
		Public Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, _
								 ByVal culture As CultureInfo, ByVal value As Object) As Object
			' Text must be "width, height" in invariant format, such as "210, 297" or "100.5,148",
			' and any third part is ignored. A string without a comma throws at data(1), and a
			' non-numeric part throws from Single.Parse.
			If TypeOf value Is String Then
				Dim s As String = CStr(value)
				Dim data As String() = s.Split(New Char() {","c})
				Dim paperSize As AwPaperSizeF = New AwPaperSizeF(A4_WIDTH, A4_HEIGHT)
				paperSize.Width = Single.Parse(data(0).Trim(), CultureInfo.InvariantCulture)
				paperSize.Height = Single.Parse(data(1).Trim(), CultureInfo.InvariantCulture)
				Return paperSize
			End If
			Return MyBase.ConvertFrom(context, culture, value)
		End Function

 '	<desc>
 ' 指定された値を、指定された型に変換します.
 ' このメソッドでは, 文字列に変換します.
 '	</desc>
		Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, _
								 ByVal culture As CultureInfo, ByVal value As Object, ByVal destinationType As Type) As Object
			If destinationType Is GetType(String) Then
				Dim paperSize As AwPaperSizeF = CType(value, AwPaperSizeF)
				' Produces the same "width, height" form that ConvertFrom reads, with a period as
				' the decimal separator whatever the culture.
				Return paperSize.Width.ToString(CultureInfo.InvariantCulture) & ", " & paperSize.Height.ToString(CultureInfo.InvariantCulture)
			End If
			Return MyBase.ConvertTo(context, culture, value, destinationType)
		End Function
#End Region
	End Class
#End Region

End Class
End Namespace
