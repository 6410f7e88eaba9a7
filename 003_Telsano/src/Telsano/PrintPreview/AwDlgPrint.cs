/*
 * A modal print dialog that edits a PrinterSettings object handed in by the caller. On load it
 * lists the installed printers in sorted order and selects one, using the index saved in the ini
 * file or else the default printer. Each printer selection queries the Windows spooler through
 * OpenPrinter and GetPrinter (level 2) to show status, driver, port and comment. The page-range
 * radios and text boxes update each other, and the copies spinner enables the collate box, which
 * swaps the two preview pictures. When the dialog closes with OK, the Closing handler checks the
 * inputs, keeps the dialog open on bad values, and otherwise writes them into the caller's
 * PrinterSettings and saves the printer index.
 */
using System;
using System.Drawing;
using System.Collections;
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing.Printing;
using System.Runtime.InteropServices;
using Telsano.Setting;

namespace Telsano.PrintPreview
{
	/// <summary>
	/// 印刷ダイアログを作成するクラス
	/// </summary>
	public class AwDlgPrint : Form
	{
		private System.Windows.Forms.GroupBox groupBox1;
		private System.Windows.Forms.GroupBox groupBox2;
		private System.Windows.Forms.GroupBox groupBox3;
		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.Label label2;
		private System.Windows.Forms.Label label3;
		private System.Windows.Forms.Label label4;
		private System.Windows.Forms.Label label5;
		private System.Windows.Forms.Button buttonProperty;
		private System.Windows.Forms.Button buttonCancel;
		private System.Windows.Forms.Label labelInfo2;
		private System.Windows.Forms.Label labelInfo4;
		private System.Windows.Forms.Label labelInfo3;
		private System.Windows.Forms.Label labelInfo1;
		private System.Windows.Forms.Button buttonOk;
		private System.Windows.Forms.CheckBox checkPrintToFile;
		private System.Windows.Forms.ComboBox comboPrinterName;
		private System.Windows.Forms.PictureBox pictureCollateTrue;
		private System.Windows.Forms.TextBox textToPage;
		private System.Windows.Forms.TextBox textFromPage;
		private System.Windows.Forms.RadioButton radioAllPages;
		private System.Windows.Forms.RadioButton radioSomePages;
		private System.Windows.Forms.PictureBox pictureCollateFalse;
		private System.Windows.Forms.NumericUpDown numericCopies;
		private System.Windows.Forms.CheckBox checkCollate;
		private System.Windows.Forms.Label labelToEn;
		private System.Windows.Forms.Label labelFromEn;
		private System.Windows.Forms.Label labelFromJa;
		private System.Windows.Forms.Label labelToJa;
		private System.Windows.Forms.Label labelCopies;
		private System.Windows.Forms.RadioButton radioCurrentPage;

		/// <summary>
		/// 必要なデザイナ変数です。
		/// </summary>
		private System.ComponentModel.Container components = null;
		/// <summary>
		/// Placeholder only; the constructor replaces it with the caller's object.
		/// </summary>
		private System.Drawing.Printing.PrinterSettings _ps = new System.Drawing.Printing.PrinterSettings();
		/// <summary>
		/// Total page count, used to fill the range when "All" is chosen.
		/// </summary>
		private int _pageCount;
		/// <summary>
		/// Page shown in the preview, used as both ends of the range when "Current Page" is chosen.
		/// </summary>
		private int _currentPageNum;
		/// <summary>
		/// Stores and reads the selected printer's combo index under the key "PrinterId".
		/// </summary>
		private AwIni _ini = new AwIni();


		/// <summary>
		/// コンストラクタ
		/// </summary>
		/// <param name="printerSettings">印刷設定オブジェクト</param>
		/// <param name="pageCount">総ページ数</param>
		/// <param name="currentPageNum">現在のページ数</param>
		public AwDlgPrint(System.Drawing.Printing.PrinterSettings printerSettings ,int pageCount, int currentPageNum)
		{
			//
			// Windows フォーム デザイナ サポートに必要です。
			//
			InitializeComponent();

			// Only the reference is kept, so the settings written in AwDlgPrint_Closing land in
			// the caller's object.
			_ps = printerSettings;
			_pageCount = pageCount;
			_currentPageNum = currentPageNum;
			// The designer sets both boxes to "1"; this overrides them with the full document,
			// e.g. pageCount 12 gives 1 to 12. Neither box has focus yet, so the TextChanged
			// handlers leave radioAllPages selected.
			textFromPage.Text = "1";
			textToPage.Text = pageCount.ToString();
		}

		#region Dispose

