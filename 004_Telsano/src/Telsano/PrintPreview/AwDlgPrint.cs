/*
 * A modal print dialog that edits the PrinterSettings object handed in by the caller. On load it
 * fills the printer list with the installed printers in sorted order and selects a saved index
 * from the ini file, or else the system default printer. Each selection change asks the Windows
 * spooler (OpenPrinter and GetPrinter level 2) for the printer's status, driver, port and comment
 * and shows them. The range radio buttons, page boxes and copies controls update one another
 * through event handlers. When the dialog closes with any result but Cancel, the inputs are
 * checked, written into the shared settings object, and the printer index is saved.
 */
using System;
using System.ComponentModel;
using System.Drawing.Printing;
using System.Runtime.InteropServices;
using System.Windows.Forms;

using Telsano.Setting;

namespace Telsano.PrintPreview
{
	/// <summary>
	/// Summary description for AwDlgPrint.
	/// </summary>
	public partial class AwDlgPrint : System.Windows.Forms.Form
	{
		/// <summary>
		/// Mirrors the native level-2 printer record field by field, because PtrToStructure reads
		/// the buffer by position; the struct's default ANSI string marshaling matches the ANSI
		/// entry points below.
		/// </summary>
		[StructLayout(LayoutKind.Sequential)]
		private struct PRINTER_INFO_2
		{
			public string pServerName;
			public string pPrinterName;
			public string pShareName;
			public string pPortName;
			public string pDriverName;
			public string pComment;
			public string pLocation;
			public IntPtr pDevMode;
			public string pSepFile;
			public string pPrintProcessor;
			public string pDatatype;
			public string pParameters;
			public IntPtr pSecurityDescriptor;
			public Int32 Attributes;
			public Int32 Priority;
			public Int32 DefaultPriority;
			public Int32 StartTime;
			public Int32 UntilTime;
			public Int32 Status;
			public Int32 cJobs;
			public Int32 AveragePPM;
		}

		/// <summary>
		/// Returns nonzero on success; passing IntPtr.Zero for the defaults uses the printer's
		/// default access.
		/// </summary>
		[DllImport("winspool.drv", EntryPoint="OpenPrinter", CharSet=CharSet.Ansi)]
		private static extern int apiOpenPrinter(string pPrinterName, out IntPtr phPrinter, IntPtr pDefault);

		[DllImport("winspool.drv", EntryPoint="ClosePrinter")]
		private static extern int apiClosePrinter(IntPtr hPrinter); 

		/// <summary>
		/// Called twice by getPrinterInfo: first with a null buffer and zero size to learn the
		/// needed byte count, then with a buffer of that size.
		/// </summary>
		[DllImport("winspool.drv", EntryPoint="GetPrinter", CharSet=CharSet.Ansi)]
		private static extern Int32 apiGetPrinter(IntPtr hPrinter, Int32 Level, IntPtr pPrinter, Int32 cbBuf, out Int32 pcbNeeded);

		/// <summary>
		/// Opens the shell's printer dialog for the named printer; buttonProperty_Click chooses the
		/// action value by platform.
		/// </summary>
		[DllImport("Shell32.dll", EntryPoint="SHInvokePrinterCommand", CharSet=CharSet.Ansi)]
		private static extern int apiSHInvokePrinterCommand(IntPtr hwnd,int uAction,string lpBuf1,string lpBuf2,bool fModal);

		/// <summary>
		/// Total page count; it supplies the default "to" page and is restored when All is chosen.
		/// </summary>
		private int		_pageCount;
        private int     _currentPageNum;
        /// <summary>
        /// Replaced in the constructor by the caller's object, so the values written in FormClosing
        /// reach the caller directly.
        /// </summary>
        private PrinterSettings _ps = new PrinterSettings();

		/// <summary>
		/// Keeps the selected printer index between runs, under a section named after the product.
		/// </summary>
		private Telsano.Setting.AwIni _ini = new Telsano.Setting.AwIni();

		public AwDlgPrint(PrinterSettings printerSettings, int pageCount, int currentPageNum)
		{
			InitializeComponent();

			_ps = printerSettings;
			_pageCount = pageCount;
            _currentPageNum = currentPageNum;

            // These assignments raise TextChanged, but the boxes are not focused yet, so the All
            // radio stays checked.
            this.textFromPage.Text = "1";
            this.textToPage.Text = pageCount.ToString();
		}

