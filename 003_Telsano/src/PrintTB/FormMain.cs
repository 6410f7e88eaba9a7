/*
 * Hosts the print preview control in a main window with File, Tools and Help menus. It supplies
 * all page content by handling the control's CurrentPageChanged event. The control raises that
 * event when it repaints its on-screen page and again for each page it prints. Each time it passes
 * a Graphics already in millimeter units, so one handler draws the same content for preview and
 * printer. The Tools items work as a checked pair that switch the control's hand cursor, and the
 * Help items open a local readme, a web site or a modal about dialog.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using Telsano.PrintPreview;

namespace PrintTB{
	public struct AppEdition{
		public const string LightEdition			= "Light Edition";
		public const string StandardEdition			= "Standard Edition";
		public const string ProfessionalEdition		= "Professional Edition";
	}
	public class FormMain : System.Windows.Forms.Form
	{
		#region Form Design

		private System.Windows.Forms.MainMenu			mainMenu1;
		/// <summary>
		/// Preview control that handles paging, zoom, scrolling and printing; this form only draws
		/// page content into it.
		/// </summary>
		private AwPrintPreview							awPrintPreview1;
		private System.Windows.Forms.Label				label1;

		private System.Windows.Forms.MenuItem			menuFile;
		private System.Windows.Forms.MenuItem			menuFileExit;
		
		private System.Windows.Forms.MenuItem			menuHelp;
		private System.Windows.Forms.MenuItem			menuHelpReadme;
		private System.Windows.Forms.MenuItem			menuHelpAbout;
		private System.Windows.Forms.MenuItem			menuHelpWebsite;
		private System.Windows.Forms.MenuItem			menuTool;
		/// <summary>
		/// One of these two items is checked at a time; the default-cursor item starts checked,
		/// matching the control's HandCursorEnabled default of false.
		/// </summary>
		private System.Windows.Forms.MenuItem			menuToolDefaultCursor;
		private System.Windows.Forms.MenuItem			menuToolHandCursor;
		#endregion
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container			components = null;

		public FormMain()
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if(components != null)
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
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(FormMain));
			this.mainMenu1 = new System.Windows.Forms.MainMenu();
			this.menuFile = new System.Windows.Forms.MenuItem();
			this.menuFileExit = new System.Windows.Forms.MenuItem();
			this.menuTool = new System.Windows.Forms.MenuItem();
			this.menuToolDefaultCursor = new System.Windows.Forms.MenuItem();
			this.menuToolHandCursor = new System.Windows.Forms.MenuItem();
			this.menuHelp = new System.Windows.Forms.MenuItem();
			this.menuHelpReadme = new System.Windows.Forms.MenuItem();
			this.menuHelpWebsite = new System.Windows.Forms.MenuItem();
			this.menuHelpAbout = new System.Windows.Forms.MenuItem();
			this.awPrintPreview1 = new Telsano.PrintPreview.AwPrintPreview();
			this.label1 = new System.Windows.Forms.Label();
			this.SuspendLayout();
			// 
			// mainMenu1
			// 
			this.mainMenu1.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																					  this.menuFile,
																					  this.menuTool,
																					  this.menuHelp});
			// 
			// menuFile
			// 
			this.menuFile.Index = 0;
			this.menuFile.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																					 this.menuFileExit});
			this.menuFile.Text = "&File";
			// 
			// menuFileExit
			// 
			this.menuFileExit.Index = 0;
			this.menuFileExit.Text = "E&xit";
			this.menuFileExit.Click += new System.EventHandler(this.menuFileExit_Click);
			// 
			// menuTool
			// 
			this.menuTool.Index = 1;
			this.menuTool.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																					 this.menuToolDefaultCursor,
																					 this.menuToolHandCursor});
			this.menuTool.Text = "&Tools";
			// 
			// menuToolDefaultCursor
			// 
			this.menuToolDefaultCursor.Checked = true;
			this.menuToolDefaultCursor.Index = 0;
			this.menuToolDefaultCursor.Text = "Use &Default Cursor";
			this.menuToolDefaultCursor.Click += new System.EventHandler(this.menuToolDefaultCursor_Click);
			// 
			// menuToolHandCursor
			// 
			this.menuToolHandCursor.Index = 1;
			this.menuToolHandCursor.Text = "Use &Hand Cursor";
			this.menuToolHandCursor.Click += new System.EventHandler(this.menuToolHandCursor_Click);
			// 
			// menuHelp
			// 
			this.menuHelp.Index = 2;
			this.menuHelp.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																					 this.menuHelpReadme,
																					 this.menuHelpWebsite,
																					 this.menuHelpAbout});
			this.menuHelp.Text = "&Help";
			// 
			// menuHelpReadme
			// 
			this.menuHelpReadme.Index = 0;
			this.menuHelpReadme.Text = "&Readme";
			this.menuHelpReadme.Click += new System.EventHandler(this.menuHelpReadme_Click);
			// 
			// menuHelpWebsite
			// 
			this.menuHelpWebsite.Index = 1;
			this.menuHelpWebsite.Text = "A&sterworld";
			this.menuHelpWebsite.Click += new System.EventHandler(this.menuHelpWebsite_Click);
			// 
			// menuHelpAbout
			// 
			this.menuHelpAbout.Index = 2;
			this.menuHelpAbout.Text = "&About";
			this.menuHelpAbout.Click += new System.EventHandler(this.menuHelpAbout_Click);
			// 
			// awPrintPreview1
			// 
			this.awPrintPreview1.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
				| System.Windows.Forms.AnchorStyles.Left) 
				| System.Windows.Forms.AnchorStyles.Right)));
			this.awPrintPreview1.DocumentName = "SampleDocument";
			this.awPrintPreview1.Location = new System.Drawing.Point(0, 2);
			this.awPrintPreview1.Name = "awPrintPreview1";
			this.awPrintPreview1.PageCount = 3;
			this.awPrintPreview1.PreviewScale = 1F;
			this.awPrintPreview1.Size = new System.Drawing.Size(792, 552);
			this.awPrintPreview1.TabIndex = 1;
			this.awPrintPreview1.CurrentPageChanged += new Telsano.PrintPreview.AwCurrentPageChangedEventHandler(this.awPrintPreview1_CurrentPageChanged);
			// 
			// label1
			// 
			this.label1.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
				| System.Windows.Forms.AnchorStyles.Right)));
			this.label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(792, 2);
			this.label1.TabIndex = 0;
			// 
			// FormMain
			// 
			this.AutoScale = false;
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 12);
			this.ClientSize = new System.Drawing.Size(792, 553);
			this.Controls.AddRange(new System.Windows.Forms.Control[] {
																		  this.label1,
																		  this.awPrintPreview1});
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.Menu = this.mainMenu1;
			this.Name = "FormMain";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Print Preview Control Trial Box";
			this.ResumeLayout(false);

		}
		#endregion

		/// <summary>
		/// The main entry point for the application.
		/// </summary>
		[STAThread]
		static void Main() 
		{
			// Runs the message loop on this form; the application ends when the form closes, which
			// the Exit item triggers through Close.
			Application.Run(new FormMain());
		}
		#region Event processing
		private void menuFileExit_Click(object sender, System.EventArgs e)
		{
			Close();
		}

		private void menuToolDefaultCursor_Click(object sender, System.EventArgs e)
		{
			// Keeps one of the two cursor items checked at a time.
			menuToolDefaultCursor.Checked	= true;
			menuToolHandCursor.Checked		= false;
			// Setting this makes the control reload its cursors: hand cursors from embedded
			// resources, or the default cursor if loading fails.
			awPrintPreview1.HandCursorEnabled		= false;
		}

		private void menuToolHandCursor_Click(object sender, System.EventArgs e)
		{
			menuToolDefaultCursor.Checked	= false;
			menuToolHandCursor.Checked		= true;
			awPrintPreview1.HandCursorEnabled		= true;
		}

		private void menuHelpReadme_Click(object sender, System.EventArgs e)
		{
			try{
				// StartupPath is the executable's folder, so the readme must sit beside it;
				// Process.Start opens the file with the program associated with .txt files.
				System.Diagnostics.Process.Start(Application.StartupPath + "\\Readme_En.txt");
			}
			catch{
				// The bare catch turns any failure to start, not only a missing file, into this
				// same notice.
				string message = "Readme file is not found.    ";
				MessageBox.Show(message, "Confirmation", MessageBoxButtons.OK, MessageBoxIcon.Information);
			}
		}

		private void menuHelpWebsite_Click(object sender, System.EventArgs e)
		{
			// Opens the address with the shell's default handler; any failure is dropped without a
			// message.
			try{
				System.Diagnostics.Process.Start("http://www.telsano.example/en/");
			}
			catch{
			}
		}

		private void menuHelpAbout_Click(object sender, System.EventArgs e)
		{
			FormDlgAbout dlgForm = new	FormDlgAbout();
			dlgForm.ShowDialog(this);
			// A form shown with ShowDialog is hidden rather than disposed when it closes, so the
			// dialog is disposed here once it returns.
			dlgForm.Dispose();
		}
		#endregion

		/// <summary>
		/// Coordinates here are millimeters on the page. For example, 20 to 190 mm across is a 170
		/// mm text column with 20 mm margins on a 210 mm wide A4 page. During preview the control
		/// swallows exceptions thrown here; during printing they reach the try around
		/// printDocument.Print, which shows them in a message box.
		/// </summary>
		private void awPrintPreview1_CurrentPageChanged(object sender, AwGraphicsEventArgs e)
		{
			SolidBrush			sb1				= new SolidBrush(Color.FromArgb(000, 000, 000));
			// Pen widths are in millimeters: 0.1 mm for grid lines and 0.3 mm for the table
			// border.
			Pen					pen1			= new Pen(Color.FromArgb(000, 000, 000), 0.1f);
			Pen					pen2			= new Pen(Color.FromArgb(000, 000, 000), 0.2f);
			Pen					pen3			= new Pen(Color.FromArgb(000, 000, 000), 0.3f);
			string				text;
			StringFormat		stFormatLeft	= new StringFormat();
			StringFormat		stFormatCenter	= new StringFormat();
			StringFormat		stFormatRight	= new StringFormat();

			stFormatLeft.Alignment		= StringAlignment.Near;
			stFormatCenter.Alignment	= StringAlignment.Center;
			stFormatRight.Alignment		= StringAlignment.Far;
			// NoClip lets text that runs past a layout rectangle's edges still be drawn. Several
			// paragraphs below are longer than their 10 to 30 mm high boxes.
			stFormatLeft.FormatFlags	= StringFormatFlags.NoClip;
			stFormatCenter.FormatFlags	= StringFormatFlags.NoClip;
			stFormatRight.FormatFlags	= StringFormatFlags.NoClip;

			text = e.PageNumber.ToString();
			// The footer page number is centered across the 20 to 190 mm column at 275 mm from the
			// top. It is drawn on every page before the page-specific content.
			e.Graphics.DrawString(text, new Font("Arial", 10),sb1, new RectangleF(20, 275, 170, 10), stFormatCenter);
			// The designer sets PageCount to 3, so cases 1 to 3 cover every page; any other number
			// would get only the footer.
			switch(e.PageNumber){
				case 1:
				text = "Print Preview Control Trial Box";
				e.Graphics.DrawString(text, new Font("Arial Black", 18), sb1, new RectangleF(20, 20, 170, 15), stFormatCenter);
				
				text = "This is the sample software that used the Print Preview Control that was developed by Telsano. You can buy source codes ( C#2005, VB2005, C#.NET, VB.NET ) of this software.";
				e.Graphics.DrawString(text, new Font("Arial", 12), sb1, new RectangleF(20, 40, 170, 15), stFormatLeft);

				// The table spans 20 to 190 mm across and 60 to 180 mm down. Lines at 90, 120 and
				// 150 make four 30 mm rows, and the line at x = 60 splits off a 40 mm label
				// column.
				e.Graphics.DrawRectangle(pen3, 20, 60, 170, 120);
				e.Graphics.DrawLine(pen1, 20, 90, 190, 90);
				e.Graphics.DrawLine(pen1, 20, 120, 190, 120);
				e.Graphics.DrawLine(pen1, 20, 150, 190, 150);
				e.Graphics.DrawLine(pen1, 60, 60, 60, 180);

				text = "Page Change";
				// Each label sits 4 mm inside the table and 5 mm below its row line. Its
				// description starts 4 mm right of the divider and is 122 mm wide, so it ends at
				// 186 mm, inside the 190 mm border.
				e.Graphics.DrawString(text, new Font("Arial", 12), sb1, new RectangleF(24, 65, 40, 10), stFormatLeft);
				text = "Can display any page by clicking a page move button or by entering a page number.";
				e.Graphics.DrawString(text, new Font("Arial", 12), sb1, new RectangleF(64, 65, 122, 30), stFormatLeft);

				text = "Scroll";
				e.Graphics.DrawString(text, new Font("Arial", 12), sb1, new RectangleF(24, 95, 40, 10), stFormatLeft);
				text = "Can scroll the position of page that is displayed in the preview screen.";
				e.Graphics.DrawString(text, new Font("Arial", 12), sb1, new RectangleF(64, 95, 122, 30), stFormatLeft);

				text = "Zoom";
				e.Graphics.DrawString(text, new Font("Arial", 12), sb1, new RectangleF(24, 125, 40, 10), stFormatLeft);
				text = "Can adjust the scale of page that is displayed in the preview screen by clicking a scale change button or by entering a scale value.";
				e.Graphics.DrawString(text, new Font("Arial", 12), sb1, new RectangleF(64, 125, 122, 30), stFormatLeft);

				text = "Print";
				e.Graphics.DrawString(text, new Font("Arial", 12), sb1, new RectangleF(24, 155, 40, 10), stFormatLeft);
				text = "Can output it to a printer. Can set up printer by the print dialog box. Can support printing of plural copies without depending on the function of a printer driver.";
				e.Graphics.DrawString(text, new Font("Arial", 12), sb1, new RectangleF(64, 155, 122, 30), stFormatLeft);

				break;

				case 2:
				text = "How to draw";
				e.Graphics.DrawString(text, new Font("Arial Black", 18), sb1, new RectangleF(20, 20, 170, 15), stFormatCenter);

				text = "Event data of ChangeCurrentPage has the Graphics as drawing surface of a page. Can execute drawing to this drawing surface by using a method of the Graphics class of the .NETFramework.";
				e.Graphics.DrawString(text, new Font("Arial", 12), sb1, new RectangleF(20, 40, 170, 20), stFormatLeft);

				text = "* Uses the DrawString method for drawing of strings.";
				e.Graphics.DrawString(text, new Font("Arial", 12), sb1, new RectangleF(20, 70, 170, 10), stFormatLeft);
				text = "String";
				e.Graphics.DrawString(text, new Font("Arial Black", 12), sb1, new RectangleF(30, 80, 100, 10), stFormatLeft);

				text = "* Uses the DrawLine method for drawing of lines.";
				e.Graphics.DrawString(text, new Font("Arial", 12), sb1, new RectangleF(20, 100, 170, 10), stFormatLeft);
				// Each sample shape starts 10 mm below its caption at x = 30 mm, 10 mm in from the
				// text margin.
				e.Graphics.DrawLine(pen1, 30, 110, 130, 110);

				text = "* Uses the DrawRectangle method for drawing of rectangles.";
				e.Graphics.DrawString(text, new Font("Arial", 12), sb1, new RectangleF(20, 130, 170, 10), stFormatLeft);
				e.Graphics.DrawRectangle(pen1, 30, 140, 100, 30);

				text = "* Uses the DrawEllipse method for drawing of ellipse.";
				e.Graphics.DrawString(text, new Font("Arial", 12), sb1, new RectangleF(20, 190, 170, 10), stFormatLeft);
				e.Graphics.DrawEllipse(pen1, 30, 200, 100, 30);

				text = "In addition, can use methods that are implemented in the Graphics class of the .NET Framework.";
				e.Graphics.DrawString(text, new Font("Arial", 12), sb1, new RectangleF(20, 250, 170, 20), stFormatLeft);
				
				break;

				case 3:
				text = "Please see the Readme and web site for further details of this control.";
				e.Graphics.DrawString(text, new Font("Arial", 12), sb1, new RectangleF(20, 20, 170, 10), stFormatLeft);
				break;

			}
			// These objects are created on every call, because the handler runs on each repaint
			// and each printed page, so they are released before returning.
			sb1.Dispose();
			pen1.Dispose();
			pen2.Dispose();
			pen3.Dispose();
			stFormatLeft.Dispose();
			stFormatCenter.Dispose();
			stFormatRight.Dispose();
		}
	}
}