		/// <summary>
		/// 使用されているリソースに対してクリーンアップを実行します。
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if( components != null )
					components.Dispose();
			}
			base.Dispose( disposing );
		}

		#endregion

		#region Windows フォーム デザイナで生成されたコード 
		/// <summary>
		/// デザイナ サポートに必要なメソッドです。コード エディタで
		/// このメソッドを変更しないでください。
		/// </summary>
		private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(AwDlgPrint));
			this.groupBox1 = new System.Windows.Forms.GroupBox();
			this.checkPrintToFile = new System.Windows.Forms.CheckBox();
			this.buttonProperty = new System.Windows.Forms.Button();
			this.comboPrinterName = new System.Windows.Forms.ComboBox();
			this.label1 = new System.Windows.Forms.Label();
			this.label2 = new System.Windows.Forms.Label();
			this.label3 = new System.Windows.Forms.Label();
			this.label4 = new System.Windows.Forms.Label();
			this.label5 = new System.Windows.Forms.Label();
			this.labelInfo2 = new System.Windows.Forms.Label();
			this.labelInfo4 = new System.Windows.Forms.Label();
			this.labelInfo3 = new System.Windows.Forms.Label();
			this.labelInfo1 = new System.Windows.Forms.Label();
			this.pictureCollateTrue = new System.Windows.Forms.PictureBox();
			this.groupBox2 = new System.Windows.Forms.GroupBox();
			this.radioCurrentPage = new System.Windows.Forms.RadioButton();
			this.labelToEn = new System.Windows.Forms.Label();
			this.labelFromEn = new System.Windows.Forms.Label();
			this.textToPage = new System.Windows.Forms.TextBox();
			this.labelFromJa = new System.Windows.Forms.Label();
			this.textFromPage = new System.Windows.Forms.TextBox();
			this.radioAllPages = new System.Windows.Forms.RadioButton();
			this.labelToJa = new System.Windows.Forms.Label();
			this.radioSomePages = new System.Windows.Forms.RadioButton();
			this.groupBox3 = new System.Windows.Forms.GroupBox();
			this.pictureCollateFalse = new System.Windows.Forms.PictureBox();
			this.numericCopies = new System.Windows.Forms.NumericUpDown();
			this.labelCopies = new System.Windows.Forms.Label();
			this.checkCollate = new System.Windows.Forms.CheckBox();
			this.buttonOk = new System.Windows.Forms.Button();
			this.buttonCancel = new System.Windows.Forms.Button();
			this.groupBox1.SuspendLayout();
			this.groupBox2.SuspendLayout();
			this.groupBox3.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.numericCopies)).BeginInit();
			this.SuspendLayout();
			// 
			// groupBox1
			// 
			this.groupBox1.Controls.AddRange(new System.Windows.Forms.Control[] {
																					this.checkPrintToFile,
																					this.buttonProperty,
																					this.comboPrinterName,
																					this.label1,
																					this.label2,
																					this.label3,
																					this.label4,
																					this.label5,
																					this.labelInfo2,
																					this.labelInfo4,
																					this.labelInfo3,
																					this.labelInfo1});
			this.groupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.groupBox1.Location = new System.Drawing.Point(15, 10);
			this.groupBox1.Name = "groupBox1";
			this.groupBox1.Size = new System.Drawing.Size(475, 120);
			this.groupBox1.TabIndex = 0;
			this.groupBox1.TabStop = false;
			this.groupBox1.Text = "Printer";
			// 
			// checkPrintToFile
			// 
			this.checkPrintToFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.checkPrintToFile.Location = new System.Drawing.Point(355, 90);
			this.checkPrintToFile.Name = "checkPrintToFile";
			this.checkPrintToFile.Size = new System.Drawing.Size(115, 18);
			this.checkPrintToFile.TabIndex = 11;
			this.checkPrintToFile.Text = "Print to fi&le";
			// 
			// buttonProperty
			// 
			this.buttonProperty.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.buttonProperty.Location = new System.Drawing.Point(355, 21);
			this.buttonProperty.Name = "buttonProperty";
			this.buttonProperty.Size = new System.Drawing.Size(100, 21);
			this.buttonProperty.TabIndex = 10;
			this.buttonProperty.Text = "&Properties";
			this.buttonProperty.Click += new System.EventHandler(this.buttonProperty_Click);
			// 
			// comboPrinterName
			// 
			this.comboPrinterName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.comboPrinterName.Location = new System.Drawing.Point(95, 21);
			this.comboPrinterName.Name = "comboPrinterName";
			this.comboPrinterName.Size = new System.Drawing.Size(250, 20);
			this.comboPrinterName.TabIndex = 1;
			this.comboPrinterName.SelectedIndexChanged += new System.EventHandler(this.comboPrinterName_SelectedIndexChanged);
			// 
			// label1
			// 
			this.label1.Location = new System.Drawing.Point(20, 25);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(70, 12);
			this.label1.TabIndex = 0;
			this.label1.Text = "&Name:";
			// 
			// label2
			// 
			this.label2.Location = new System.Drawing.Point(20, 48);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(70, 12);
			this.label2.TabIndex = 2;
			this.label2.Text = "Status:";
			// 
			// label3
			// 
			this.label3.Location = new System.Drawing.Point(20, 63);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(70, 12);
			this.label3.TabIndex = 4;
			this.label3.Text = "Type:";
			// 
			// label4
			// 
			this.label4.Location = new System.Drawing.Point(20, 78);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(70, 12);
			this.label4.TabIndex = 6;
			this.label4.Text = "Where:";
			// 
			// label5
			// 
			this.label5.Location = new System.Drawing.Point(20, 93);
			this.label5.Name = "label5";
			this.label5.Size = new System.Drawing.Size(70, 12);
			this.label5.TabIndex = 8;
			this.label5.Text = "Comment:";
			// 
			// labelInfo2
			// 
			this.labelInfo2.Location = new System.Drawing.Point(95, 63);
			this.labelInfo2.Name = "labelInfo2";
			this.labelInfo2.Size = new System.Drawing.Size(355, 12);
			this.labelInfo2.TabIndex = 5;
			// 
			// labelInfo4
			// 
			this.labelInfo4.Location = new System.Drawing.Point(95, 93);
			this.labelInfo4.Name = "labelInfo4";
			this.labelInfo4.Size = new System.Drawing.Size(245, 12);
			this.labelInfo4.TabIndex = 9;
			// 
			// labelInfo3
			// 
			this.labelInfo3.Location = new System.Drawing.Point(95, 78);
			this.labelInfo3.Name = "labelInfo3";
			this.labelInfo3.Size = new System.Drawing.Size(355, 12);
			this.labelInfo3.TabIndex = 7;
			// 
			// labelInfo1
			// 
			this.labelInfo1.Location = new System.Drawing.Point(95, 48);
			this.labelInfo1.Name = "labelInfo1";
			this.labelInfo1.Size = new System.Drawing.Size(355, 12);
			this.labelInfo1.TabIndex = 3;
			// 
			// pictureCollateTrue
			// 
			this.pictureCollateTrue.Image = ((System.Drawing.Bitmap)(resources.GetObject("pictureCollateTrue.Image")));
			this.pictureCollateTrue.Location = new System.Drawing.Point(40, 70);
			this.pictureCollateTrue.Name = "pictureCollateTrue";
			this.pictureCollateTrue.Size = new System.Drawing.Size(100, 38);
			this.pictureCollateTrue.TabIndex = 5;
			this.pictureCollateTrue.TabStop = false;
			this.pictureCollateTrue.Visible = false;
			// 
			// groupBox2
			// 
			this.groupBox2.Controls.AddRange(new System.Windows.Forms.Control[] {
																					this.radioCurrentPage,
																					this.labelToEn,
																					this.labelFromEn,
																					this.textToPage,
																					this.labelFromJa,
																					this.textFromPage,
																					this.radioAllPages,
																					this.labelToJa,
																					this.radioSomePages});
			this.groupBox2.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.groupBox2.Location = new System.Drawing.Point(15, 140);
			this.groupBox2.Name = "groupBox2";
			this.groupBox2.Size = new System.Drawing.Size(260, 133);
			this.groupBox2.TabIndex = 1;
			this.groupBox2.TabStop = false;
			this.groupBox2.Text = "Print range";
			// 
			// radioCurrentPage
			// 
			this.radioCurrentPage.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.radioCurrentPage.Location = new System.Drawing.Point(20, 100);
			this.radioCurrentPage.Name = "radioCurrentPage";
			this.radioCurrentPage.Size = new System.Drawing.Size(200, 16);
			this.radioCurrentPage.TabIndex = 8;
			this.radioCurrentPage.Text = "C&urrent Page";
			this.radioCurrentPage.CheckedChanged += new System.EventHandler(this.radioCurrentPage_CheckedChanged);
			// 
			// labelToEn
			// 
			this.labelToEn.Location = new System.Drawing.Point(85, 78);
			this.labelToEn.Name = "labelToEn";
			this.labelToEn.Size = new System.Drawing.Size(30, 12);
			this.labelToEn.TabIndex = 5;
			this.labelToEn.Text = "&to:";
			this.labelToEn.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			// 
			// labelFromEn
			// 
			this.labelFromEn.Location = new System.Drawing.Point(85, 52);
			this.labelFromEn.Name = "labelFromEn";
			this.labelFromEn.Size = new System.Drawing.Size(30, 12);
			this.labelFromEn.TabIndex = 2;
			this.labelFromEn.Text = "&from:";
			this.labelFromEn.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			// 
			// textToPage
			// 
			this.textToPage.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.textToPage.Location = new System.Drawing.Point(120, 75);
			this.textToPage.MaxLength = 5;
			this.textToPage.Name = "textToPage";
			this.textToPage.Size = new System.Drawing.Size(40, 19);
			this.textToPage.TabIndex = 6;
			this.textToPage.Text = "1";
			this.textToPage.TextChanged += new System.EventHandler(this.textToPage_TextChanged);
			// 
			// labelFromJa
			// 
			this.labelFromJa.Location = new System.Drawing.Point(165, 52);
			this.labelFromJa.Name = "labelFromJa";
			this.labelFromJa.Size = new System.Drawing.Size(85, 12);
			this.labelFromJa.TabIndex = 4;
			this.labelFromJa.Text = "ページから";
			this.labelFromJa.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// textFromPage
			// 
			this.textFromPage.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.textFromPage.Location = new System.Drawing.Point(120, 49);
			this.textFromPage.MaxLength = 5;
			this.textFromPage.Name = "textFromPage";
			this.textFromPage.Size = new System.Drawing.Size(40, 19);
			this.textFromPage.TabIndex = 3;
			this.textFromPage.Text = "1";
			this.textFromPage.TextChanged += new System.EventHandler(this.textFromPage_TextChanged);
			// 
			// radioAllPages
			// 
			this.radioAllPages.Checked = true;
			this.radioAllPages.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.radioAllPages.Location = new System.Drawing.Point(20, 25);
			this.radioAllPages.Name = "radioAllPages";
			this.radioAllPages.Size = new System.Drawing.Size(100, 16);
			this.radioAllPages.TabIndex = 0;
			this.radioAllPages.TabStop = true;
			this.radioAllPages.Text = "&All";
			this.radioAllPages.CheckedChanged += new System.EventHandler(this.radioAllPages_CheckedChanged);
			// 
			// labelToJa
			// 
			this.labelToJa.Location = new System.Drawing.Point(165, 78);
			this.labelToJa.Name = "labelToJa";
			this.labelToJa.Size = new System.Drawing.Size(85, 12);
			this.labelToJa.TabIndex = 7;
			this.labelToJa.Text = "ページまで";
			this.labelToJa.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// radioSomePages
			// 
			this.radioSomePages.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.radioSomePages.Location = new System.Drawing.Point(20, 50);
			this.radioSomePages.Name = "radioSomePages";
			this.radioSomePages.Size = new System.Drawing.Size(100, 16);
			this.radioSomePages.TabIndex = 1;
			this.radioSomePages.Text = "Pa&ges";
			// 
			// groupBox3
			// 
			this.groupBox3.Controls.AddRange(new System.Windows.Forms.Control[] {
																					this.pictureCollateFalse,
																					this.numericCopies,
																					this.labelCopies,
																					this.checkCollate,
																					this.pictureCollateTrue});
			this.groupBox3.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.groupBox3.Location = new System.Drawing.Point(290, 140);
			this.groupBox3.Name = "groupBox3";
			this.groupBox3.Size = new System.Drawing.Size(200, 133);
			this.groupBox3.TabIndex = 2;
			this.groupBox3.TabStop = false;
			this.groupBox3.Text = "Copies";
			// 
			// pictureCollateFalse
			// 
			this.pictureCollateFalse.Image = ((System.Drawing.Bitmap)(resources.GetObject("pictureCollateFalse.Image")));
			this.pictureCollateFalse.Location = new System.Drawing.Point(40, 70);
			this.pictureCollateFalse.Name = "pictureCollateFalse";
			this.pictureCollateFalse.Size = new System.Drawing.Size(100, 38);
			this.pictureCollateFalse.TabIndex = 5;
			this.pictureCollateFalse.TabStop = false;
			// 
			// numericCopies
			// 
			this.numericCopies.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.numericCopies.Location = new System.Drawing.Point(130, 22);
			this.numericCopies.Maximum = new System.Decimal(new int[] {
																		  1000,
																		  0,
																		  0,
																		  0});
			this.numericCopies.Minimum = new System.Decimal(new int[] {
																		  1,
																		  0,
																		  0,
																		  0});
			this.numericCopies.Name = "numericCopies";
			this.numericCopies.Size = new System.Drawing.Size(50, 19);
			this.numericCopies.TabIndex = 1;
			this.numericCopies.Value = new System.Decimal(new int[] {
																		 1,
																		 0,
																		 0,
																		 0});
			this.numericCopies.TextChanged += new System.EventHandler(this.numericCopies_TextChanged);
			this.numericCopies.ValueChanged += new System.EventHandler(this.numericCopies_ValueChanged);
			// 
			// labelCopies
			// 
			this.labelCopies.Location = new System.Drawing.Point(20, 25);
			this.labelCopies.Name = "labelCopies";
			this.labelCopies.Size = new System.Drawing.Size(105, 12);
			this.labelCopies.TabIndex = 0;
			this.labelCopies.Text = "Number of &copies:";
			this.labelCopies.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			// 
			// checkCollate
			// 
			this.checkCollate.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.checkCollate.Location = new System.Drawing.Point(20, 50);
			this.checkCollate.Name = "checkCollate";
			this.checkCollate.Size = new System.Drawing.Size(140, 18);
			this.checkCollate.TabIndex = 2;
			this.checkCollate.Text = "C&ollate";
			this.checkCollate.Enabled = false;
			this.checkCollate.CheckedChanged += new System.EventHandler(this.checkCollate_CheckedChanged);
			// 
			// buttonOk
			// 
			this.buttonOk.DialogResult = System.Windows.Forms.DialogResult.OK;
			this.buttonOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.buttonOk.Location = new System.Drawing.Point(320, 285);
			this.buttonOk.Name = "buttonOk";
			this.buttonOk.Size = new System.Drawing.Size(80, 21);
			this.buttonOk.TabIndex = 3;
			this.buttonOk.Text = "OK";
			// 
			// buttonCancel
			// 
			this.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.buttonCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.buttonCancel.Location = new System.Drawing.Point(410, 285);
			this.buttonCancel.Name = "buttonCancel";
			this.buttonCancel.Size = new System.Drawing.Size(80, 21);
			this.buttonCancel.TabIndex = 4;
			this.buttonCancel.Text = "Cancel";
			// 
			// AwDlgPrint
			// 
			this.AcceptButton = this.buttonOk;
			this.AutoScale = false;
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 12);
			this.CancelButton = this.buttonCancel;
			this.ClientSize = new System.Drawing.Size(504, 318);
			this.ControlBox = false;
			this.Controls.AddRange(new System.Windows.Forms.Control[] {
																		  this.buttonOk,
																		  this.groupBox3,
																		  this.groupBox2,
																		  this.groupBox1,
																		  this.buttonCancel});
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.KeyPreview = true;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "AwDlgPrint";
			this.ShowInTaskbar = false;
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
			this.Text = "Print";
			this.Closing += new System.ComponentModel.CancelEventHandler(this.AwDlgPrint_Closing);
			this.Load += new System.EventHandler(this.AwDlgPrint_Load);
			this.groupBox1.ResumeLayout(false);
			this.groupBox2.ResumeLayout(false);
			this.groupBox3.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.numericCopies)).EndInit();
			this.ResumeLayout(false);
		}
		#endregion

		/// <summary>
		/// PRINTER_INFO_2構造体
		/// </summary>
		private struct PRINTER_INFO_2
		{
			/// <summary>
			/// Fields must stay in the native level-2 order, because Marshal.PtrToStructure copies
			/// them from the buffer in declaration order.
			/// </summary>
			public string pServerName;
			public string pPrinterName;
			public string pShareName;
			public string pPortName;
			public string pDriverName;
			public string pComment;
			public string pLocation;
			public System.IntPtr pDevMode;
			public string pSepFile;
			public string pPrintProcessor;
			public string pDatatype;
			public string pParameters;
			public System.IntPtr pSecurityDescriptor;
			public int Attributes;
			public int Priority;
			public int DefaultPriority;
			public int StartTime;
			public int UntilTime;
			public int Status;
			public int cJobs;
			public int AveragePPM;
		}

		/// <summary>
		/// 指定されたプリンタのハンドルを取得する。
		/// </summary>
		/// <param name="pPrinterName">プリンタ名。</param>
		/// <param name="phPrinter">プリンタハンドルを受け取る変数へのポインタ。</param>
		/// <param name="pDefault">nullでOK。</param>
		/// <returns>0:エラー、0以上:成功</returns>
		[DllImport("winspool.drv", EntryPoint="OpenPrinter", CharSet=CharSet.Ansi)]
		static extern int apiOpenPrinter(
			String pPrinterName,
			out IntPtr phPrinter,
			IntPtr pDefault
			);

		/// <summary>
		/// 指定されたプリンタのハンドルを開放する。
		/// </summary>
		/// <param name="hPrinter">プリンタハンドル。</param>
		/// <returns>0:エラー、0以上:成功</returns>
		[DllImport("winspool.drv", EntryPoint="ClosePrinter")]
		static extern int apiClosePrinter(
			IntPtr hPrinter
			);
	
		/// <summary>
		/// プリンタ情報を取得する。
		/// </summary>
		/// <param name="hPrinter">プリンタハンドル。</param>
		/// <param name="Level">取得したい情報のタイプ。</param>
		/// <param name="pPrinter">取得した情報を受け取るメモリブロックへのポインタ。</param>
		/// <param name="cbBuf">pPrinterに指定したメモリ領域のサイズ。</param>
		/// <param name="pcbNeeded">pPrinterに必要なサイズを受け取る変数へのポインタ。</param>
		/// <returns>0:エラー、0以上:成功</returns>
		[DllImport("winspool.drv", EntryPoint="GetPrinter", CharSet=CharSet.Ansi)]
		static extern int apiGetPrinter(
			IntPtr hPrinter,
			int Level,
			IntPtr pPrinter,
			int cbBuf,
			out int pcbNeeded
			);

		/// <summary>
		/// プリンタコマンドを呼び出す
		/// </summary>
		/// <param name="hwnd">コマンドが実行される時に画面上に表示される親ウインドウのウインドウハンドル。</param>
		/// <param name="uAction">実行するアクション。</param>
		/// <param name="lpBuf1">アクションの種類によって値の意味は違うらしい。</param>
		/// <param name="lpBuf2">アクションの種類によって値の意味は違うらしい。</param>
		/// <param name="fModal">プロパティシートを表示するか否かを指定する値。</param>
		/// <returns>0:エラー、0以上:成功</returns>
		[DllImport("Shell32.dll", EntryPoint="SHInvokePrinterCommand", CharSet=CharSet.Ansi)]
		static extern int apiSHInvokePrinterCommand(
			IntPtr hwnd,
			int uAction,
			String lpBuf1,
			String lpBuf2,
			Boolean fModal
			);

		/// <summary>
		/// 指定したプリンタの詳細情報を取得する。
		/// </summary>
		/// <param name="printerName">プリンタ名。</param>
		/// <returns>取得したプリンタ情報。</returns>
		private PRINTER_INFO_2 getPrinterInfo(string printerName)
		{
			// Opens the printer, reads its level-2 information in two calls, and closes the handle
			// in finally. Every failure ends in an exception, which the caller turns into blank
			// labels.
			IntPtr hPrinter;
			int ret;
			// Starts as IntPtr.Zero so the finally block has a defined value to free even if the
			// code throws before allocating.
			IntPtr pPrinter = IntPtr.Zero;

			ret = apiOpenPrinter(printerName, out hPrinter, System.IntPtr.Zero);

			if (ret == 0)
			{
				throw new Win32Exception(Marshal.GetLastWin32Error());
			}

			try
			{
				int cbBuf;
				// This first call passes no buffer. Its only purpose is to report the needed size
				// in cbBuf, so its return value is ignored.
				apiGetPrinter(hPrinter, 2, System.IntPtr.Zero, 0, out cbBuf);
				if (cbBuf <= 0)
				{
					throw new Exception();
				}
				pPrinter = Marshal.AllocHGlobal(cbBuf);

				int pcbNeeded;
				ret = apiGetPrinter(hPrinter, 2, pPrinter, cbBuf, out pcbNeeded);
				if (ret == 0)
				{
					throw new Win32Exception(Marshal.GetLastWin32Error());
				}

				// PtrToStructure copies the strings into managed strings, so the returned text
				// stays usable after the buffer is freed in finally.
				PRINTER_INFO_2 pInfo2 = (PRINTER_INFO_2)Marshal.PtrToStructure(pPrinter, typeof(PRINTER_INFO_2));
				return pInfo2;
			}
			finally
			{
				apiClosePrinter(hPrinter);
				Marshal.FreeHGlobal(pPrinter);
			}
		}

		/// <summary>
		/// プリンタのステータスの表示文字列を取得する。
		/// </summary>
		/// <param name="status">ステータスの整数値。</param>
		/// <returns>ステータスの表示文字列。</returns>
		private string getStatusText(int status)
		{
			string statusText = "";

			// status & -status keeps only the lowest set bit, so one message is chosen when
			// several flags are set. For example 136 (8 + 128) & -136 gives 8, which reports a
			// paper jam rather than offline. A status of 0 gives "Ready". A lowest bit above
			// 16777216 falls to default and returns an empty string.
			switch (status & -status)
			{
				case 0:
					statusText = "Ready";
					break;

				case 1:
					statusText = "The printer is paused.";
					break;

				case 2:
					statusText = "The printer is in an error state.";
					break;

				case 4:
					statusText = "The printer is being deleted.";
					break;

				case 8:
					statusText = "Paper is jammed in the printer.";
					break;

				case 16:
					statusText = "The printer is out of paper.";
					break;

				case 32:
					statusText = "The printer is in a manual feed state.";
					break;

				case 64:
					statusText = "The printer has a paper problem.";
					break;

				case 128:
					statusText = "The printer is offline.";
					break;

				case 256:
					statusText = "The printer is in an active input/output state.";
					break;

				case 512:
					statusText = "The printer is busy.";
					break;

				case 1024:
					statusText = "The printer is printing.";
					break;

				case 2048:
					statusText = "The printer's output bin is full.";
					break;

				case 4096:
					statusText = "The printer is not available for printing.";
					break;

				case 8192:
					statusText = "The printer is waiting.";
					break;

				case 16384:
					statusText = "The printer is processing a print job.";
					break;

				case 32768:
					statusText = "The printer is initializing.";
					break;

				case 65536:
					statusText = "The printer is warming up.";
					break;

				case 131072:
					statusText = "The printer is low on toner.";
					break;

				case 262144:
					statusText = "The printer is out of toner.";
					break;

				case 524288:
					statusText = "The printer cannot print the current page.";
					break;

				case 1048576:
					statusText = "The printer has an error that requires the user to do something.";
					break;

				case 2097152:
					statusText = "The printer has run out of memory.";
					break;

				case 4194304:
					statusText = "The printer door is open.";
					break;

				case 8388608:
					statusText = "The printer status is unknown.";
					break;

				case 16777216:
					statusText = "The printer is in power save mode.";
					break;

				default:
					break;
			}

			return statusText;
		}

		/// <summary>
		/// ロード時の処理。
		/// </summary>
		private void AwDlgPrint_Load(object sender, System.EventArgs e)
		{
			ArrayList printerList = new ArrayList();		// 印刷デバイスのArrayList
			int selectedIndex = 0;
			// A new PrintDocument starts with the system default printer, so its PrinterName marks
			// which entry to preselect.
			PrintDocument printDocument = new PrintDocument();

			// 使用プリンタ名を取得
			string strUsingPrinter = printDocument.PrinterSettings.PrinterName;

			// プリンタ一覧をArrayListに詰める
			foreach (string printer in PrinterSettings.InstalledPrinters)
			{
				printerList.Add(printer);
			}


			//アルファベット順に並び替える
			printerList.Sort();


			// 印刷デバイス名一覧をComboに設定
			for (int i = 0; i < printerList.Count; i++)
			{
				string printer = printerList[i].ToString();
				this.comboPrinterName.Items.Add(printer);

				// 使用プリンタを判別する
				if (printer == strUsingPrinter)
				{
					// If the default printer is not in the list, selectedIndex stays 0 and the
					// first entry is used.
					selectedIndex = i;
				}
			}

			// プリンタが存在しない初期化
			if (printerList.Count == 0)
			{
				// With no printers, only Cancel can close the dialog.
				this.buttonProperty.Enabled = false;
				this.buttonOk.Enabled = false;
			}
			// Only the English "from:" and "to:" labels stay visible.
			this.labelFromJa.Visible = false;
			this.labelToJa.Visible = false;

			//ini
			try
			{
				// Setting SelectedIndex raises SelectedIndexChanged, which fills the info labels.
				// A non-numeric ini value or an index outside the list throws, and the catch falls
				// back to the default printer.
				this.comboPrinterName.SelectedIndex = int.Parse(_ini.GetValue(Application.ProductName, "PrinterId", selectedIndex.ToString()));
			}
			catch
			{
				// Guarded because assigning index 0 to an empty combo would throw.
				if (0 < printerList.Count)
					this.comboPrinterName.SelectedIndex = selectedIndex;
			}
		}

		/// <summary>
		/// 閉じる時の処理
		/// </summary>
		private void AwDlgPrint_Closing(object sender, System.ComponentModel.CancelEventArgs e)
	{
		int fromPage = 1;
		int toPage = _pageCount;
		short copies = 1;
		bool err = false;

		// Cancel skips validation, so neither the settings nor the ini are changed.
		if (this.DialogResult == DialogResult.Cancel)
		{
			return;
		}

		// Page Range
		try
		{
			// Text that is not a whole number throws FormatException, which the catch turns into
			// err. Casting copies to short is within range because the spinner's maximum is 1000.
			fromPage = int.Parse(textFromPage.Text);
			toPage = int.Parse(textToPage.Text);
			copies = (short)numericCopies.Value;

			if (fromPage < 1)
			{
				err = true;
			}
			if (toPage < 1)
			{
				err = true;
			}
			// Rejects a reversed range, e.g. from 5 to 3.
			if (toPage < fromPage)
			{
				err = true;
			}
			if (copies < 1)
			{
				err = true;
			}
		}
		catch
		{
			err = true;
		}

		if (err)
		{
			string message = "Inputted value is not right.    ";
			MessageBox.Show(message, "Confirmation",
				MessageBoxButtons.OK,
				MessageBoxIcon.Warning);
			// Cancelling the close keeps the dialog open so the user can correct the values.
			e.Cancel = true;
			return;
		}

		_ps.Collate = this.checkCollate.Checked;
		_ps.Copies = copies;
		_ps.FromPage = fromPage;
		_ps.ToPage = toPage;
		_ps.PrinterName = this.comboPrinterName.Text;
		_ps.PrintToFile = checkPrintToFile.Checked;
		// Both "Pages" and "Current Page" map to SomePages. For the current page, From and To are
		// equal, e.g. page 5 gives FromPage 5 and ToPage 5.
		if (radioAllPages.Checked)
		{
			_ps.PrintRange = PrintRange.AllPages;
		}
		else
		{
			_ps.PrintRange = PrintRange.SomePages;
		}

		_ini.WriteValue(Application.ProductName, "PrinterId",
			comboPrinterName.SelectedIndex.ToString());

	}

		/// <summary>
		/// プリンタを選択した時の処理。
		/// </summary>
		private void comboPrinterName_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			string printerName = this.comboPrinterName.Text;
			// Repaints the combo before the spooler query, which may take a moment.
			this.comboPrinterName.Update();

			try
			{
				PRINTER_INFO_2 pInfo2 = getPrinterInfo(printerName);
				this.labelInfo1.Text = getStatusText(pInfo2.Status);
				this.labelInfo2.Text = pInfo2.pDriverName;
				this.labelInfo3.Text = pInfo2.pPortName;
				this.labelInfo4.Text = pInfo2.pComment;
			}
			catch
			{
				// Any failure in getPrinterInfo, such as a printer that cannot be opened, leaves
				// all four labels empty instead of showing an error.
				this.labelInfo1.Text = "";
				this.labelInfo2.Text = "";
				this.labelInfo3.Text = "";
				this.labelInfo4.Text = "";
			}
		}

		/// <summary>
		/// プロパティをクリックした時の処理。
		/// </summary>
		private void buttonProperty_Click(object sender, System.EventArgs e)
		{
			// Chooses the command code passed to SHInvokePrinterCommand by platform family. It
			// opens the selected printer's properties modally, owned by this dialog.
			OperatingSystem os = Environment.OSVersion;

			System.Windows.Forms.Cursor.Current = Cursors.WaitCursor;
			if (os.Platform == PlatformID.Win32NT)
			{
				// NT系
				apiSHInvokePrinterCommand(Handle, 6, comboPrinterName.Text, "", true);
			}
			else
			{
				// 9X系
				apiSHInvokePrinterCommand(Handle, 1, comboPrinterName.Text, "", true);
			}
		}

		/// <summary>
		/// 全ページを選択した時の処理
		/// </summary>
		private void radioAllPages_CheckedChanged(object sender, System.EventArgs e)
		{
			// CheckedChanged also fires when the radio is unchecked, so the range is reset only
			// when it becomes checked.
			if (radioAllPages.Checked)
			{
				textFromPage.Text = "1";
				textToPage.Text = _pageCount.ToString();
			}
		}

		/// <summary>
		/// カレントページを選択した時の処理
		/// </summary>
		private void radioCurrentPage_CheckedChanged(object sender, System.EventArgs e)
		{
			if (radioCurrentPage.Checked)
			{
				textFromPage.Text = _currentPageNum.ToString();
				textToPage.Text = _currentPageNum.ToString();
			}
		}

		/// <summary>
		/// 開始ページを入力した時の処理
		/// </summary>
		private void textFromPage_TextChanged(object sender, System.EventArgs e)
		{
			// The Focused test separates user typing from the radio handlers' own writes. Without
			// it, choosing "All" or "Current Page" would immediately switch the selection back to
			// "Pages".
			if (textFromPage.Focused)
			{
				radioSomePages.Checked = true;
			}
		}

		/// <summary>
		/// 終了ページを入力した時の処理
		/// </summary>
		private void textToPage_TextChanged(object sender, System.EventArgs e)
		{
			if (textToPage.Focused)
			{
				radioSomePages.Checked = true;
			}
		}

		/// <summary>
		/// コピー数を選択した時の処理。
		/// </summary>
		private void numericCopies_ValueChanged(object sender, System.EventArgs e)
		{
			// Collating only matters with more than one copy, e.g. 2 copies enables the box and 1
			// disables it.
			if (1< numericCopies.Value)
			{
			checkCollate.Enabled = true;
			}
			else
			{
				this.checkCollate.Enabled = false;
			}
		}

		/// <summary>
		/// コピー数を入力した時の処理。
		/// </summary>
		private void numericCopies_TextChanged(object sender, System.EventArgs e)
		{
			// Re-runs the collate check on text edits. Nulls are passed because the handler
			// ignores its arguments.
			this.numericCopies_ValueChanged(null, null);
		}

		/// <summary>
		/// Both pictures sit at the same position, so exactly one is shown. The designer starts
		/// with pictureCollateFalse visible, matching the unchecked box.
		/// </summary>
		private void checkCollate_CheckedChanged(object sender, System.EventArgs e)
		{
			if (checkCollate.Checked)
			{
				this.pictureCollateTrue.Visible = true;
				this.pictureCollateFalse.Visible = false;
			}
			else
			{
				this.pictureCollateTrue.Visible = false;
				this.pictureCollateFalse.Visible = true;
			}
		}
	}
}
