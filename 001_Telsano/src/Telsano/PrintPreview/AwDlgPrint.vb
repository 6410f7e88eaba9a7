' Runs a print dialog where the user picks an installed printer, a page range, a copy count,
' collation and print-to-file, and writes those choices into the PrinterSettings object given to
' the constructor. On load, the installed printers are listed in sorted order and the selection is
' restored from an index saved in AwIni. Setting that index fires the selection handler, which
' reads the printer's status, driver, port and comment through the winspool OpenPrinter and
' GetPrinter calls. When the form closes with any result other than Cancel, the inputs are
' checked. Bad input keeps the form open; otherwise the settings are filled in and the chosen
' index is saved back.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Runtime.InteropServices

Imports Telsano.Setting

Namespace Telsano.PrintPreview
''' <summary>
''' AwDlgPrint の概要の説明です。
''' </summary>
Public Class AwDlgPrint

#Region " Win API "
	'プリンタオープン
	Private Declare Function apiOpenPrinter Lib "winspool.drv" _
		Alias "OpenPrinter" _
		(ByVal pPrinterName As String, ByRef phPrinter As IntPtr, ByVal pDefault As IntPtr) As Integer
	'プリンタクローズ
	Private Declare Function apiClosePrinter Lib "winspool.drv" _
		Alias "ClosePrinter" (ByVal hPrinter As IntPtr) As Integer
	'プロパティ情報取得
	Private Declare Function apiGetPrinter Lib "winspool.drv" _
		Alias "GetPrinter" _
		(ByVal hPrinter As IntPtr, ByVal Level As Integer, _
		ByVal pPrinter As IntPtr, ByVal cbBuf As Integer, ByRef pcbNeeded As Integer) As Integer
	'プロパティシート
	Private Declare Function apiSHInvokePrinterCommand Lib "Shell32.dll" _
		Alias "SHInvokePrinterCommand" (ByVal hwnd As IntPtr, _
		ByVal uAction As Integer, ByVal lpBuf1 As String, ByVal lpBuf2 As String, ByVal fModal As Boolean) As Integer
	'プロパティ情報用構造体
	Private Structure PRINTER_INFO_2
		''' <summary>
		''' PtrToStructure maps these fields in declared order using sequential layout, so their
		''' order and types must match the native level-2 record; reordering or dropping a field
		''' shifts every field after it.
		''' </summary>
		Dim pServerName As String
		Dim pPrinterName As String
		Dim pShareName As String
		Dim pPortName As String
		Dim pDriverName As String
		Dim pComment As String
		Dim pLocation As String
		Dim pDevMode As IntPtr
		Dim pSepFile As String
		Dim pPrintProcessor As String
		Dim pDatatype As String
		Dim pParameters As String
		Dim pSecurityDescriptor As IntPtr
		Dim Attributes As Integer
		Dim Priority As Integer
		Dim DefaultPriority As Integer
		Dim StartTime As Integer
		Dim UntilTime As Integer
		Dim Status As Integer
		Dim cJobs As Integer
		Dim AveragePPM As Integer
	End Structure