		/// <summary>
		/// Throws a Win32Exception or a plain Exception on any failure; the only caller catches
		/// every exception and blanks the labels.
		/// </summary>
		private AwDlgPrint.PRINTER_INFO_2 getPrinterInfo(string printerName)
		{
			IntPtr hPrinter;
			Int32  needed;
			IntPtr pAddr = IntPtr.Zero;

			int rv = apiOpenPrinter(printerName, out hPrinter, IntPtr.Zero);
			if (rv == 0)
			{
				throw new Win32Exception(Marshal.GetLastWin32Error());
			}
			try
			{
				// 必要なバッファサイズを取得
				apiGetPrinter(hPrinter, 2, IntPtr.Zero, 0, out needed);
				// A size of zero or less means the size query failed, so there is nothing to
				// allocate.
				if (needed <= 0) throw new Exception();
				pAddr = Marshal.AllocHGlobal(needed);
	
				// Level2 
				int cbNeeded;
				rv = apiGetPrinter(hPrinter, 2, pAddr, needed, out cbNeeded);
				if (rv == 0)
				{
					throw new Win32Exception(Marshal.GetLastWin32Error());
				}
				// PtrToStructure turns the string fields into managed strings, so they are still
				// valid after the buffer is freed below.
				AwDlgPrint.PRINTER_INFO_2 ret =  (AwDlgPrint.PRINTER_INFO_2)Marshal.PtrToStructure(pAddr, 
					                          typeof(AwDlgPrint.PRINTER_INFO_2));
				return ret;
			}
			finally
			{
				// Runs on success and on every throw after OpenPrinter; if the allocation was
				// never reached, pAddr is still IntPtr.Zero and FreeHGlobal does nothing.
				apiClosePrinter(hPrinter);
				Marshal.FreeHGlobal(pAddr);
			}
		}

		private string getStatusText(int status)
		{
			string ret = "";

			// status & -status keeps only the lowest set bit, so only one message is shown. For
			// example, 0x410 gives 0x010, "out of paper", rather than "printing". A lowest bit not
			// listed below leaves the empty string.
			switch(status & -status)
			{
				// Zero means no status flag is set.
				case 0:
					ret = "Ready";			//準備完了
					break;
				case 0x00000001: //PRINTER_STATUS_PAUSED
					ret = "The printer is paused.";	//印刷は一時停止中です。				
					break;					
				case 0x00000002: //PRINTER_STATUS_ERROR
					ret = "The printer is in an error state.";	//印刷はエラー状態です。				
					break;					
				case 0x00000004: //PRINTER_STATUS_PENDING_DELETION
					ret = "The printer is being deleted.";	//印刷は削除中です。				
					break;					
				case 0x00000008: //PRINTER_STATUS_PAPER_JAM
					ret = "Paper is jammed in the printer.";	//用紙が詰まっています。			
					break;					
				case 0x00000010: //PRINTER_STATUS_PAPER_OUT
					ret = "The printer is out of paper.";	//用紙切れ				
					break;					
				case 0x00000020: //PRINTER_STATUS_MANUAL_FEED
					ret = "The printer is in a manual feed state.";	//手差し供給機能が設定されています。
					break;					
				case 0x00000040: //PRINTER_STATUS_PAPER_PROBLEM
					ret = "The printer has a paper problem.";	//用紙に問題があります。			
					break;					
				case 0x00000080: //PRINTER_STATUS_OFFLINE
					ret = "The printer is offline.";	//オフラインです。				
					break;					
				case 0x00000100: //PRINTER_STATUS_IO_ACTIVE
					ret = "The printer is in an active input/output state.";	//アクティブ入出力状態です。		
					break;					
				case 0x00000200: //PRINTER_STATUS_BUSY
					ret = "The printer is busy.";	//使用中				
					break;					
				case 0x00000400: //PRINTER_STATUS_PRINTING
					ret = "The printer is printing.";	//印刷中				
					break;					
				case 0x00000800: //PRINTER_STATUS_OUTPUT_BIN_FULL
					ret = "The printer's output bin is full.";	//出力ビンが満杯になっています。	
					break;					
				case 0x00001000: //PRINTER_STATUS_NOT_AVAILABLE
					ret = "The printer is not available for printing.";	//印刷データが利用できません。		
					break;					
				case 0x00002000: //PRINTER_STATUS_WAITING
					ret = "The printer is waiting.";	//使用可能 (印刷ジョブを待機中)		
					break;					
				case 0x00004000: //PRINTER_STATUS_PROCESSING
					ret = "The printer is processing a print job.";	//印刷ジョブを処理中になっています。	
					break;					
				case 0x00008000: //PRINTER_STATUS_INITIALIZING
					ret = "The printer is initializing.";	//内部状態を初期化しています。		
					break;					
				case 0x00010000: //PRINTER_STATUS_WARMING_UP
					ret = "The printer is warming up.";	//印刷の準備中				
					break;					
				case 0x00020000: //PRINTER_STATUS_TONER_LOW
					ret = "The printer is low on toner.";	//トナー残量がわずかです。			
					break;					
				case 0x00040000: //PRINTER_STATUS_NO_TONER
					ret = "The printer is out of toner.";	//トナー切れ				
					break;					
				case 0x00080000: //PRINTER_STATUS_PAGE_PUNT
					ret = "The printer cannot print the current page.";	//印刷対象のページを集計できません。		
					break;					
				case 0x00100000: //PRINTER_STATUS_USER_INTERVENTION
					ret = "The printer has an error that requires the user to do something.";	// エラー発生、ユーザー操作が必要です。	
					break;					
				case 0x00200000: //PRINTER_STATUS_OUT_OF_MEMORY
					ret = "The printer has run out of memory.";	//メモリ不足です。			
					break;					
				case 0x00400000: //PRINTER_STATUS_DOOR_OPEN
					ret = "The printer door is open.";	//印刷は開いている状態です。			
					break;					
				case 0x00800000: //PRINTER_STATUS_SERVER_UNKNOWN
					ret = "The printer status is unknown.";	//状態が不明				
					break;					
				case 0x01000000: //PRINTER_STATUS_POWER_SAVE
					ret = "The printer is in power save mode.";	//省電力モード中です。			
					break;									
			}

			return ret;
		}


