/*
 * Startup launcher window that finds which of fifteen grade/language executable builds sit next to
 * it and lets the user start one. Load runs initialize, which probes the startup folder with
 * File.Exists, enables and picks a grade radio, and fills the per-grade classification and
 * extra-requirement fields from a switch on ASSEMBLY_NAME. setupControl then enables only the
 * language radios whose executable exists for the checked grade. setupTargetData maps the checked
 * grade and language to _targetFileName and writes the information text. Grade changes rerun both
 * steps, language changes rerun only the second, and the buttons start the chosen executable, the
 * text files or the web address.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Diagnostics;
using System.IO;

namespace Start
{
	/// <summary>
	/// FormMain の概要の説明です。
	/// </summary>
	public class FormMain : System.Windows.Forms.Form
	{
		#region Constant
		
		/// <summary>
		/// Selects the case taken by the switch in initialize; with the value "PrintTB" that is the
		/// PrintTB case, giving only the SE group a classification.
		/// </summary>
		private const string ASSEMBLY_NAME = "PrintTB";
		private const string DataMgr = "DataMgr";
		private const string KanaTB = "KanaTB";
		private const string PrintTB = "PrintTB";
		private const string CommChk = "CommChk";
		private const string DialPad = "DialPad";
		private const string YubinChk = "YubinChk";
		private const string MailMgr = "MailMgr";
		private const string EncDecChk = "EncDecChk";
		private const string DialupMgr = "DialupMgr";
		private const string RegexChk = "RegexChk";
		private const string TextAdjuster = "TextAdjuster";
		private const string GraphTB = "GraphTB";
		private const string ListViewSortTB = "ListViewSortTB";
		private const string FtpMgr = "FtpMgr";
		/// <summary>
		/// Classification labels copied into _PE_Type, _SE_Type and _LE_Type and shown under
		/// "Classification".
		/// </summary>
		private const string FREE = "Free Software";
		private const string SHARE = "Shareware";
		private const string SAMPLE = "Sample";
		
		/// <summary>
		/// Executable base names without ".exe"; each grade group (PE, SE, LE) has one per language
		/// radio, in the order radioLanguage1 to radioLanguage5.
		/// </summary>
		private const string PE_CS2005 = "PrintTB_PE_CS2005_En";
		private const string PE_VB2005 = "PrintTB_PE_VB2005_En";
		private const string PE_CS2002 = "PrintTB_PE_CS2002_En";
		private const string PE_VB2002 = "PrintTB_PE_VB2002_En";
		private const string PE_VB6 = "PrintTB_PE_VB6_En";
		private const string SE_CS2005 = "PrintTB_SE_CS2005_En";
		private const string SE_VB2005 = "PrintTB_SE_VB2005_En";
		private const string SE_CS2002 = "PrintTB_SE_CS2002_En";
		private const string SE_VB2002 = "PrintTB_SE_VB2002_En";
		private const string SE_VB6 = "PrintTB_SE_VB6_En";
		private const string LE_CS2005 = "PrintTB_LE_CS2005_En";
		private const string LE_VB2005 = "PrintTB_LE_VB2005_En";
		private const string LE_CS2002 = "PrintTB_LE_CS2002_En";
		private const string LE_VB2002 = "PrintTB_LE_VB2002_En";
		private const string LE_VB6 = "PrintTB_LE_VB6_En";

		#endregion
		#region Field 

        private Container components = null;
		
		private GroupBox groupBox1;
		private GroupBox groupBox2;
		private GroupBox groupBox3;
		private RadioButton radioGrade1;
		private RadioButton radioGrade2;
		private RadioButton radioGrade3;
		private RadioButton radioLanguage1;
		private RadioButton radioLanguage2;
		private Button buttonRun;
		private Button buttonReadme;
		private Button buttonWebsite;
		private TextBox textInfo;
		private Button buttonStartGuide;
		private RadioButton radioLanguage3;
		private RadioButton radioLanguage4;
		private RadioButton radioLanguage5;

		/// <summary>
		/// Base name of the selected executable, set by setupTargetData; it stays null until a
		/// grade and a language radio are both checked.
		/// </summary>
		private string _targetFileName = null;
		private string _pathReadme = null;
		private string _pathStartGuide = null;
		private string _url = null;
		/// <summary>
		/// Classification text per grade group; an empty string leaves only indentation on the
		/// classification line.
		/// </summary>
		private string _PE_Type = "";
		private string _SE_Type = "";
		private string _LE_Type = "";
		/// <summary>
		/// When true, setupTargetData appends an extra requirement line for data access components
		/// (_MDAC) or the Jet engine (_Jet).
		/// </summary>
		private bool _MDAC = false;
		private bool _Jet = false;

		/// <summary>
		/// Whether each executable exists in the startup folder; set once in initialize and read by
		/// setupControl to enable language radios.
		/// </summary>
		private bool _enabled_PE_CS2005 = false;
		private bool _enabled_PE_VB2005 = false;
		private bool _enabled_PE_CS2002 = false;
		private bool _enabled_PE_VB2002 = false;
		private bool _enabled_PE_VB6 = false;
		private bool _enabled_SE_CS2005 = false;
		private bool _enabled_SE_VB2005 = false;
		private bool _enabled_SE_CS2002 = false;
		private bool _enabled_SE_VB2002 = false;
		private bool _enabled_SE_VB6 = false;
		private bool _enabled_LE_CS2005 = false;
		private bool _enabled_LE_VB2005 = false;
		private bool _enabled_LE_CS2002 = false;
		private bool _enabled_LE_VB2002 = false;
		private bool _enabled_LE_VB6 = false;
		/// <summary>
		/// True when at least one executable of that grade group exists; these decide which grade
		/// radios are enabled and checked.
		/// </summary>
		private bool _enabled_PE = false;
		private bool _enabled_SE = false;
		private bool _enabled_LE = false;
		
		#endregion
		#region Constructor
		
		/// <summary>
		/// FormMain のコンストラクタです。
		/// </summary>
		public FormMain()
		{
			//
			// Windows フォーム デザイナ サポートに必要です。
			//
			InitializeComponent();
		}

		#endregion
		#region Dispose
		/// <summary>
		/// 使用されているリソースをすべてクリーン アップします。
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			// Only on an explicit Dispose call are the designer components released; a finalizer
			// call skips them.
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

		#region Windows Form Designer generated code
		/// <summary>
		/// デザイナ サポートに必要なメソッドです。この部分の内容を
		/// コード エディタで変更しないでください。
		/// </summary>
		private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(FormMain));
			this.buttonRun = new System.Windows.Forms.Button();
			this.groupBox1 = new System.Windows.Forms.GroupBox();
			this.radioGrade1 = new System.Windows.Forms.RadioButton();
			this.radioGrade2 = new System.Windows.Forms.RadioButton();
			this.radioGrade3 = new System.Windows.Forms.RadioButton();
			this.groupBox2 = new System.Windows.Forms.GroupBox();
			this.radioLanguage5 = new System.Windows.Forms.RadioButton();
			this.radioLanguage4 = new System.Windows.Forms.RadioButton();
			this.radioLanguage3 = new System.Windows.Forms.RadioButton();
			this.radioLanguage1 = new System.Windows.Forms.RadioButton();
			this.radioLanguage2 = new System.Windows.Forms.RadioButton();
			this.groupBox3 = new System.Windows.Forms.GroupBox();
			this.textInfo = new System.Windows.Forms.TextBox();
			this.buttonReadme = new System.Windows.Forms.Button();
			this.buttonWebsite = new System.Windows.Forms.Button();
			this.buttonStartGuide = new System.Windows.Forms.Button();
			this.groupBox1.SuspendLayout();
			this.groupBox2.SuspendLayout();
			this.groupBox3.SuspendLayout();
			this.SuspendLayout();
			// 
			// buttonRun
			// 
			this.buttonRun.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
			this.buttonRun.Location = new System.Drawing.Point(17, 387);
			this.buttonRun.Name = "buttonRun";
			this.buttonRun.Size = new System.Drawing.Size(460, 27);
			this.buttonRun.TabIndex = 3;
			this.buttonRun.Text = "Start Software";
			this.buttonRun.Click += new System.EventHandler(this.buttonRun_Click);
			// 
			// groupBox1
			// 
			this.groupBox1.Controls.AddRange(new System.Windows.Forms.Control[] {
																					this.radioGrade1,
																					this.radioGrade2,
																					this.radioGrade3});
			this.groupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
			this.groupBox1.Location = new System.Drawing.Point(17, 13);
			this.groupBox1.Name = "groupBox1";
			this.groupBox1.Size = new System.Drawing.Size(220, 145);
			this.groupBox1.TabIndex = 0;
			this.groupBox1.TabStop = false;
			this.groupBox1.Text = "Grade";
			// 
			// radioGrade1
			// 
			this.radioGrade1.Checked = true;
			this.radioGrade1.Enabled = false;
			this.radioGrade1.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
			this.radioGrade1.Location = new System.Drawing.Point(17, 21);
			this.radioGrade1.Name = "radioGrade1";
			this.radioGrade1.Size = new System.Drawing.Size(167, 15);
			this.radioGrade1.TabIndex = 0;
			this.radioGrade1.TabStop = true;
			this.radioGrade1.Text = "Professional Edition";
			this.radioGrade1.CheckedChanged += new System.EventHandler(this.radioGrade_CheckedChanged);
			// 
			// radioGrade2
			// 
			this.radioGrade2.Enabled = false;
			this.radioGrade2.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
			this.radioGrade2.Location = new System.Drawing.Point(17, 45);
			this.radioGrade2.Name = "radioGrade2";
			this.radioGrade2.Size = new System.Drawing.Size(167, 15);
			this.radioGrade2.TabIndex = 1;
			this.radioGrade2.Text = "Standard Edition";
			this.radioGrade2.CheckedChanged += new System.EventHandler(this.radioGrade_CheckedChanged);
			// 
			// radioGrade3
			// 
			this.radioGrade3.Enabled = false;
			this.radioGrade3.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
			this.radioGrade3.Location = new System.Drawing.Point(17, 69);
			this.radioGrade3.Name = "radioGrade3";
			this.radioGrade3.Size = new System.Drawing.Size(167, 15);
			this.radioGrade3.TabIndex = 2;
			this.radioGrade3.Text = "Light Edition";
			this.radioGrade3.CheckedChanged += new System.EventHandler(this.radioGrade_CheckedChanged);
			// 
			// groupBox2
			// 
			this.groupBox2.Controls.AddRange(new System.Windows.Forms.Control[] {
																					this.radioLanguage5,
																					this.radioLanguage4,
																					this.radioLanguage3,
																					this.radioLanguage1,
																					this.radioLanguage2});
			this.groupBox2.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
			this.groupBox2.Location = new System.Drawing.Point(257, 13);
			this.groupBox2.Name = "groupBox2";
			this.groupBox2.Size = new System.Drawing.Size(220, 145);
			this.groupBox2.TabIndex = 1;
			this.groupBox2.TabStop = false;
			this.groupBox2.Text = "Language";
			// 
			// radioLanguage5
			// 
			this.radioLanguage5.Enabled = false;
			this.radioLanguage5.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
			this.radioLanguage5.Location = new System.Drawing.Point(17, 117);
			this.radioLanguage5.Name = "radioLanguage5";
			this.radioLanguage5.Size = new System.Drawing.Size(167, 15);
			this.radioLanguage5.TabIndex = 4;
			this.radioLanguage5.Text = "Visual Basic 6.0";
			this.radioLanguage5.CheckedChanged += new System.EventHandler(this.radioLanguage_CheckedChanged);
			// 
			// radioLanguage4
			// 
			this.radioLanguage4.Enabled = false;
			this.radioLanguage4.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
			this.radioLanguage4.Location = new System.Drawing.Point(17, 93);
			this.radioLanguage4.Name = "radioLanguage4";
			this.radioLanguage4.Size = new System.Drawing.Size(167, 15);
			this.radioLanguage4.TabIndex = 3;
			this.radioLanguage4.Text = "Visual Basic .NET ( 2002 )";
			this.radioLanguage4.CheckedChanged += new System.EventHandler(this.radioLanguage_CheckedChanged);
			// 
			// radioLanguage3
			// 
			this.radioLanguage3.Enabled = false;
			this.radioLanguage3.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
			this.radioLanguage3.Location = new System.Drawing.Point(17, 69);
			this.radioLanguage3.Name = "radioLanguage3";
			this.radioLanguage3.Size = new System.Drawing.Size(167, 15);
			this.radioLanguage3.TabIndex = 2;
			this.radioLanguage3.Text = "Visual C# .NET ( 2002 )";
			this.radioLanguage3.CheckedChanged += new System.EventHandler(this.radioLanguage_CheckedChanged);
			// 
			// radioLanguage1
			// 
			this.radioLanguage1.Checked = true;
			this.radioLanguage1.Enabled = false;
			this.radioLanguage1.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
			this.radioLanguage1.Location = new System.Drawing.Point(17, 21);
			this.radioLanguage1.Name = "radioLanguage1";
			this.radioLanguage1.Size = new System.Drawing.Size(167, 15);
			this.radioLanguage1.TabIndex = 0;
			this.radioLanguage1.TabStop = true;
			this.radioLanguage1.Text = "Visual C# 2005";
			this.radioLanguage1.CheckedChanged += new System.EventHandler(this.radioLanguage_CheckedChanged);
			// 
			// radioLanguage2
			// 
			this.radioLanguage2.Enabled = false;
			this.radioLanguage2.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
			this.radioLanguage2.Location = new System.Drawing.Point(17, 45);
			this.radioLanguage2.Name = "radioLanguage2";
			this.radioLanguage2.Size = new System.Drawing.Size(167, 15);
			this.radioLanguage2.TabIndex = 1;
			this.radioLanguage2.Text = "Visual Basic 2005";
			this.radioLanguage2.CheckedChanged += new System.EventHandler(this.radioLanguage_CheckedChanged);
			// 
			// groupBox3
			// 
			this.groupBox3.Controls.AddRange(new System.Windows.Forms.Control[] {
																					this.textInfo});
			this.groupBox3.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
			this.groupBox3.Location = new System.Drawing.Point(17, 168);
			this.groupBox3.Name = "groupBox3";
			this.groupBox3.Size = new System.Drawing.Size(460, 205);
			this.groupBox3.TabIndex = 2;
			this.groupBox3.TabStop = false;
			this.groupBox3.Text = "Software Information";
			// 
			// textInfo
			// 
			this.textInfo.BackColor = System.Drawing.SystemColors.Window;
			this.textInfo.Location = new System.Drawing.Point(17, 23);
			this.textInfo.Multiline = true;
			this.textInfo.Name = "textInfo";
			this.textInfo.ReadOnly = true;
			this.textInfo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
			this.textInfo.Size = new System.Drawing.Size(425, 165);
			this.textInfo.TabIndex = 0;
			this.textInfo.TabStop = false;
			this.textInfo.Text = "";
			// 
			// buttonReadme
			// 
			this.buttonReadme.Enabled = false;
			this.buttonReadme.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
			this.buttonReadme.Location = new System.Drawing.Point(17, 425);
			this.buttonReadme.Name = "buttonReadme";
			this.buttonReadme.Size = new System.Drawing.Size(223, 25);
			this.buttonReadme.TabIndex = 4;
			this.buttonReadme.Text = "Readme";
			this.buttonReadme.Click += new System.EventHandler(this.buttonReadme_Click);
			// 
			// buttonWebsite
			// 
			this.buttonWebsite.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
			this.buttonWebsite.Location = new System.Drawing.Point(254, 425);
			this.buttonWebsite.Name = "buttonWebsite";
			this.buttonWebsite.Size = new System.Drawing.Size(223, 25);
			this.buttonWebsite.TabIndex = 6;
			this.buttonWebsite.Text = "Telsano";
			this.buttonWebsite.Click += new System.EventHandler(this.buttonWebsite_Click);
			// 
			// buttonStartGuide
			// 
			this.buttonStartGuide.Enabled = false;
			this.buttonStartGuide.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
			this.buttonStartGuide.Location = new System.Drawing.Point(174, 425);
			this.buttonStartGuide.Name = "buttonStartGuide";
			this.buttonStartGuide.Size = new System.Drawing.Size(145, 25);
			this.buttonStartGuide.TabIndex = 5;
			this.buttonStartGuide.Text = "Start Guide";
			this.buttonStartGuide.Visible = false;
			this.buttonStartGuide.Click += new System.EventHandler(this.buttonStartGuide_Click);
			// 
			// FormMain
			// 
			this.AcceptButton = this.buttonRun;
			this.AutoScale = false;
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 12);
			this.ClientSize = new System.Drawing.Size(494, 468);
			this.Controls.AddRange(new System.Windows.Forms.Control[] {
																		  this.groupBox1,
																		  this.buttonRun,
																		  this.groupBox2,
																		  this.groupBox3,
																		  this.buttonReadme,
																		  this.buttonWebsite,
																		  this.buttonStartGuide});
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.KeyPreview = true;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "FormMain";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Software Start Form";
			this.Load += new System.EventHandler(this.FormMain_Load);
			this.groupBox1.ResumeLayout(false);
			this.groupBox2.ResumeLayout(false);
			this.groupBox3.ResumeLayout(false);
			this.ResumeLayout(false);

		}
		#endregion
		#region Method
		
		/// <summary>
		/// Windows Forms needs a single-threaded apartment on the UI thread.
		/// </summary>
		[STAThread]
		static void Main() 
		{
			Application.Run(new FormMain());
		}
		
		/// <summary>
		/// Must run before setupControl and setupTargetData, because both read the _enabled_ flags
		/// and type fields it sets.
		/// </summary>
		private void initialize()
		{
			// setting target start file
			string startupPath = Application.StartupPath + @"\";
			string exeFile     = ".exe";

			// Each path is the startup folder, a backslash, the base name and ".exe", for example
			// the folder plus "PrintTB_SE_CS2005_En.exe".
			_enabled_PE_CS2005 = File.Exists(startupPath + PE_CS2005 + exeFile);
			_enabled_PE_VB2005 = File.Exists(startupPath + PE_VB2005 + exeFile);
			_enabled_PE_CS2002 = File.Exists(startupPath + PE_CS2002 + exeFile);
			_enabled_PE_VB2002 = File.Exists(startupPath + PE_VB2002 + exeFile);
			_enabled_PE_VB6    = File.Exists(startupPath + PE_VB6    + exeFile);

			_enabled_SE_CS2005 = File.Exists(startupPath + SE_CS2005 + exeFile);
			_enabled_SE_VB2005 = File.Exists(startupPath + SE_VB2005 + exeFile);
			_enabled_SE_CS2002 = File.Exists(startupPath + SE_CS2002 + exeFile);
			_enabled_SE_VB2002 = File.Exists(startupPath + SE_VB2002 + exeFile);
			_enabled_SE_VB6    = File.Exists(startupPath + SE_VB6    + exeFile);

			_enabled_LE_CS2005 = File.Exists(startupPath + LE_CS2005 + exeFile);
			_enabled_LE_VB2005 = File.Exists(startupPath + LE_VB2005 + exeFile);
			_enabled_LE_CS2002 = File.Exists(startupPath + LE_CS2002 + exeFile);
			_enabled_LE_VB2002 = File.Exists(startupPath + LE_VB2002 + exeFile);
			_enabled_LE_VB6    = File.Exists(startupPath + LE_VB6    + exeFile);

			// A grade group counts as available if any one of its five language builds exists.
			if ( _enabled_PE_CS2005
				|| _enabled_PE_VB2005
				|| _enabled_PE_CS2002
				|| _enabled_PE_VB2002
				|| _enabled_PE_VB6 )
			{
				_enabled_PE = true;
			}
			
			if ( _enabled_SE_CS2005
				|| _enabled_SE_VB2005
				|| _enabled_SE_CS2002
				|| _enabled_SE_VB2002
				|| _enabled_SE_VB6 )
			{
				_enabled_SE = true;
			}

			if ( _enabled_LE_CS2005
				|| _enabled_LE_VB2005
				|| _enabled_LE_CS2002
				|| _enabled_LE_VB2002
				|| _enabled_LE_VB6 )
			{
				_enabled_LE = true;
			}

			// Checking runs from LE up to PE, and checking one radio in the group box unchecks its
			// siblings, so the highest available grade stays checked: with PE and LE present, LE
			// is checked first, then PE replaces it. With no executable at all, radioGrade1 is set
			// false and no grade stays checked. Each change also fires radioGrade_CheckedChanged,
			// before the type fields below are set.
			radioGrade3.Enabled  = _enabled_LE;
			radioGrade3.Checked  = _enabled_LE;

			radioGrade2.Enabled = _enabled_SE;
			radioGrade2.Checked = _enabled_SE;

			radioGrade1.Enabled = _enabled_PE;
			radioGrade1.Checked = _enabled_PE;

			string appName = ASSEMBLY_NAME;

			// Sets the classification per grade and the two requirement flags for the named
			// application.
			switch ( appName )
			{
				case MailMgr:
				{
					_PE_Type = FREE;
					_SE_Type = FREE;
					_LE_Type = FREE;

					_MDAC = true;
					_Jet  = true;

					break;
				}
				case FtpMgr:
				{
					_PE_Type = FREE;
					_SE_Type = FREE;
					_LE_Type = "";
					
					_MDAC = false;
					_Jet  = false;

					break;
				}
				case DataMgr:
				{
					_PE_Type = FREE;
					_SE_Type = FREE;
					_LE_Type = FREE;

					_MDAC = true;
					_Jet  = true;

					break;
				}
				case GraphTB:
				{
					_PE_Type = SAMPLE;
					_SE_Type = SAMPLE;
					_LE_Type = "";
					
					_MDAC = false;
					_Jet  = false;

					break;
				}
				case CommChk:
				{
					_PE_Type = SHARE;
					_SE_Type = SHARE;
					_LE_Type = FREE;
					
					_MDAC = false;
					_Jet  = false;

					break;
				}
				case YubinChk:
				{
					_PE_Type = FREE;
					_SE_Type = FREE;
					_LE_Type = "";
					
					_MDAC = true;
					_Jet  = true;

					break;
				}
				case RegexChk:
				{
					_PE_Type = "";
					_SE_Type = FREE;
					_LE_Type = "";
					
					_MDAC = false;
					_Jet  = false;

					break;
				}
				case EncDecChk:
				{
					_PE_Type = "";
					_SE_Type = FREE;
					_LE_Type = "";
					
					_MDAC = false;
					_Jet  = false;

					break;
				}
				case DialupMgr:
				{
					_PE_Type = "";
					_SE_Type = FREE;
					_LE_Type = FREE;
					
					_MDAC = false;
					_Jet  = false;

					break;
				}
				case TextAdjuster:
				{
					_PE_Type = "";
					_SE_Type = FREE;
					_LE_Type = "";
					
					_MDAC = false;
					_Jet  = false;

					break;
				}
				case PrintTB:
				{
					_PE_Type = "";
					_SE_Type = SAMPLE;
					_LE_Type = "";
					
					_MDAC = false;
					_Jet  = false;

					break;
				}
				case KanaTB:
				{
					_PE_Type = "";
					_SE_Type = SAMPLE;
					_LE_Type = "";
					
					_MDAC = false;
					_Jet  = false;

					break;
				}
				case ListViewSortTB:
				{
					_PE_Type = "";
					_SE_Type = SAMPLE;
					_LE_Type = "";
					
					_MDAC = false;
					_Jet  = false;

					break;
				}
				case DialPad:
				{
					_PE_Type = "";
					_SE_Type = SHARE;
					_LE_Type = "";
					
					_MDAC = false;
					_Jet  = false;

					break;
				}
				// Any name not listed gets empty classifications and no extra requirements.
				default:
				{
					_PE_Type = "";
					_SE_Type = "";
					_LE_Type = "";
					
					_MDAC = false;
					_Jet  = false;

					break;
				}
			}

			// setting another path
			_pathReadme = startupPath + "Readme_En.txt";
			_pathStartGuide = startupPath + "StartGuide.txt";
			_url = "http://www.telsano.example/en/";

			// Each button is usable only when its text file exists in the startup folder.
			buttonReadme.Enabled      = File.Exists(_pathReadme);
			buttonStartGuide.Enabled  = File.Exists(_pathStartGuide);
			
			// With three buttons the row is split into equal 145-pixel widths at x 17, 174 and
			// 332, so the last ends at 477, the same right edge as buttonRun and the group boxes.
			if ( buttonStartGuide.Enabled )
			{
				buttonStartGuide.Visible  = true;
				buttonReadme.Location     = new System.Drawing.Point(17, 425);
				buttonReadme.Size	      = new System.Drawing.Size(145, 25);
				buttonWebsite.Location    = new System.Drawing.Point(332, 425);
				buttonWebsite.Size	      = new System.Drawing.Size(145, 25);
			}	
		}
		
		// set a Control status according to a Grade state
		private void setupControl()
		{
			// Only Enabled changes here; a language radio that is checked stays checked even when
			// it becomes disabled, and setupTargetData's File.Exists check then turns the run
			// button off. If no grade is checked, nothing changes.
			if ( radioGrade1.Checked )
			{
				radioLanguage1.Enabled = _enabled_PE_CS2005;
				radioLanguage2.Enabled = _enabled_PE_VB2005;
				radioLanguage3.Enabled = _enabled_PE_CS2002;
				radioLanguage4.Enabled = _enabled_PE_VB2002;
				radioLanguage5.Enabled = _enabled_PE_VB6;
			}
			else if ( radioGrade2.Checked )
			{
				radioLanguage1.Enabled = _enabled_SE_CS2005;
				radioLanguage2.Enabled = _enabled_SE_VB2005;
				radioLanguage3.Enabled = _enabled_SE_CS2002;
				radioLanguage4.Enabled = _enabled_SE_VB2002;
				radioLanguage5.Enabled = _enabled_SE_VB6;
			}
			else if ( radioGrade3.Checked )
			{
				radioLanguage1.Enabled = _enabled_LE_CS2005;
				radioLanguage2.Enabled = _enabled_LE_VB2005;
				radioLanguage3.Enabled = _enabled_LE_CS2002;
				radioLanguage4.Enabled = _enabled_LE_VB2002;
				radioLanguage5.Enabled = _enabled_LE_VB6;
			}
		}
		/// <summary>
		/// Rebuilds _targetFileName and the information text from the current radios; called on
		/// load and after every grade or language change.
		/// </summary>
		private void setupTargetData()
		{
			// If no branch matches, _targetFileName keeps its earlier value, or null on first use.
			if ( radioGrade1.Checked )
			{
				if ( radioLanguage1.Checked )
					_targetFileName = PE_CS2005;
				else if ( radioLanguage2.Checked )
					_targetFileName = PE_VB2005;
				else if ( radioLanguage3.Checked )
					_targetFileName = PE_CS2002;
				else if ( radioLanguage4.Checked )
					_targetFileName = PE_VB2002;
				else if ( radioLanguage5.Checked )
					_targetFileName = PE_VB6;
			}
			else if ( radioGrade2.Checked )
			{
				if ( radioLanguage1.Checked )
					_targetFileName = SE_CS2005;
				else if ( radioLanguage2.Checked )
					_targetFileName = SE_VB2005;
				else if ( radioLanguage3.Checked )
					_targetFileName = SE_CS2002;
				else if ( radioLanguage4.Checked )
					_targetFileName = SE_VB2002;
				else if ( radioLanguage5.Checked )
					_targetFileName = SE_VB6;
			}
			else if ( radioGrade3.Checked )
			{
				if ( radioLanguage1.Checked )
					_targetFileName = LE_CS2005;
				else if ( radioLanguage2.Checked )
					_targetFileName = LE_VB2005;
				else if ( radioLanguage3.Checked )
					_targetFileName = LE_CS2002;
				else if ( radioLanguage4.Checked )
					_targetFileName = LE_VB2002;
				else if ( radioLanguage5.Checked )
					_targetFileName = LE_VB6;
			}
			
			// Text layout: a "Classification" heading, the grade's type, a "Requirements" heading,
			// a runtime line chosen by language, then optional MDAC and Jet lines, each indented
			// with spaces and separated by CRLF.
			string strInfo = "\r\n  * Classification\r\n\r\n";

			// Picks the grade's classification by which constant group the name belongs to; a null
			// name matches no case and adds nothing.
			switch ( _targetFileName )
			{
				case PE_CS2005:
				case PE_VB2005:
				case PE_CS2002:
				case PE_VB2002:
				case PE_VB6:
				{
					strInfo += "     " + _PE_Type;

					break;
				}
				case SE_CS2005:
				case SE_VB2005:
				case SE_CS2002:
				case SE_VB2002:
				case SE_VB6:
				{
					strInfo += "     " + _SE_Type;

					break;
				}
				case LE_CS2005:
				case LE_VB2005:
				case LE_CS2002:
				case LE_VB2002:
				case LE_VB6:
				{
					strInfo += "     " + _LE_Type;

					break;
				}
			}

			strInfo += "\r\n\r\n";
			strInfo += "  * Requirements\r\n\r\n";

			// Chooses the runtime line by language: the 2005 builds need framework 2.0, the 2002
			// builds 1.0, and the VB6 builds the VB6 runtime.
			switch ( _targetFileName )
			{
				case PE_CS2005:
				case SE_CS2005:
				case LE_CS2005:
				{
					strInfo += "     Microsoft .NET Framework 2.0 or later\r\n";

					break;
				}
				case PE_VB2005:
				case SE_VB2005:
				case LE_VB2005:
				{
					strInfo += "     Microsoft .NET Framework 2.0 or later\r\n";

					break;
				}
				case PE_CS2002:
				case SE_CS2002:
				case LE_CS2002:
				{
					strInfo += "     Microsoft .NET Framework 1.0 or later\r\n";

					break;
				}
				case PE_VB2002:
				case SE_VB2002:
				case LE_VB2002:
				{
					strInfo += "     Microsoft .NET Framework 1.0 or later\r\n";

					break;
				}
				case PE_VB6:
				case SE_VB6:
				case LE_VB6:
				{
					strInfo += "     Microsoft Visual Basic 6.0 Runtime\r\n";

					break;
				}
			}

			// These flags come from initialize and do not depend on the selected grade or
			// language.
			if ( _MDAC )
			{
				strInfo += "\r\n";
				strInfo += "     Microsoft Data Access Components (MDAC) 2.6 or later";
			}

			if ( _Jet )
			{
				strInfo += "\r\n";
				strInfo += "     Microsoft Jet 4.0 or later";
			}

			// The run button and the text are tied to the executable really existing; a null name
			// gives a path ending in "\.exe", so both are cleared.
			if ( File.Exists(Application.StartupPath + @"\" + _targetFileName + ".exe") )
			{
				textInfo.Text    = strInfo;
				buttonRun.Enabled = true;
			}
			else
			{
				textInfo.Text    = "";
				buttonRun.Enabled = false;
			}
		}

		#endregion
		#region Event

		/// <summary>
		/// initialize sets radio states, which already fires the change handlers before the type
		/// fields are ready; the two calls after it rebuild the controls and the text with every
		/// field in place.
		/// </summary>
		private void FormMain_Load(object sender, System.EventArgs e)
		{
			initialize();

			setupControl();
			setupTargetData();			
		}
		/// <summary>
		/// Fires for both the radio being unchecked and the one being checked, so the work runs
		/// twice per grade switch with the same result.
		/// </summary>
		private void radioGrade_CheckedChanged(object sender, System.EventArgs e)
		{
			setupControl();
			setupTargetData();
		}
		/// <summary>
		/// The language set of a grade does not change here, so only the target and text need
		/// rebuilding.
		/// </summary>
		private void radioLanguage_CheckedChanged(object sender, System.EventArgs e)
		{
			setupTargetData();
		}
		/// <summary>
		/// Relies on setupTargetData having enabled this button only when the executable exists.
		/// </summary>
		private void buttonRun_Click(object sender, System.EventArgs e)
		{
			Cursor.Current = Cursors.WaitCursor;

			try
			{
				// A failed start, such as the file being removed after the check, is shown in a
				// message box instead of ending the program.
				Process.Start(Application.StartupPath + "\\" + _targetFileName + ".exe");
			}
			catch (Exception ex)
			{
				MessageBox.Show(ex.Message, "Confirmation", MessageBoxButtons.OK, MessageBoxIcon.Information);
			}

			Cursor.Current = Cursors.Default;
		}
		/// <summary>
		/// The path is a text file, so Process.Start opens it with the program associated with its
		/// type.
		/// </summary>
		private void buttonReadme_Click(object sender, System.EventArgs e)
		{
			Cursor.Current = Cursors.WaitCursor;

			try
			{
				Process.Start(_pathReadme);
			}
			catch (Exception ex)
			{
				MessageBox.Show(ex.Message, "Confirmation", MessageBoxButtons.OK, MessageBoxIcon.Information);
			}

			Cursor.Current = Cursors.Default;
		}
		private void buttonStartGuide_Click(object sender, System.EventArgs e)
		{
			Cursor.Current = Cursors.WaitCursor;
			
			try
			{
				Process.Start(_pathStartGuide);
			}
			catch (Exception ex)
			{
				MessageBox.Show(ex.Message, "Confirmation", MessageBoxButtons.OK, MessageBoxIcon.Information);
			}
		
			Cursor.Current = Cursors.Default;
		}
		/// <summary>
		/// Passing the web address to Process.Start lets the shell open it in the default browser;
		/// errors are shown like the other buttons.
		/// </summary>
		private void buttonWebsite_Click(object sender, System.EventArgs e)
		{
			Cursor.Current = Cursors.WaitCursor;

			try
			{
				Process.Start(_url);
			}
			catch (Exception ex)
			{
				MessageBox.Show(ex.Message, "Confirmation", MessageBoxButtons.OK, MessageBoxIcon.Information);
			}

			Cursor.Current = Cursors.Default;
		}

		#endregion
	}
}