#End Region

	''' <summary>
	''' The range boxes start as the whole document, 1 to pageCount, which matches the all-pages
	''' choice.
	''' </summary>
	Public Sub New( ByVal printerSettings As System.Drawing.Printing.PrinterSettings, ByVal pageCount As Integer, _
		ByVal currentPageNum As Integer )
		MyBase.New()

		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()

		' The field initializer's PrinterSettings is replaced here, so _ps refers to the caller's
		' object, and the values set in AwDlgPrint_Closing reach the caller directly.
		_ps = printerSettings
		_pageCount = pageCount
		_currentPageNum = currentPageNum
	
		textFromPage.Text = "1"
		textToPage.Text = pageCount.ToString()
	End Sub

	Private _ps As New System.Drawing.Printing.PrinterSettings
	Private _pageCount As Integer
	Private _currentPageNum As Integer

	Private _ini As New AwIni()

	''' <summary>
	''' Opens the printer, asks GetPrinter for level 2 twice (once for the size, once for the data),
	''' copies the buffer into a managed structure, and throws on any failure so callers can fall
	''' back.
	''' </summary>
	Private Function getPrinterInfo( _
		ByVal printerName As String) _
		As PRINTER_INFO_2
		Dim hPrinter As IntPtr
		Dim pBuffer As IntPtr = IntPtr.Zero
		Dim ret As Integer
		Dim pi2 As PRINTER_INFO_2

		'プリンタオープン
		ret = apiOpenPrinter(printerName, hPrinter, _
			IntPtr.Zero)
		If ret = 0 Then Throw New Win32Exception( _
			System.Runtime.InteropServices.Marshal.GetLastWin32Error)

		Try
			' The first GetPrinter call passes no buffer only to learn the needed size in cbBuf;
			' its return value is not checked.
			Dim cbNeeded As Integer
			Dim cbBuf As Integer
			'プロパティ情報をクエリ
			apiGetPrinter(hPrinter, 2, _
				IntPtr.Zero, 0, cbBuf)
			' A size of zero means the query gave nothing usable; this plain exception is caught
			' by the caller's catch-all like any Win32Exception.
			If cbBuf <= 0 Then Throw New Exception
			'プロパティ情報取得
			pBuffer = System.Runtime.InteropServices.Marshal. _
				AllocHGlobal(cbBuf)
			ret = apiGetPrinter(hPrinter, 2, _
				pBuffer, cbBuf, cbNeeded)
			If ret = 0 Then Throw New Win32Exception( _
				System.Runtime.InteropServices.Marshal. _
				GetLastWin32Error)
			'構造体にマッピング
			pi2 = CType(System.Runtime.InteropServices.Marshal. _
				PtrToStructure(pBuffer, _
				GetType(PRINTER_INFO_2)), PRINTER_INFO_2)
			getPrinterInfo = pi2
		Finally
			'プリンタクローズ
			apiClosePrinter(hPrinter)
			' Runs on success and on every throw, so the printer handle is always closed once it
			' was opened; the structure has already been copied out of the buffer before it is
			' freed.
			System.Runtime.InteropServices.Marshal. _
				FreeHGlobal(pBuffer)
		End Try
	End Function

	''' <summary>
	''' Maps a printer status word to one message. For example, 1032 (1024 + 8) isolates 8 and
	''' returns the paper jam text. A value of 0 is Ready, and a word whose lowest set bit is above
	''' 16777216 gives an empty string.
	''' </summary>
	Private Function getStatusText(ByVal status As Integer) As String
		Dim ret As String = ""

		' Combined flags are named by their lowest flag, e.g. 129 (1 + 128) shows as paused.
		Select Case status And -status
			Case 0 : ret = "Ready"
			Case 1 : ret = "The printer is paused."
			Case 2 : ret = "The printer is in an error state."
			Case 4 : ret = "The printer is being deleted."
			Case 8 : ret = "Paper is jammed in the printer."
			Case 16 : ret = "The printer is out of paper."
			Case 32 : ret = "The printer is in a manual feed state."
			Case 64 : ret = "The printer has a paper problem."
			Case 128 : ret = "The printer is offline."
			Case 256 : ret = "The printer is in an active input/output state."
			Case 512 : ret = "The printer is busy."
			Case 1024 : ret = "The printer is printing."
			Case 2048 : ret = "The printer's output bin is full."
			Case 4096 : ret = "The printer is not available for printing."
			Case 8192 : ret = "The printer is waiting."
			Case 16384 : ret = "The printer is processing a print job."
			Case 32768 : ret = "The printer is initializing."
			Case 65536 : ret = "The printer is warming up."
			Case 131072 : ret = "The printer is low on toner."
			Case 262144 : ret = "The printer is out of toner."
			Case 524288 : ret = "The printer cannot print the current page."
			Case 1048576 : ret = "The printer has an error that requires the user to do something."
			Case 2097152 : ret = "The printer has run out of memory."
			Case 4194304 : ret = "The printer door is open."
			Case 8388608 : ret = "The printer status is unknown."
			Case 16777216 : ret = "The printer is in power save mode."
			Case Else : ret = ""
		End Select

		getStatusText = ret
	End Function

	Private Sub AwDlgPrint_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
		Dim pdoc As PrintDocument
		Dim defaultPrinterName As String
		Dim i As Integer

        ' initialPos stays 0 when the default printer name is not among the installed ones, so the
        ' first sorted printer is preselected.
        Dim prnArray As New ArrayList()
        Dim initialPos As Integer = 0

        pdoc = New PrintDocument()
        defaultPrinterName = pdoc.PrinterSettings.PrinterName
        Dim prname As String

        For Each printerName As String _
            In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            prnArray.Add(printerName)
        Next

        prnArray.Sort()

        For i = 0 To prnArray.Count - 1
            prname = prnArray(i).ToString()
            comboPrinterName.Items.Add(prname)
            If prname = defaultPrinterName Then
                initialPos = i
            End If
        Next i

		' With no printers, properties and OK are disabled, so the dialog can only be cancelled.
		If prnArray.Count = 0 Then
			buttonProperty.Enabled = False
			buttonOk.Enabled = False
		End If

		labelFromJa.Visible = False
		labelToJa.Visible = False

		Try
			' The saved value is an index into the sorted list, not a name, so it can point
			' elsewhere if printers change. With no saved value, or a bad number or an index out
			' of range, the system default printer's position is selected.
			comboPrinterName.SelectedIndex = Integer.Parse(_ini.GetValue(System.Windows.Forms.Application.ProductName, "PrinterId", initialPos.ToString()))
		Catch
			' With an empty list no index is valid, so nothing is selected and the info labels are
			' not filled.
			If 0 < prnArray.Count Then comboPrinterName.SelectedIndex = initialPos
		End Try
	End Sub

	Private Sub AwDlgPrint_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		Dim fromPage As Integer
		Dim toPage As Integer
		Dim numCopies As Int16

		Dim isError As Boolean
		' These defaults are replaced by the parsed values before any use; they matter only for
		' the structure of the error path.
		fromPage = 1
		toPage = _pageCount
		numCopies = 1
		isError = False

		' Cancel closes without validation and leaves _ps and the saved printer index unchanged.
		If Me.DialogResult = System.Windows.Forms.DialogResult.Cancel Then Return

		' A non-numeric box, or a copy count beyond Int16 range, throws and counts as bad input.
		' For example, from 3 to 2 fails the toPage < fromPage test and keeps the dialog open.
		Try
			fromPage = Integer.Parse(textFromPage.Text)
			toPage = Integer.Parse(textToPage.Text)
			numCopies = Convert.ToInt16(numericCopies.Value)

			If fromPage < 1 Then isError = True
			If toPage < 1 Then isError = True
			If toPage < fromPage Then isError = True
			If numCopies < 1 Then isError = True

		Catch ex As Exception
			isError = True
		End Try

		If isError Then
			Dim mes As String
			mes = "Inputted value is not right.    "
			MessageBox.Show(mes, "Confirmation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			e.Cancel = True
			Return
		End If

		' The settings are written only after all checks pass, so a rejected close leaves _ps as
		' it was.
		_ps.Collate = checkCollate.Checked
		_ps.Copies = numCopies
		_ps.FromPage = fromPage
		_ps.ToPage = toPage
		_ps.PrinterName = comboPrinterName.Text
		_ps.PrintToFile = checkPrintToFile.Checked
        ' The current-page choice also becomes SomePages, with FromPage and ToPage both set to the
        ' current page.
        If radioAllPages.Checked Then
            _ps.PrintRange = PrintRange.AllPages
        Else
            _ps.PrintRange = PrintRange.SomePages
        End If

		' Saves the position in the sorted list, which AwDlgPrint_Load reads back as PrinterId.
		_ini.WriteValue(System.Windows.Forms.Application.ProductName, "PrinterId", comboPrinterName.SelectedIndex.ToString())
	End Sub

	''' <summary>
	''' Refreshes the four info labels for the chosen printer; any failure to open or query it
	''' clears all four instead of showing an error.
	''' </summary>
	Private Sub comboPrinterName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles comboPrinterName.SelectedIndexChanged
		Dim printerName As String

		printerName = comboPrinterName.Text
		comboPrinterName.Update()
		Try
			Dim pi As PRINTER_INFO_2
			pi = getPrinterInfo(printerName)

			labelInfo1.Text = getStatusText(pi.Status)
			labelInfo2.Text = pi.pDriverName
			labelInfo3.Text = pi.pPortName
			labelInfo4.Text = pi.pComment
		Catch
			labelInfo1.Text = ""
			labelInfo2.Text = ""
			labelInfo3.Text = ""
			labelInfo4.Text = ""
		End Try
		
	End Sub

	Private Sub buttonProperty_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonProperty.Click
		Dim os As OperatingSystem
		os = Environment.OSVersion

		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
		' Win32NT platforms get a different command number than other platforms; the sheet is
		' shown modally and the call's result is not checked.
		If (os.Platform = PlatformID.Win32NT) Then
			apiSHInvokePrinterCommand(Me.Handle, _
				6, comboPrinterName.Text, "", True)
		Else
			apiSHInvokePrinterCommand(Me.Handle, _
				1, comboPrinterName.Text, "", True)
		End If
	End Sub

	''' <summary>
	''' Resets the range boxes to the whole document whenever all pages is chosen.
	''' </summary>
	Private Sub radioAllPages_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioAllPages.CheckedChanged
		If radioAllPages.Checked Then
			textFromPage.Text = "1"
			textToPage.Text = _pageCount.ToString()
		End If
	End Sub

	Private Sub radioCurrentPage_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioCurrentPage.CheckedChanged
		If radioCurrentPage.Checked Then
			textFromPage.Text = _currentPageNum.ToString()
			textToPage.Text = _currentPageNum.ToString()
		End If
	End Sub

	''' <summary>
	''' Only typing into a focused box switches to the page-range choice; the radio handlers change
	''' the text while the box is unfocused, so they do not flip the selection back.
	''' </summary>
	Private Sub textFromPage_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles textFromPage.TextChanged
		If textFromPage.Focused Then
			radioSomePages.Checked = True
		End If
	End Sub

	Private Sub textToPage_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles textToPage.TextChanged
		If textToPage.Focused Then
			radioSomePages.Checked = True
		End If
	End Sub

	''' <summary>
	''' Collation only matters for more than one copy, so the checkbox is enabled only above 1.
	''' </summary>
	Private Sub numericCopies_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numericCopies.ValueChanged
		If Decimal.One < numericCopies.Value Then
			checkCollate.Enabled = True
		Else
			checkCollate.Enabled = False
		End If
	End Sub

	''' <summary>
	''' Reruns the copy-count check when the text changes.
	''' </summary>
	Private Sub numericCopies_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numericCopies.TextChanged
		numericCopies_ValueChanged(Nothing, Nothing)
	End Sub

	''' <summary>
	''' Exactly one of the two collate pictures is visible, matching the checkbox state.
	''' </summary>
	Private Sub checkCollate_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles checkCollate.CheckedChanged
		If checkCollate.Checked Then
			pictureCollateTrue.Visible = True
			pictureCollateFalse.Visible = False
		Else
			pictureCollateTrue.Visible = False
			pictureCollateFalse.Visible = True
		End If
	End Sub

End Class
End Namespace
