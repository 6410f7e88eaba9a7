using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing.Printing;
using System.Drawing.Imaging;
using System.Drawing.Drawing2D;
using Telsano.IO;
using System.Reflection;
using System.Resources;

namespace Telsano.PrintPreview
{
	/// <summary>
	/// Represents a print preview screen.
	/// </summary>
	[DefaultEvent("CurrentPageChanged")]
	public class AwPrintPreview : System.Windows.Forms.UserControl
	{
		/// <summary>A3's width(millimeter)</summary>
		private const float A3_WIDTH = 297.0f;

		/// <summary>A3's height(millimeter)</summary>
		private const float A3_HEIGHT = 420.0f;

		/// <summary>The A4's width(millimeter)</summary>
		private const float A4_WIDTH = 210.0f;
		
		/// <summary>The A4's height(millimeter)</summary>
		private const float A4_HEIGHT = 297.0f;

		/// <summary>The A5's width(millimeter)</summary>
		private const float A5_WIDTH = 148.0f;
		
		/// <summary>The A5's height(millimeter)</summary>
		private const float A5_HEIGHT = 210.0f;

		/// <summary>The A6's width(millimeter)</summary>
		private const float A6_WIDTH = 105.0f;
		
		/// <summary>The A6's height(millimeter)</summary>
		private const float A6_HEIGHT = 148.0f;

		/// <summary>The B3's width(millimeter)</summary>
		private const float B3_WIDTH = 364.0f;

		/// <summary>The B3's height(millimeter)</summary>
		private const float B3_HEIGHT = 515.0f;

		/// <summary>The B4's width(millimeter)</summary>
		private const float B4_WIDTH = 257.0f;

		/// <summary>The B4's height(millimeter)</summary>
		private const float B4_HEIGHT = 364.0f;

		/// <summary>The B5's width(millimeter)</summary>
		private const float B5_WIDTH = 182.0f;

		/// <summary>The B5's height(millimeter)</summary>
		private const float B5_HEIGHT = 257.0f;

		/// <summary>The B6's width(millimeter)</summary>
		private const float B6_WIDTH = 128.0f;

		/// <summary>The B6's height(millimeter)</summary>
		private const float B6_HEIGHT = 182.0f;

		/// <summary>The LETTER's paper width(millimeter)</summary>
		private const float LT_WIDTH = 215.9f;
		
		/// <summary>The LETTER's paper height(millimeter)</summary>
		private const float LT_HEIGHT = 279.4f;

		/// <summary>The LEGAL's paper width(millimeter)</summary>
		private const float LG_WIDTH = 215.9f;
		
		/// <summary>The LEGAL's paper height(millimeter)</summary>
		private const float LG_HEIGHT = 355.6f;

		/// <summary>The postcard's paper width(millimeter)</summary>
		private const float PC_WIDTH = 100.0f;
		
		/// <summary>The postcard's paper height(millimeter)</summary>
		private const float PC_HEIGHT = 148.0f;


		private const int FIRST_BTN = 0;
		private const int PREVIOUS_BTN = 1;
		private const int NEXT_BTN = 0;
		private const int LAST_BTN = 1;
		private const int ZOOMDOWN_BTN = 3;
		private const int ZOOMUP_BTN = 0;
		private const int PRINT_BTN = 2;

		private System.Windows.Forms.ImageList imageList;
		private System.Drawing.Printing.PrintDocument printDocument;
		private System.Windows.Forms.Panel panelBase;
		private System.Windows.Forms.TextBox textDummy;
		private System.Windows.Forms.HScrollBar hScrollBar;
		private System.Windows.Forms.VScrollBar vScrollBar;
		private System.Windows.Forms.PictureBox pictureCorner;
		private System.Windows.Forms.PictureBox picturePage;
		private System.Windows.Forms.TextBox textScale;
		private System.Windows.Forms.Label labelPercent;
		private System.Windows.Forms.TextBox textPageNum;
		private System.Windows.Forms.Label labelPageCount;
		private System.Windows.Forms.Label labelNaviSeparator;
		private System.Windows.Forms.ToolTip toolTip1;
		private System.Windows.Forms.Panel panelToolbar1;
		private System.Windows.Forms.ToolBar toolBar1;
		private System.Windows.Forms.Panel panelToolbar2;
		private System.Windows.Forms.Panel panelToolbar3;
		private System.Windows.Forms.ToolBar toolBar2;
		private System.Windows.Forms.ToolBar toolBar3;
		private System.Windows.Forms.Panel panelNavi;
		private System.Windows.Forms.Panel panelScale;
		private System.Windows.Forms.ToolBarButton toolBarButton_1_0;
		private System.Windows.Forms.ToolBarButton toolBarButton_1_1;
		private System.Windows.Forms.ToolBarButton toolBarButton_2_0;
		private System.Windows.Forms.ToolBarButton toolBarButton_2_1;
		private System.Windows.Forms.ToolBarButton toolBarButton_2_2;
		private System.Windows.Forms.ToolBarButton toolBarButton_2_3;
		private System.Windows.Forms.ToolBarButton toolBarButton_3_0;
		private System.Windows.Forms.ToolBarButton toolBarButton_3_1;
		private System.Windows.Forms.ToolBarButton toolBarButton_3_2;
		private System.Windows.Forms.Panel panelToolbar;
		private System.ComponentModel.IContainer components;

		/// <summary>The user control's paper kind, initial value is A4</summary>
		private AwPaperKind _paperKind = AwPaperKind.A4;
		/// <summary>The user control's paper size, initial value is A4 size</summary>
		private AwPaperSizeF _paperSize = new AwPaperSizeF(A4_WIDTH, A4_HEIGHT);
		/// <summary>The user control's paper orientation, initial value is Portrait</summary>
		private System.Windows.Forms.Orientation _orientation = System.Windows.Forms.Orientation.Vertical;
		/// <summary>The user control's paper page count, initial value is 1</summary>
		private int _pageCount = 1;
		/// <summary>The file name at hand cursor</summary>
		private string _hand_cur_name_1 = "";
		/// <summary>The file name at grab hand cursor</summary>
		private string _hand_cur_name_2 = "";
		/// <summary>Cursor at hand</summary>
		private Cursor _handCursor1;
		/// <summary>Cursor at hand(when gripped)</summary>
		private Cursor _handCursor2;
		/// <summary>The user control's used hand cursor, initial value is false</summary>
		private bool _handCursorEnabled = false;

		/// <summary>The user control's used scale</summary>
		private float[] _scale = new float[] { 0.2f, 0.4f, 0.6f, 0.8f, 1.0f, 1.25f, 1.5f, 1.75f, 2.0f, 3.0f, 4.0f, 5.0f };
		/// <summary>The user control's specified scale</summary>
		private float _previewScale = 1.0f;
		/// <summary>The user control's wide of edge</summary>
		private int _edgeSize = 10;
		/// <summary>MouseDown x value</summary>
		private int _mouseDownX;
		/// <summary>MouseDown y value</summary>
		private int _mouseDownY;
		/// <summary>Position of the user control's horizontal scroll bar</summary>
		private float _hScrollPos;
		/// <summary>Position of the user control's vertical scroll bar</summary>
		private float _vScrollPos;
		/// <summary>Check value for MouseWheel event processing</summary>
		private bool _hsbWheelScroll = false;

		/// <summary>The user control's copies</summary>
		private int _copies = 1;
		/// <summary>The user control's Collate flag</summary>
		private bool _collate = false;
		/// <summary>The user control's currentCopyNum</summary>
		private int _currentCopyNum = 1;
		/// <summary>The user control's currentPageNum, printPageNumber</summary>
		private int _currentPageNum = 1;
		/// <summary>ConvertScale object</summary>
		private ConvertScale _cs = new ConvertScale();
		/// <summary>The running assembly</summary>
		private Assembly _asm = Assembly.GetExecutingAssembly();
		/// <summary>Key function disenabled flag</summary>
		private bool _keyCancelRequested = false;

		#region AwPrintPreview constructor
		/// <summary>
		/// AwPrintPreview constructor
		/// </summary>
		public AwPrintPreview()
		{
			//
			// This call is required by the Windows.Forms Designer.
			//
			InitializeComponent();
			setPreviewPage();

			_hand_cur_name_1 = "PrintTB.Telsano.PrintPreview.AwHand1.cur";
			_hand_cur_name_2 = "PrintTB.Telsano.PrintPreview.AwHand2.cur";
		}
		#endregion

		#region Dispose
		/// <summary>
		/// Object termination 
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
		#endregion

