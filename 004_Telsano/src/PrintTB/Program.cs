using System;
using System.Windows.Forms;

namespace PrintTB
{
	internal static class Program
	{
		/// <summary>
		/// The application's main entry point.
		/// </summary>
		[STAThread]
		static void Main()
		{
			Application.EnableVisualStyles();
			// Must run before any window is created, otherwise it throws.
			Application.SetCompatibleTextRenderingDefault(false);
			Application.Run(new FormMain());
		}
	}
}
