using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Printing;
using System.ComponentModel;
using System.Windows.Forms;
using Microsoft.Win32;
using System.Reflection;
using System.Runtime.InteropServices;
using Telsano.IO;

namespace Telsano.PrintPreview
{
	/// <summary>
	/// Represents a print preview screen.
	/// </summary>
	[DefaultEvent("CurrentPageChanged")]
	public class AwPrintPreview : System.Windows.Forms.UserControl
	{
		///<summary>Sets A3 width length</summary>
		private const float A3_WIDTH = 297.0f;
		///<summary>Sets A3 height length</summary>
		private const float A3_HEIGHT = 420.0f;
		///<summary>Sets A4 width length</summary>
		private const float A4_WIDTH = 210.0f;
		///<summary>Sets A4 height length</summary>
		private const float A4_HEIGHT = 297.0f;
		///<summary>Sets A5 width length</summary>
		private const float A5_WIDTH = 148.0f;
		///<summary>Sets A5 height length</summary>
		private const float A5_HEIGHT = 210.0f;
		///<summary>Sets A6 width length</summary>
		private const float A6_WIDTH = 105.0f;
		///<summary>Sets A6 height length</summary>
		private const float A6_HEIGHT = 148.0f;
		///<summary>Sets B3 width length</summary>
		private const float B3_WIDTH = 364.0f;
		///<summary>Sets B3 height length</summary>
		private const float B3_HEIGHT = 515.0f;
		///<summary>Sets B4 width length</summary>
		private const float B4_WIDTH = 257.0f;
		///<summary>Sets B4 height length</summary>
		private const float B4_HEIGHT = 364.0f;
		///<summary>Sets B5 width length</summary>
		private const float B5_WIDTH = 182.0f;
		///<summary>Sets B5 height length</summary>
		private const float B5_HEIGHT = 257.0f;
		///<summary>Sets B6 width length</summary>
		private const float B6_WIDTH = 128.0f;
		///<summary>Sets B6 height length</summary>
		private const float B6_HEIGHT = 182.0f;
		///<summary>Sets letter width length</summary>
		private const float LT_WIDTH = 215.9f;
		///<summary>Sets letter height length</summary>
		private const float LT_HEIGHT = 279.4f;
		///<summary>Sets legal width length</summary>
		private const float LG_WIDTH = 215.9f;
		///<summary>Sets legal height length</summary>
		private const float LG_HEIGHT = 355.6f;
		///<summary>Sets postcard width length</summary>
		private const float PC_WIDTH = 100.0f;
		///<summary>Sets postcard height length</summary>
		private const float PC_HEIGHT = 148.0f;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.IContainer components;
		private System.Windows.Forms.Panel panelNavi;
		private System.Windows.Forms.Label labelPageCount;
		private System.Windows.Forms.Label labelNaviSeparator;
		private System.Windows.Forms.TextBox textPageNum;
		private System.Windows.Forms.Panel panelScale;
		private System.Windows.Forms.TextBox textScale;
		private System.Windows.Forms.Label labelPercent;
		private System.Windows.Forms.TextBox textDummy;
		private System.Windows.Forms.HScrollBar hScrollBar;
		private System.Windows.Forms.VScrollBar vScrollBar;
		private System.Windows.Forms.PictureBox pictureCorner;
		private System.Windows.Forms.Panel panelBase;
		private System.Windows.Forms.PictureBox picturePage;
		/// <summary>
		/// The document that is displayed.
		/// </summary>
		private System.Drawing.Printing.PrintDocument printDocument;
		private System.Windows.Forms.ToolTip toolTip1;
		private System.Windows.Forms.ToolStrip toolStrip1;
		private System.Windows.Forms.ToolStripButton toolStripButtonFirst;
		private System.Windows.Forms.ToolStripButton toolStripButtonPrevious;
		private System.Windows.Forms.ToolStripButton toolStripButtonNext;
		private System.Windows.Forms.ToolStripButton toolStripButtonLast;
		private System.Windows.Forms.ToolStripButton toolStripButtonDown;
		private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
		private System.Windows.Forms.ToolStripButton toolStripButtonUp;
		private System.Windows.Forms.ToolStripSeparator toolStripSeparator2;
		private System.Windows.Forms.ToolStripButton toolStripButtonPrint;
		private System.Windows.Forms.Panel panelToolbar;
		/// <summary>
		/// The paper kind.
		/// </summary>
		private AwPaperKind _paperKind = AwPaperKind.A4;
		/// <summary>
		/// The paper size.
		/// </summary>
		private AwPaperSizeF _paperSize = new AwPaperSizeF(A4_WIDTH, A4_HEIGHT);
		/// <summary>
		/// The paper orientation.
		/// </summary>
		private Orientation _orientation = Orientation.Vertical;
		/// <summary>
		/// The page count.
		/// </summary>
		private int _pageCount = 1;
		/// <summary>
		/// The cursor(Open hand).
		/// </summary>
		private Cursor _handCursor1;
		/// <summary>
		/// The cursor(Closed hand).
		/// </summary>
		private Cursor _handCursor2;
		/// <summary>
		/// The file name of cursor 1.
		/// </summary>
		private string _hand_cur_name_1 = "";
		/// <summary>
		/// The file name of cursor 2.
		/// </summary>
		private string _hand_cur_name_2 = "";
		/// <summary>
		/// The value that indicates whether it uses the hand cursor.
		/// </summary>
		private bool _handCursorEnabled;
		/// <summary>
		/// The print preview of Scale.
		/// </summary>
		private float _previewScale = 1.0f;
		/// <summary>
		/// The value that indicates whether it scrolls by mouse wheel operation.
		/// </summary>
		private bool _hsbWheelScroll;
		/// <summary>
		/// The size of the margin at the edge of the inner side of the page.
		/// </summary>
		private int _edgeSize = 10;
		/// <summary>
		/// The position when mouse button is pressed.
		/// </summary>
		private int _mouseDownX, _mouseDownY;
		/// <summary>
		/// The current position of the horizontal scrollbar.
		/// </summary>
		private float _hScrollPos;
		/// <summary>
		/// The current position of the vertical scrollbar.
		/// </summary>
		private float _vScrollPos;
		/// <summary>
		/// The possible values for the previewScale.
		/// </summary>
		private float[] _scale = new float[]{0.2F, 0.4F, 0.6F, 0.8F, 1.0F, 1.25F, 1.5F, 1.75F, 2.0F, 3.0F, 4.0F, 5.0F};
		/// <summary>
		/// The number of copies to print.
		/// </summary>
		private int _copies = 1;
		/// <summary>
		/// The value that indicates whether to print all pages before next copy is printed, or alternate between copies.
		/// </summary>
		private bool _collate = false;
		/// <summary>
		/// The page number of the copy which is printing now.
		/// </summary>
		private int _currentCopyNum = 1;
		/// <summary>
		/// The page number of the page which is displaying now.
		/// </summary>
		private int _currentPageNum = 1;
		/// <summary>
		/// The value that indicates whether it cancels key operation.
		/// </summary>
		private bool _keyCancelRequested = false;
		/// <summary>
		/// The value that converts scale.
		/// </summary>
		private ConvertScale _cs = new ConvertScale();
		/// <summary>
		/// The assembly containing.
		/// </summary>
		private Assembly _asm = System.Reflection.Assembly.GetExecutingAssembly();
	
