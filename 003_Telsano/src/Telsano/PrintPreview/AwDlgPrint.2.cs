using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing.Printing;
using Telsano.IO;

namespace Telsano.PrintPreview
{
	/// <summary>
	/// Dialog to set Print parameter.
	/// </summary>
	internal class AwDlgPrint : System.Windows.Forms.Form
	{
		private System.Windows.Forms.Label labelPrinter;
		private System.Windows.Forms.Label labelDefault;
		private System.Windows.Forms.Label labelCopies;
		private System.Windows.Forms.Label labelPages;
		private System.Windows.Forms.ComboBox comboPrinter;
		private System.Windows.Forms.TextBox textCopies;
		private System.Windows.Forms.TextBox textNumFirst;
		private System.Windows.Forms.TextBox textNumLast;
		private System.Windows.Forms.Button buttonOK;
		private System.Windows.Forms.Button buttonCancel;
		private System.Windows.Forms.RadioButton radioCurrentPage;
		private System.Windows.Forms.RadioButton radioAll;
		private System.Windows.Forms.CheckBox checkPrintToFile;
		private System.Windows.Forms.RadioButton radioPages;
		private System.Windows.Forms.CheckBox checkCollate;
		private System.Windows.Forms.Label labelPagesTo;
		/// <summary>that shows whether the printing is possible or not, initial value is false.</summary>
		private bool _printable = false;
		/// <summary>PrinterSettings object</summary>
		private PrinterSettings _printerSettings;
		/// <summary>page count</summary>
		private int _pageCount;
		/// <summary>page that is being displayed</summary>
		private int _displayPageNumber;
		/// <summary>Value that expresses First page to print</summary>
		private int _fromPage;
		/// <summary>Value that expresses Last page to print</summary>
		private int _toPage;

		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		/// <summary>
		/// AwDlgPrint constructor
		/// </summary>
		/// <param name="printerSettings">PrinterSettings object</param>
		/// <param name="pageCount">page count</param>
		/// <param name="displayPageNumber">page that is being displayed</param>
		public AwDlgPrint(PrinterSettings printerSettings, int pageCount, int displayPageNumber)
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();

			_printerSettings = printerSettings;
			
