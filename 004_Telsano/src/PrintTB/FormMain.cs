/*
 * Hosts a print preview control that fills the window below a menu strip, and draws a three-page
 * sample document whenever the control reports a change of current page. The page handler paints
 * onto the Graphics carried in the event data and picks the content by page number. The Tools
 * items switch the control's hand cursor on and off and keep their two check marks mutually
 * exclusive. The Help items open a readme file beside the executable, a website or an about
 * dialog. The constructor must run InitializeComponent first, because every handler uses the
 * fields it creates.
 */
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Text;
using System.Windows.Forms;
using Telsano.PrintPreview;

namespace PrintTB
{
    public class FormMain : Form
    {
        /// <summary>
        /// Component container that Dispose releases when it is non-null.
        /// </summary>
        private IContainer components;

        private MenuStrip menuStrip1;

        private ToolStripMenuItem menuFile;

        private ToolStripMenuItem menuFileExit;

        private ToolStripMenuItem menuTool;

        private ToolStripMenuItem menuToolDefaultCursor;

        private ToolStripMenuItem menuToolHandCursor;

        private ToolStripMenuItem menuHelp;

        private ToolStripMenuItem menuHelpReadme;

        private ToolStripMenuItem menuHelpWebsite;

        private ToolStripMenuItem menuHelpAbout;

        /// <summary>
        /// Docked to fill the client area and set to three pages; its CurrentPageChanged event
        /// drives all page drawing.
        /// </summary>
        private AwPrintPreview awPrintPreview1;

        public FormMain()
        {
            this.InitializeComponent();
        }

        private void menuFileExit_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// Checks this item and clears the hand item so that exactly one Tools item stays checked,
        /// matching the startup state set in InitializeComponent, then turns off the control's hand
        /// cursor.
        /// </summary>
        private void menuToolDefaultCursor_Click(object sender, EventArgs e)
        {
            this.menuToolDefaultCursor.Checked = true;
            this.menuToolHandCursor.Checked = false;
            this.awPrintPreview1.HandCursorEnabled = false;
        }

        /// <summary>
        /// Mirror of the default-cursor handler: it moves the check mark to this item and enables
        /// the control's hand cursor.
        /// </summary>
        private void menuToolHandCursor_Click(object sender, EventArgs e)
        {
            this.menuToolDefaultCursor.Checked = false;
            this.menuToolHandCursor.Checked = true;
            this.awPrintPreview1.HandCursorEnabled = true;
        }

