using System.Windows.Forms;
using Telsano.PrintPreview;

namespace PrintTB.Tests
{
	/// <summary>
	/// How this part's toolbar buttons and menu items are clicked: a ToolStrip and a MenuStrip.
	/// </summary>
	public partial class FormMainTests
	{
		private static void Click(AwPrintPreview preview, string button)
		{
			Ui.Get<ToolStripButton>(preview, "toolStripButton" + button).PerformClick();
		}

		private static void ClickMenu(FormMain form, string item)
		{
			Ui.Get<ToolStripMenuItem>(form, item).PerformClick();
		}

		private static bool MenuChecked(FormMain form, string item)
		{
			return Ui.Get<ToolStripMenuItem>(form, item).Checked;
		}
	}
}