			_pageCount = pageCount;
			_displayPageNumber = displayPageNumber;
			_fromPage = 1;
			_toPage = _pageCount;
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if (components != null) 
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(AwDlgPrint));
			this.labelPrinter = new System.Windows.Forms.Label();
			this.labelDefault = new System.Windows.Forms.Label();
			this.labelCopies = new System.Windows.Forms.Label();
			this.labelPages = new System.Windows.Forms.Label();
			this.comboPrinter = new System.Windows.Forms.ComboBox();
			this.textCopies = new System.Windows.Forms.TextBox();
			this.textNumFirst = new System.Windows.Forms.TextBox();
			this.textNumLast = new System.Windows.Forms.TextBox();
			this.buttonOK = new System.Windows.Forms.Button();
			this.buttonCancel = new System.Windows.Forms.Button();
			this.radioCurrentPage = new System.Windows.Forms.RadioButton();
			this.radioAll = new System.Windows.Forms.RadioButton();
			this.checkPrintToFile = new System.Windows.Forms.CheckBox();
			this.radioPages = new System.Windows.Forms.RadioButton();
			this.checkCollate = new System.Windows.Forms.CheckBox();
			this.labelPagesTo = new System.Windows.Forms.Label();
			this.SuspendLayout();
			// 
			// labelPrinter
			// 
			this.labelPrinter.Location = new System.Drawing.Point(16, 16);
			this.labelPrinter.Name = "labelPrinter";
			this.labelPrinter.Size = new System.Drawing.Size(72, 16);
			this.labelPrinter.TabIndex = 0;
			this.labelPrinter.Text = "Printer";
			this.labelPrinter.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			// 
			// labelDefault
			// 
			this.labelDefault.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.labelDefault.Location = new System.Drawing.Point(128, 44);
			this.labelDefault.Name = "labelDefault";
			this.labelDefault.Size = new System.Drawing.Size(196, 24);
			this.labelDefault.TabIndex = 4;
			this.labelDefault.Text = "default";
			this.labelDefault.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// labelCopies
			// 
			this.labelCopies.Location = new System.Drawing.Point(332, 16);
			this.labelCopies.Name = "labelCopies";
			this.labelCopies.Size = new System.Drawing.Size(72, 16);
			this.labelCopies.TabIndex = 5;
			this.labelCopies.Text = "Copies";
			this.labelCopies.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			// 
			// labelPages
			// 
			this.labelPages.Location = new System.Drawing.Point(108, 140);
			this.labelPages.Name = "labelPages";
			this.labelPages.Size = new System.Drawing.Size(72, 16);
			this.labelPages.TabIndex = 7;
			this.labelPages.Text = "Pages";
			this.labelPages.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			// 
			// comboPrinter
			// 
			this.comboPrinter.ItemHeight = 12;
			this.comboPrinter.Location = new System.Drawing.Point(128, 12);
			this.comboPrinter.Name = "comboPrinter";
			this.comboPrinter.Size = new System.Drawing.Size(196, 20);
			this.comboPrinter.TabIndex = 1;
			this.comboPrinter.SelectedIndexChanged += new System.EventHandler(this.comboPrinter_SelectedIndexChanged);
			// 
			// textCopies
			// 
			this.textCopies.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.textCopies.Location = new System.Drawing.Point(408, 12);
			this.textCopies.Name = "textCopies";
			this.textCopies.Size = new System.Drawing.Size(26, 19);
			this.textCopies.TabIndex = 8;
			this.textCopies.Text = "1";
			this.textCopies.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			this.textCopies.Leave += new System.EventHandler(this.textCopies_Leave);
			this.textCopies.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.textCopies_KeyPress);
			// 
			// textNumFirst
			// 
			this.textNumFirst.AllowDrop = true;
			this.textNumFirst.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.textNumFirst.Location = new System.Drawing.Point(188, 140);
			this.textNumFirst.Name = "textNumFirst";
			this.textNumFirst.Size = new System.Drawing.Size(44, 19);
			this.textNumFirst.TabIndex = 9;
			this.textNumFirst.TabStop = false;
			this.textNumFirst.Tag = "";
			this.textNumFirst.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			this.textNumFirst.Leave += new System.EventHandler(this.textNumFirst_Leave);
			this.textNumFirst.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.textNumFirst_KeyPress);
			// 
			// textNumLast
			// 
			this.textNumLast.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.textNumLast.Location = new System.Drawing.Point(272, 140);
			this.textNumLast.Name = "textNumLast";
			this.textNumLast.Size = new System.Drawing.Size(44, 19);
			this.textNumLast.TabIndex = 10;
			this.textNumLast.Text = "";
			this.textNumLast.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			this.textNumLast.Leave += new System.EventHandler(this.textNumLast_Leave);
			this.textNumLast.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.textNumLast_KeyPress);
			// 
			// buttonOK
			// 
			this.buttonOK.Location = new System.Drawing.Point(348, 16);
			this.buttonOK.Name = "buttonOK";
			this.buttonOK.Size = new System.Drawing.Size(80, 24);
			this.buttonOK.TabIndex = 12;
			this.buttonOK.Text = "OK";
			this.buttonOK.Click += new System.EventHandler(this.buttonOK_Click);
			// 
			// buttonCancel
			// 
			this.buttonCancel.CausesValidation = false;
			this.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.buttonCancel.Location = new System.Drawing.Point(348, 52);
			this.buttonCancel.Name = "buttonCancel";
			this.buttonCancel.Size = new System.Drawing.Size(80, 24);
			this.buttonCancel.TabIndex = 13;
			this.buttonCancel.Text = "Cancel";
			// 
			// radioCurrentPage
			// 
			this.radioCurrentPage.Location = new System.Drawing.Point(128, 112);
			this.radioCurrentPage.Name = "radioCurrentPage";
			this.radioCurrentPage.Size = new System.Drawing.Size(112, 16);
			this.radioCurrentPage.TabIndex = 6;
			this.radioCurrentPage.Text = "Curent page";
			this.radioCurrentPage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// radioAll
			// 
			this.radioAll.Location = new System.Drawing.Point(128, 92);
			this.radioAll.Name = "radioAll";
			this.radioAll.Size = new System.Drawing.Size(112, 16);
			this.radioAll.TabIndex = 5;
			this.radioAll.Text = "All";
			this.radioAll.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// checkPrintToFile
			// 
			this.checkPrintToFile.Location = new System.Drawing.Point(128, 200);
			this.checkPrintToFile.Name = "checkPrintToFile";
			this.checkPrintToFile.Size = new System.Drawing.Size(112, 24);
			this.checkPrintToFile.TabIndex = 14;
			this.checkPrintToFile.Text = "Print to file";
			this.checkPrintToFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// radioPages
			// 
			this.radioPages.Location = new System.Drawing.Point(128, 140);
			this.radioPages.Name = "radioPages";
			this.radioPages.Size = new System.Drawing.Size(52, 16);
			this.radioPages.TabIndex = 7;
			this.radioPages.Text = "From";
			this.radioPages.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// checkCollate
			// 
			this.checkCollate.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("checkCollate.BackgroundImage")));
			this.checkCollate.Location = new System.Drawing.Point(332, 40);
			this.checkCollate.Name = "checkCollate";
			this.checkCollate.Size = new System.Drawing.Size(76, 56);
			this.checkCollate.TabIndex = 11;
			this.checkCollate.TextAlign = System.Drawing.ContentAlignment.BottomRight;
			// 
			// labelPagesTo
			// 
			this.labelPagesTo.Location = new System.Drawing.Point(236, 140);
			this.labelPagesTo.Name = "labelPagesTo";
			this.labelPagesTo.Size = new System.Drawing.Size(28, 16);
			this.labelPagesTo.TabIndex = 5;
			this.labelPagesTo.Text = "To";
			this.labelPagesTo.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			// 
			// AwDlgPrint
			// 
			this.AcceptButton = this.buttonOK;
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 12);
			this.CancelButton = this.buttonCancel;
			this.ClientSize = new System.Drawing.Size(438, 236);
			this.Controls.Add(this.checkCollate);
			this.Controls.Add(this.checkPrintToFile);
			this.Controls.Add(this.buttonCancel);
			this.Controls.Add(this.buttonOK);
			this.Controls.Add(this.textNumLast);
			this.Controls.Add(this.textNumFirst);
			this.Controls.Add(this.textCopies);
			this.Controls.Add(this.comboPrinter);
			this.Controls.Add(this.labelPages);
			this.Controls.Add(this.labelCopies);
			this.Controls.Add(this.labelDefault);
			this.Controls.Add(this.labelPrinter);
			this.Controls.Add(this.radioAll);
			this.Controls.Add(this.radioCurrentPage);
			this.Controls.Add(this.radioPages);
			this.Controls.Add(this.labelPagesTo);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "AwDlgPrint";
			this.ShowInTaskbar = false;
			this.Text = "Print";
			this.Load += new System.EventHandler(this.AwDlgPrint_Load);
			this.ResumeLayout(false);
		}
		#endregion

		private void AwDlgPrint_Load(object sender, System.EventArgs e)
		{
			// Get installed printers
			foreach(string nextPrinter in PrinterSettings.InstalledPrinters)
			{
				comboPrinter.Items.Add(nextPrinter);

				if (nextPrinter.ToLower() == _printerSettings.PrinterName.ToLower())
				{
					comboPrinter.SelectedItem = nextPrinter;
				}
			}
			labelDefault.Text = _printerSettings.PrinterName;

			textCopies.Text = _printerSettings.Copies.ToString();

			textNumFirst.Text = _fromPage.ToString();
			textNumLast.Text = _toPage.ToString();

			checkPrintToFile.Checked = _printerSettings.PrintToFile;
			checkCollate.Checked = _printerSettings.Collate;
			_printable = _printerSettings.IsValid;
		}

		private void textCopies_Leave(object sender, System.EventArgs e)
		{
			int copies;

			try
			{
				copies = int.Parse(textCopies.Text);
			}
			catch
			{
				copies = 1;
			}

			if (copies < 1)
				copies = 1;

			else if (_printerSettings.MaximumCopies < copies)
				copies = _printerSettings.MaximumCopies;


			textCopies.Text = copies.ToString();
		}

		private void comboPrinter_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			// Reset other Print options
			if (comboPrinter.SelectedItem != null)
			{
				_printerSettings.PrinterName = (string)comboPrinter.SelectedItem;

				textCopies.Text = _printerSettings.Copies.ToString();
				checkPrintToFile.Checked = _printerSettings.PrintToFile;
				checkCollate.Checked = _printerSettings.Collate;
				_printable = _printerSettings.IsValid;
			}
		}

		private void buttonOK_Click(object sender, System.EventArgs e)
		{
			int copies;

			try
			{
				copies = int.Parse(textCopies.Text);
			}
			catch
			{
				copies = 1;
			}

			if (copies < 1)
				copies = 1;

			else if (_printerSettings.MaximumCopies < copies)
				copies = _printerSettings.MaximumCopies;


			_printerSettings.Copies = (short)copies;
			_printerSettings.PrintToFile = checkPrintToFile.Checked;
			_printerSettings.Collate = checkCollate.Checked;

			if (radioAll.Checked)
				_printerSettings.PrintRange = PrintRange.AllPages;
			else if (radioCurrentPage.Checked)
				_printerSettings.PrintRange = PrintRange.CurrentPage;
			else if (radioPages.Checked)
				_printerSettings.PrintRange = PrintRange.SomePages;

			this.DialogResult = DialogResult.OK;
		}

		private void textNumFirst_Leave(object sender, System.EventArgs e)
		{
			try
			{
				_fromPage = int.Parse(textNumFirst.Text);

				if (_fromPage <1)
					_fromPage = 1;

				if (_pageCount < _fromPage)
					_fromPage = _pageCount;
			}
			catch
			{
				_fromPage = 1;
			}

			textNumFirst.Text = _fromPage.ToString();

			_printerSettings.FromPage = _fromPage;
		}

		private void textNumLast_Leave(object sender, System.EventArgs e)
		{
			try
			{
				_toPage = int.Parse(textNumLast.Text);

				if (_toPage < 1)
					_toPage = 1;

				if(_pageCount < _toPage)
					_toPage = _pageCount;

				if(_toPage < _fromPage)
					_toPage = _fromPage;
			}
			catch
			{
				_toPage = _pageCount;
			}

			textNumLast.Text = _toPage.ToString();

			_printerSettings.ToPage = _toPage;
		}

		private void textCopies_KeyPress(object sender, System.Windows.Forms.KeyPressEventArgs e)
		{
			int keyInt = (int)e.KeyChar;
			if ((0x00 <= keyInt) && (keyInt <= 0x7f))
			{
				if ((keyInt < 0x30) || (0x39 < keyInt))
				{
					if ((keyInt != 0x08) && (keyInt != 0x7f))
						e.Handled = true;
				}
			}
		}

		private void textNumFirst_KeyPress(object sender, System.Windows.Forms.KeyPressEventArgs e)
		{
			int keyInt = (int)e.KeyChar;
			if ((0x00 <= keyInt) && (keyInt <= 0x7f))
			{
				if ((keyInt < 0x30) || (0x39 < keyInt))
				{
					if ((keyInt != 0x08) && (keyInt != 0x7f))
						e.Handled = true;
				}
			}
			radioPages.Checked = true;
		}

		private void textNumLast_KeyPress(object sender, System.Windows.Forms.KeyPressEventArgs e)
		{
			int keyInt = (int)e.KeyChar;
			if ((0x00 <= keyInt) && (keyInt <= 0x7f))
			{
				if ((keyInt < 0x30) || (0x39 < keyInt))
				{
					if ((keyInt != 0x08) && (keyInt != 0x7f))
						e.Handled = true;
				}
			}
			radioPages.Checked = true;
		}
	}
}