		#region Component Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(AwPrintPreview));
			this.imageList = new System.Windows.Forms.ImageList(this.components);
			this.printDocument = new System.Drawing.Printing.PrintDocument();
			this.panelBase = new System.Windows.Forms.Panel();
			this.textDummy = new System.Windows.Forms.TextBox();
			this.hScrollBar = new System.Windows.Forms.HScrollBar();
			this.vScrollBar = new System.Windows.Forms.VScrollBar();
			this.pictureCorner = new System.Windows.Forms.PictureBox();
			this.picturePage = new System.Windows.Forms.PictureBox();
			this.panelToolbar1 = new System.Windows.Forms.Panel();
			this.toolBar1 = new System.Windows.Forms.ToolBar();
			this.toolBarButton_1_0 = new System.Windows.Forms.ToolBarButton();
			this.toolBarButton_1_1 = new System.Windows.Forms.ToolBarButton();
			this.labelNaviSeparator = new System.Windows.Forms.Label();
			this.textPageNum = new System.Windows.Forms.TextBox();
			this.labelPageCount = new System.Windows.Forms.Label();
			this.labelPercent = new System.Windows.Forms.Label();
			this.textScale = new System.Windows.Forms.TextBox();
			this.toolTip1 = new System.Windows.Forms.ToolTip(this.components);
			this.panelToolbar2 = new System.Windows.Forms.Panel();
			this.toolBar2 = new System.Windows.Forms.ToolBar();
			this.toolBarButton_2_0 = new System.Windows.Forms.ToolBarButton();
			this.toolBarButton_2_1 = new System.Windows.Forms.ToolBarButton();
			this.toolBarButton_2_2 = new System.Windows.Forms.ToolBarButton();
			this.toolBarButton_2_3 = new System.Windows.Forms.ToolBarButton();
			this.panelToolbar3 = new System.Windows.Forms.Panel();
			this.toolBar3 = new System.Windows.Forms.ToolBar();
			this.toolBarButton_3_0 = new System.Windows.Forms.ToolBarButton();
			this.toolBarButton_3_1 = new System.Windows.Forms.ToolBarButton();
			this.toolBarButton_3_2 = new System.Windows.Forms.ToolBarButton();
			this.panelNavi = new System.Windows.Forms.Panel();
			this.panelScale = new System.Windows.Forms.Panel();
			this.panelToolbar = new System.Windows.Forms.Panel();
			this.panelBase.SuspendLayout();
			this.panelToolbar1.SuspendLayout();
			this.panelToolbar2.SuspendLayout();
			this.panelToolbar3.SuspendLayout();
			this.panelNavi.SuspendLayout();
			this.panelScale.SuspendLayout();
			this.panelToolbar.SuspendLayout();
			this.SuspendLayout();
			// 
			// imageList
			// 
			this.imageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit;
			this.imageList.ImageSize = new System.Drawing.Size(16, 16);
			this.imageList.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageList.ImageStream")));
			this.imageList.TransparentColor = System.Drawing.Color.Transparent;
			// 
			// printDocument
			// 
			this.printDocument.DocumentName = "Document";
			this.printDocument.PrintPage += new System.Drawing.Printing.PrintPageEventHandler(this.printDocument_PrintPage);
			// 
			// panelBase
			// 
			this.panelBase.Anchor = (((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
				| System.Windows.Forms.AnchorStyles.Left) 
				| System.Windows.Forms.AnchorStyles.Right);
			this.panelBase.BackColor = System.Drawing.SystemColors.ControlDark;
			this.panelBase.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.panelBase.Controls.AddRange(new System.Windows.Forms.Control[] {
																				   this.textDummy,
																				   this.hScrollBar,
																				   this.vScrollBar,
																				   this.pictureCorner,
																				   this.picturePage});
			this.panelBase.Location = new System.Drawing.Point(0, 23);
			this.panelBase.Name = "panelBase";
			this.panelBase.Size = new System.Drawing.Size(599, 326);
			this.panelBase.TabIndex = 1;
			// 
			// textDummy
			// 
			this.textDummy.BorderStyle = System.Windows.Forms.BorderStyle.None;
			this.textDummy.Location = new System.Drawing.Point(-20, -20);
			this.textDummy.Name = "textDummy";
			this.textDummy.Size = new System.Drawing.Size(12, 12);
			this.textDummy.TabIndex = 0;
			this.textDummy.Text = "";
			this.textDummy.KeyDown += new System.Windows.Forms.KeyEventHandler(this.textDummy_KeyDown);
			this.textDummy.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.textDummy_KeyPress);
			// 
			// hScrollBar
			// 
			this.hScrollBar.Anchor = ((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
				| System.Windows.Forms.AnchorStyles.Right);
			this.hScrollBar.Cursor = System.Windows.Forms.Cursors.Default;
			this.hScrollBar.Location = new System.Drawing.Point(0, 306);
			this.hScrollBar.Name = "hScrollBar";
			this.hScrollBar.Size = new System.Drawing.Size(579, 16);
			this.hScrollBar.SmallChange = 5;
			this.hScrollBar.TabIndex = 1;
			this.hScrollBar.MouseEnter += new System.EventHandler(this.hScrollBar_MouseEnter);
			this.hScrollBar.MouseLeave += new System.EventHandler(this.hScrollBar_MouseLeave);
			this.hScrollBar.Scroll += new System.Windows.Forms.ScrollEventHandler(this.hScrollBar_Scroll);
			// 
			// vScrollBar
			// 
			this.vScrollBar.Anchor = ((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
				| System.Windows.Forms.AnchorStyles.Right);
			this.vScrollBar.Cursor = System.Windows.Forms.Cursors.Default;
			this.vScrollBar.Location = new System.Drawing.Point(579, 0);
			this.vScrollBar.Name = "vScrollBar";
			this.vScrollBar.Size = new System.Drawing.Size(16, 306);
			this.vScrollBar.SmallChange = 5;
			this.vScrollBar.TabIndex = 0;
			this.vScrollBar.Scroll += new System.Windows.Forms.ScrollEventHandler(this.vScrollBar_Scroll);
			// 
			// pictureCorner
			// 
			this.pictureCorner.Anchor = (System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right);
			this.pictureCorner.BackColor = System.Drawing.SystemColors.Control;
			this.pictureCorner.Location = new System.Drawing.Point(579, 306);
			this.pictureCorner.Name = "pictureCorner";
			this.pictureCorner.Size = new System.Drawing.Size(16, 16);
			this.pictureCorner.TabIndex = 7;
			this.pictureCorner.TabStop = false;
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
			this.picturePage.Paint += new System.Windows.Forms.PaintEventHandler(this.picturePage_Paint);
			this.picturePage.MouseUp += new System.Windows.Forms.MouseEventHandler(this.picturePage_MouseUp);
			this.picturePage.MouseMove += new System.Windows.Forms.MouseEventHandler(this.picturePage_MouseMove);
			this.picturePage.MouseDown += new System.Windows.Forms.MouseEventHandler(this.picturePage_MouseDown);
			// 
			// panelToolbar1
			// 
			this.panelToolbar1.Controls.AddRange(new System.Windows.Forms.Control[] {
																					   this.toolBar1});
			this.panelToolbar1.Location = new System.Drawing.Point(2, 0);
			this.panelToolbar1.Name = "panelToolbar1";
			this.panelToolbar1.Size = new System.Drawing.Size(48, 23);
			this.panelToolbar1.TabIndex = 0;
			// 
			// toolBar1
			// 
			this.toolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat;
			this.toolBar1.Buttons.AddRange(new System.Windows.Forms.ToolBarButton[] {
																						this.toolBarButton_1_0,
																						this.toolBarButton_1_1});
			this.toolBar1.Divider = false;
			this.toolBar1.DropDownArrows = true;
			this.toolBar1.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.toolBar1.ImageList = this.imageList;
			this.toolBar1.Name = "toolBar1";
			this.toolBar1.ShowToolTips = true;
			this.toolBar1.Size = new System.Drawing.Size(48, 23);
			this.toolBar1.TabIndex = 0;
			this.toolBar1.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right;
			this.toolBar1.Wrappable = false;
			this.toolBar1.ButtonClick += new System.Windows.Forms.ToolBarButtonClickEventHandler(this.toolBar1_ButtonClick);
			// 
			// toolBarButton_1_0
			// 
			this.toolBarButton_1_0.ImageIndex = 0;
			this.toolBarButton_1_0.ToolTipText = "Move to First Page(Ctrl+Home)";
			// 
			// toolBarButton_1_1
			// 
			this.toolBarButton_1_1.ImageIndex = 1;
			this.toolBarButton_1_1.ToolTipText = "Move to Previous Page(Ctrl+Left)";
			// 
			// labelNaviSeparator
			// 
			this.labelNaviSeparator.BackColor = System.Drawing.SystemColors.Window;
			this.labelNaviSeparator.Location = new System.Drawing.Point(45, 0);
			this.labelNaviSeparator.Name = "labelNaviSeparator";
			this.labelNaviSeparator.Size = new System.Drawing.Size(10, 15);
			this.labelNaviSeparator.TabIndex = 1;
			this.labelNaviSeparator.Text = "/";
			this.labelNaviSeparator.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			// 
			// textPageNum
			// 
			this.textPageNum.BackColor = System.Drawing.SystemColors.Window;
			this.textPageNum.BorderStyle = System.Windows.Forms.BorderStyle.None;
			this.textPageNum.ForeColor = System.Drawing.SystemColors.WindowText;
			this.textPageNum.ImeMode = System.Windows.Forms.ImeMode.Off;
			this.textPageNum.Location = new System.Drawing.Point(0, 1);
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
			this.textPageNum.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.textPageNum_KeyPress);
			this.textPageNum.Leave += new System.EventHandler(this.textPageNum_Leave);
			// 
			// labelPageCount
			// 
			this.labelPageCount.BackColor = System.Drawing.SystemColors.Window;
			this.labelPageCount.Location = new System.Drawing.Point(60, 0);
			this.labelPageCount.Name = "labelPageCount";
			this.labelPageCount.Size = new System.Drawing.Size(40, 15);
			this.labelPageCount.TabIndex = 2;
			this.labelPageCount.Text = "0";
			this.labelPageCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// labelPercent
			// 
			this.labelPercent.BackColor = System.Drawing.SystemColors.Window;
			this.labelPercent.Location = new System.Drawing.Point(29, 0);
			this.labelPercent.Name = "labelPercent";
			this.labelPercent.Size = new System.Drawing.Size(13, 15);
			this.labelPercent.TabIndex = 1;
			this.labelPercent.Text = "%";
			this.labelPercent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// textScale
			// 
			this.textScale.BackColor = System.Drawing.SystemColors.Window;
			this.textScale.BorderStyle = System.Windows.Forms.BorderStyle.None;
			this.textScale.ForeColor = System.Drawing.SystemColors.WindowText;
			this.textScale.ImeMode = System.Windows.Forms.ImeMode.Off;
			this.textScale.Location = new System.Drawing.Point(1, 1);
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
			this.textScale.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.textScale_KeyPress);
			this.textScale.Leave += new System.EventHandler(this.textScale_Leave);
			// 
			// panelToolbar2
			// 
			this.panelToolbar2.Controls.AddRange(new System.Windows.Forms.Control[] {
																					   this.toolBar2});
			this.panelToolbar2.Location = new System.Drawing.Point(158, 0);
			this.panelToolbar2.Name = "panelToolbar2";
			this.panelToolbar2.Size = new System.Drawing.Size(77, 23);
			this.panelToolbar2.TabIndex = 2;
			// 
			// toolBar2
			// 
			this.toolBar2.Appearance = System.Windows.Forms.ToolBarAppearance.Flat;
			this.toolBar2.Buttons.AddRange(new System.Windows.Forms.ToolBarButton[] {
																						this.toolBarButton_2_0,
																						this.toolBarButton_2_1,
																						this.toolBarButton_2_2,
																						this.toolBarButton_2_3});
			this.toolBar2.Divider = false;
			this.toolBar2.DropDownArrows = true;
			this.toolBar2.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.toolBar2.ImageList = this.imageList;
			this.toolBar2.Name = "toolBar2";
			this.toolBar2.ShowToolTips = true;
			this.toolBar2.Size = new System.Drawing.Size(77, 23);
			this.toolBar2.TabIndex = 0;
			this.toolBar2.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right;
			this.toolBar2.Wrappable = false;
			this.toolBar2.ButtonClick += new System.Windows.Forms.ToolBarButtonClickEventHandler(this.toolBar2_ButtonClick);
			// 
			// toolBarButton_2_0
			// 
			this.toolBarButton_2_0.ImageIndex = 2;
			this.toolBarButton_2_0.ToolTipText = "Move to Next Page(Ctrl+Right)";
			// 
			// toolBarButton_2_1
			// 
			this.toolBarButton_2_1.ImageIndex = 3;
			this.toolBarButton_2_1.ToolTipText = "Move to Last Page(Ctrl+End)";
			// 
			// toolBarButton_2_2
			// 
			this.toolBarButton_2_2.Enabled = false;
			this.toolBarButton_2_2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
			// 
			// toolBarButton_2_3
			// 
			this.toolBarButton_2_3.ImageIndex = 4;
			this.toolBarButton_2_3.ToolTipText = "Scale Down(Ctrl+Down)";
			// 
			// panelToolbar3
			// 
			this.panelToolbar3.Controls.AddRange(new System.Windows.Forms.Control[] {
																					   this.toolBar3});
			this.panelToolbar3.Location = new System.Drawing.Point(287, 0);
			this.panelToolbar3.Name = "panelToolbar3";
			this.panelToolbar3.Size = new System.Drawing.Size(55, 23);
			this.panelToolbar3.TabIndex = 4;
			// 
			// toolBar3
			// 
			this.toolBar3.Appearance = System.Windows.Forms.ToolBarAppearance.Flat;
			this.toolBar3.Buttons.AddRange(new System.Windows.Forms.ToolBarButton[] {
																						this.toolBarButton_3_0,
																						this.toolBarButton_3_1,
																						this.toolBarButton_3_2});
			this.toolBar3.Divider = false;
			this.toolBar3.DropDownArrows = true;
			this.toolBar3.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.toolBar3.ImageList = this.imageList;
			this.toolBar3.Name = "toolBar3";
			this.toolBar3.ShowToolTips = true;
			this.toolBar3.Size = new System.Drawing.Size(55, 23);
			this.toolBar3.TabIndex = 0;
			this.toolBar3.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right;
			this.toolBar3.Wrappable = false;
			this.toolBar3.ButtonClick += new System.Windows.Forms.ToolBarButtonClickEventHandler(this.toolBar3_ButtonClick);
			// 
			// toolBarButton_3_0
			// 
			this.toolBarButton_3_0.ImageIndex = 5;
			this.toolBarButton_3_0.ToolTipText = "Scale Up(Ctrl+Up)";
			// 
			// toolBarButton_3_1
			// 
			this.toolBarButton_3_1.Enabled = false;
			this.toolBarButton_3_1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
			// 
			// toolBarButton_3_2
			// 
			this.toolBarButton_3_2.ImageIndex = 6;
			this.toolBarButton_3_2.ToolTipText = "Print(Ctrl+P)";
			// 
			// panelNavi
			// 
			this.panelNavi.BackColor = System.Drawing.SystemColors.Window;
			this.panelNavi.Controls.AddRange(new System.Windows.Forms.Control[] {
																				   this.labelPageCount,
																				   this.labelNaviSeparator,
																				   this.textPageNum});
			this.panelNavi.Location = new System.Drawing.Point(54, 4);
			this.panelNavi.Name = "panelNavi";
			this.panelNavi.Size = new System.Drawing.Size(100, 15);
			this.panelNavi.TabIndex = 1;
			// 
			// panelScale
			// 
			this.panelScale.BackColor = System.Drawing.SystemColors.Window;
			this.panelScale.Controls.AddRange(new System.Windows.Forms.Control[] {
																					this.textScale,
																					this.labelPercent});
			this.panelScale.Location = new System.Drawing.Point(238, 4);
			this.panelScale.Name = "panelScale";
			this.panelScale.Size = new System.Drawing.Size(45, 15);
			this.panelScale.TabIndex = 3;
			// 
			// panelToolbar
			// 
			this.panelToolbar.Anchor = ((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
				| System.Windows.Forms.AnchorStyles.Right);
			this.panelToolbar.Controls.AddRange(new System.Windows.Forms.Control[] {
																					  this.panelToolbar1,
																					  this.panelNavi,
																					  this.panelToolbar2,
																					  this.panelScale,
																					  this.panelToolbar3});
			this.panelToolbar.Name = "panelToolbar";
			this.panelToolbar.Size = new System.Drawing.Size(600, 23);
			this.panelToolbar.TabIndex = 0;
			// 
			// AwPrintPreview
			// 
			this.Controls.AddRange(new System.Windows.Forms.Control[] {
																		  this.panelToolbar,
																		  this.panelBase});
			this.Name = "AwPrintPreview";
			this.Size = new System.Drawing.Size(600, 350);
			this.Resize += new System.EventHandler(this.PrintPreview_Resize);
			this.Load += new System.EventHandler(this.PrintPreview_Load);
			this.Paint += new System.Windows.Forms.PaintEventHandler(this.PrintPreview_Paint);
			this.panelBase.ResumeLayout(false);
			this.panelToolbar1.ResumeLayout(false);
			this.panelToolbar2.ResumeLayout(false);
			this.panelToolbar3.ResumeLayout(false);
			this.panelNavi.ResumeLayout(false);
			this.panelScale.ResumeLayout(false);
			this.panelToolbar.ResumeLayout(false);
			this.ResumeLayout(false);
		}
		#endregion

