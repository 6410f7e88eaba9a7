/*
 * Clicks this part's controls for the shared tests. Click maps a button name to a toolbar field
 * and button index, then hands that toolbar's ButtonClick handler name, the toolbar and that
 * button's event args to Ui.Call. Menu items are found by name, then clicked or read.
 */
using System.Collections.Generic;
using System.Windows.Forms;
using Telsano.PrintPreview;

namespace PrintTB.Tests
{
	/// <summary>
	/// How this part's toolbar buttons and menu items are clicked: three ToolBars and a MainMenu.
	/// </summary>
	public partial class FormMainTests
	{
		private static void Click(AwPrintPreview preview, string button)
		{
			// An unknown name throws KeyNotFoundException from the indexer. "Down" splits into
			// toolBar2 and 3, so the fourth button of toolBar2 is passed.
			string[] place = new Dictionary<string, string>
			{
				{ "First", "toolBar1 0" }, { "Previous", "toolBar1 1" }, { "Next", "toolBar2 0" }, { "Last", "toolBar2 1" },
				{ "Down", "toolBar2 3" }, { "Up", "toolBar3 0" }, { "Print", "toolBar3 2" }
			}[button].Split(' ');
			ToolBar bar = Ui.Get<ToolBar>(preview, place[0]);
			Ui.Call(preview, place[0] + "_ButtonClick", bar, new ToolBarButtonClickEventArgs(bar.Buttons[int.Parse(place[1])]));
		}

		private static void ClickMenu(FormMain form, string item)
		{
			Ui.Get<MenuItem>(form, item).PerformClick();
		}

		private static bool MenuChecked(FormMain form, string item)
		{
			return Ui.Get<MenuItem>(form, item).Checked;
		}
	}
}