        /// <summary>
        /// Opens Readme_En.txt from the executable's folder through the shell, so its associated
        /// program shows it. Any exception from Process.Start is caught and reported as a missing
        /// file.
        /// </summary>
        private void menuHelpReadme_Click(object sender, EventArgs e)
        {
            try
            {
                Process.Start(Application.StartupPath + "\\Readme_En.txt");
            }
            catch
            {
                MessageBox.Show("Readme file is not found.    ", "Confirmation", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
            }
        }

        /// <summary>
        /// Any failure to open the website through the shell is swallowed, so the click then does
        /// nothing visible.
        /// </summary>
        private void menuHelpWebsite_Click(object sender, EventArgs e)
        {
            try
            {
                Process.Start("http://www.telsano.com/en/");
            }
            catch
            {
            }
        }

        /// <summary>
        /// Shows the dialog modally with this form as owner, then disposes it, because a form shown
        /// with ShowDialog is not disposed when it closes.
        /// </summary>
        private void menuHelpAbout_Click(object sender, EventArgs e)
        {
            FormDlgAbout dlg = new FormDlgAbout();
            dlg.ShowDialog(this);
            dlg.Dispose();
        }

        /// <summary>
        /// Redraws one page onto e.Graphics each time the control reports a page change.
        /// Coordinates are in the units of that Graphics, and the text column runs from x 20 to
        /// 190, giving a width of 170.
        /// </summary>
        private void awPrintPreview1_CurrentPageChanged(object sender, AwGraphicsEventArgs e)
        {
            SolidBrush brush = new SolidBrush(Color.Black);
            Pen pen1 = new Pen(Color.Black, 0.1f);
            Pen pen2 = new Pen(Color.Black, 0.3f);
            StringFormat stFormatLeft = new StringFormat();
            StringFormat stFormatCenter = new StringFormat();
            StringFormat stFormatRight = new StringFormat();
            stFormatLeft.Alignment = StringAlignment.Near;
            stFormatCenter.Alignment = StringAlignment.Center;
            stFormatRight.Alignment = StringAlignment.Far;
            // NoClip lets text that overflows its layout rectangle still show instead of being cut
            // off at the rectangle's edges.
            stFormatLeft.FormatFlags = StringFormatFlags.NoClip;
            stFormatCenter.FormatFlags = StringFormatFlags.NoClip;
            stFormatRight.FormatFlags = StringFormatFlags.NoClip;
            // Every page first gets its own number centred in a box at y 275, acting as a footer,
            // before any page-specific content is drawn.
            string text = e.PageNumber.ToString();
            e.Graphics.DrawString(text, new Font("Arial", 10f), brush, new RectangleF(20f, 275f, 170f, 10f), stFormatCenter);
            switch (e.PageNumber)
            {
                // The frame spans x 20 to 190 and y 60 to 180. Rules at y 90, 120 and 150 split it
                // into four rows 30 high, and the line at x 60 separates labels from descriptions.
                // Each row's text starts 5 below the row top, so a row at 90 has text at 95.
                // Descriptions start at x 64 and are 122 wide, so they end at 186, which leaves 4
                // before the frame's right edge.
                case 1:
                    text = "Print Preview Control Trial Box";
                    e.Graphics.DrawString(text, new Font("Arial Black", 18f), brush, new RectangleF(20f, 20f, 170f, 15f), stFormatCenter);
                    text = "This is the sample software that used the Print Preview Control that was developed by Telsano. You can buy source codes ( C#2005, VB2005, C#.NET, VB.NET ) of this software.";
                    e.Graphics.DrawString(text, new Font("Arial", 12f), brush, new RectangleF(20f, 40f, 170f, 15f), stFormatLeft);
                    e.Graphics.DrawRectangle(pen2, 20, 60, 170, 120);
                    e.Graphics.DrawLine(pen1, 20, 90, 190, 90);
                    e.Graphics.DrawLine(pen1, 20, 120, 190, 120);
                    e.Graphics.DrawLine(pen1, 20, 150, 190, 150);
                    e.Graphics.DrawLine(pen1, 60, 60, 60, 180);
                    text = "Page Change";
                    e.Graphics.DrawString(text, new Font("Arial", 12f), brush, new RectangleF(24f, 65f, 40f, 10f), stFormatLeft);
                    text = "Can display any page by clicking a page move button or by entering a page number.";
                    e.Graphics.DrawString(text, new Font("Arial", 12f), brush, new RectangleF(64f, 65f, 122f, 30f), stFormatLeft);
                    text = "Scroll";
                    e.Graphics.DrawString(text, new Font("Arial", 12f), brush, new RectangleF(24f, 95f, 40f, 10f), stFormatLeft);
                    text = "Can scroll the position of page that is displayed in the preview screen.";
                    e.Graphics.DrawString(text, new Font("Arial", 12f), brush, new RectangleF(64f, 95f, 122f, 30f), stFormatLeft);
                    text = "Zoom";
                    e.Graphics.DrawString(text, new Font("Arial", 12f), brush, new RectangleF(24f, 125f, 40f, 10f), stFormatLeft);
                    text = "Can adjust the scale of page that is displayed in the preview screen by clicking a scale change button or by entering a scale value.";
                    e.Graphics.DrawString(text, new Font("Arial", 12f), brush, new RectangleF(64f, 125f, 122f, 30f), stFormatLeft);
                    text = "Print";
                    e.Graphics.DrawString(text, new Font("Arial", 12f), brush, new RectangleF(24f, 155f, 40f, 10f), stFormatLeft);
                    text = "Can output it to a printer. Can set up printer by the print dialog box. Can support printing of plural copies without depending on the function of a printer driver.";
                    e.Graphics.DrawString(text, new Font("Arial", 12f), brush, new RectangleF(64f, 155f, 122f, 30f), stFormatLeft);
                    break;
                // Each drawing primitive appears below the line that names it: sample text at y
                // 80, a line at y 110, a 100 by 30 rectangle at y 140 and an ellipse in a box of
                // the same size at y 200.
                case 2:
                    text = "How to draw";
                    e.Graphics.DrawString(text, new Font("Arial Black", 18f), brush, new RectangleF(20f, 20f, 170f, 15f), stFormatCenter);
                    text = "Event data of ChangeCurrentPage has the Graphics as drawing surface of a page. Can execute drawing to this drawing surface by using a method of the Graphics class of the .NETFramework.";
                    e.Graphics.DrawString(text, new Font("Arial", 12f), brush, new RectangleF(20f, 40f, 170f, 20f), stFormatLeft);
                    text = "* Uses the DrawString method for drawing of strings.";
                    e.Graphics.DrawString(text, new Font("Arial", 12f), brush, new RectangleF(20f, 70f, 170f, 10f), stFormatLeft);
                    text = "String";
                    e.Graphics.DrawString(text, new Font("Arial Black", 12f), brush, new RectangleF(30f, 80f, 100f, 10f), stFormatLeft);
                    text = "* Uses the DrawLine method for drawing of lines.";
                    e.Graphics.DrawString(text, new Font("Arial", 12f), brush, new RectangleF(20f, 100f, 170f, 10f), stFormatLeft);
                    e.Graphics.DrawLine(pen1, 30, 110, 130, 110);
                    text = "* Uses the DrawRectangle method for drawing of rectangles.";
                    e.Graphics.DrawString(text, new Font("Arial", 12f), brush, new RectangleF(20f, 130f, 170f, 10f), stFormatLeft);
                    e.Graphics.DrawRectangle(pen1, 30, 140, 100, 30);
                    text = "* Uses the DrawEllipse method for drawing of ellipse.";
                    e.Graphics.DrawString(text, new Font("Arial", 12f), brush, new RectangleF(20f, 190f, 170f, 10f), stFormatLeft);
                    e.Graphics.DrawEllipse(pen1, 30, 200, 100, 30);
                    text = "In addition, can use methods that are implemented in the Graphics class of the .NET Framework.";
                    e.Graphics.DrawString(text, new Font("Arial", 12f), brush, new RectangleF(20f, 250f, 170f, 20f), stFormatLeft);
                    break;
                // Any page number other than 1 to 3 matches no case and shows only the footer
                // number.
                case 3:
                    text = "Please see the Readme and web site for further details of this control.";
                    e.Graphics.DrawString(text, new Font("Arial", 12f), brush, new RectangleF(20f, 20f, 170f, 10f), stFormatLeft);
                    break;
            }
            brush.Dispose();
            pen1.Dispose();
            pen2.Dispose();
            stFormatLeft.Dispose();
            stFormatCenter.Dispose();
            stFormatRight.Dispose();
        }

        /// <summary>
        /// When disposing managed resources, releases the container, then lets the base form
        /// dispose the controls it owns.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && this.components != null)
                this.components.Dispose();
            base.Dispose(disposing);
        }