		#region Properties
		/// <summary>
		/// 用紙種類
		/// </summary>
		[Category("Paper")]
		[Description("Sets the paper kind.")]
		[RefreshProperties(RefreshProperties.Repaint)]
		public Telsano.PrintPreview.AwPaperKind PaperKind
		{
			get 
			{
				return _paperKind;
			}
			set 
			{
				this._paperKind = value;
				// 用紙サイズの変更
				this.setPreviewPage();
			}
		}

		/// <summary>
		/// 用紙の方向
		/// </summary>
		[Category("Paper")]
		[Description("Sets the orientation of paper.")]
		public System.Windows.Forms.Orientation PaperOrientation
		{
			get 
			{
				return _orientation;
			}
			set 
			{
				this._orientation = value;
				// 用紙方向の変更
				this.setPreviewPage();
			}
		}

		/// <summary>
		/// 用紙枚数
		/// </summary>
		[Category("Paper")]
		[Description("Sets the page count.")]
		[DefaultValue(1)]
		public int PageCount
		{
			get 
			{
				return this._pageCount;
			}
			set 
			{
				// 用紙枚数の変更
				this._pageCount = value;

				// visibleの切り替え判定
				bool isVisible = false;
				if (0 < this._pageCount)
					isVisible = true;

				{
					// 枚数関係の表示切替
					this.picturePage.Visible = isVisible;
					this.toolBar1.Enabled =  isVisible;
					this.toolBar2.Enabled =  isVisible;
					this.toolBar3.Enabled =  isVisible;
					this.vScrollBar.Enabled =  isVisible;
					this.hScrollBar.Enabled =  isVisible;
					this.textPageNum.Visible = isVisible;
					this.labelPageCount.Visible = isVisible;
					this.textScale.Visible = isVisible;
					this.labelPercent.Visible = isVisible;
				}

				// 用紙枚数の変更にあわせて、画面表示を変更
				this.labelPageCount.Text = this._pageCount.ToString();
				this.textPageNum.Text = this._currentPageNum.ToString();
			}
		}