		private void AwDlgPrint_Load(object sender, System.EventArgs e)
		{
			System.Collections.ArrayList printerList = new System.Collections.ArrayList();
			int  selectedIndex = 0;

			// A new PrintDocument's settings name the system default printer, which is used when
			// nothing is saved.
			PrintDocument pdDef = new PrintDocument();
            
			string defaultPrinterName = pdDef.PrinterSettings.PrinterName;

			foreach(string s in System.Drawing.Printing.PrinterSettings.InstalledPrinters)
			{
				printerList.Add(s);
			}

			// The saved PrinterId is an index into this sorted list, so it points to a printer
			// only by its position in that order.
			printerList.Sort();
			for(int i=0; i < printerList.Count; i++)
			{
				string s = printerList[i].ToString();
				this.comboPrinterName.Items.Add(s);

				if(s == defaultPrinterName) 
				{
					selectedIndex = i;
				}
			}

			// With no printers, OK and Properties are disabled and no selection is made, so the
			// info labels stay empty.
			if(printerList.Count == 0)
			{
				this.buttonProperty.Enabled = false;
                this.buttonOk.Enabled       = false;
			}

            this.labelFromJa.Visible = false;
            this.labelToJa.Visible = false;


			// Setting SelectedIndex raises SelectedIndexChanged, which fills the info labels. A
			// non-numeric ini value or an index out of range throws, and the catch falls back to
			// the default printer's index when the list is not empty.
			try
			{
				this.comboPrinterName.SelectedIndex 
					= int.Parse(this._ini.GetValue(Application.ProductName, "PrinterId", selectedIndex.ToString()));
			}
			catch
			{
				if(printerList.Count > 0)
					this.comboPrinterName.SelectedIndex = selectedIndex;
			}
		}