        /// <summary>
        /// Creates the menus and the preview, wires each Click handler and the page handler, and
        /// lays out the form. Layout stays suspended while properties are set and resumes at the
        /// end, so it is computed once. The preview is added before the menu strip, so the later,
        /// top-docked strip claims its band first and the Fill-docked preview takes what remains.
        /// </summary>
        private void InitializeComponent()
        {
            ComponentResourceManager resources = new ComponentResourceManager(typeof(FormMain));
            this.menuStrip1 = new MenuStrip();
            this.menuFile = new ToolStripMenuItem();
            this.menuFileExit = new ToolStripMenuItem();
            this.menuTool = new ToolStripMenuItem();
            this.menuToolDefaultCursor = new ToolStripMenuItem();
            this.menuToolHandCursor = new ToolStripMenuItem();
            this.menuHelp = new ToolStripMenuItem();
            this.menuHelpReadme = new ToolStripMenuItem();
            this.menuHelpWebsite = new ToolStripMenuItem();
            this.menuHelpAbout = new ToolStripMenuItem();
            this.awPrintPreview1 = new AwPrintPreview();
            this.menuStrip1.SuspendLayout();
            this.SuspendLayout();
            this.menuStrip1.Items.AddRange(new ToolStripItem[]
        {
          this.menuFile,
          this.menuTool,
          this.menuHelp
        });
            this.menuStrip1.Location = new Point(0, 0);
            this.menuStrip1.Name = "menuStrip1";
            this.menuStrip1.Size = new Size(792, 24);
            this.menuStrip1.TabIndex = 0;
            this.menuStrip1.Text = "menuStrip1";
            this.menuFile.DropDownItems.AddRange(new ToolStripItem[]
        {
          this.menuFileExit
        });
            this.menuFile.Name = "menuFile";
            this.menuFile.Size = new Size(211, 20);
            this.menuFile.Text = "&File";
            this.menuFileExit.Name = "menuFileExit";
            this.menuFileExit.Size = new Size(255, 22);
            this.menuFileExit.Text = "E&xit";
            this.menuFileExit.Click += new EventHandler(menuFileExit_Click);
            this.menuTool.DropDownItems.AddRange(new ToolStripItem[]
        {
          this.menuToolDefaultCursor,
          this.menuToolHandCursor
        });
            this.menuTool.Name = "menuTool";
            this.menuTool.Size = new Size(215, 20);
            this.menuTool.Text = "&Tools";
            this.menuToolDefaultCursor.Checked = true;
            this.menuToolDefaultCursor.CheckState = CheckState.Checked;
            this.menuToolDefaultCursor.Name = "menuToolDefaultCursor";
            this.menuToolDefaultCursor.Size = new Size(445, 22);
            this.menuToolDefaultCursor.Text = "Use &Default Cursor";
            this.menuToolDefaultCursor.Click += new EventHandler(menuToolDefaultCursor_Click);
            this.menuToolHandCursor.Name = "menuToolHandCursor";
            this.menuToolHandCursor.Size = new Size(445, 22);
            this.menuToolHandCursor.Text = "Use &Hand Cursor";
            this.menuToolHandCursor.Click += new EventHandler(menuToolHandCursor_Click);
            this.menuHelp.DropDownItems.AddRange(new ToolStripItem[]
        {
          this.menuHelpReadme,
          this.menuHelpWebsite,
          this.menuHelpAbout
        });
            this.menuHelp.Name = "menuHelp";
            this.menuHelp.Size = new Size(211, 20);
            this.menuHelp.Text = "&Help";
            this.menuHelpReadme.Name = "menuHelpReadme";
            this.menuHelpReadme.Size = new Size(321, 22);
            this.menuHelpReadme.Text = "&Readme";
            this.menuHelpReadme.Click += new EventHandler(menuHelpReadme_Click);
            this.menuHelpWebsite.Name = "menuHelpWebsite";
            this.menuHelpWebsite.Size = new Size(321, 22);
            this.menuHelpWebsite.Text = "A&sterworld";
            this.menuHelpWebsite.Click += new EventHandler(menuHelpWebsite_Click);
            this.menuHelpAbout.Name = "menuHelpAbout";
            this.menuHelpAbout.Size = new Size(321, 22);
            this.menuHelpAbout.Text = "&About";
            this.menuHelpAbout.Click += new EventHandler(menuHelpAbout_Click);
            this.awPrintPreview1.Dock = DockStyle.Fill;
            this.awPrintPreview1.DocumentName = "SampleDocument";
            this.awPrintPreview1.Location = new Point(0, 24);
            this.awPrintPreview1.Name = "awPrintPreview1";
            this.awPrintPreview1.PageCount = 3;
            this.awPrintPreview1.PreviewScale = 1f;
            this.awPrintPreview1.Size = new Size(792, 542);
            this.awPrintPreview1.TabIndex = 1;
            this.awPrintPreview1.CurrentPageChanged += new AwCurrentPageChangedEventHandler(awPrintPreview1_CurrentPageChanged);
            this.AutoScaleMode = AutoScaleMode.None;
            this.ClientSize = new Size(792, 566);
            this.Controls.Add(this.awPrintPreview1);
            this.Controls.Add(this.menuStrip1);
            this.Icon = (Icon)resources.GetObject("$this.Icon");
            this.MainMenuStrip = this.menuStrip1;
            this.Name = "FormMain";
            this.StartPosition = FormStartPosition.CenterScreen;
            this.Text = "Print Preview Control Trial Box";
            this.menuStrip1.ResumeLayout(false);
            this.menuStrip1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
