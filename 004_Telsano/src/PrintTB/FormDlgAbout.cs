using System;
using System.Drawing;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace PrintTB
{
	public partial class FormDlgAbout : Form
	{
		private const int MAX_PATH = 260;
		private const int SHGFI_ICON = 0x100;
		private const int SHGFI_LARGEICON = 0x0;

		[DllImport("shell32.dll", EntryPoint="SHGetFileInfo")]
		private static extern IntPtr apiSHGetFileInfo(string pszPath, int dwFileAttributes, ref SHFILEINFO psfi, int cbFileInfo, int uFlags);

		[DllImport("user32.dll", EntryPoint="DestroyIcon")]
		private static extern bool apiDestroyIcon(IntPtr hIcon);

		/// <summary>
		/// Sequential layout lets the marshaller fill the struct as the native call writes it; the
		/// two strings are fixed inline buffers of 260 and 80 characters.
		/// </summary>
		[StructLayout(LayoutKind.Sequential)]
		private struct SHFILEINFO
		{
			public IntPtr hIcon;
			public IntPtr iIcon;
			public int dwAttributes;
			[MarshalAs(UnmanagedType.ByValTStr, SizeConst=MAX_PATH)]
			public string szDisplayName;
			[MarshalAs(UnmanagedType.ByValTStr, SizeConst=80)]
			public string szTypeName;
		}

		public FormDlgAbout()
		{
			InitializeComponent();
		}

		private void FormDlgAbout_Load(object sender, EventArgs e)
		{
			this.pictureAppIcon.Image = this.getAppIconImage();
			Assembly a = Assembly.GetExecutingAssembly();
			AssemblyProductAttribute productAttribute = (AssemblyProductAttribute)Attribute.GetCustomAttribute(a, typeof(AssemblyProductAttribute));
			AssemblyCompanyAttribute companyAttribute = (AssemblyCompanyAttribute)Attribute.GetCustomAttribute(a, typeof(AssemblyCompanyAttribute));
			AssemblyCopyrightAttribute copyrightAttribute = (AssemblyCopyrightAttribute)Attribute.GetCustomAttribute(a, typeof(AssemblyCopyrightAttribute));

			this.labelProduct.Text = productAttribute.Product;
			this.labelEdition.Text = AppValue.EditionName;

			Version appVersion = a.GetName().Version;
			this.labelVersion.Text = appVersion.Major.ToString() + "." + appVersion.Minor.ToString() + " ( " + appVersion.ToString() + " )";

			this.labelCompany.Text = companyAttribute.Company;
			this.labelCopyright.Text = copyrightAttribute.Copyright;

			this.labelInfo1.Text = "You can buy source codes of this software.";
			this.labelInfo2.Text = "Please see web site for further details.";
		}

		private void linkWebsite_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
		{
			try
			{
				// Any exception from starting the process is swallowed, so the click handler never
				// throws.
				System.Diagnostics.Process.Start("http://www.telsano.com/en/");
			}
			catch
			{
			}
		}

		private Image getAppIconImage()
		{
			Assembly a = Assembly.GetExecutingAssembly();
			SHFILEINFO assocIcon = new SHFILEINFO();

			// Asks the shell for the large icon of this executable file; falls back to the stock icon.
			IntPtr hImg = apiSHGetFileInfo(a.Location, 0, ref assocIcon, Marshal.SizeOf(assocIcon), SHGFI_ICON | SHGFI_LARGEICON);
			// A zero return means the call failed, and assocIcon.hIcon is then not touched.
			if (hImg != IntPtr.Zero)
			{
				// The shell's icon handle is ours to destroy once the bitmap holds a copy.
				Image image = Icon.FromHandle(assocIcon.hIcon).ToBitmap();
				apiDestroyIcon(assocIcon.hIcon);
				return image;
			}
			return SystemIcons.Application.ToBitmap();
		}
	}
}