		private void AwDlgPrint_FormClosing(object sender, System.Windows.Forms.FormClosingEventArgs e)
		{
			int     fromPage = 1;
			int		toPage   = this._pageCount;
			short   copies   = 1;
			bool	isError  = false;

			// キャンセルの場合はそのまま終了
			if(this.DialogResult == DialogResult.Cancel)
			{
				return;
			}


			try
			{
				fromPage = int.Parse(this.textFromPage.Text);
				toPage   = int.Parse(this.textToPage.Text);
				// The copies control is limited to 1 to 1000, so the cast to short cannot
				// overflow.
				copies   = (short)this.numericCopies.Value;

				if(fromPage < 1)	   isError = true;
				if(toPage < 1)		   isError = true;
				// The range must be ascending, so from 3 to 2 is an error; a single page such as 2
				// to 2 is accepted.
				if(toPage < fromPage)  isError = true;
				if(copies < 1)         isError = true;
			}
			catch
			{
				isError = true;
			}

			// Validation Error
			if(isError)
			{
                string message = "Inputted value is not right.    ";
				MessageBox.Show(message, "Confirmation", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
				// Keeps the dialog open with the user's input kept, so it can be corrected.
				e.Cancel = true;
				return;
			}

			// 有効な情報の場合は PrintSettings に反映して終了
			this._ps.Collate   = this.checkCollate.Checked;
			this._ps.Copies    = copies;
			this._ps.FromPage  = fromPage;
			this._ps.ToPage    = toPage;
			this._ps.PrinterName = this.comboPrinterName.Text;
			this._ps.PrintToFile = this.checkPrintToFile.Checked;

			// Current Page also becomes SomePages, with from and to both set to the current page
			// by its radio handler.
			if(this.radioAllPages.Checked)
			{
				this._ps.PrintRange = PrintRange.AllPages;
			}
			else
			{
				this._ps.PrintRange = PrintRange.SomePages;
			}

			// 使用したプリンタを保存
			this._ini.WriteValue(Application.ProductName, "PrinterId", this.comboPrinterName.SelectedIndex.ToString());
		}

		private void comboPrinterName_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			string pname = this.comboPrinterName.Text;
			// Repaints the combo before the spooler call, which may take a while.
			this.comboPrinterName.Update();

			try
			{
				PRINTER_INFO_2 pri = this.getPrinterInfo(pname);
				this.labelInfo1.Text = this.getStatusText(pri.Status);
				this.labelInfo2.Text = pri.pDriverName;
				this.labelInfo3.Text = pri.pPortName;
				this.labelInfo4.Text = pri.pComment;
			}
			catch
			{
				this.labelInfo1.Text = "";
				this.labelInfo2.Text = "";
				this.labelInfo3.Text = "";
				this.labelInfo4.Text = "";
			}
		}

		private void buttonProperty_Click(object sender, System.EventArgs e)
		{
			// The shell action passed depends on whether the platform is Win32NT; the call is
			// modal, so the dialog waits until the printer dialog is closed.
			OperatingSystem os = Environment.OSVersion;

			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor;
			if(os.Platform == PlatformID.Win32NT)
			{
				apiSHInvokePrinterCommand(Handle, 6, this.comboPrinterName.Text, "", true);
			}
			else
			{
				apiSHInvokePrinterCommand(Handle, 1, this.comboPrinterName.Text, "", true);
			}
		}

		private void radioAllPages_CheckedChanged(object sender, System.EventArgs e)
		{
            // CheckedChanged fires both when the button is checked and when it is unchecked, so
            // only checking it resets the range.
            if (this.radioAllPages.Checked)
            {
                this.textFromPage.Text = "1";
                this.textToPage.Text = this._pageCount.ToString();
            }		
		}

        private void radioCurrentPage_CheckedChanged(object sender, EventArgs e)
        {
            if (this.radioCurrentPage.Checked)
            {
                this.textFromPage.Text = this._currentPageNum.ToString();
                this.textToPage.Text = this._currentPageNum.ToString();
            }
        }

        private void textFromPage_TextChanged(object sender, System.EventArgs e)
		{
			// The Focused test lets only the user's typing switch to Pages; text set by the radio
			// handlers or the constructor does not.
			if(this.textFromPage.Focused) this.radioSomePages.Checked = true;
		}

		private void textToPage_TextChanged(object sender, System.EventArgs e)
		{
			if(this.textToPage.Focused) this.radioSomePages.Checked = true;		
		}

		private void numericCopies_ValueChanged(object sender, System.EventArgs e)
		{
			// Collation only matters with more than one copy; disabling the box does not clear its
			// Checked state, which FormClosing still reads.
			if(1 < this.numericCopies.Value)
			{
				this.checkCollate.Enabled = true;
			}
			else
			{
				this.checkCollate.Enabled = false;
			}
		}

		private void checkCollate_CheckedChanged(object sender, System.EventArgs e)
		{
			// The two pictures lie at the same position, so exactly one of them is shown at a
			// time.
			if(this.checkCollate.Checked)
			{
				this.pictureCollateTrue.Visible  = true;
				this.pictureCollateFalse.Visible = false;
			}
			else
			{
				this.pictureCollateTrue.Visible  = false;
				this.pictureCollateFalse.Visible = true;
			}

		}
	}
}
