using System;
using System.Collections.Generic;
using System.IO;
using System.Windows.Forms;
using Telsano.PrintPreview;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace PrintTB.Tests
{
	public class FormMainTests
	{
		private static FormMain Open()
		{
			FormMain form = new FormMain();
			form.Show();
			Application.DoEvents();
			return form;
		}

		private static AwPrintPreview Preview(FormMain form)
		{
			return Ui.Get<AwPrintPreview>(form, "awPrintPreview1");
		}

		/// <summary>Clicks a button of one of the control's three toolbars.</summary>
		private static void Click(AwPrintPreview preview, string button)
		{
			string[] place = new Dictionary<string, string>
			{
				{ "First", "toolBar1 0" }, { "Previous", "toolBar1 1" }, { "Next", "toolBar2 0" }, { "Last", "toolBar2 1" },
				{ "Down", "toolBar2 3" }, { "Up", "toolBar3 0" }, { "Print", "toolBar3 2" }
			}[button].Split(' ');
			ToolBar bar = Ui.Get<ToolBar>(preview, place[0]);
			Ui.Call(preview, place[0] + "_ButtonClick", bar, new ToolBarButtonClickEventArgs(bar.Buttons[int.Parse(place[1])]));
		}

		private static List<int> Printed(AwPrintPreview preview)
		{
			List<int> pages = new List<int>();
			preview.CurrentPageChanged += delegate(object sender, AwGraphicsEventArgs e)
			{
				if (e.IsPrinter) pages.Add(e.PageNumber);
			};
			return pages;
		}

		private static void PrintWith(AwPrintPreview preview, string from, string to, int copies, bool collate, Action<Form> more)
		{
			Ui.WhenShown(f => f is AwDlgPrint, dialog =>
			{
				Ui.Get<RadioButton>(dialog, "radioSomePages").Checked = true;
				Ui.Get<TextBox>(dialog, "textFromPage").Text = from;
				Ui.Get<TextBox>(dialog, "textToPage").Text = to;
				Ui.Get<NumericUpDown>(dialog, "numericCopies").Value = copies;
				Ui.Get<CheckBox>(dialog, "checkCollate").Checked = collate;
				more(dialog);
				Ui.Get<Button>(dialog, "buttonOk").PerformClick();
			});
			Click(preview, "Print");
		}

		[Fact]
		public void StartsOnPageOneOfThree()
		{
			using (FormMain form = Open())
			{
				AwPrintPreview preview = Preview(form);
				Assert.Equal(1, preview.PageNumber);
				Assert.Equal("3", Ui.Get<Label>(preview, "labelPageCount").Text);
				Assert.Equal(7, Ui.Get<ImageList>(preview, "imageList").Images.Count);
				Assert.NotNull(form.Icon);
			}
		}

		[Fact]
		public void PageMovesByToolbarKeysAndPageBox()
		{
			using (FormMain form = Open())
			{
				AwPrintPreview preview = Preview(form);
				Click(preview, "Next");
				Assert.Equal(2, preview.PageNumber);
				Click(preview, "Last");
				Click(preview, "Next");
				Assert.Equal(3, preview.PageNumber);
				Click(preview, "Previous");
				Click(preview, "First");
				Click(preview, "Previous");
				Assert.Equal(1, preview.PageNumber);
				Ui.Key(preview, "textDummy_KeyDown", Keys.Control | Keys.End);
				Assert.Equal(3, preview.PageNumber);
				Ui.Key(preview, "textDummy_KeyDown", Keys.Control | Keys.Left);
				Assert.Equal(2, preview.PageNumber);

				TextBox pageBox = Ui.Get<TextBox>(preview, "textPageNum");
				pageBox.Text = "9";
				Ui.Key(preview, "textPageNum_KeyDown", Keys.Return);
				Assert.Equal(3, preview.PageNumber);
				pageBox.Text = "x";
				Ui.Key(preview, "textPageNum_KeyDown", Keys.Return);
				Assert.Equal(1, preview.PageNumber);
			}
		}

		[Fact]
		public void ZoomStepsToBothLimitsAndTakesTheScaleBox()
		{
			using (FormMain form = Open())
			{
				AwPrintPreview preview = Preview(form);
				TextBox scaleBox = Ui.Get<TextBox>(preview, "textScale");
				Click(preview, "Up");
				Assert.Equal(1.25f, preview.PreviewScale);
				for (int i = 0; i < 12; i++) Click(preview, "Up");
				Assert.Equal("500", scaleBox.Text);
				for (int i = 0; i < 12; i++) Click(preview, "Down");
				Assert.Equal(0.2f, preview.PreviewScale);
				Ui.Key(preview, "textDummy_KeyDown", Keys.Control | Keys.Up);
				Assert.Equal(0.4f, preview.PreviewScale);
				scaleBox.Text = "150";
				Ui.Key(preview, "textScale_KeyDown", Keys.Return);
				Assert.Equal(1.5f, preview.PreviewScale);
			}
		}

		[Fact]
		public void ScrollBarsAndDraggingMoveThePage()
		{
			using (FormMain form = Open())
			{
				AwPrintPreview preview = Preview(form);
				PictureBox page = Ui.Get<PictureBox>(preview, "picturePage");
				VScrollBar vScroll = Ui.Get<VScrollBar>(preview, "vScrollBar");
				int top = page.Top;
				Ui.Call(preview, "vScrollBar_Scroll", vScroll, new ScrollEventArgs(ScrollEventType.ThumbTrack, 100));
				Assert.Equal(top - 100, page.Top);
				Ui.Call(preview, "picturePage_MouseDown", page, new MouseEventArgs(MouseButtons.Left, 1, 50, 200, 0));
				Ui.Call(preview, "picturePage_MouseMove", page, new MouseEventArgs(MouseButtons.Left, 0, 50, 160, 0));
				Assert.Equal(140, vScroll.Value);
			}
		}

		[Fact]
		public void HandCursorMenuSwitchesThePageCursor()
		{
			using (FormMain form = Open())
			{
				AwPrintPreview preview = Preview(form);
				PictureBox page = Ui.Get<PictureBox>(preview, "picturePage");
				Ui.Get<MenuItem>(form, "menuToolHandCursor").PerformClick();
				Assert.True(Ui.Get<MenuItem>(form, "menuToolHandCursor").Checked);
				Cursor open = page.Cursor;
				Assert.NotEqual(Cursors.Default, open);
				Ui.Call(preview, "picturePage_MouseDown", page, new MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0));
				Assert.NotEqual(open, page.Cursor);
				Ui.Get<MenuItem>(form, "menuToolDefaultCursor").PerformClick();
				Assert.Equal(Cursors.Default, page.Cursor);
			}
		}

		[Fact]
		public void PrintsTheRangeAndCopiesCollatedToThePdfPrinter()
		{
			using (FormMain form = Open())
			{
				AwPrintPreview preview = Preview(form);
				DateTime start = DateTime.Now.AddSeconds(-1);
				List<int> pages = Printed(preview);
				string port = null;
				PrintWith(preview, "1", "2", 2, true, dialog => port = Ui.Get<Label>(dialog, "labelInfo3").Text);
				Assert.Equal("cups-pdf:/", port);
				Assert.Equal(new[] { 1, 2, 1, 2 }, pages);
				Assert.Equal(4, Ui.PdfPages(start));

				pages.Clear();
				PrintWith(preview, "2", "3", 2, false, dialog => { });
				Assert.Equal(new[] { 2, 2, 3, 3 }, pages);
			}
		}

		[Fact]
		public void PrintDialogRefusesAWrongRangeAndRemembersThePrinter()
		{
			string ini = Path.Combine(Application.StartupPath, Application.ProductName + ".ini");
			File.Delete(ini);
			try
			{
				using (FormMain form = Open())
				{
					AwPrintPreview preview = Preview(form);
					List<int> pages = Printed(preview);
					string refused = null;
					Ui.WhenShown(f => f is AwDlgPrint, dialog =>
					{
						Ui.Get<TextBox>(dialog, "textFromPage").Text = "3";
						Ui.Get<TextBox>(dialog, "textToPage").Text = "2";
						Ui.WhenShown(f => f.Text == "Confirmation", message =>
						{
							refused = message.Text;
							message.Close();
							Ui.WhenShown(f => f == dialog, d => Ui.Get<Button>(d, "buttonCancel").PerformClick());
						});
						Ui.Get<Button>(dialog, "buttonOk").PerformClick();
					});
					Click(preview, "Print");
					Assert.NotNull(refused);
					Assert.Empty(pages);
					Assert.False(File.Exists(ini));

					PrintWith(preview, "1", "1", 1, false, dialog => { });
					Assert.Contains("PrinterId=0", File.ReadAllText(ini));
				}
			}
			finally
			{
				File.Delete(ini);
			}
		}

		[Fact]
		public void PrintToFileWritesTheChosenFile()
		{
			string file = Path.Combine(Path.GetTempPath(), "PrintTB_CS2002.prn");
			File.Delete(file);
			using (FormMain form = Open())
			{
				AwPrintPreview preview = Preview(form);
				PrintWith(preview, "1", "1", 1, false, dialog =>
				{
					Ui.Get<CheckBox>(dialog, "checkPrintToFile").Checked = true;
					Ui.WhenShown(f => f.Text == "Save", save => Ui.Save(save, file));
				});
				Assert.True(new FileInfo(file).Length > 0);
			}
		}

		[Fact]
		public void AboutShowsTheProductAndItsMaker()
		{
			using (FormMain form = Open())
			{
				string product = null, language = null, copyright = null;
				Ui.WhenShown(f => f is FormDlgAbout, about =>
				{
					product = Ui.Get<Label>(about, "labelProduct").Text;
					language = Ui.Get<Label>(about, "labelLanguage").Text;
					copyright = Ui.Get<Label>(about, "labelCopyright").Text;
					Ui.Get<Button>(about, "buttonOk").PerformClick();
				});
				Ui.Get<MenuItem>(form, "menuHelpAbout").PerformClick();
				Assert.Equal("Print Preview Control Trial Box", product);
				Assert.Equal("Visual C#", language);
				Assert.Equal("Copyright (C) Telsano", copyright);
			}
		}

		[Fact]
		public void ExitClosesTheForm()
		{
			FormMain form = Open();
			Ui.Get<MenuItem>(form, "menuFileExit").PerformClick();
			Assert.True(form.IsDisposed);
		}

		[Fact]
		public void PaperPropertiesShapeThePage()
		{
			using (FormMain form = Open())
			{
				AwPrintPreview preview = Preview(form);
				PictureBox page = Ui.Get<PictureBox>(preview, "picturePage");
				preview.PaperKind = AwPaperKind.A5;
				preview.PaperOrientation = Orientation.Horizontal;
				Assert.Equal(793, page.Width);
				Assert.Equal(559, page.Height);
				preview.ToolbarVisible = false;
				Assert.Equal(0, Ui.Get<Panel>(preview, "panelBase").Top);
				preview.PageCount = 0;
				Assert.False(page.Visible);
			}
		}
	}
}