		/// <summary>
		/// Initializes a new instance of the AwPrintPreview class.
		/// </summary>
		public AwPrintPreview()
		{
			// This call is required by the Windows.Forms Designer.
			InitializeComponent();
			
			// Set preview page
			this.setPreviewPage();

			// Set the resource name of the open hand cursor.
			this._hand_cur_name_1 = "PrintTB" + ".Telsano.PrintPreview.AwHand1.cur";

			// Set the resource name of the closed hand cursor.
			this._hand_cur_name_2 = "PrintTB" + ".Telsano.PrintPreview.AwHand2.cur";
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if (disposing && components != null)
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		#region Component Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify 
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(AwPrintPreview));
			this.panelNavi = new System.Windows.Forms.Panel();
			this.textPageNum = new System.Windows.Forms.TextBox();
			this.labelPageCount = new System.Windows.Forms.Label();
			this.labelNaviSeparator = new System.Windows.Forms.Label();
			this.panelScale = new System.Windows.Forms.Panel();
			this.textScale = new System.Windows.Forms.TextBox();
			this.labelPercent = new System.Windows.Forms.Label();
			this.textDummy = new System.Windows.Forms.TextBox();
			this.hScrollBar = new System.Windows.Forms.HScrollBar();
			this.vScrollBar = new System.Windows.Forms.VScrollBar();
			this.pictureCorner = new System.Windows.Forms.PictureBox();
			this.panelBase = new System.Windows.Forms.Panel();
			this.picturePage = new System.Windows.Forms.PictureBox();
			this.printDocument = new System.Drawing.Printing.PrintDocument();
			this.toolTip1 = new System.Windows.Forms.ToolTip(this.components);
			this.toolStrip1 = new System.Windows.Forms.ToolStrip();
			this.toolStripButtonFirst = new System.Windows.Forms.ToolStripButton();
			this.toolStripButtonPrevious = new System.Windows.Forms.ToolStripButton();
			this.toolStripButtonNext = new System.Windows.Forms.ToolStripButton();
			this.toolStripButtonLast = new System.Windows.Forms.ToolStripButton();
			this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
			this.toolStripButtonDown = new System.Windows.Forms.ToolStripButton();
			this.toolStripButtonUp = new System.Windows.Forms.ToolStripButton();
			this.toolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
			this.toolStripButtonPrint = new System.Windows.Forms.ToolStripButton();
			this.panelToolbar = new System.Windows.Forms.Panel();
			this.panelNavi.SuspendLayout();
			this.panelScale.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.pictureCorner)).BeginInit();
			this.panelBase.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.picturePage)).BeginInit();
			this.toolStrip1.SuspendLayout();
			this.panelToolbar.SuspendLayout();
			this.SuspendLayout();
			// 
			// panelNavi
			// 
			this.panelNavi.BackColor = System.Drawing.SystemColors.Window;
			this.panelNavi.Controls.Add(this.textPageNum);
			this.panelNavi.Controls.Add(this.labelPageCount);
			this.panelNavi.Controls.Add(this.labelNaviSeparator);
			this.panelNavi.Location = new System.Drawing.Point(52, 4);
			this.panelNavi.Name = "panelNavi";
			this.panelNavi.Size = new System.Drawing.Size(100, 16);
			this.panelNavi.TabIndex = 1;
			// 
			// textPageNum
			// 
			this.textPageNum.BorderStyle = System.Windows.Forms.BorderStyle.None;
			this.textPageNum.ForeColor = System.Drawing.SystemColors.WindowText;
			this.textPageNum.ImeMode = System.Windows.Forms.ImeMode.Off;
			this.textPageNum.Location = new System.Drawing.Point(2, 2);
			this.textPageNum.MaxLength = 6;
			this.textPageNum.Name = "textPageNum";
			this.textPageNum.Size = new System.Drawing.Size(40, 12);
			this.textPageNum.TabIndex = 0;
			this.textPageNum.TabStop = false;
			this.textPageNum.Tag = "";
			this.textPageNum.Text = "0";
			this.textPageNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			this.toolTip1.SetToolTip(this.textPageNum, "Page Position");
			this.textPageNum.KeyDown += new System.Windows.Forms.KeyEventHandler(this.textPageNum_KeyDown);
			this.textPageNum.Leave += new System.EventHandler(this.textPageNum_Leave);
			this.textPageNum.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.textPageNum_KeyPress);
			// 
			// labelPageCount
			// 
			this.labelPageCount.Location = new System.Drawing.Point(58, 2);
			this.labelPageCount.Name = "labelPageCount";
			this.labelPageCount.Size = new System.Drawing.Size(40, 12);
			this.labelPageCount.TabIndex = 2;
			this.labelPageCount.Text = "0";
			this.labelPageCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// labelNaviSeparator
			// 
			this.labelNaviSeparator.BackColor = System.Drawing.SystemColors.Window;
			this.labelNaviSeparator.Location = new System.Drawing.Point(47, 2);
			this.labelNaviSeparator.Name = "labelNaviSeparator";
			this.labelNaviSeparator.Size = new System.Drawing.Size(9, 12);
			this.labelNaviSeparator.TabIndex = 1;
			this.labelNaviSeparator.Text = "/";
			this.labelNaviSeparator.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			// 
			// panelScale
			// 
			this.panelScale.BackColor = System.Drawing.SystemColors.Window;
			this.panelScale.Controls.Add(this.textScale);
			this.panelScale.Controls.Add(this.labelPercent);
			this.panelScale.Location = new System.Drawing.Point(235, 4);
			this.panelScale.Name = "panelScale";
			this.panelScale.Size = new System.Drawing.Size(46, 16);
			this.panelScale.TabIndex = 2;
			// 
			// textScale
			// 
			this.textScale.BorderStyle = System.Windows.Forms.BorderStyle.None;
			this.textScale.ForeColor = System.Drawing.SystemColors.WindowText;
			this.textScale.ImeMode = System.Windows.Forms.ImeMode.Off;
			this.textScale.Location = new System.Drawing.Point(1, 2);
			this.textScale.MaxLength = 4;
			this.textScale.Name = "textScale";
			this.textScale.Size = new System.Drawing.Size(26, 12);
			this.textScale.TabIndex = 0;
			this.textScale.TabStop = false;
			this.textScale.Tag = "";
			this.textScale.Text = "100";
			this.textScale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			this.toolTip1.SetToolTip(this.textScale, "Scale");
			this.textScale.KeyDown += new System.Windows.Forms.KeyEventHandler(this.textScale_KeyDown);
			this.textScale.Leave += new System.EventHandler(this.textScale_Leave);
			this.textScale.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.textScale_KeyPress);
			// 
			// labelPercent
			// 
			this.labelPercent.BackColor = System.Drawing.SystemColors.Window;
			this.labelPercent.Location = new System.Drawing.Point(29, 2);
			this.labelPercent.Name = "labelPercent";
			this.labelPercent.Size = new System.Drawing.Size(13, 12);
			this.labelPercent.TabIndex = 1;
			this.labelPercent.Text = "%";
			this.labelPercent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// textDummy
			// 
			this.textDummy.BorderStyle = System.Windows.Forms.BorderStyle.None;
			this.textDummy.Location = new System.Drawing.Point(5, 5);
			this.textDummy.Name = "textDummy";
			this.textDummy.Size = new System.Drawing.Size(12, 12);
			this.textDummy.TabIndex = 0;
			this.textDummy.KeyDown += new System.Windows.Forms.KeyEventHandler(this.textDummy_KeyDown);
			this.textDummy.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.textDummy_KeyPress);
			// 
			// hScrollBar
			// 
			this.hScrollBar.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)
				| System.Windows.Forms.AnchorStyles.Right)));
			this.hScrollBar.Cursor = System.Windows.Forms.Cursors.Default;
			this.hScrollBar.Location = new System.Drawing.Point(0, 305);
			this.hScrollBar.Name = "hScrollBar";
			this.hScrollBar.Size = new System.Drawing.Size(580, 16);
			this.hScrollBar.SmallChange = 5;
			this.hScrollBar.TabIndex = 1;
			this.hScrollBar.MouseLeave += new System.EventHandler(this.hScrollBar_MouseLeave);
			this.hScrollBar.Scroll += new System.Windows.Forms.ScrollEventHandler(this.hScrollBar_Scroll);
			this.hScrollBar.MouseEnter += new System.EventHandler(this.hScrollBar_MouseEnter);
			// 
			// vScrollBar
			// 
			this.vScrollBar.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
				| System.Windows.Forms.AnchorStyles.Right)));
			this.vScrollBar.Cursor = System.Windows.Forms.Cursors.Default;
			this.vScrollBar.Location = new System.Drawing.Point(580, 0);
			this.vScrollBar.Name = "vScrollBar";
			this.vScrollBar.Size = new System.Drawing.Size(16, 305);
			this.vScrollBar.SmallChange = 5;
			this.vScrollBar.TabIndex = 0;
			this.vScrollBar.Scroll += new System.Windows.Forms.ScrollEventHandler(this.vScrollBar_Scroll);
			// 
			// pictureCorner
			// 
			this.pictureCorner.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.pictureCorner.BackColor = System.Drawing.SystemColors.Control;
			this.pictureCorner.Location = new System.Drawing.Point(580, 305);
			this.pictureCorner.Name = "pictureCorner";
			this.pictureCorner.Size = new System.Drawing.Size(16, 16);
			this.pictureCorner.TabIndex = 7;
			this.pictureCorner.TabStop = false;
			// 
			// panelBase
			// 
			this.panelBase.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
				| System.Windows.Forms.AnchorStyles.Left)
				| System.Windows.Forms.AnchorStyles.Right)));
			this.panelBase.BackColor = System.Drawing.SystemColors.ControlDark;
			this.panelBase.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.panelBase.Controls.Add(this.hScrollBar);
			this.panelBase.Controls.Add(this.vScrollBar);
			this.panelBase.Controls.Add(this.pictureCorner);
			this.panelBase.Controls.Add(this.picturePage);
			this.panelBase.Location = new System.Drawing.Point(0, 25);
			this.panelBase.Name = "panelBase";
			this.panelBase.Size = new System.Drawing.Size(600, 325);
			this.panelBase.TabIndex = 2;
			// 
			// picturePage
			// 
			this.picturePage.BackColor = System.Drawing.Color.White;
			this.picturePage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.picturePage.Location = new System.Drawing.Point(10, 10);
			this.picturePage.Name = "picturePage";
			this.picturePage.Size = new System.Drawing.Size(560, 280);
			this.picturePage.TabIndex = 8;
			this.picturePage.TabStop = false;
			this.picturePage.MouseMove += new System.Windows.Forms.MouseEventHandler(this.picturePage_MouseMove);
			this.picturePage.MouseDown += new System.Windows.Forms.MouseEventHandler(this.picturePage_MouseDown);
			this.picturePage.Paint += new System.Windows.Forms.PaintEventHandler(this.picturePage_Paint);
			this.picturePage.MouseUp += new System.Windows.Forms.MouseEventHandler(this.picturePage_MouseUp);
			// 
			// printDocument
			// 
			this.printDocument.DocumentName = "Document";
			this.printDocument.PrintPage += new System.Drawing.Printing.PrintPageEventHandler(this.printDocument_PrintPage);
			// 
			// toolStrip1
			// 
			this.toolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
			this.toolStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
				this.toolStripButtonFirst,
				this.toolStripButtonPrevious,
				this.toolStripButtonNext,
				this.toolStripButtonLast,
				this.toolStripSeparator1,
				this.toolStripButtonDown,
				this.toolStripButtonUp,
				this.toolStripSeparator2,
				this.toolStripButtonPrint});
			this.toolStrip1.Location = new System.Drawing.Point(0, 0);
			this.toolStrip1.Name = "toolStrip1";
			this.toolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System;
			this.toolStrip1.Size = new System.Drawing.Size(600, 25);
			this.toolStrip1.TabIndex = 0;
			this.toolStrip1.Text = "toolStrip1";
			// 
			// toolStripButtonFirst
			// 
			this.toolStripButtonFirst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
			this.toolStripButtonFirst.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButtonFirst.Image")));
			this.toolStripButtonFirst.ImageTransparentColor = System.Drawing.Color.Magenta;
			this.toolStripButtonFirst.Margin = new System.Windows.Forms.Padding(2, 1, 0, 2);
			this.toolStripButtonFirst.Name = "toolStripButtonFirst";
			this.toolStripButtonFirst.Size = new System.Drawing.Size(23, 22);
			this.toolStripButtonFirst.ToolTipText = "Move to First Page(Ctrl+Home)";
			this.toolStripButtonFirst.Click += new System.EventHandler(this.toolStripButtonFirst_Click);
			// 
			// toolStripButtonPrevious
			// 
			this.toolStripButtonPrevious.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
			this.toolStripButtonPrevious.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButtonPrevious.Image")));
			this.toolStripButtonPrevious.ImageTransparentColor = System.Drawing.Color.Magenta;
			this.toolStripButtonPrevious.Name = "toolStripButtonPrevious";
			this.toolStripButtonPrevious.Size = new System.Drawing.Size(23, 22);
			this.toolStripButtonPrevious.ToolTipText = "Move to Previous Page(Ctrl+Left)";
			this.toolStripButtonPrevious.Click += new System.EventHandler(this.toolStripButtonPrevious_Click);
			// 
			// toolStripButtonNext
			// 
			this.toolStripButtonNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
			this.toolStripButtonNext.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButtonNext.Image")));
			this.toolStripButtonNext.ImageTransparentColor = System.Drawing.Color.Magenta;
			this.toolStripButtonNext.Margin = new System.Windows.Forms.Padding(108, 1, 0, 2);
			this.toolStripButtonNext.Name = "toolStripButtonNext";
			this.toolStripButtonNext.Size = new System.Drawing.Size(23, 22);
			this.toolStripButtonNext.ToolTipText = "Move to Next Page(Ctrl+Right)";
			this.toolStripButtonNext.Click += new System.EventHandler(this.toolStripButtonNext_Click);
			// 
			// toolStripButtonLast
			// 
			this.toolStripButtonLast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
			this.toolStripButtonLast.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButtonLast.Image")));
			this.toolStripButtonLast.ImageTransparentColor = System.Drawing.Color.Magenta;
			this.toolStripButtonLast.Name = "toolStripButtonLast";
			this.toolStripButtonLast.Size = new System.Drawing.Size(23, 22);
			this.toolStripButtonLast.ToolTipText = "Move to Last Page(Ctrl+End)";
			this.toolStripButtonLast.Click += new System.EventHandler(this.toolStripButtonLast_Click);
			// 
			// toolStripSeparator1
			// 
			this.toolStripSeparator1.Name = "toolStripSeparator1";
			this.toolStripSeparator1.Size = new System.Drawing.Size(6, 25);
			// 
			// toolStripButtonDown
			// 
			this.toolStripButtonDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
			this.toolStripButtonDown.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButtonDown.Image")));
			this.toolStripButtonDown.ImageTransparentColor = System.Drawing.Color.Magenta;
			this.toolStripButtonDown.Name = "toolStripButtonDown";
			this.toolStripButtonDown.Size = new System.Drawing.Size(23, 22);
			this.toolStripButtonDown.ToolTipText = "Scale Down(Ctrl+Down)";
			this.toolStripButtonDown.Click += new System.EventHandler(this.toolStripButtonDown_Click);
			// 
			// toolStripButtonUp
			// 
			this.toolStripButtonUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
			this.toolStripButtonUp.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButtonUp.Image")));
			this.toolStripButtonUp.ImageTransparentColor = System.Drawing.Color.Magenta;
			this.toolStripButtonUp.Margin = new System.Windows.Forms.Padding(54, 1, 0, 2);
			this.toolStripButtonUp.Name = "toolStripButtonUp";
			this.toolStripButtonUp.Size = new System.Drawing.Size(23, 22);
			this.toolStripButtonUp.ToolTipText = "Scale Up(Ctrl+Up)";
			this.toolStripButtonUp.Click += new System.EventHandler(this.toolStripButtonUp_Click);
			// 
			// toolStripSeparator2
			// 
			this.toolStripSeparator2.Name = "toolStripSeparator2";
			this.toolStripSeparator2.Size = new System.Drawing.Size(6, 25);
			// 
			// toolStripButtonPrint
			// 
			this.toolStripButtonPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
			this.toolStripButtonPrint.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButtonPrint.Image")));
			this.toolStripButtonPrint.ImageTransparentColor = System.Drawing.Color.Magenta;
			this.toolStripButtonPrint.Name = "toolStripButtonPrint";
			this.toolStripButtonPrint.Size = new System.Drawing.Size(23, 22);
			this.toolStripButtonPrint.ToolTipText = "Print(Ctrl+P)";
			this.toolStripButtonPrint.Click += new System.EventHandler(this.toolStripButtonPrint_Click);
			// 
			// panelToolbar
			// 
			this.panelToolbar.Controls.Add(this.panelScale);
			this.panelToolbar.Controls.Add(this.panelNavi);
			this.panelToolbar.Controls.Add(this.toolStrip1);
			this.panelToolbar.Dock = System.Windows.Forms.DockStyle.Top;
			this.panelToolbar.Location = new System.Drawing.Point(0, 0);
			this.panelToolbar.Name = "panelToolbar";
			this.panelToolbar.Size = new System.Drawing.Size(600, 25);
			this.panelToolbar.TabIndex = 1;
			// 
			// AwPrintPreview
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.Controls.Add(this.panelToolbar);
			this.Controls.Add(this.panelBase);
			this.Controls.Add(this.textDummy);
			this.Name = "AwPrintPreview";
			this.Size = new System.Drawing.Size(600, 350);
			this.Load += new System.EventHandler(this.PrintPreview_Load);
			this.Paint += new System.Windows.Forms.PaintEventHandler(this.PrintPreview_Paint);
			this.Resize += new System.EventHandler(this.PrintPreview_Resize);
			this.panelNavi.ResumeLayout(false);
			this.panelNavi.PerformLayout();
			this.panelScale.ResumeLayout(false);
			this.panelScale.PerformLayout();
			((System.ComponentModel.ISupportInitialize)(this.pictureCorner)).EndInit();
			this.panelBase.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.picturePage)).EndInit();
			this.toolStrip1.ResumeLayout(false);
			this.toolStrip1.PerformLayout();
			this.panelToolbar.ResumeLayout(false);
			this.panelToolbar.PerformLayout();
			this.ResumeLayout(false);
			this.PerformLayout();
		}
		#endregion

		#region "Property"
		/// <summary>
		/// Gets or sets the paper kind.
		/// </summary>
		[Description("Sets the paper kind.")]
		[Category("Paper"), RefreshProperties(RefreshProperties.Repaint)]
		public AwPaperKind PaperKind
		{
			get
			{
				return this._paperKind;
			}
			set
			{
				this._paperKind = value;
				this.setPreviewPage();
			}
		}

		/// <summary>
		/// Gets or sets the orientation of the paper.
		/// </summary>
		[Description("Sets the orientation of paper.")]
		[Category("Paper")]
		public Orientation PaperOrientation
		{
			get
			{
				return this._orientation;
			}
			set
			{
				this._orientation = value;
				this.setPreviewPage();
			}
		}

		/// <summary>
		/// Sets the page count.
		/// </summary>
		[Category("Paper"), DefaultValue(1), Description("Sets the page count.")]
		public int PageCount
		{
			get
			{
				return this._pageCount;
			}
			set
			{
				this._pageCount = value;
				bool isVisible = 0 < this._pageCount;
				this.picturePage.Visible = isVisible;
				this.toolStrip1.Enabled = isVisible;
				this.vScrollBar.Enabled = isVisible;
				this.hScrollBar.Enabled = isVisible;
				this.textPageNum.Visible = isVisible;
				this.labelPageCount.Visible = isVisible;
				this.textScale.Visible = isVisible;
				this.labelPercent.Visible = isVisible;
				this.labelPageCount.Text = this._pageCount.ToString();
				this.textPageNum.Text = this._currentPageNum.ToString();
			}
		}

		/// <summary>
		/// When PaperKind is AwPaperKind.Custom, you can set the value of the width of the paper. The unit to be used is millimeter.
		/// </summary>
		[Description("Sets the paper size. The unit to be used is millimeter. Can change only if setting of PaperKind is Custom.")]
		[Category("Paper")]
		[RefreshProperties(RefreshProperties.Repaint)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[TypeConverter(typeof(PaperSizeFConverter))]
		public AwPaperSizeF PaperSize
		{
			get
			{
				return this._paperSize;
			}
			set
			{
				this._paperSize = value;
				this.setPreviewPage();
			}
		}

		/// <summary>
		/// Sets the value that indicates whether it displays the toolbar.
		/// </summary>
		[Description("Sets the value that indicates whether it displays the toolbar.")]
		[Category("Display")]
		[DefaultValue(true)]
		public bool ToolbarVisible
		{
			get
			{
				return panelToolbar.Visible;
			}
			set
			{
				panelToolbar.Visible = value;
				if (value == true)
				{
					panelBase.Top = 25;
					panelBase.Height = this.Height - 25;
				}
				else
				{
					panelBase.Top = 0;
					panelBase.Height = this.Height;
				}
			}
		}

		/// <summary>
		/// Sets the value that indicates whether it uses the hand cursor.
		/// </summary>
		[Description("Sets the value that indicates whether it uses the hand cursor.")]
		[Category("Display")]
		[DefaultValue(false)]
		public bool HandCursorEnabled
		{
			get
			{
				return this._handCursorEnabled;
			}
			set
			{
				this._handCursorEnabled = value;
				this.PrintPreview_Load(null, null);
			}
		}

		/// <summary>
		/// Gets the name of the document.
		/// </summary>
		[Category("Others"), DefaultValue("Document"), Description("Sets the document name.")]
		public string DocumentName
		{
			get
			{
				return this.printDocument.DocumentName;
			}
			set
			{
				this.printDocument.DocumentName = value;
			}
		}

		/// <summary>
		/// Gets the current page number.
		/// </summary>
		[Browsable(false)]
		public int PageNumber
		{
			get
			{
				return this._currentPageNum;
			}
		}

		/// <summary>
		/// Gets or sets the value of print preview.
		/// </summary>
		[Browsable(false)]
		public float PreviewScale
		{
			get
			{
				return this._previewScale;
			}
			set
			{
				this._previewScale = value;
				if (this._previewScale < this._scale[0])
				{
					this._previewScale = this._scale[0];
				}
				else if (this._scale[this._scale.GetUpperBound(0)] < this._previewScale)
				{
					this._previewScale = this._scale[this._scale.GetUpperBound(0)];
				}
				this.textScale.Text = Convert.ToString(this._previewScale * 100);
				this.setPreviewPage();
			}
		}

		#endregion

		#region "Public Function"
		/// <summary>
		/// Redraws this control.
		/// </summary>
		public void PageRefresh()
		{
			this.picturePage.Refresh();
		}

		/// <summary>
		/// Executes a print.
		/// </summary>
		public void Print()
		{
			//Set the page number which is displaying now.
			int curNum = this._currentPageNum;

			AwDlgPrint dlgPrint = new AwDlgPrint(this.printDocument.PrinterSettings, this._pageCount, this._currentPageNum);

			if (dlgPrint.ShowDialog() == DialogResult.OK)
			{
				// When printing to a file, ask for the file name.
				if (this.printDocument.PrinterSettings.PrintToFile)
				{
					string fileName = AwFileDialog.GetSaveFileName("Save", "",
						this.printDocument.DocumentName, "Print data files (*.prn)|*.prn|All files (*.*)|*.*");
					if (fileName == "")
						return;
					this.printDocument.PrinterSettings.PrintFileName = fileName;
				}
				Cursor.Current = Cursors.WaitCursor;

				this._currentCopyNum = 1;
				this._currentPageNum = 1;
				this._copies = this.printDocument.PrinterSettings.Copies;
				this._collate = this.printDocument.PrinterSettings.Collate;
				this.printDocument.PrinterSettings.Copies = 1;
				this.setPrinterPaperKind();
				try
				{
					this.printDocument.Print();
				}
				catch (Exception ex)
				{
					MessageBox.Show(ex.Message, "Confirmation", MessageBoxButtons.OK, MessageBoxIcon.Warning);
				}
				this._currentPageNum = curNum;
				this.PageRefresh();
				Cursor.Current = Cursors.Default;
			}
		}

		/// <summary>
		/// Moves this page to the first page.
		/// </summary>
		public void MoveFirstPage()
		{
			this._currentPageNum = 1;
			this.PageRefresh();
		}

		/// <summary>
		/// Moves this page to the previous page.
		/// </summary>
		public void MovePreviousPage()
		{
			if (1 < this._currentPageNum)
			{
				this._currentPageNum--;
			}
			this.PageRefresh();
		}

		/// <summary>
		/// Moves this page to the next page.
		/// </summary>
		public void MoveNextPage()
		{
			if (this._currentPageNum < this._pageCount)
			{
				this._currentPageNum++;
			}
			this.PageRefresh();
		}

		/// <summary>
		/// Moves this page to the last page.
		/// </summary>
		public void MoveLastPage()
		{
			this._currentPageNum = this._pageCount;
			this.PageRefresh();
		}

		/// <summary>
		/// Moves to page specified.
		/// </summary>
		/// <param name="pageNum">Page to move.</param>
		public void MovePage(int pageNum)
		{
			try
			{
				this._currentPageNum = pageNum;
				if (this._pageCount < this._currentPageNum)
				{
					this._currentPageNum = this._pageCount;
				}
				else if (this._currentPageNum < 1)
				{
					this._currentPageNum = 1;
				}
			}
			catch
			{
			}
			this.textPageNum.Text = this._currentPageNum.ToString();
			this.PageRefresh();
		}
		#endregion

		#region "Event"
		/// <summary>
		/// Occurs when the page number changes.
		/// </summary>
		[Description("When the drawing target page was changed, it is raised.")]
		[Category("Behavior")]
		public event AwCurrentPageChangedEventHandler CurrentPageChanged;

		/// <summary>
		/// Occurs when the mouse wheel moves while this control has focus.
		/// </summary>
		/// <param name="e">The event occurs.</param>
		protected override void OnMouseWheel(MouseEventArgs e)
		{
			float newValue;
			//Sense from the scrollbar location with a mouse.
			if (this._hsbWheelScroll)
			{
				newValue = this.hScrollBar.Value - this.hScrollBar.SmallChange * ((float)e.Delta / 120);
				this.scrollHorizontal((int)newValue);
				this._hScrollPos = (float)this.hScrollBar.Value / (this.hScrollBar.Maximum - this.hScrollBar.LargeChange);
			}
			else
			{
				newValue = this.vScrollBar.Value - this.vScrollBar.SmallChange * ((float)e.Delta / 120);
				this.scrollVertical((int)newValue);
				this._vScrollPos = (float)this.vScrollBar.Value / (this.vScrollBar.Maximum - this.vScrollBar.LargeChange);
			}
		}
		#endregion

		#region "Private Function"
		/// <summary>
		/// This method is executed during the serialization.
		/// </summary>
		/// <returns>If return serialization then true.</returns>
		private bool ShouldSerializePaperKind()
		{
			return this._paperKind != AwPaperKind.A4;
		}

		/// <summary>
		/// Returns the property to the default value.
		/// </summary>
		private void ResetPaperKind()
		{
			this._paperKind = AwPaperKind.A4;
		}

		/// <summary>
		/// This method is executed during the serialization.
		/// </summary>
		/// <returns>If return serialization then true.</returns>
		private bool ShouldSerializePaperOrientation()
		{
			return this._orientation != Orientation.Vertical;
		}

		/// <summary>
		/// Returns the property to the default value.
		/// </summary>
		private void ResetPaperOrientation()
		{
			this._orientation = Orientation.Vertical;
		}

		/// <summary>
		/// This method is executed during the serialization.
		/// </summary>
		/// <returns>If return serialization then true.</returns>
		private bool ShouldSerializePaperSize()
		{
			return this._paperSize.Width != A4_WIDTH || this._paperSize.Height != A4_HEIGHT;
		}

		private void ResetPaperSize()
		{
			this._paperSize = new AwPaperSizeF(A4_WIDTH, A4_HEIGHT);
		}

		/// <summary>
		/// Set the print preview of AwPrintPreview.
		/// </summary>
		private void setPreviewPage()
		{
			//Set the size of the paper which is selected with pull down menu or dialog box.
			switch (this._paperKind)
			{
				case AwPaperKind.A3:
					this._paperSize.Width = A3_WIDTH;
					this._paperSize.Height = A3_HEIGHT;
					break;
				case AwPaperKind.A4:
					this._paperSize.Width = A4_WIDTH;
					this._paperSize.Height = A4_HEIGHT;
					break;
				case AwPaperKind.A5:
					this._paperSize.Width = A5_WIDTH;
					this._paperSize.Height = A5_HEIGHT;
					break;
				case AwPaperKind.A6:
					this._paperSize.Width = A6_WIDTH;
					this._paperSize.Height = A6_HEIGHT;
					break;
				case AwPaperKind.B3:
					this._paperSize.Width = B3_WIDTH;
					this._paperSize.Height = B3_HEIGHT;
					break;
				case AwPaperKind.B4:
					this._paperSize.Width = B4_WIDTH;
					this._paperSize.Height = B4_HEIGHT;
					break;
				case AwPaperKind.B5:
					this._paperSize.Width = B5_WIDTH;
					this._paperSize.Height = B5_HEIGHT;
					break;
				case AwPaperKind.B6:
					this._paperSize.Width = B6_WIDTH;
					this._paperSize.Height = B6_HEIGHT;
					break;
				case AwPaperKind.Letter:
					this._paperSize.Width = LT_WIDTH;
					this._paperSize.Height = LT_HEIGHT;
					break;
				case AwPaperKind.Legal:
					this._paperSize.Width = LG_WIDTH;
					this._paperSize.Height = LG_HEIGHT;
					break;
				case AwPaperKind.Postcard:
					this._paperSize.Width = PC_WIDTH;
					this._paperSize.Height = PC_HEIGHT;
					break;
				case AwPaperKind.Custom:
					break;
				default:
					this._paperSize.Width = A4_WIDTH;
					this._paperSize.Height = A4_HEIGHT;
					break;
			}

			//Hide the document page temporarily.
			Label label1 = new Label();
			label1.Size = picturePage.Size;
			label1.Location = picturePage.Location;
			label1.BackColor = picturePage.BackColor;
			panelBase.Controls.Add(label1);
			picturePage.Visible = false;

			//Clear the screen.
			Graphics g = picturePage.CreateGraphics();
			g.Clear(picturePage.BackColor);
			g.Dispose();

			//Set the size of the document page from the paper size selected with pull down menu or dialog box.
			float pw, ph;
			pw = this._paperSize.Width * this._previewScale;
			ph = this._paperSize.Height * this._previewScale;

			if (this._orientation == Orientation.Vertical)
			{
				picturePage.Width = this._cs.ToPixel(AwScale.Millimeter, pw);
				picturePage.Height = this._cs.ToPixel(AwScale.Millimeter, ph);
			}
			else
			{
				picturePage.Width = this._cs.ToPixel(AwScale.Millimeter, ph);
				picturePage.Height = this._cs.ToPixel(AwScale.Millimeter, pw);
			}
			this.setScrollBar();
			this.scrollHorizontal((int)((this.hScrollBar.Maximum - this.hScrollBar.LargeChange) * this._hScrollPos));
			this.scrollVertical((int)((this.vScrollBar.Maximum - this.vScrollBar.LargeChange) * this._vScrollPos));
			this.revisePagePos();
			this.picturePage.Refresh();

			//Return the document page.
			picturePage.Visible = 0 < this._pageCount;
			panelBase.Controls.Remove(label1);
			label1.Dispose();
		}

		/// <summary>
		/// Set the setting of the size of the printer's paper.
		/// </summary>
		private void setPrinterPaperKind()
		{
			// Set the target paper size in hundredths of an inch; A4 by default.
			int targetWidth = 827;
			int targetHeight = 1169;
			switch (this._paperKind)
			{
				case AwPaperKind.A3:
					targetWidth = 1169;
					targetHeight = 1654;
					break;
				case AwPaperKind.A4:
					targetWidth = 827;
					targetHeight = 1169;
					break;
				case AwPaperKind.A5:
					targetWidth = 583;
					targetHeight = 827;
					break;
				case AwPaperKind.A6:
					targetWidth = 413;
					targetHeight = 583;
					break;
				case AwPaperKind.B3:
					targetWidth = 1433;
					targetHeight = 2028;
					break;
				case AwPaperKind.B4:
					targetWidth = 1012;
					targetHeight = 1433;
					break;
				case AwPaperKind.B5:
					targetWidth = 717;
					targetHeight = 1012;
					break;
				case AwPaperKind.B6:
					targetWidth = 504;
					targetHeight = 717;
					break;
				case AwPaperKind.Letter:
					targetWidth = 850;
					targetHeight = 1100;
					break;
				case AwPaperKind.Legal:
					targetWidth = 850;
					targetHeight = 1400;
					break;
				case AwPaperKind.Postcard:
					targetWidth = 394;
					targetHeight = 583;
					break;
				case AwPaperKind.Custom:
					targetWidth = (int)(this._cs.ToInch(AwScale.Millimeter, this._paperSize.Width) * 100);
					targetHeight = (int)(this._cs.ToInch(AwScale.Millimeter, this._paperSize.Height) * 100);
					break;
			}

			//Set the value of the width and height of the document's paper size.
			int papWidth;
			int papHeight;
			bool found = false;
			foreach (System.Drawing.Printing.PaperSize pap in this.printDocument.PrinterSettings.PaperSizes)
			{
				papWidth = pap.Width;
				papHeight = pap.Height;
				if (targetWidth * 0.99 < papWidth && papWidth < targetWidth * 1.01 &&
					targetHeight * 0.99 < papHeight && papHeight < targetHeight * 1.01)
				{
					printDocument.DefaultPageSettings.PaperSize = pap;
					found = true;
					break;
				}
			}
			// It displays if the paper of specified size was not found.
			if (found == false)
			{
				string message = "The paper of specified size was not found.    ";
				MessageBox.Show(message, "Confirmation", MessageBoxButtons.OK, MessageBoxIcon.Warning);
			}

			if (this._orientation == Orientation.Vertical)
			{
				this.printDocument.DefaultPageSettings.Landscape = false;
			}
			else
			{
				this.printDocument.DefaultPageSettings.Landscape = true;
			}
		}

		/// <summary>
		/// Set the scrollbar.
		/// </summary>
		private void setScrollBar()
		{
			if (this._pageCount == 0)
			{
				this.hScrollBar.Enabled = false;
				this.vScrollBar.Enabled = false;
				return;
			}

			//Set the size of the area displaying the document page.
			float pw = this.panelBase.Width - this.vScrollBar.Width;
			float ph = this.panelBase.Height - this.hScrollBar.Height;

			//Set the size of the document page.
			float mx = this.picturePage.Width + this._edgeSize * 2 + 4;
			float my = this.picturePage.Height + this._edgeSize * 2 + 4;

			try
			{
				//Crating the horizontal scrollbar.
				this.hScrollBar.Maximum = (int)mx;
				this.hScrollBar.LargeChange = (int)(mx * (pw / mx));
				this.hScrollBar.SmallChange = 20;
				if (pw < mx)
				{
					this.hScrollBar.Enabled = true;
				}
				else
				{
					this.hScrollBar.Enabled = false;
				}

				//Crating the vertical scrollbar.
				this.vScrollBar.Maximum = (int)my;
				this.vScrollBar.LargeChange = (int)(my * (ph / my));
				this.vScrollBar.SmallChange = 20;
				if (ph < my)
				{
					this.vScrollBar.Enabled = true;
				}
				else
				{
					this.vScrollBar.Enabled = false;
				}
			}
			catch
			{
			}
		}

		/// <summary>
		/// Revise the location of the document page.
		/// </summary>
		private void revisePagePos()
		{
			//Set the size of the area displaying the document page.
			float pw = this.panelBase.Width - this.vScrollBar.Width;
			float ph = this.panelBase.Height - this.hScrollBar.Height;

			//Set the size of the document page.
			float mx = this.picturePage.Width + this._edgeSize * 2 + 4;
			float my = this.picturePage.Height + this._edgeSize * 2 + 4;

			// Center the document page when it fits in the area displayed.
			if (mx < pw)
			{
				this.picturePage.Left = (int)((pw - this.picturePage.Width) / 2) - 2;
			}
			if (my < ph)
			{
				this.picturePage.Top = (int)((ph - this.picturePage.Height) / 2) - 2;
			}
		}

		/// <summary>
		/// Scroll the document page horizontally.
		/// </summary>
		/// <param name="newValue">The value that is specified.</param>
		private void scrollHorizontal(int newValue)
		{
			if (!this.hScrollBar.Enabled)
			{
				return;
			}

			//Set the size of the area displaying the document page.
			float pw = this.panelBase.Width - this.vScrollBar.Width;

			try
			{
				if (this.hScrollBar.Minimum <= newValue && newValue <= this.hScrollBar.Maximum - pw)
				{
					this.hScrollBar.Value = newValue;
					this.picturePage.Left = this._edgeSize - newValue;
				}
				else if (newValue < this.hScrollBar.Minimum)
				{
					this.hScrollBar.Value = this.hScrollBar.Minimum;
					this.picturePage.Left = this._edgeSize - this.hScrollBar.Minimum;
				}
				else if (this.hScrollBar.Maximum - pw < newValue)
				{
					this.hScrollBar.Value = (int)(this.hScrollBar.Maximum - pw);
					this.picturePage.Left = (int)(this._edgeSize - (this.hScrollBar.Maximum - pw));
				}
			}
			catch
			{
			}
		}

		/// <summary>
		/// Scroll the document page vertically.
		/// </summary>
		/// <param name="newValue">The value that is specified.</param>
		private void scrollVertical(int newValue)
		{
			if (!this.vScrollBar.Enabled)
			{
				return;
			}
			//Set the size of the area displaying the document page.
			float ph = this.panelBase.Height - this.hScrollBar.Height;

			try
			{
				if (this.vScrollBar.Minimum <= newValue && newValue <= this.vScrollBar.Maximum - ph)
				{
					this.vScrollBar.Value = newValue;
					this.picturePage.Top = this._edgeSize - newValue;
				}
				else if (newValue < this.vScrollBar.Minimum)
				{
					this.vScrollBar.Value = this.vScrollBar.Minimum;
					this.picturePage.Top = this._edgeSize - this.vScrollBar.Minimum;
				}
				else if (this.vScrollBar.Maximum - ph < newValue)
				{
					this.vScrollBar.Value = (int)(this.vScrollBar.Maximum - ph);
					this.picturePage.Top = (int)(this._edgeSize - (this.vScrollBar.Maximum - ph));
				}
			}
			catch
			{
			}
		}
		#endregion

		#region "Page Event"
		/// <summary>
		/// Occurs before the page is displayed.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">The event occurs.</param>
		private void PrintPreview_Load(object sender, System.EventArgs e)
		{
			//Create the cursor shape.
			try
			{
				if (this._handCursorEnabled)
				{
					this._handCursor1 = new Cursor(this._asm.GetManifestResourceStream(this._hand_cur_name_1));
					this._handCursor2 = new Cursor(_asm.GetManifestResourceStream(this._hand_cur_name_2));
				}
				else
				{
					this._handCursor1 = Cursors.Default;
					this._handCursor2 = Cursors.Default;
				}
			}
			catch
			{
				this._handCursor1 = Cursors.Default;
				this._handCursor2 = Cursors.Default;
			}

			//Create the initial cursor.
			try
			{
				this.picturePage.Cursor = this._handCursor1;
			}
			catch
			{
			}

		}

		/// <summary>
		/// Eccurs when is required to redraw the form.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">The event occurs.</param>
		private void PrintPreview_Paint(object sender, System.Windows.Forms.PaintEventArgs e)
		{
			PrintPreview_Resize(null, null);
			this.textDummy.Focus();
		}

		/// <summary>
		/// Resize the form.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">The event occurs.</param>
		private void PrintPreview_Resize(object sender, System.EventArgs e)
		{
			//Correct the display contents for the new size.
			this.setScrollBar();
			this.scrollHorizontal((int)((this.hScrollBar.Maximum - this.hScrollBar.LargeChange) * this._hScrollPos));
			this.scrollVertical((int)((this.vScrollBar.Maximum - this.vScrollBar.LargeChange) * this._vScrollPos));
			this.revisePagePos();
		}
		#endregion
		
		#region "Toolbar Event"
		/// <summary>
		/// Navigates to the first page.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">The event occurs.</param>
		private void toolStripButtonFirst_Click(object sender, System.EventArgs e)
		{
			this.MoveFirstPage();
			this.textDummy.Focus();
		}

		/// <summary>
		/// Navigates the previous page.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">The event occurs.</param>
		private void toolStripButtonPrevious_Click(object sender, System.EventArgs e)
		{
			this.MovePreviousPage();
			this.textDummy.Focus();
		}

		/// <summary>
		/// Navigates the next page.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">The event occurs.</param>
		private void toolStripButtonNext_Click(object sender, System.EventArgs e)
		{
			this.MoveNextPage();
			this.textDummy.Focus();
		}

		/// <summary>
		/// Navigates the last page.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">The event occurs.</param>
		private void toolStripButtonLast_Click(object sender, System.EventArgs e)
		{
			this.MoveLastPage();
			this.textDummy.Focus();
		}

		/// <summary>
		/// Scale-down a print preview.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">The event occurs.</param>
		private void toolStripButtonDown_Click(object sender, System.EventArgs e)
		{
			int k = 0;
			for (int i = 0; i <= this._scale.GetUpperBound(0); i++)
			{
				if (this._previewScale <= this._scale[i])
				{
					k = i - 1;
					break;
				}
			}
			if (k < 0)
			{
				k = 0;
			}
			this._previewScale = this._scale[k];
			this.textScale.Text = Convert.ToString(this._previewScale * 100);
			this.setPreviewPage();
			this.textDummy.Focus();
		}

		/// <summary>
		/// Scale-up a print preview.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">The event occurs.</param>
		private void toolStripButtonUp_Click(object sender, System.EventArgs e)
		{
			int k = 0;
			for (int i = 0; i <= this._scale.GetUpperBound(0); i++)
			{
				if (this._scale[i] == this._previewScale)
				{
					k = i + 1;
					break;
				}
				if (this._previewScale < this._scale[i])
				{
					k = i;
					break;
				}
			}
			if (this._scale.GetUpperBound(0) < k)
			{
				k = this._scale.GetUpperBound(0);
			}
			this._previewScale = this._scale[k];
			this.textScale.Text = Convert.ToString(this._previewScale * 100);
			this.setPreviewPage();
			this.textDummy.Focus();
		}

		/// <summary>
		/// Print out the document.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">The event occurs.</param>
		private void toolStripButtonPrint_Click(object sender, System.EventArgs e)
		{
			this.Print();
			this.textDummy.Focus();
		}
		#endregion

		#region "Document Page Print Event"
		/// <summary>
		/// Redraws the page.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">The event occurs.</param>
		private void picturePage_Paint(object sender, System.Windows.Forms.PaintEventArgs e)
		{
			// Keep the current page number within the page range.
			e.Graphics.Clear(picturePage.BackColor);
			if (this._currentPageNum <= 0)
			{
				this._currentPageNum = 1;
			}
			else if (this._pageCount < this._currentPageNum)
			{
				this._currentPageNum = this._pageCount;
			}
			e.Graphics.PageUnit = GraphicsUnit.Millimeter;

			//Establish the scale.
			Matrix m = new Matrix();
			m.Scale(this._previewScale, this._previewScale);
			e.Graphics.MultiplyTransform(m, MatrixOrder.Append);
			m.Dispose();

			// Executes the contents of the event handler.
			try
			{
				this.CurrentPageChanged(this, new AwGraphicsEventArgs(e.Graphics, false, this._currentPageNum));
			}
			catch
			{
			}

			// Displays contents to the display item.
			this.labelPageCount.Text = this._pageCount.ToString();
			this.textPageNum.Text = this._currentPageNum.ToString();
		}

		/// <summary>
		/// Print a document.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">The event occurs.</param>
		private void printDocument_PrintPage(object sender, System.Drawing.Printing.PrintPageEventArgs e)
		{

			// Get the place offset from the standard position of the image that is printed.
			PrinterData pd = new PrinterData(printDocument.PrinterSettings.PrinterName);
			int fromPage = 1;
			int toPage = this._pageCount;
			if (e.PageSettings.PrinterSettings.PrintRange == PrintRange.SomePages)
			{
				fromPage = e.PageSettings.PrinterSettings.FromPage;
				toPage = e.PageSettings.PrinterSettings.ToPage;
				if (fromPage < 1)
				{
					fromPage = 1;
				}
				if (toPage < fromPage)
				{
					toPage = fromPage;
				}
				if (this._pageCount < toPage)
				{
					toPage = this._pageCount;
				}
			}
			if (this._currentPageNum < fromPage)
			{
				this._currentPageNum = fromPage;
			}
			if (toPage < this._currentPageNum)
			{
				e.HasMorePages = false;
				return;
			}
			e.Graphics.PageUnit = GraphicsUnit.Millimeter;

			//Prepare the matrix 
			Matrix mt = new Matrix();
			mt.Translate(0 - pd.OffsetX, 0 - pd.OffsetY);
			mt.Scale(1, 1);
			e.Graphics.MultiplyTransform(mt, MatrixOrder.Append);
			mt.Dispose();

			//Execute the contents of the event handler.
			if (this.CurrentPageChanged != null)
				this.CurrentPageChanged(this, new AwGraphicsEventArgs(e.Graphics, true, this._currentPageNum));
			if (this._collate)
			{
				if (this._currentPageNum < toPage)
				{
					this._currentPageNum++;
					e.HasMorePages = true;
				}
				else if (this._currentCopyNum < this._copies)
				{
					this._currentCopyNum++;
					this._currentPageNum = fromPage;
					e.HasMorePages = true;
				}
				else
				{
					e.HasMorePages = false;
				}
			}
			else
			{
				if (this._currentCopyNum < this._copies)
				{
					this._currentCopyNum++;
					e.HasMorePages = true;
				}
				else
				{
					if (this._currentPageNum < toPage)
					{
						this._currentCopyNum = 1;
						this._currentPageNum++;
						e.HasMorePages = true;
					}
					else
					{
						e.HasMorePages = false;
					}
				}
			}
		}
		#endregion

		#region "User Control Event"
		/// <summary>
		/// When the key of operator is pressed down, it recognizes which key is pressed down and performs processing.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">The event occurs.</param>
		private void textDummy_KeyDown(object sender, System.Windows.Forms.KeyEventArgs e)
		{
			if (0 < this._pageCount && e.Control)
			{
				switch (e.KeyCode)
				{
					case Keys.Home:			// Ctrl + Home Key
						this.toolStripButtonFirst_Click(null, null);
						break;

					case Keys.Left:			// Ctrl + Left Key
						this.toolStripButtonPrevious_Click(null, null);
						break;

					case Keys.Right:		// Ctrl + Right Key
						this.toolStripButtonNext_Click(null, null);
						break;

					case Keys.End:			// Ctrl + End Key
						this.toolStripButtonLast_Click(null, null);
						break;

					case Keys.Down:			// Ctrl + Down Key
						this.toolStripButtonDown_Click(null, null);
						break;

					case Keys.Up:			// Ctrl + Up Key
						this.toolStripButtonUp_Click(null, null);
						break;

					case Keys.P:			// Ctrl + P Key
						this._keyCancelRequested = true;
						this.toolStripButtonPrint_Click(null, null);
						break;
				}
			}
		}

		/// <summary>
		/// The judgment of the cancellation of key operation.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">The event occurs.</param>
		private void textDummy_KeyPress(object sender, System.Windows.Forms.KeyPressEventArgs e)
		{
			if (this._keyCancelRequested)
			{
				e.Handled = true;
				this._keyCancelRequested = false;
			}
		}

		/// <summary>
		/// Navigates to display the page.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">The event occurs.</param>
		private void textPageNum_KeyDown(object sender, KeyEventArgs e)
		{
			if (e.KeyCode == Keys.Return)
			{
				this._keyCancelRequested = true;
				this.textPageNum_Leave(null, null);
				this.textDummy.Focus();
			}
		}

		/// <summary>
		/// Cancel key operation.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">The event occurs.</param>
		private void textPageNum_KeyPress(object sender, System.Windows.Forms.KeyPressEventArgs e)
		{
			if (this._keyCancelRequested)
			{
				e.Handled = true;
				this._keyCancelRequested = false;
			}
		}

		/// <summary>
		/// Navigates to display the page from the textbox when the textbox has leave.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">The event occurs.</param>
		private void textPageNum_Leave(object sender, System.EventArgs e)
		{
			try
			{
				int pageNum = int.Parse(this.textPageNum.Text);
				this.MovePage(pageNum);
			}
			catch
			{
				this.MovePage(1);
			}
		}

		/// <summary>
		/// Cancel key operation.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">The event occurs.</param>
		private void textScale_KeyDown(object sender, System.Windows.Forms.KeyEventArgs e)
		{
			if (e.KeyCode == Keys.Return)
			{
				this._keyCancelRequested = true;
				this.textScale_Leave(null, null);
				this.textDummy.Focus();
			}
		}

		/// <summary>
		/// Cancel key operation.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">The event occurs.</param>
		private void textScale_KeyPress(object sender, System.Windows.Forms.KeyPressEventArgs e)
		{
			if (this._keyCancelRequested)
			{
				e.Handled = true;
				this._keyCancelRequested = false;
			}
		}

		/// <summary>
		/// Convert the scale when the textbox has leave.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">The event occurs.</param>
		private void textScale_Leave(object sender, System.EventArgs e)
		{
			try
			{
				this._previewScale = Convert.ToSingle(this.textScale.Text) / 100;
			}
			catch
			{
			}
			this.PreviewScale = this._previewScale;
		}

		/// <summary>
		/// Scroll the horizontal document page.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">The event occurs.</param>
		private void hScrollBar_Scroll(object sender, System.Windows.Forms.ScrollEventArgs e)
		{
			this.scrollHorizontal(e.NewValue);
			this._hScrollPos = (float)this.hScrollBar.Value / (this.hScrollBar.Maximum - this.hScrollBar.LargeChange);
		}

		/// <summary>
		/// Sense from the scrollbar location with a mouse.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">The event occurs.</param>
		private void hScrollBar_MouseEnter(object sender, System.EventArgs e)
		{
			this._hsbWheelScroll = true;
		}

		/// <summary>
		/// Sense from the scrollbar location.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">The event occurs.</param>
		private void hScrollBar_MouseLeave(object sender, System.EventArgs e)
		{
			this._hsbWheelScroll = false;
		}

		/// <summary>
		/// Scroll the vertical document page.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">The event occurs.</param>
		private void vScrollBar_Scroll(object sender, System.Windows.Forms.ScrollEventArgs e)
		{
			this.scrollVertical(e.NewValue);
			this._vScrollPos = (float)this.vScrollBar.Value / (this.vScrollBar.Maximum - this.vScrollBar.LargeChange);
		}

		/// <summary>
		/// Changes the shape of cursor of the mouse.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">The event occurs.</param>
		private void picturePage_MouseDown(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			if (e.Button == MouseButtons.Left)
			{
				try
				{
					this.picturePage.Cursor = this._handCursor2;
				}
				catch
				{
				}
				this._mouseDownX = e.X;
				this._mouseDownY = e.Y;
			}
		}

		/// <summary>
		/// Changes the shape of cursor of the mouse.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">The event occurs.</param>
		private void picturePage_MouseUp(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			try
			{
				this.picturePage.Cursor = this._handCursor1;
			}
			catch
			{
			}
		}

		/// <summary>
		/// Scroll a document page when the mouse moves.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">The event occurs.</param>
		private void picturePage_MouseMove(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			if (e.Button == MouseButtons.Left)
			{
				if (this.hScrollBar.Enabled)
				{
					this.scrollHorizontal(this.hScrollBar.Value + (this._mouseDownX - e.X));
					this._hScrollPos = (float)this.hScrollBar.Value / (this.hScrollBar.Maximum - this.hScrollBar.LargeChange);
				}
				if (this.vScrollBar.Enabled)
				{
					this.scrollVertical(this.vScrollBar.Value + (this._mouseDownY - e.Y));
					this._vScrollPos = (float)this.vScrollBar.Value / (this.vScrollBar.Maximum - this.vScrollBar.LargeChange);
				}
			}
		}
		#endregion

		/// <summary>
		/// ConvertScale class has a function that converts the scale.
		/// </summary>
		private class ConvertScale
		{

			/// <summary>
			/// Get a value for the resolution of the monitor in the X-axis direction.
			/// </summary>
			private const int LOGPIXELSX = 88;

			/// <summary>
			/// Get a value for the resolution of the monitor in the Y-axis direction.
			/// </summary>
			private const int LOGPIXELSY = 90;

			/// <summary>
			/// The number of millimeters in one inch.
			/// </summary>
			private const float MMINCH = 25.4f;

			/// <summary>
			/// The value that expresses the resolution of the display.
			/// </summary>
			private int _pixelX;

			#region "Win32API"
			/// <summary>
			/// Get format device context.
			/// </summary>
			/// <param name="hdc">[in] Handle to the DC.</param>
			/// <param name="nIndex">[in] ContextIndex.</param>
			/// <returns></returns>
			[DllImport("gdi32.dll", EntryPoint = "GetDeviceCaps")]
			private static extern int apiGetDeviceCaps(
				IntPtr hdc,
				int nIndex);

			/// <summary>
			/// Get the handle of the device context corresponding to the specified window.
			/// </summary>
			/// <param name="hWnd">[in] Handle to the window.</param>
			/// <returns></returns>
			[DllImport("user32.dll", EntryPoint = "GetDC")]
			private static extern IntPtr apiGetDC(
				IntPtr hWnd);

			/// <summary>
			/// Release the device context.
			/// </summary>
			/// <param name="hWnd">[in] Handle to the window.</param>
			/// <param name="hDC">[in] The DC you want to release.</param>
			/// <returns></returns>
			[DllImport("user32.dll", EntryPoint = "ReleaseDC")]
			private static extern int apiReleaseDC(
				IntPtr hWnd ,
				IntPtr hDC);
			#endregion

			/// <summary>
			/// Initializes a new instance of the ConvertScale class.
			/// </summary>
			public ConvertScale()
			{

				// Get the number of pixels per one inch from the device context
				IntPtr hdc = ConvertScale.apiGetDC(System.IntPtr.Zero);
				this._pixelX = ConvertScale.apiGetDeviceCaps(hdc, LOGPIXELSX);

				// Release the device context
				ConvertScale.apiReleaseDC(System.IntPtr.Zero, hdc);
			}

			/// <summary>
			/// Convert the scale into Millimeter.
			/// </summary>
			/// <param name="srcScale">original scale</param>
			/// <param name="srcValue">original value</param>
			/// <returns>Millimeter</returns>
			public float ToMillimeter(AwScale srcScale, float srcValue)
			{
				switch (srcScale)
				{
					case AwScale.Inch:
						return (srcValue * MMINCH);
					case AwScale.Millimeter:
						return srcValue;
					case AwScale.Pixel:
						return (srcValue / this._pixelX * MMINCH);
					default:
						return srcValue;
				}
			}

			/// <summary>
			/// Convert the scale into Inch.
			/// </summary>
			/// <param name="srcScale">original scale</param>
			/// <param name="srcValue">original value</param>
			/// <returns>Inch</returns>
			public float ToInch(AwScale srcScale, float srcValue)
			{
				switch (srcScale)
				{
					case AwScale.Inch:
						return (srcValue);
					case AwScale.Millimeter:
						return (srcValue / MMINCH);
					case AwScale.Pixel:
						return (srcValue / this._pixelX);
					default:
						return srcValue;
				}
			}

			/// <summary>
			/// Convert the scale into Pixel.
			/// </summary>
			/// <param name="srcScale">original scale</param>
			/// <param name="srcValue">original value</param>
			/// <returns>Pixel</returns>
			public int ToPixel(AwScale srcScale, float srcValue)
			{
				switch (srcScale)
				{
					case AwScale.Inch:
						return (int)(srcValue * this._pixelX);
					case AwScale.Millimeter:
						return (int)(srcValue * (this._pixelX / MMINCH));
					case AwScale.Pixel:
						return (int)srcValue;
					default:
						return (int)srcValue;
				}
			}
		}

		/// <summary>
		/// PrinterData class has a function that retrieves the information of the printer.
		/// </summary>
		private class PrinterData
		{
			#region "Private Field definition"
			/// <summary>
			/// Get the number of pixels per inch in the X-axis direction.
			/// </summary>
			private const int LOGPIXELSX = 88;

			/// <summary>
			/// Get the number of pixels per inch in the Y-axis direction.
			/// </summary>
			private const int LOGPIXELSY = 90;

			/// <summary>
			/// Get the physical width of the page in device units.
			/// </summary>
			private const int PHYSICALWIDTH = 110;

			/// <summary>
			/// Get the physical height of the page in device units.
			/// </summary>
			private const int PHYSICALHEIGHT = 111;

			/// <summary>
			/// Get the x coordinate of the printable area.
			/// </summary>
			private const int PHYSICALOFFSETX = 112;

			/// <summary>
			/// Get the y coordinate of the printable area.
			/// </summary>
			private const int PHYSICALOFFSETY = 113;

			/// <summary>
			/// The value that is used to get the PrinterData.
			/// </summary>
			private string _printerName;
			#endregion

			/// <summary>
			/// The value that identify the type of data of printer.
			/// </summary>
			private enum PrinterDataType : int
			{
				/// <summary>
				/// The width of the paper size of a printer.
				/// </summary>
				PageWidth,

				/// <summary>
				/// The height of the paper size of a printer.
				/// </summary>
				PageHeight,

				/// <summary>
				/// The horizontal offset of the printable area.
				/// </summary>
				PageOffsetX,

				/// <summary>
				/// The vertical offset of the printable area.
				/// </summary>
				PageOffsetY
			}

			#region "Win32API"
			/// <summary>
			/// Retrieves format device context.
			/// </summary>
			/// <param name="hdc">[in] Handle to the DC.</param>
			/// <param name="nIndex">[in] ContextIndex.</param>
			/// <returns></returns>
			[DllImport("gdi32.dll", EntryPoint = "GetDeviceCaps")]
			private static extern int apiGetDeviceCaps(
				IntPtr hdc,
				int nIndex);

			/// <summary>
			/// Create the device context of the printer with the given name.
			/// </summary>
			/// <param name="lpszDriver">[in] Address of filename of the driver.</param>
			/// <param name="lpszDevice">[in] Address of name of the target device.</param>
			/// <param name="lpszOutput">[in] Address of name of the file.</param>
			/// <param name="lpInitData">[in] To be specified that it was 0.</param>
			/// <returns></returns>
			[DllImport("gdi32.dll", EntryPoint = "CreateDC", CharSet = CharSet.Ansi)]
			private static extern IntPtr apiCreateDC(
				string lpszDriver,
				string lpszDevice,
				string lpszOutput,
				int lpInitData);

			/// <summary>
			/// Delete the designated device context.
			/// </summary>
			/// <param name="hdc">[in] Handle to the DC.</param>
			/// <returns></returns>
			[DllImport("gdi32.dll", EntryPoint = "DeleteDC")]
			private static extern int apiDeleteDC(
				IntPtr hdc);
			#endregion

			/// <summary>
			/// Initializes a new instance of the PrinterData class.
			/// </summary>
			/// <param name="printerName">The name of printer.</param>
			public PrinterData(string printerName)
			{
				this._printerName = printerName;
			}

			/// <summary>
			/// Gets the width of the printable area of the printer in Millimeter.
			/// </summary>
			internal float Width
			{
				get
				{
					return this.getPrinterData(PrinterDataType.PageWidth);
				}
			}

			/// <summary>
			/// Gets the height of the printable area of the printer in Millimeter.
			/// </summary>
			internal float Height
			{
				get
				{
					return this.getPrinterData(PrinterDataType.PageHeight);
				}
			}

			/// <summary>
			/// Gets the place offset from the standard position of the image that is printed in Millimeter.
			/// </summary>
			internal float OffsetX
			{
				get
				{
					return this.getPrinterData(PrinterDataType.PageOffsetX);
				}
			}

			/// <summary>
			/// Gets the place offset from the standard position of the image that is printed in Millimeter.
			/// </summary>
			internal float OffsetY
			{
				get
				{
					return this.getPrinterData(PrinterDataType.PageOffsetY);
				}
			}

			/// <summary>
			/// Gets the setting of printer included in printer model.
			/// </summary>
			/// <param name="dataType">The type of the data which is retrieved.</param>
			/// <returns>The type of the data which is retrieved in float type.</returns>
			private float getPrinterData(PrinterDataType dataType)
			{
				IntPtr hdc = PrinterData.apiCreateDC("", this._printerName, "", 0);
				int logPixelsX = PrinterData.apiGetDeviceCaps(hdc, LOGPIXELSX);
				int logPixelsY = PrinterData.apiGetDeviceCaps(hdc, LOGPIXELSY);
				int physicalWidth = PrinterData.apiGetDeviceCaps(hdc, PHYSICALWIDTH);
				int physicalHeight = PrinterData.apiGetDeviceCaps(hdc, PHYSICALHEIGHT);
				int physicalOffsetX = PrinterData.apiGetDeviceCaps(hdc, PHYSICALOFFSETX);
				int physicalOffsetY = PrinterData.apiGetDeviceCaps(hdc, PHYSICALOFFSETY);
				PrinterData.apiDeleteDC(hdc);
				switch (dataType)
				{
					case PrinterDataType.PageWidth:
						return physicalWidth * (25.4F / logPixelsX);
					case PrinterDataType.PageHeight:
						return physicalHeight * (25.4F / logPixelsY);
					case PrinterDataType.PageOffsetX:
						return physicalOffsetX * (25.4F / logPixelsX);
					case PrinterDataType.PageOffsetY:
						return physicalOffsetY * (25.4F / logPixelsY);
					default:
						return -1.0F;
				}
			}
		}

		/// <summary>
		/// PaperSizeFConverter
		/// </summary>
		private class PaperSizeFConverter : ExpandableObjectConverter
		{

			/// <summary>
			/// Converter for String to PaperSizeF.
			/// </summary>
			/// <param name="context">context</param>
			/// <param name="sourceType">sourceType</param>
			/// <returns></returns>
			public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType)
			{
				if (sourceType == typeof(string))
				{
					return true;
				}
				return base.CanConvertFrom(context, sourceType);
			}

			/// <summary>
			/// Converter for String to PaperSizeF.
			/// </summary>
			/// <param name="context">context</param>
			/// <param name="culture">culture</param>
			/// <param name="value">Object</param>
			/// <returns></returns>
			public override object ConvertFrom(ITypeDescriptorContext context, System.Globalization.CultureInfo culture,
				object value)
			{
				if (value is string)
				{
					string[] values = ((string)value).Split(new char[]{','});
					AwPaperSizeF result = new AwPaperSizeF(A4_WIDTH, A4_HEIGHT);
					result.Width = float.Parse(values[0].Trim(), System.Globalization.CultureInfo.InvariantCulture);
					result.Height = float.Parse(values[1].Trim(), System.Globalization.CultureInfo.InvariantCulture);
					return result;
				}
				return base.ConvertFrom(context, culture, value);
			}

			/// <summary>
			/// Converter for ProptertyGrid representing PaperSizeF.
			/// </summary>
			/// <param name="context">context</param>
			/// <param name="culture">culture</param>
			/// <param name="value">Object</param>
			/// <param name="destinationType">destinationType</param>
			/// <returns></returns>
			public override object ConvertTo(ITypeDescriptorContext context, System.Globalization.CultureInfo culture,
				object value, Type destinationType)
			{
				if (destinationType == typeof(string))
				{
                    AwPaperSizeF val = (AwPaperSizeF)value;
                    return (val.Width.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + val.Height.ToString(System.Globalization.CultureInfo.InvariantCulture));
				}
				return base.ConvertTo(context, culture, value, destinationType);
			}
		}
	}
}
