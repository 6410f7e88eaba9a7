' Shows a print dialog that edits a caller-supplied PrinterSettings object, using the Windows
' spooler API to display the selected printer's status, driver, port and comment. The Load handler
' fills the printer list and picks the printer remembered in the ini file. That selection fires
' SelectedIndexChanged, which queries the spooler through getPrinterInfo and getStatusText. The
' page-range, copies and collate controls keep each other in sync while the user edits.
' FormClosing validates the input, copies it into the settings object and stores the printer index
' for the next run, unless the dialog result is Cancel.
Option Explicit On
Option Strict On

Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports Telsano.Setting

Namespace Telsano.PrintPreview

'AwDlgPrint  印刷設定クラス
Public Class AwDlgPrint

#Region "API"
    ' 直接 API（システム関数）を呼び出す場合は、DllImport 属性を使用します。
    ' • EntryPoint には、関数呼び出し時に実際に呼び出される関数名を記述します。

    ' API の OpenPrinter 関数を宣言します。
    <DllImport("winspool.drv", EntryPoint:="OpenPrinter", CharSet:=CharSet.Ansi)> _
    Private Shared Function apiOpenPrinter(ByVal pPrinterName As String, <Out()> ByRef phPrinter As IntPtr, _
                        ByVal pDefault As IntPtr) As Integer
    End Function

    ' API の ClosePrinter 関数を宣言します。
    <DllImport("winspool.drv", EntryPoint:="ClosePrinter")> _
    Private Shared Function apiClosePrinter(ByVal hPrinter As IntPtr) As Integer
    End Function

    ' API の GetPrinter 関数を宣言します。
    <DllImport("winspool.drv", EntryPoint:="GetPrinter", CharSet:=CharSet.Ansi)> _
    Private Shared Function apiGetPrinter(ByVal hPrinter As IntPtr, ByVal Level As Integer, _
        ByVal pPrinter As IntPtr, ByVal cbBuf As Integer, _
        <Out()> ByRef pcbNeeded As Integer) As Integer
    End Function

    ' API の SHInvokePrinterCommand 関数を宣言します。
    <DllImport("Shell32.dll", EntryPoint:="SHInvokePrinterCommand", CharSet:=CharSet.Ansi)> _
    Private Shared Function apiSHInvokePrinterCommand(ByVal hwnd As IntPtr, ByVal uAction As Integer, _
        ByVal lpBuf1 As String, ByVal lpBuf2 As String, ByVal fModal As Boolean) As Integer
    End Function

    ' 印刷関連情報を格納する構造体を定義します。
    ' • Structure のメンバーは宣言した順序で並びます。

    Private Structure PRINTER_INFO_2
        ''' <summary>
        ''' PtrToStructure maps the unmanaged buffer onto these fields by position, so their count
        ''' and types must match the native PRINTER_INFO_2 exactly; removing or retyping one shifts
        ''' every later field, including Status.
        ''' </summary>
        Public pServerName As String 'プリントサーバー名
        Public pPrinterName As String 'プリンタ名
        Public pShareName As String '共有名
        Public pPortName As String 'ポート名
        Public pDriverName As String 'プリンタドライバ名
        Public pComment As String 'プリンタコメント
        Public pLocation As String 'プリンタ設置場所
        Public pDevMode As IntPtr 'デバイスモード
        Public pSepFile As String 'セパレータファイル名
        Public pPrintProcessor As String 'プリントプロセッサ名
        Public pDatatype As String 'プリント用データタイプ
        Public pParameters As String 'セパレータ（セパレート）ファイル パラメータ
        Public pSecurityDescriptor As IntPtr 'プリンタアクセスセキュリティ設定
        Public Attributes As Int32 'プリンタ属性
        Public Priority As Int32 '優先度
        Public DefaultPriority As Int32 'デフォルトプリンタ優先度
        Public StartTime As Int32 '稼働開始時刻（UTC[協定世界時]形式）
        Public UntilTime As Int32 '稼働終了時刻（UTC[協定世界時]形式）
        Public Status As Int32 'プリンタステータス
        Public cJobs As Int32 'キュー内のジョブ数
        Public AveragePPM As Int32 '1 分内の平均ページ印刷枚数
    End Structure
#End Region

    ''' <summary>
    ''' The constructor replaces this default instance with the caller's object, so values written
    ''' in FormClosing reach the caller through its own reference.
    ''' </summary>
    Private _ps As New PrinterSettings
    ''' <summary>
    ''' Used as the upper bound for the All pages range and as the initial To page.
    ''' </summary>
    Private _pageCount As Integer 'ページ総数
    Private _currentPageNum As Integer 'カレントページ数

    ' Ini 操作クラスを定義します。
    Private _ini As New AwIni

    ' コンストラクタ
    Public Sub New(ByVal printerSettings As PrinterSettings, ByVal pageCount As Integer, ByVal currentPageNum As Integer)
        'AwDlgPrintクラスインスタンスを初期化する
        InitializeComponent()
        '設定初期化
        _ps = printerSettings
        _pageCount = pageCount
        _currentPageNum = currentPageNum
        'ページ範囲の初期値を表示する
        textFromPage.Text = "1"
        ' With a pageCount of 0 the To box shows "0", and FormClosing rejects that (ToPage < 1)
        ' unless the dialog is cancelled.
        textToPage.Text = pageCount.ToString
    End Sub

    'プリンタ情報を得る
    Private Function getPrinterInfo(ByVal printerName As String) As PRINTER_INFO_2
        'プリンタ名に一致するプリンタ情報を取得する
        Dim retInfo As PRINTER_INFO_2
        ' The handle is only valid after OpenPrinter succeeds; the Try block starts after that
        ' check, so the Finally never closes a handle that was not opened.
        Dim hPrinter As IntPtr
        Dim pPrinterInfo As IntPtr = IntPtr.Zero

        ' プリンタをオープンします。
        Dim ret As Integer = apiOpenPrinter(printerName, hPrinter, IntPtr.Zero)
        'LastErrorはThreadに対して記録されるので戻された時点でThreadが異なると別の結果になる
        If (ret = 0) Then '戻り値 != 0 if success
            ' プリンタのオープンに失敗した場合での例外をthrowする
            Throw New System.ComponentModel.Win32Exception( _
                Marshal.GetLastWin32Error())
        End If

        Try
            Dim pcbNeeded As Integer
            Dim cbBuf2 As Integer
            ' 必要なメモリサイズを取得します。
            'apiGetPrinter関数でプリンタ情報の取得（要求されるメモリサイズの計算）
            Call apiGetPrinter(hPrinter, 2, IntPtr.Zero, 0, cbBuf2)
            ' A size of zero means the spooler reported nothing to read, so a plain Exception is
            ' thrown; the caller's Catch turns any failure here into blank labels.
            If (cbBuf2 <= 0) Then
                Throw New Exception()
            End If
            ' 必要なサイズのメモリを割り当てます。
            pPrinterInfo = Marshal.AllocHGlobal(cbBuf2)
            ' プリンタ情報を取得します。
            'apiGetPrinter関数でプリンタ情報の取得
            ret = apiGetPrinter(hPrinter, 2, pPrinterInfo, cbBuf2, pcbNeeded)
            If (ret = 0) Then '戻り値 != 0 if success
                Throw New System.ComponentModel.Win32Exception( _
                    Marshal.GetLastWin32Error())
            End If
            ' 割り当てたメモリ領域を PRINTER_INFO_2 構造体に変換します。
            retInfo = _
                CType(Marshal.PtrToStructure(pPrinterInfo, _
                                             GetType(PRINTER_INFO_2)),  _
                PRINTER_INFO_2)
        Finally
            ' プリンタハンドルをクローズします。
            apiClosePrinter(hPrinter)

            ' 割り当てたメモリを解放します。
            Marshal.FreeHGlobal(pPrinterInfo)
        End Try

        ' Only reached when both GetPrinter calls and the marshalling succeed; any exception skips
        ' the return after the Finally has run.
        Return retInfo

    End Function

    ''' <summary>
    ''' Combined flags are named by their lowest flag, e.g. 129 (paused plus offline) shows as
    ''' paused.
    ''' </summary>
    Private Function getStatusText(ByVal status As Integer) As String
        'プリンタステータスについて
        Dim statusText As String = ""
        ' The expression isolates the lowest set bit through two's complement. For example, 1032
        ' (printing 1024 plus jam 8) And -1032 gives 8, so the jam text is chosen.
        Select Case status And -status
            Case 0
                statusText = "Ready"
            Case 1
                statusText = "The printer is paused."
            Case 2
                statusText = "The printer is in an error state."
            Case 4
                statusText = "The printer is being deleted."
            Case 8
                statusText = "Paper is jammed in the printer."
            Case 16
                statusText = "The printer is out of paper."
            Case 32
                statusText = "The printer is in a manual feed state."
            Case 64
                statusText = "The printer has a paper problem."
            Case 128
                statusText = "The printer is offline."
            Case 256
                statusText = "The printer is in an active input/output state."
            Case 512
                statusText = "The printer is busy."
            Case 1024
                statusText = "The printer is printing."
            Case 2048
                statusText = "The printer's output bin is full."
            Case 4096
                statusText = "The printer is not available for printing."
            Case 8192
                statusText = "The printer is waiting."
            Case 16384
                statusText = "The printer is processing a print job."
            Case 32768
                statusText = "The printer is initializing."
            Case 65536
                statusText = "The printer is warming up."
            Case 131072
                statusText = "The printer is low on toner."
            Case 262144
                statusText = "The printer is out of toner."
            Case 524288
                statusText = "The printer cannot print the current page."
            Case 1048576
                statusText = "The printer has an error that requires the user to do something."
            Case 2097152
                statusText = "The printer has run out of memory."
            Case 4194304
                statusText = "The printer door is open."
            Case 8388608
                statusText = "The printer status is unknown."
            Case 16777216
                statusText = "The printer is in power save mode."
        End Select
        ' If the lowest set bit is one with no Case, such as 33554432, the empty string set at the
        ' start is returned.
        Return statusText
    End Function

    Private Sub AwDlgPrint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'ロード時のイベントメソッド
        Dim arrPrinterName As New ArrayList
        Dim idx As Integer = 0

        ' A new PrintDocument starts with the system default printer, so its name marks which list
        ' entry to preselect.
        Dim testPrintDoc As New PrintDocument
        Dim myPrinterName As String = testPrintDoc.PrinterSettings.PrinterName

        'プリンタをコンボボックスへ追加
        Dim printerName As String
        For Each printerName In PrinterSettings.InstalledPrinters
            arrPrinterName.Add(printerName)
        Next
        ' The list is sorted before it is shown, so the index saved in the ini file refers to this
        ' sorted order.
        arrPrinterName.Sort()

        Dim i As Integer
        Dim strBuff As String
        For i = 0 To arrPrinterName.Count - 1
            strBuff = arrPrinterName.Item(i).ToString
            comboPrinterName.Items.Add(strBuff)

            ' The match is an exact string comparison; if no installed name matches, idx stays 0
            ' and the first printer becomes the fallback.
            If strBuff = myPrinterName Then
                idx = i
            End If
        Next

        ' The combo stays empty in this case, so the SelectedIndex assignment below throws and
        ' ends up in the Catch.
        If arrPrinterName.Count = 0 Then
            '印刷可能なプリンタがない場合は、OKボタンを使用不能にする
            buttonProperty.Enabled = False
            buttonOk.Enabled = False
        End If

        labelFromJa.Visible = False
        labelToJa.Visible = False

        '前回実行時のプリンタインデックスを設定する
        Try
            ' The stored value is an index, not a name, so adding or removing printers can select
            ' a different printer. A non-numeric or out-of-range value selects the default
            ' printer instead. Setting SelectedIndex raises SelectedIndexChanged, and that handler
            ' fills the info labels.
            comboPrinterName.SelectedIndex = Integer.Parse(_ini.GetValue(Application.ProductName, "PrinterId", idx.ToString))
        Catch
            ' This guard stops a second out-of-range assignment when there are no printers at all.
            If 0 < arrPrinterName.Count Then comboPrinterName.SelectedIndex = idx
        End Try

    End Sub

    Private Sub AwDlgPrint_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        '終了時のイベントメソッド

        Dim FromPage As Integer = 1
        Dim ToPage As Integer = _pageCount
        Dim Copies As Short = 1
        Dim isFailure As Boolean = False

        'キャンセルボタンが押された場合は、入力値の確認と設定を行わない
        If Me.DialogResult = Windows.Forms.DialogResult.Cancel Then Exit Sub
        ' Integer.Parse throws on empty or non-numeric text, and Convert.ToInt16 throws above the
        ' Short range; both cases become a validation failure.
        Try
            FromPage = Integer.Parse(textFromPage.Text)
            ToPage = Integer.Parse(textToPage.Text)
            Copies = Convert.ToInt16(numericCopies.Value)
            If FromPage < 1 Then isFailure = True
            If ToPage < 1 Then isFailure = True
            ' For example, From 5 and To 3 fail here, while From 3 and To 3 are accepted.
            If ToPage < FromPage Then isFailure = True
            If Copies < 1 Then isFailure = True
        Catch
            isFailure = True
        End Try

        If isFailure Then
            ' 異常の場合

            ' エラーをユーザーに通知します。
            Dim s As String = "Inputted value is not right.    "
            MessageBox.Show(s, "Confirmation", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            ' フォームを閉じない
            e.Cancel = True
            Exit Sub
        End If

        'エラーが無い場合、入力された値を設定する

        ' 設定をPrinterSettingsに設定し、終了する。
        _ps.Collate = checkCollate.Checked
        ' These values are written only after validation passes, so a cancelled or rejected dialog
        ' leaves the caller's settings unchanged.
        _ps.Copies = Copies
        _ps.FromPage = FromPage
        _ps.ToPage = ToPage
        _ps.PrinterName = comboPrinterName.Text
        _ps.PrintToFile = checkPrintToFile.Checked
        If radioAllPages.Checked Then
            _ps.PrintRange = PrintRange.AllPages
        Else
            ' Current page also maps to SomePages, because its handler has already put the current
            ' page number in both boxes.
            _ps.PrintRange = PrintRange.SomePages
        End If

        '次回実行時のために、プリンタインデックスを保持する
        _ini.WriteValue(Application.ProductName, "PrinterId", comboPrinterName.SelectedIndex.ToString)

    End Sub

    Private Sub comboPrinterName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles comboPrinterName.SelectedIndexChanged
        'プリンタ名が変更された場合
        Dim PrinterName As String = comboPrinterName.Text
        ' Update repaints the combo before the spooler query, which can be slow for network
        ' printers.
        comboPrinterName.Update()

        ' Any failure in opening the printer, sizing the buffer or reading it clears all four
        ' labels, rather than leaving values from the previous printer.
        Try
            Dim pInfo As PRINTER_INFO_2 = getPrinterInfo(PrinterName)
            labelInfo1.Text = getStatusText(pInfo.Status)
            labelInfo2.Text = pInfo.pDriverName
            labelInfo3.Text = pInfo.pPortName
            labelInfo4.Text = pInfo.pComment
        Catch
            '例外発生時、情報を消去する
            labelInfo1.Text = ""
            labelInfo2.Text = ""
            labelInfo3.Text = ""
            labelInfo4.Text = ""
        End Try

    End Sub

    Private Sub buttonProperty_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonProperty.Click
        ' OS のバージョンに応じて適切なプリンタのプロパティを表示します。

        ' 現在の OS 情報を取得します
        Dim osi As OperatingSystem = System.Environment.OSVersion()

        ' 砂時計のカーソルにする
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Only the action code passed to the shell call depends on the platform; the result is
        ' ignored in both branches, and fModal is True in both.
        If (osi.Platform = PlatformID.Win32NT) Then
            ' Windows XP, Windows 2000 以降の場合
            apiSHInvokePrinterCommand(Me.Handle, 6, comboPrinterName.Text, "", True)
        Else
            ' Windows 95, Windows 98 / Windows Me の場合
            apiSHInvokePrinterCommand(Me.Handle, 1, comboPrinterName.Text, "", True)
        End If

    End Sub

    'ラジオボタンAllがチェックされた
    Private Sub radioAllPages_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioAllPages.CheckedChanged
        ' Setting the text raises the TextChanged handlers, but those only switch to Some pages
        ' when the box has focus, so this fill keeps All pages selected.
        If radioAllPages.Checked() Then
            textFromPage.Text = "1"
            textToPage.Text = _pageCount.ToString
        End If
    End Sub

    'ラジオボタンCurrentがチェックされた
    Private Sub radioCurrentPage_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioCurrentPage.CheckedChanged
        ' From and To both become the current page, so FormClosing sends a one-page range under
        ' SomePages.
        If radioCurrentPage.Checked() Then
            textFromPage.Text = _currentPageNum.ToString
            textToPage.Text = _currentPageNum.ToString
        End If
    End Sub

    'ページ開始が変更された
    Private Sub textFromPage_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles textFromPage.TextChanged
        ' The focus check tells typing apart from the radio handlers filling the box, so only the
        ' user's own edits select Some pages.
        If textFromPage.Focused() Then
            radioSomePages.Checked = True
        End If
    End Sub

    'ページ終了が変更された
    Private Sub textToPage_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles textToPage.TextChanged
        If textToPage.Focused() Then
            radioSomePages.Checked = True
        End If
    End Sub

    'コピー数が変更された
    Private Sub numericCopies_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numericCopies.ValueChanged
        'コピー数が１より大きければ、部単位チェックボックスを使用可とする
        If 1 < numericCopies.Value() Then
            ' Disabling the box does not clear its checked state, and FormClosing copies
            ' checkCollate.Checked as it stands, even for a single copy.
            checkCollate.Enabled = True
        Else
            checkCollate.Enabled = False
        End If
    End Sub

    '部単位がチェックされた
    Private Sub checkCollate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles checkCollate.CheckedChanged
        ' Exactly one of the two pictures is visible at a time, showing whether copies are
        ' collated.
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