		/// <summary>
		/// 用紙サイズ
		/// </summary>
		[Category("Paper")]
		[Description("Sets the paper size. The unit to be used is millimeter. Can change only if setting of PaperKind is Custom.")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[TypeConverterAttribute(typeof(PaperSizeFConverter))]
		[RefreshProperties(RefreshProperties.Repaint)]
		public Telsano.PrintPreview.AwPaperSizeF PaperSize
		{
			get 
			{
				return _paperSize;
			}
			set 
			{
				this._paperSize = value;
				// 用紙サイズの変更
				this.setPreviewPage();
			}
		}

		/// <summary>
		/// ツールバー表示フラグ
		/// </summary>
		[Category("Display")]
		[Description("Sets the value that indicates whether it displays the toolbar.")]
		[DefaultValue(true)]
		public bool ToolbarVisible
		{
			get
			{
				return this.panelToolbar.Visible;
			}
			set
			{
				this.panelToolbar.Visible = value;
				if (value == true)
				{
					this.panelBase.Top = 25;
					this.panelBase.Height = this.Height - 25;
				}
				else
				{
					this.panelBase.Top = 0;
					this.panelBase.Height = this.Height;
				}
			}
		}

		/// <summary>
		/// 手のマウス使用フラグ
		/// </summary>
		[Category("Display")]
		[Description("Sets the value that indicates whether it uses the hand cursor.")]
		[DefaultValue(false)]
		public bool HandCursorEnabled
		{
			get
			{
				return _handCursorEnabled;
			}
			set
			{
				_handCursorEnabled = value;

				{
					// プレビュー画面をロード
					PrintPreview_Load(null, null);
				}
			}
		}

		/// <summary>
		/// 表示ページのスケール(0.2～5.0)
		/// </summary>
		[Browsable(false)]
		public float PreviewScale
		{
			get
			{
				return _previewScale;
			}
			set
			{
				_previewScale = value;

				// 範囲外は丸める
				if (_previewScale < _scale[0])
					_previewScale = _scale[0];
				else if (_scale[_scale.GetUpperBound(0)] < _previewScale)
					_previewScale = _scale[_scale.GetUpperBound(0)];

				// 変更後の値
				this.textScale.Text = Convert.ToString(_previewScale * 100);
				// プレビュー画面の設定
				this.setPreviewPage();
			}
		}

		/// <summary>
		/// 現在表示しているページ
		/// </summary>
		[Browsable(false)]
		public int PageNumber
		{ 
			get 
			{
				return _currentPageNum;
			}
		}

		/// <summary>
		/// ドキュメント名
		/// </summary>
		[Category("Others")]
		[DefaultValue("Document")]
		[Description("Sets the document name.")]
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
		#endregion

		#region Methods
		/// <summary>
		/// Refreshes the contents of the drawing area.
		/// </summary>
		public void PageRefresh()
		{
			picturePage.Refresh();
		}

		/// <summary>
		/// It performs Print process.
		/// </summary>
		public void Print()
		{
			// Select Printer
			int displayPageNumber = this._currentPageNum;

			AwDlgPrint dlgPrint = new AwDlgPrint(this.printDocument.PrinterSettings, this._pageCount, this._currentPageNum);

			if (dlgPrint.ShowDialog() == DialogResult.OK)
			{
				if (this.printDocument.PrinterSettings.PrintToFile)
				{
					string fileName = AwFileDialog.GetSaveFileName("Save", "", printDocument.DocumentName, "Print data files (*.prn)|*.prn|All files (*.*)|*.*");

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
				catch(Exception ex)
				{
					MessageBox.Show(ex.Message, "Confirmation", MessageBoxButtons.OK, MessageBoxIcon.Warning);
				}

				this._currentPageNum = displayPageNumber;
				this.PageRefresh();

				Cursor.Current = Cursors.Default;
			}
		}

		/// <summary>
		/// Moves to first page.
		/// </summary>
		public void MoveFirstPage()
		{
			this._currentPageNum = 1;
			this.PageRefresh();
		}

		/// <summary>
		/// Moves to previous page.
		/// </summary>
		public void MovePreviousPage()
		{
			if(1 < this._currentPageNum)
				this._currentPageNum--;

			this.PageRefresh();
		}

		/// <summary>
		/// Moves to next page.
		/// </summary>
		public void MoveNextPage()
		{
			if (this._currentPageNum < this._pageCount)
				this._currentPageNum++;

			this.PageRefresh();
		}

		/// <summary>
		/// Moves to last page.
		/// </summary>
		public void MoveLastPage()
		{
			this._currentPageNum = this._pageCount;
			this.PageRefresh();
		}

		/// <summary>
		/// Move to specified page.
		/// </summary>
		/// <param name="pageNum"></param>
		public void MovePage(int pageNum)
		{
			try
			{
				this._currentPageNum = pageNum;

				if(this._pageCount < this._currentPageNum)
					this._currentPageNum = this._pageCount;
				else if(this._currentPageNum < 1)
					this._currentPageNum = 1;
			}
			catch
			{}

			this.textPageNum.Text = this._currentPageNum.ToString();
			this.PageRefresh();
		}
		#endregion

		#region Events
		/// <summary>
		/// The description of the CurrentPageChangedEventHandler delegate.
		/// </summary>
		[Category("Behavior")]
		[Description("When the drawing target page was changed, it is raised.")]
		public event AwCurrentPageChangedEventHandler CurrentPageChanged;
		#endregion

		#region OnMouseWheel, ShouldSerialize/ResetPaperSize/Kind/Orientation etc...
		/// <summary>
		/// Create an event to information to mouse wheel
		/// </summary>
		/// <param name="e">Object which showed information to event</param>
		protected override void OnMouseWheel(MouseEventArgs e)
		{
			if (_hsbWheelScroll)
			{
				float newValue = hScrollBar.Value - (hScrollBar.SmallChange * (e.Delta / 120f));
				this.scrollHorizontal((int)newValue);
				_hScrollPos = (float)hScrollBar.Value / (hScrollBar.Maximum - hScrollBar.LargeChange);
			}
			else
			{
				float newValue = vScrollBar.Value - (vScrollBar.SmallChange * (e.Delta / 120f));
				this.scrollVertical((int)newValue);
				_vScrollPos = (float)vScrollBar.Value / (vScrollBar.Maximum - vScrollBar.LargeChange);
			}
		}

		private bool ShouldSerializePaperKind()
		{
			if (_paperKind == AwPaperKind.A4)
				return false;
			else
				return true;
		}

		private void ResetPaperKind()
		{
			_paperKind = AwPaperKind.A4;
		}

		private bool ShouldSerializePaperOrientation()
		{
			if (_orientation == System.Windows.Forms.Orientation.Vertical)
				return false;
			else
				return true;
		}

		private void ResetPaperOrientation()
		{
			_orientation = System.Windows.Forms.Orientation.Vertical;
		}

		private bool ShouldSerializePaperSize()
		{
			if(_paperSize.Width == A4_WIDTH && _paperSize.Height == A4_HEIGHT)
				return false;
			else
				return true;
		}

		private void ResetPaperSize()
		{
			_paperSize = new AwPaperSizeF(A4_WIDTH, A4_HEIGHT);
		}
		#endregion

		#region AwPrintPreview private methods
		/// <summary>
		/// Draw the paper.
		/// </summary>
		private void setPreviewPage()
		{
			switch(this._paperKind)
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
		
			// 待避所
			Label label = new Label();
			label.Size = this.picturePage.Size;
			label.Location = this.picturePage.Location;
			label.BackColor = this.picturePage.BackColor;
			this.panelBase.Controls.Add(label);

			picturePage.Visible = false;
			Graphics g = picturePage.CreateGraphics();
			g.Clear(picturePage.BackColor);
			g.Dispose();

			// 表示スケールを考慮
			float width = this._paperSize.Width * this._previewScale;
			float height = this._paperSize.Height * this._previewScale;

			if (this._orientation == System.Windows.Forms.Orientation.Vertical)
			{
				picturePage.Width = this._cs.ToPixel(AwScale.Millimeter, width);
				picturePage.Height = this._cs.ToPixel(AwScale.Millimeter, height);
			}
			else
			{
				picturePage.Width = this._cs.ToPixel(AwScale.Millimeter, height);
				picturePage.Height = this._cs.ToPixel(AwScale.Millimeter, width);
			}

			// スクロールバーの位置を修正
			this.setScrollBar();
			// スクロールバーの前回の状態を復帰
			this.scrollHorizontal((int)((hScrollBar.Maximum - hScrollBar.LargeChange) * _hScrollPos));
			this.scrollVertical((int)((vScrollBar.Maximum - vScrollBar.LargeChange) * _vScrollPos));
			// ページの位置を変更
			this.revisePagePos();

			picturePage.Refresh();
			picturePage.Visible = 0 < this._pageCount;
			this.panelBase.Controls.Remove(label);
			label.Dispose();
		}

		/// <summary>
		/// Set the paper kind to printer document.
		/// </summary>
		private void setPrinterPaperKind()
		{
			int width = 827;
			int height = 1169;
			bool found = false;

			switch(this._paperKind)
			{
				case AwPaperKind.A3:
					width = 1169;
					height = 1654;
					break;
				case AwPaperKind.A4:
					width = 827;
					height = 1169;
					break;
				case AwPaperKind.A5:
					width = 583;
					height = 827;
					break;
				case AwPaperKind.A6:
					width = 413;
					height = 583;
					break;
				case AwPaperKind.B3:
					width = 1433;
					height = 2028;
					break;
				case AwPaperKind.B4:
					width = 1012;
					height = 1433;
					break;
				case AwPaperKind.B5:
					width = 717;
					height = 1012;
					break;
				case AwPaperKind.B6:
					width = 504;
					height = 717;
					break;
				case AwPaperKind.Letter:
					width = 850;
					height = 1100;
					break;
				case AwPaperKind.Legal:
					width = 850;
					height = 1400;
					break;
				case AwPaperKind.Postcard:
					width = 394;
					height = 583;
					break;
				case AwPaperKind.Custom:
					width = (int)(this._cs.ToInch(AwScale.Millimeter, this._paperSize.Width) * 100);
					height = (int)(this._cs.ToInch(AwScale.Millimeter, this._paperSize.Height) * 100);
					break;
			}

			foreach (PaperSize size in this.printDocument.PrinterSettings.PaperSizes)
			{
				int chkWidth = size.Width;
				int chkHeight = size.Height;

				if(((width * 0.99) < chkWidth && chkWidth < (width * 1.01))
					&& ((height * 0.99) < chkHeight && chkHeight < (height * 1.01)))
				{
					this.printDocument.DefaultPageSettings.PaperSize = size;
					found = true;
					break;
				}
			}

			if (!found)
			{
				string message = "The paper of specified size was not found.    ";
				MessageBox.Show(message, "Confirmation", MessageBoxButtons.OK, MessageBoxIcon.Warning);
			}

			if (this._orientation == System.Windows.Forms.Orientation.Vertical)
				this.printDocument.DefaultPageSettings.Landscape = false;
			else
				this.printDocument.DefaultPageSettings.Landscape = true;
		}

		/// <summary>
		/// Change to enabled state or not according to display area and picture size.
		/// </summary>
		private void setScrollBar()
		{
			// 初期化時のために、Refresh時は何もしない。
			if (this._pageCount == 0)
			{
				hScrollBar.Enabled = false;
				vScrollBar.Enabled = false;
				return;
			}

			float panelWidth = this.panelBase.Width - vScrollBar.Width;
			float panelHeight = this.panelBase.Height - hScrollBar.Height;

			float pictureWidth = picturePage.Width + _edgeSize * 2 + 4;
			float pictureHeight = picturePage.Height + _edgeSize * 2 + 4;

			try
			{
				hScrollBar.Maximum = (int)pictureWidth;
				hScrollBar.LargeChange = (int)(pictureWidth * (panelWidth / pictureWidth));
				hScrollBar.SmallChange = 20;
				if (panelWidth < pictureWidth)
					hScrollBar.Enabled = true;
				else
					hScrollBar.Enabled = false;

				vScrollBar.Maximum = (int)pictureHeight;
				vScrollBar.LargeChange = (int)(pictureHeight * (panelHeight / pictureHeight));
				vScrollBar.SmallChange = 20;
				if (panelHeight < pictureHeight)
					vScrollBar.Enabled = true;
				else
					vScrollBar.Enabled = false;
			}
			catch
			{}
		}

		/// <summary>
		/// Change the paper position.
		/// </summary>
		private void revisePagePos()
		{
			// 位置を修正
			float panelWidth = this.panelBase.Width - vScrollBar.Width;
			float panelHeight = this.panelBase.Height - hScrollBar.Height;

			float pictureWidth = picturePage.Width + _edgeSize * 2 + 4;
			float pictureHeight = picturePage.Height + _edgeSize * 2 + 4;

			if (pictureWidth < panelWidth)
				picturePage.Left = (int)((panelWidth - picturePage.Width) / 2) - 2;

			if (pictureHeight < panelHeight)
				picturePage.Top = (int)((panelHeight - picturePage.Height) / 2) - 2;
		}

		/// <summary>
		/// Move the page to horizontal.
		/// </summary>
		/// <param name="newValue">the value which was set to horizontal scroll bar</param>
		private void scrollHorizontal(int newValue)
		{
			if(this.hScrollBar.Enabled == false)
			{
				return;
			}

			// 表示できる領域を求める
			float panelSizeX = this.panelBase.Width - vScrollBar.Width;

			try
			{
				if(hScrollBar.Minimum <= newValue && newValue <= hScrollBar.Maximum - panelSizeX)
				{
					hScrollBar.Value = newValue;
					this.picturePage.Left = _edgeSize - newValue;
				}
				else if(newValue < hScrollBar.Minimum)
				{
					hScrollBar.Value = hScrollBar.Minimum;
					this.picturePage.Left = _edgeSize - hScrollBar.Minimum;
				}
				else if(hScrollBar.Maximum - panelSizeX < newValue)
				{
					hScrollBar.Value = (int)(hScrollBar.Maximum - panelSizeX);
					this.picturePage.Left = (int)(_edgeSize - (hScrollBar.Maximum - panelSizeX));
				}
			}
			catch
			{}
		}

		/// <summary>
		/// Move the page to vertical.
		/// </summary>
		/// <param name="newValue">the value which was set to vertical scroll bar</param>
		private void scrollVertical(int newValue)
		{
			if(this.vScrollBar.Enabled == false)
			{
				return;
			}

			// 表示できる領域を求める
			float panelSizeY = this.panelBase.Height - hScrollBar.Height;

			try
			{
				if(vScrollBar.Minimum <= newValue && newValue <= vScrollBar.Maximum - panelSizeY)
				{
					vScrollBar.Value = newValue;
					this.picturePage.Top = _edgeSize - newValue;
				}
				else if(newValue < vScrollBar.Minimum)
				{
					vScrollBar.Value = vScrollBar.Minimum;
					this.picturePage.Top = _edgeSize - vScrollBar.Minimum;
				}
				else if(vScrollBar.Maximum - panelSizeY < newValue)
				{
					vScrollBar.Value = (int)(vScrollBar.Maximum - panelSizeY);
					this.picturePage.Top = (int)(_edgeSize - (vScrollBar.Maximum - panelSizeY));
				}
			}
			catch
			{}
		}
		#endregion
		
		#region Event system - private methods
		#region PrintPreview Events
		/// <summary>
		/// PrintPreview_Load event handler
		/// </summary>
		/// <param name="sender">Object which sent message of event.</param>
		/// <param name="e">Object which showed information to occurred event</param>
		private void PrintPreview_Load(object sender, System.EventArgs e)
		{
			// マウスカーソル用設定
			try
			{
				if(this._handCursorEnabled == true)
				{
					this._handCursor1 = new Cursor(this._asm.GetManifestResourceStream(this._hand_cur_name_1));
					this._handCursor2 = new Cursor(this._asm.GetManifestResourceStream(this._hand_cur_name_2));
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
			try
			{
				this.picturePage.Cursor = this._handCursor1;
			}
			catch
			{}
		}

		/// <summary>
		/// PrintPreview_Paint event handler
		/// </summary>
		/// <param name="sender">Object which sent message of event.</param>
		/// <param name="e">Object which showed information to occurred event</param>
		private void PrintPreview_Paint(object sender, System.Windows.Forms.PaintEventArgs e)
		{
			this.PrintPreview_Resize(null, null);
			this.textDummy.Focus();
		}

		/// <summary>
		/// PrintPreview_Resize event handler
		/// </summary>
		/// <param name="sender">Object which sent message of event.</param>
		/// <param name="e">Object which showed information to occurred event</param>
		private void PrintPreview_Resize(object sender, System.EventArgs e)
		{
			// スクロールバーの位置を修正
			this.setScrollBar();
			// スクロールバーの前回の状態を復帰
			this.scrollHorizontal((int)((hScrollBar.Maximum - hScrollBar.LargeChange) * _hScrollPos));
			this.scrollVertical((int)((vScrollBar.Maximum - vScrollBar.LargeChange) * _vScrollPos));
			// ページの位置を変更
			this.revisePagePos();
		}
		#endregion

		#region ToolBar Events
		/// <summary>
		/// toolBar1_ButtonClick event handler
		/// </summary>
		/// <param name="sender">Object which sent message of event.</param>
		/// <param name="e">Object which showed information to occurred event</param>
		private void toolBar1_ButtonClick(object sender, System.Windows.Forms.ToolBarButtonClickEventArgs e)
		{
			if(e.Button == this.toolBar1.Buttons[FIRST_BTN])
			{
				this.MoveFirstPage();
			}
			else if(e.Button == this.toolBar1.Buttons[PREVIOUS_BTN])
			{
				this.MovePreviousPage();
			}

			this.textDummy.Focus();
		}

		/// <summary>
		/// toolBar2_ButtonClick event handler
		/// </summary>
		/// <param name="sender">Object which sent message of event.</param>
		/// <param name="e">Object which showed information to occurred event</param>
		private void toolBar2_ButtonClick(object sender, System.Windows.Forms.ToolBarButtonClickEventArgs e)
		{
			int index = 0;
			if(e.Button == this.toolBar2.Buttons[NEXT_BTN])
			{
				this.MoveNextPage();
			}
			else if(e.Button == this.toolBar2.Buttons[LAST_BTN])
			{
				this.MoveLastPage();
			}
			else if(e.Button == this.toolBar2.Buttons[ZOOMDOWN_BTN])
			{
				for (int i = 0; i <= _scale.GetUpperBound(0); i++)
				{
					if (_previewScale <= _scale[i])
					{
						index = i - 1;
						break;
					} 
				}
				if(index < 0)
					index = 0;

				_previewScale = _scale[index];

				// 変更後の値
				this.textScale.Text = Convert.ToString(_previewScale * 100);
				// プレビュー画面の設定
				this.setPreviewPage();
			}

			this.textDummy.Focus();
		}

		/// <summary>
		/// toolBar3_ButtonClick event handler
		/// </summary>
		/// <param name="sender">Object which sent message of event.</param>
		/// <param name="e">Object which showed information to occurred event</param>
		private void toolBar3_ButtonClick(object sender, System.Windows.Forms.ToolBarButtonClickEventArgs e)
		{
			int index = 0;
			if(e.Button == this.toolBar3.Buttons[ZOOMUP_BTN])
			{
				for (int i = 0; i <= _scale.GetUpperBound(0); i++)
				{
					if (_scale[i] == _previewScale)
					{
						index = i + 1;
						break;
					} 
					else if (_previewScale < _scale[i])
					{
						index = i;
						break;
					}
				}
				if(_scale.GetUpperBound(0) < index)
					index = _scale.GetUpperBound(0);

				_previewScale = _scale[index];

				// 変更後の値
				this.textScale.Text = Convert.ToString(_previewScale * 100);
				// プレビュー画面の設定
				this.setPreviewPage();
			}
			else if(e.Button == this.toolBar3.Buttons[PRINT_BTN])
			{
				this.Print();
			}

			this.textDummy.Focus();
		}
		#endregion

		#region PaperFieldSide(Graphic) Events
		/// <summary>
		/// picturePage_Paint event handler
		/// </summary>
		/// <param name="sender">Object which sent message of event.</param>
		/// <param name="e">Object which showed information to occurred event</param>
		private void picturePage_Paint(object sender, System.Windows.Forms.PaintEventArgs e)
		{
			// チラツキ対策    
			e.Graphics.Clear(this.picturePage.BackColor);

			if(_currentPageNum <= 0)
				_currentPageNum = 1;
			else if(_pageCount < _currentPageNum)
				_currentPageNum = _pageCount;

			e.Graphics.PageUnit = GraphicsUnit.Millimeter;
			Matrix transformMatrix = new Matrix();
			transformMatrix.Scale(_previewScale, _previewScale);
			e.Graphics.MultiplyTransform(transformMatrix, MatrixOrder.Append);
			transformMatrix.Dispose();

			// ここで、PagePaintイベントを発生させます。   
			try
			{
				this.CurrentPageChanged(this, new AwGraphicsEventArgs(e.Graphics, false, this._currentPageNum));
			}
			catch
			{}
			
			this.labelPageCount.Text = this._pageCount.ToString();
			this.textPageNum.Text = this._currentPageNum.ToString();
		}
		#endregion

		#region PrintDocument Events
		/// <summary>
		/// printDocument_PrintPage event handler
		/// </summary>
		/// <param name="sender">Object which sent message of event.</param>
		/// <param name="e">Object which showed information to occurred event</param>
		private void printDocument_PrintPage(object sender, System.Drawing.Printing.PrintPageEventArgs e)
		{
			// Print document information
			PrinterData data = new PrinterData(this.printDocument.PrinterSettings.PrinterName);

			int fromPage = 1;
			int toPage = this._pageCount;

			if (e.PageSettings.PrinterSettings.PrintRange == PrintRange.SomePages)
			{
				fromPage = e.PageSettings.PrinterSettings.FromPage;
				toPage = e.PageSettings.PrinterSettings.ToPage;

				if(fromPage < 1)
					fromPage = 1;

				if(toPage < fromPage)
					toPage = fromPage;

				if(this._pageCount < toPage)
					toPage = this._pageCount;
			}

			if(this._currentPageNum < fromPage)
				this._currentPageNum = fromPage;
			
			if(toPage < this._currentPageNum)
			{
				e.HasMorePages = false;
				return;
			}

			e.Graphics.PageUnit = GraphicsUnit.Millimeter;
			Matrix transformMatrix = new Matrix();
			transformMatrix.Translate(0 - data.OffsetX, 0 - data.OffsetY);
			transformMatrix.Scale(1f, 1f);
			e.Graphics.MultiplyTransform(transformMatrix, MatrixOrder.Append);
			transformMatrix.Dispose();

			// ここで、PagePaintイベントを発生させます。   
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
					e.HasMorePages = false;

			}
			else
			{
				if (this._currentCopyNum < this._copies)
				{
					this._currentCopyNum++;
					e.HasMorePages = true;
				}
				else if (this._currentPageNum < toPage)
				{
					this._currentCopyNum = 1;
					this._currentPageNum++;
					e.HasMorePages = true;
				}
				else
					e.HasMorePages = false;
			}
		}
		#endregion
		
		#region TextBox Events
		#region textDummy event handler
		/// <summary>
		/// textDummy_KeyDown event handler
		/// </summary>
		/// <param name="sender">Object which sent message of event.</param>
		/// <param name="e">Object which showed information to occurred event</param>
		private void textDummy_KeyDown(object sender, System.Windows.Forms.KeyEventArgs e)
		{
			if (0 < this._pageCount)
			{
				if (e.Control)
				{
					switch (e.KeyCode)
					{
						// Ctrl+Home
						case Keys.Home:
							this.toolBar1_ButtonClick(null, new ToolBarButtonClickEventArgs(this.toolBar1.Buttons[FIRST_BTN]));
							return;
						// Ctrl+Left
						case Keys.Left:
							this.toolBar1_ButtonClick(null, new ToolBarButtonClickEventArgs(this.toolBar1.Buttons[PREVIOUS_BTN]));
							return;
						// Ctrl+Right
						case Keys.Right:
							this.toolBar2_ButtonClick(null, new ToolBarButtonClickEventArgs(this.toolBar2.Buttons[NEXT_BTN]));
							return;
						// Ctrl+End
						case Keys.End:
							this.toolBar2_ButtonClick(null, new ToolBarButtonClickEventArgs(this.toolBar2.Buttons[LAST_BTN]));
							return;
						// Ctrl+Down
						case Keys.Down:
							this.toolBar2_ButtonClick(null, new ToolBarButtonClickEventArgs(this.toolBar2.Buttons[ZOOMDOWN_BTN]));
							return;
						// Ctrl+Up
						case Keys.Up:
							this.toolBar3_ButtonClick(null, new ToolBarButtonClickEventArgs(this.toolBar3.Buttons[ZOOMUP_BTN]));
							return;
						// Ctrl+P
						case Keys.P:
							_keyCancelRequested = true;
							this.toolBar3_ButtonClick(null, new ToolBarButtonClickEventArgs(this.toolBar3.Buttons[PRINT_BTN]));
							return;
					}
				}
			}
		}
		/// <summary>
		/// textDummy_KeyPress
		/// </summary>
		/// <param name="sender">Object which sent message of event.</param>
		/// <param name="e">Object which showed information to occurred event</param>
		private void textDummy_KeyPress(object sender, System.Windows.Forms.KeyPressEventArgs e)
		{
			if(this._keyCancelRequested)
			{
				e.Handled = true;
				this._keyCancelRequested = false;
			}
		}
		#endregion
		#region textPageNum event handler
		/// <summary>
		/// textPageNum_KeyDown event handler
		/// </summary>
		/// <param name="sender">Object which sent message of event.</param>
		/// <param name="e">Object which showed information to occurred event</param>
		private void textPageNum_KeyDown(object sender, System.Windows.Forms.KeyEventArgs e)
		{
			if(e.KeyCode == Keys.Enter)
			{ 
				this._keyCancelRequested = true;
				this.textPageNum_Leave(null, null);
				this.textDummy.Focus();
			}
		}

		/// <summary>
		/// textPageNum_KeyPress event handler
		/// </summary>
		/// <param name="sender">Object which sent message of event.</param>
		/// <param name="e">Object which showed information to occurred event</param>
		private void textPageNum_KeyPress(object sender, System.Windows.Forms.KeyPressEventArgs e)
		{
			if(this._keyCancelRequested)
			{
				e.Handled = true;
				this._keyCancelRequested = false;
			}
		}

		/// <summary>
		/// textPageNum_Leave event handler
		/// </summary>
		/// <param name="sender">Object which sent message of event.</param>
		/// <param name="e">Object which showed information to occurred event</param>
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
		#endregion
		#region textScale event handler
		/// <summary>
		/// textScale_KeyDown event handler
		/// </summary>
		/// <param name="sender">Object which sent message of event.</param>
		/// <param name="e">Object which showed information to occurred event</param>
		private void textScale_KeyDown(object sender, System.Windows.Forms.KeyEventArgs e)
		{
			if(e.KeyCode == Keys.Enter)
			{ 
				this._keyCancelRequested = true;
				textScale_Leave(null, null);
				this.textDummy.Focus();
			}
		}

		/// <summary>
		/// textScale_KeyPress event handler
		/// </summary>
		/// <param name="sender">Object which sent message of event.</param>
		/// <param name="e">Object which showed information to occurred event</param>
		private void textScale_KeyPress(object sender, System.Windows.Forms.KeyPressEventArgs e)
		{
			if(this._keyCancelRequested)
			{
				e.Handled = true;
				this._keyCancelRequested = false;
			}
		}

		/// <summary>
		/// textScale_Leave event handler
		/// </summary>
		/// <param name="sender">Object which sent message of event.</param>
		/// <param name="e">Object which showed information to occurred event</param>
		private void textScale_Leave(object sender, System.EventArgs e)
		{
			try
			{
				this._previewScale = Convert.ToSingle(this.textScale.Text) / 100;
			}
			catch
			{}

			// 規定値以上はPreviewScaleで丸められる
			this.PreviewScale = this._previewScale;
		}
		#endregion
		#endregion

		#region Scroll bar Events
		/// <summary>
		/// hScrollBar_Scroll event handler
		/// </summary>
		/// <param name="sender">Object which sent message of event.</param>
		/// <param name="e">Object which showed information to occurred event</param>
		private void hScrollBar_Scroll(object sender, System.Windows.Forms.ScrollEventArgs e)
		{
			this.scrollHorizontal(e.NewValue);
			_hScrollPos = (float)hScrollBar.Value / (hScrollBar.Maximum - hScrollBar.LargeChange);
		}

		/// <summary>
		/// hScrollBarMouseEnter event handler
		/// </summary>
		/// <param name="sender">Object which sent message of event.</param>
		/// <param name="e">Object which showed information to occurred event</param>
		private void hScrollBar_MouseEnter(object sender, System.EventArgs e)
		{
			_hsbWheelScroll = true;
		}

		/// <summary>
		/// hScrollBar_MouseLeave event handler
		/// </summary>
		/// <param name="sender">Object which sent message of event.</param>
		/// <param name="e">Object which showed information to occurred event</param>
		private void hScrollBar_MouseLeave(object sender, System.EventArgs e)
		{
			_hsbWheelScroll = false;
		}

		/// <summary>
		/// vScrollBar_Scroll event handler
		/// </summary>
		/// <param name="sender">Object which sent message of event.</param>
		/// <param name="e">Object which showed information to occurred event</param>
		private void vScrollBar_Scroll(object sender, System.Windows.Forms.ScrollEventArgs e)
		{
			this.scrollVertical(e.NewValue);
			_vScrollPos = (float)vScrollBar.Value / (vScrollBar.Maximum - vScrollBar.LargeChange);
		}
		#endregion

		#region Mouse event about paper
		/// <summary>
		/// picturePage_MouseDown event handler
		/// </summary>
		/// <param name="sender">Object which sent message of event.</param>
		/// <param name="e">Object which showed information to occurred event</param>
		private void picturePage_MouseDown(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			// Left mouse button
			if(e.Button == MouseButtons.Left)
			{
				// カーソルを掴んでいる形にする
				try
				{
					this.picturePage.Cursor = this._handCursor2;
				}
				catch
				{}
				this._mouseDownX = e.X; 
				this._mouseDownY = e.Y;
			}
		}

		/// <summary>
		/// picturePage_MouseUp event handler
		/// </summary>
		/// <param name="sender">Object which sent message of event.</param>
		/// <param name="e">Object which showed information to occurred event</param>
		private void picturePage_MouseUp(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			// カーソルを戻す
			try
			{
				this.picturePage.Cursor = this._handCursor1;
			}
			catch
			{}
		}

		/// <summary>
		/// picturePage_MouseMove event handler
		/// </summary>
		/// <param name="sender">Object which sent message of event.</param>
		/// <param name="e">Object which showed information to occurred event</param>
		private void picturePage_MouseMove(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			// Left mouse button
			if(e.Button == MouseButtons.Left)
			{
				if (this.hScrollBar.Enabled == true)
				{
					this.scrollHorizontal(this.hScrollBar.Value + (this._mouseDownX - e.X));
					_hScrollPos = (float)hScrollBar.Value / (hScrollBar.Maximum - hScrollBar.LargeChange);
				}
				if (this.vScrollBar.Enabled == true)
				{
					this.scrollVertical(this.vScrollBar.Value + (this._mouseDownY - e.Y));
					_vScrollPos = (float)vScrollBar.Value / (vScrollBar.Maximum - vScrollBar.LargeChange);
				}
			}
		}
		#endregion
		#endregion

		#region ConvertScale Class
		/// <summary>
		/// Class to convert scale.
		/// </summary>
		private class ConvertScale
		{
			/// <summary>GetDeviceCaps constant. Pixels/logical inch along width</summary>
			private const int LOGPIXELSX = 88;
			/// <summary>GetDeviceCaps constant. Pixels/logical inch along height</summary>
			private const int LOGPIXELSY = 90;
			/// <summary>constant that expressed one inch in millimeters</summary>
			private const float MMINCH = 25.4f;

			/// <summary>Pixels/logical inch along width</summary>
			private int _pixelX;

			/// <summary>Retrieves device-specific information about a specified device(from win32).</summary>
			/// <param name="hdc">device context handle</param>
			/// <param name="nIndex">item to return</param>
			/// <returns>Value of the specified item</returns>
			[System.Runtime.InteropServices.DllImport("gdi32.dll", EntryPoint="GetDeviceCaps", CharSet=System.Runtime.InteropServices.CharSet.Ansi)]
			private static extern int apiGetDeviceCaps(IntPtr hdc, int nIndex);

			/// <summary>Retrieves a handle for the display device context(from win32).</summary>
			/// <param name="hWnd">handle to a window</param>
			/// <returns>handle to display device context</returns>
			[System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint="GetDC", CharSet=System.Runtime.InteropServices.CharSet.Ansi)]
			private static extern IntPtr apiGetDC(IntPtr hWnd);

			/// <summary>Releases a device context.</summary>
			/// <param name="hWnd">handle to window</param>
			/// <param name="hDC">handle to device context</param>
			/// <returns>the value 1 if the device context is released, 0 if not</returns>
			[System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint="ReleaseDC", CharSet=System.Runtime.InteropServices.CharSet.Ansi)]
			private static extern int apiReleaseDC(IntPtr hWnd, IntPtr hDC);

			/// <summary>
			/// ConvertScale constructor
			/// </summary>
			public ConvertScale()
			{
				IntPtr hdc = apiGetDC(IntPtr.Zero);
				// Pixels/logical inch along width
				_pixelX = apiGetDeviceCaps(hdc, LOGPIXELSX);
				apiReleaseDC(IntPtr.Zero, hdc);
			}

			/// <summary>
			/// Convert Millimeter from specified scale value.
			/// </summary>
			/// <param name="srcScale">specified scale</param>
			/// <param name="srcValue">specified value</param>
			/// <returns>Value in millimer</returns>
			public float ToMillimeter(AwScale srcScale, float srcValue)
			{
				switch(srcScale)
				{
					case AwScale.Inch:
						return srcValue * MMINCH;
					case AwScale.Millimeter:
						return srcValue;
					case AwScale.Pixel:
						return (srcValue / _pixelX) * MMINCH;
					default:
						return srcValue;
				}
			}

			/// <summary>
			/// Convert Inch from specified scale value
			/// </summary>
			/// <param name="srcScale">specified scale</param>
			/// <param name="srcValue">specified value</param>
			/// <returns>Value in inch</returns>
			public float ToInch(AwScale srcScale, float srcValue)
			{
				switch(srcScale)
				{
					case AwScale.Inch:
						return srcValue;
					case AwScale.Millimeter:
						return srcValue / MMINCH;
					case AwScale.Pixel:
						return srcValue / _pixelX;
					default:
						return srcValue;
				}
			}

			/// <summary>
			/// Convert Pixel from specified scale value.
			/// </summary>
			/// <param name="srcScale">specified scale</param>
			/// <param name="srcValue">specified value</param>
			/// <returns>Value in pixel</returns>
			public int ToPixel(AwScale srcScale, float srcValue)
			{
				switch(srcScale)
				{
					case AwScale.Inch:
						return (int)(srcValue * _pixelX);
					case AwScale.Millimeter:
						return (int)(srcValue * (_pixelX / MMINCH));
					case AwScale.Pixel:
						return (int)srcValue;
					default:
						return (int)srcValue;
				}
			}
		}
		#endregion

		#region PrinterData Class
		/// <summary>
		/// The data of Printer
		/// </summary>
		private class PrinterData
		{
			/// <summary>GetDeviceCaps constant. Logical pixels/inch in X</summary>
			private const int LOGPIXELSX = 88;
			/// <summary>GetDeviceCaps constant. Logical pixels/inch in Y</summary>
			private const int LOGPIXELSY = 90;
			/// <summary>GetDeviceCaps constant. Width, in device units, of the physical page</summary>
			private const int PHYSICALWIDTH = 110;
			/// <summary>GetDeviceCaps constant. Height, in device units, of the physical page</summary>
			private const int PHYSICALHEIGHT = 111;
			/// <summary>GetDeviceCaps constant. Horz distance from left edge of printable area to left edge of the physical page</summary>
			private const int PHYSICALOFFSETX = 112;
			/// <summary>GetDeviceCaps constant. Vert distance from top edge of printable area to top edge of the physical page</summary>
			private const int PHYSICALOFFSETY = 113;

			/// <summary>Printer Name</summary>
			private string _printerName;

			/// <summary>Retrieves device-specific information about a specified device(from win32).</summary>
			/// <param name="hdc">device context handle</param>
			/// <param name="nIndex">item to return</param>
			/// <returns>Value of the specified item</returns>
			[System.Runtime.InteropServices.DllImport("gdi32.dll", EntryPoint="GetDeviceCaps", CharSet=System.Runtime.InteropServices.CharSet.Ansi)]
			private static extern int apiGetDeviceCaps(IntPtr hdc, int nIndex);

			/// <summary>Creates a device context (DC) for a device using the specified name.(from win32).</summary>
			/// <param name="lpszDriver">pointer to a null-terminated character string named driver</param>
			/// <param name="lpszDevice">pointer to a null-terminated character string that specifies the name of the specific output device being used</param>
			/// <param name="lpszOutput">port name</param>
			/// <param name="lpInitData">pointer used to specify optimal printing conditions before an application calls CrateDC</param>
			/// <returns>handle to device context</returns>
			[System.Runtime.InteropServices.DllImport("gdi32.dll", EntryPoint="CreateDC", CharSet=System.Runtime.InteropServices.CharSet.Ansi)]
			private static extern IntPtr apiCreateDC(string lpszDriver, string lpszDevice,
				string lpszOutput, int lpInitData);
		
			/// <summary>Deletes the specified device context(from win32).</summary>
			/// <param name="hdc">device context handle</param>
			/// <returns>the value 1 if the function succeeds. A value of zero indicates w</returns>
			[System.Runtime.InteropServices.DllImport("gdi32.dll", EntryPoint="DeleteDC", CharSet=System.Runtime.InteropServices.CharSet.Ansi)]
			private static extern int apiDeleteDC(IntPtr hdc);

			/// <summary>
			/// The type of PrinterData
			/// </summary>
			private enum PrinterDataType
			{
				PageWidth = 0,
				PageHeight = 1,
				PageOffsetX = 2,
				PageOffsetY = 3,
			}

			/// <summary>
			/// PrinterData constructor
			/// </summary>
			/// <param name="printerName">Printer Name</param>
			public PrinterData(string printerName)
			{
				_printerName = printerName;
			}

			/// <summary>
			/// The width of page of printer value
			/// </summary>
			internal float Width
			{
				get
				{
					return getPrinterData(PrinterDataType.PageWidth);
				}
			}

			/// <summary>
			/// The height of page of printer value
			/// </summary>
			internal float Height
			{
				get
				{
					return getPrinterData(PrinterDataType.PageHeight);
				}
			}

			/// <summary>
			/// The left of printable area of printer value
			/// </summary>
			internal float OffsetX
			{
				get
				{
					return getPrinterData(PrinterDataType.PageOffsetX);
				}
			}

			/// <summary>
			/// The top of printable area of printer value
			/// </summary>
			internal float OffsetY
			{
				get
				{
					return getPrinterData(PrinterDataType.PageOffsetY);
				}
			}

			/// <summary>
			/// Get the printer data according to specified data type.
			/// </summary>
			/// <param name="dataType">specified data type</param>
			/// <returns>The printer data according to specified data type</returns>
			private float getPrinterData(PrinterDataType dataType)
			{
				IntPtr hdc = apiCreateDC("", _printerName, "", 0);

				int pixelX = apiGetDeviceCaps(hdc, LOGPIXELSX);
				int pixelY = apiGetDeviceCaps(hdc, LOGPIXELSY);
				int width = apiGetDeviceCaps(hdc, PHYSICALWIDTH);
				int height = apiGetDeviceCaps(hdc, PHYSICALHEIGHT);
				int offsetX = apiGetDeviceCaps(hdc, PHYSICALOFFSETX);
				int offsetY = apiGetDeviceCaps(hdc, PHYSICALOFFSETY);

				apiDeleteDC(hdc);

				switch(dataType)
				{
					case PrinterDataType.PageWidth:
						return width * (25.4f / pixelX);
					case PrinterDataType.PageHeight:
						return height * (25.4f / pixelY);
					case PrinterDataType.PageOffsetX:
						return offsetX * (25.4f / pixelX);
					case PrinterDataType.PageOffsetY:
						return offsetY * (25.4f / pixelY);
					default:
						return -1;
				}
			}
		}
		#endregion

		#region PaperSizeFConverter class
	    /// <summary>
		/// PaperSize convertor (for Design)
		/// </summary>
		private class PaperSizeFConverter : ExpandableObjectConverter
		{
			/// <summary>
			/// We have conversion available only for string conversion.
			/// Thus, they could serialize only the string into a resource.
			/// </summary>
			/// <param name="context">Type Descriptor Context</param>
			/// <param name="sourceType">source type</param>
			/// <returns>whether they canConvert it or not</returns>
			public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType)
			{
				if (sourceType == typeof(string))
					return true;
                  
				return base.CanConvertFrom(context, sourceType);
			}
			
			/// <summary>
			/// The convert of the data from value to value of the end result to convert.
			/// </summary>
			/// <param name="context">Type Descriptor Context</param>
			/// <param name="culture">culture</param>
			/// <param name="value">value to convert</param>
			/// <returns>value that converted</returns>
			public override Object ConvertFrom(ITypeDescriptorContext context, System.Globalization.CultureInfo culture, Object value)
			{
				if (value is string)
				{
					string text = (string)value;

					// 値を分解
					string[] values = text.Split(new char[] {','});

					AwPaperSizeF paperSize = new AwPaperSizeF(Telsano.PrintPreview.AwPrintPreview.A4_WIDTH, Telsano.PrintPreview.AwPrintPreview.A4_HEIGHT);

					paperSize.Width = float.Parse(values[0].Trim(), System.Globalization.CultureInfo.InvariantCulture);
					paperSize.Height = float.Parse(values[1].Trim(), System.Globalization.CultureInfo.InvariantCulture);

					return paperSize;
				}
				
				return base.ConvertFrom(context, culture, value);
			}
			
			/// <summary>
			/// convert to origin
			/// </summary>
			/// <param name="context">Type Descriptor Context</param>
			/// <param name="culture">culture</param>
			/// <param name="value">Instance to conver</param>
			/// <param name="destinationType">type of object it will return to convert it</param>
			/// <returns>that converted</returns>
			public override object ConvertTo(ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value, Type destinationType)
			{
				if (destinationType == typeof(string))
				{
					AwPaperSizeF paperSize = (AwPaperSizeF)value;
					
					return paperSize.Width.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + paperSize.Height.ToString(System.Globalization.CultureInfo.InvariantCulture);
				}
				
				return base.ConvertTo(context, culture, value, destinationType);
			}
		}
		#endregion
	}
}
