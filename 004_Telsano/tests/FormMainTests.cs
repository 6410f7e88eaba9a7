/*
 * Drives the main form through its own controls in xUnit tests. Each test opens and shows a
 * FormMain and uses Ui to find the preview and its child controls by name. It then calls handlers
 * or clicks buttons as a user would and asserts on page number, scale, positions and printed
 * pages. Printing tests record pages through CurrentPageChanged. They register Ui.WhenShown
 * callbacks before clicking Print so the callbacks can fill and confirm the dialog. The assembly
 * attribute turns off parallel runs, and tests touch shared files such as the ini beside the
 * executable and a temp output file.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using Telsano.PrintPreview;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace PrintTB.Tests
{
	public partial class FormMainTests
	{
		/// <summary>
		/// Shows the form and pumps the message queue once, so pending window messages are handled
		/// before a test reads any control.
		/// </summary>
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

		/// <summary>Collects the page numbers that the program draws while printing.</summary>
		private static List<int> Printed(AwPrintPreview preview)
		{
			// The list fills later, while printing runs, and screen draws with IsPrinter false are
			// skipped. The handler stays attached for the form's life, so a test reusing the list
			// calls Clear between runs.
			List<int> pages = new List<int>();
			preview.CurrentPageChanged += delegate(object sender, AwGraphicsEventArgs e)
			{
				if (e.IsPrinter) pages.Add(e.PageNumber);
			};
			return pages;
		}

		/// <summary>Prints through the print dialog, filled in by fill before OK is clicked.</summary>
		private static void PrintWith(AwPrintPreview preview, Action<Form> fill)
		{
			// The callback is registered before the click. The asserts that follow each PrintWith
			// call expect printing to be over once Click returns.
			Ui.WhenShown(f => f is AwDlgPrint, dialog =>
			{
				fill(dialog);
				Ui.Get<Button>(dialog, "buttonOk").PerformClick();
			});
			Click(preview, "Print");
		}

		private static void Range(Form dialog, string from, string to, int copies, bool collate)
		{
			// Values go in as text, so invalid input such as "a" or "0" reaches the dialog's own
			// checks.
			Ui.Get<RadioButton>(dialog, "radioSomePages").Checked = true;
			Ui.Get<TextBox>(dialog, "textFromPage").Text = from;
			Ui.Get<TextBox>(dialog, "textToPage").Text = to;
			Ui.Get<NumericUpDown>(dialog, "numericCopies").Value = copies;
			Ui.Get<CheckBox>(dialog, "checkCollate").Checked = collate;
		}

		[Fact]
		public void StartsOnPageOneOfThree()
		{
			using (FormMain form = Open())
			{
				AwPrintPreview preview = Preview(form);
				// The form's document has three pages and opens at 100 percent.
				Assert.Equal(1, preview.PageNumber);
				Assert.Equal("3", Ui.Get<Label>(preview, "labelPageCount").Text);
				Assert.Equal("1", Ui.Get<TextBox>(preview, "textPageNum").Text);
				Assert.Equal("100", Ui.Get<TextBox>(preview, "textScale").Text);
				Assert.NotNull(form.Icon);
			}
		}

		[Fact]
		public void PageMovesByButtonsKeysAndPageBox()
		{
			using (FormMain form = Open())
			{
				AwPrintPreview preview = Preview(form);
				// Three Next clicks from page 1 stop at page 3. Previous on page 1 below also
				// stays put, so the page number is clamped at both ends.
				Click(preview, "Next");
				Click(preview, "Next");
				Click(preview, "Next");
				Assert.Equal(3, preview.PageNumber);
				Click(preview, "Previous");
				Assert.Equal(2, preview.PageNumber);
				Click(preview, "First");
				Assert.Equal(1, preview.PageNumber);
				Click(preview, "Previous");
				Assert.Equal(1, preview.PageNumber);
				Click(preview, "Last");
				Assert.Equal(3, preview.PageNumber);

				// Ctrl with Home, End, Left and Right goes to the first, last, previous and next
				// page. A plain Right without Ctrl leaves the page unchanged.
				Ui.Key(preview, "textDummy_KeyDown", Keys.Control | Keys.Home);
				Assert.Equal(1, preview.PageNumber);
				Ui.Key(preview, "textDummy_KeyDown", Keys.Control | Keys.Right);
				Assert.Equal(2, preview.PageNumber);
				Ui.Key(preview, "textDummy_KeyDown", Keys.Control | Keys.End);
				Assert.Equal(3, preview.PageNumber);
				Ui.Key(preview, "textDummy_KeyDown", Keys.Control | Keys.Left);
				Assert.Equal(2, preview.PageNumber);
				Ui.Key(preview, "textDummy_KeyDown", Keys.Right);
				Assert.Equal(2, preview.PageNumber);

				TextBox pageBox = Ui.Get<TextBox>(preview, "textPageNum");
				// Entering 9 clamps to the last page and rewrites the box to "3". Non-numeric text
				// and 0 both land on page 1.
				pageBox.Text = "9";
				Ui.Key(preview, "textPageNum_KeyDown", Keys.Return);
				Assert.Equal(3, preview.PageNumber);
				Assert.Equal("3", pageBox.Text);
				pageBox.Text = "two";
				Ui.Key(preview, "textPageNum_KeyDown", Keys.Return);
				Assert.Equal(1, preview.PageNumber);
				pageBox.Text = "0";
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
				PictureBox page = Ui.Get<PictureBox>(preview, "picturePage");
				TextBox scaleBox = Ui.Get<TextBox>(preview, "textScale");
				int width = page.Width;

				// From 100 percent, one step up gives 125, and the page width grows by the same
				// factor within one pixel of rounding.
				Click(preview, "Up");
				Assert.Equal(1.25f, preview.PreviewScale);
				Assert.Equal("125", scaleBox.Text);
				Assert.InRange(page.Width, (int)(width * 1.25f) - 1, (int)(width * 1.25f) + 1);
				// Twelve more steps each way reach the limits of 5.0 and 0.2 and go no further.
				for (int i = 0; i < 12; i++) Click(preview, "Up");
				Assert.Equal(5f, preview.PreviewScale);
				for (int i = 0; i < 12; i++) Click(preview, "Down");
				Assert.Equal(0.2f, preview.PreviewScale);
				Assert.Equal("20", scaleBox.Text);

				// Ctrl+Up from the 0.2 floor lands on 0.4.
				Ui.Key(preview, "textDummy_KeyDown", Keys.Control | Keys.Up);
				Assert.Equal(0.4f, preview.PreviewScale);

				scaleBox.Text = "150";
				Ui.Key(preview, "textScale_KeyDown", Keys.Return);
				Assert.Equal(1.5f, preview.PreviewScale);
				// between two steps, up takes the next step
				scaleBox.Text = "130";
				Ui.Key(preview, "textScale_KeyDown", Keys.Return);
				Click(preview, "Up");
				Assert.Equal(1.5f, preview.PreviewScale);
				// A scale above the ceiling clamps to 500 and rewrites the box. Unparseable text
				// keeps the current scale.
				scaleBox.Text = "900";
				Ui.Key(preview, "textScale_KeyDown", Keys.Return);
				Assert.Equal(5f, preview.PreviewScale);
				Assert.Equal("500", scaleBox.Text);
				scaleBox.Text = "big";
				Ui.Key(preview, "textScale_KeyDown", Keys.Return);
				Assert.Equal(5f, preview.PreviewScale);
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
				HScrollBar hScroll = Ui.Get<HScrollBar>(preview, "hScrollBar");
				Assert.True(vScroll.Enabled);
				int top = page.Top;

				// Scrolling to 100 moves the page up by the same 100 pixels.
				Ui.Call(preview, "vScrollBar_Scroll", vScroll, new ScrollEventArgs(ScrollEventType.ThumbTrack, 100));
				Assert.Equal(100, vScroll.Value);
				Assert.Equal(top - 100, page.Top);

				// dragging the page up by 40 pixels scrolls down by 40
				Ui.Call(preview, "picturePage_MouseDown", page, new MouseEventArgs(MouseButtons.Left, 1, 50, 200, 0));
				Ui.Call(preview, "picturePage_MouseMove", page, new MouseEventArgs(MouseButtons.Left, 0, 50, 160, 0));
				// Starting from 100, a left-button drag from y=200 to y=160 adds 40, giving 140.
				Assert.Equal(140, vScroll.Value);
				// moving without the button pressed does not scroll
				Ui.Call(preview, "picturePage_MouseMove", page, new MouseEventArgs(MouseButtons.None, 0, 50, 100, 0));
				Assert.Equal(140, vScroll.Value);

				// past the end, the bar stops at its last position
				Ui.Call(preview, "vScrollBar_Scroll", vScroll, new ScrollEventArgs(ScrollEventType.ThumbTrack, 100000));
				// The value stays below Maximum, and the page top is 10 minus the value, so at
				// value 0 the page sits 10 pixels down.
				Assert.True(vScroll.Value < vScroll.Maximum);
				Assert.Equal(page.Top, 10 - vScroll.Value);

				// Two zoom steps widen the page until the horizontal bar is enabled. A 30-pixel
				// scroll then shifts the page left by 30.
				Click(preview, "Up");
				Click(preview, "Up");
				Assert.True(hScroll.Enabled);
				int left = page.Left;
				Ui.Call(preview, "hScrollBar_Scroll", hScroll, new ScrollEventArgs(ScrollEventType.ThumbTrack, hScroll.Value + 30));
				Assert.Equal(left - 30, page.Left);
			}
		}

		[Fact]
		public void HandCursorMenuSwitchesThePageCursor()
		{
			using (FormMain form = Open())
			{
				AwPrintPreview preview = Preview(form);
				PictureBox page = Ui.Get<PictureBox>(preview, "picturePage");
				Assert.Equal(Cursors.Default, page.Cursor);

				// With the hand cursor on, pressing the button switches to another non-default
				// cursor, and releasing restores the open-hand one.
				ClickMenu(form, "menuToolHandCursor");
				Assert.True(preview.HandCursorEnabled);
				Cursor open = page.Cursor;
				Assert.NotEqual(Cursors.Default, open);
				Ui.Call(preview, "picturePage_MouseDown", page, new MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0));
				Assert.NotEqual(open, page.Cursor);
				Assert.NotEqual(Cursors.Default, page.Cursor);
				Ui.Call(preview, "picturePage_MouseUp", page, new MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0));
				Assert.Equal(open, page.Cursor);

				// Choosing the default cursor clears the hand option, moves the check mark between
				// the two menu items and restores the arrow.
				ClickMenu(form, "menuToolDefaultCursor");
				Assert.False(preview.HandCursorEnabled);
				Assert.True(MenuChecked(form, "menuToolDefaultCursor"));
				Assert.False(MenuChecked(form, "menuToolHandCursor"));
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
				string printer = null;
				PrintWith(preview, dialog =>
				{
					printer = Ui.Get<ComboBox>(dialog, "comboPrinterName").Text;
					Assert.Contains("PDF", Ui.Get<Label>(dialog, "labelInfo2").Text);
					Assert.Equal("cups-pdf:/", Ui.Get<Label>(dialog, "labelInfo3").Text);
					// Pages 2 to 3 with two collated copies print as 2, 3, 2, 3, four pages in
					// all, and the preview stays on page 1.
					Range(dialog, "2", "3", 2, true);
				});
				Assert.Equal("PDF", printer);
				Assert.Equal(new[] { 2, 3, 2, 3 }, pages);
				Assert.Equal(4, Ui.PdfPages(start));
				Assert.Equal(1, preview.PageNumber);
			}
		}

		[Fact]
		public void CopiesWithoutCollatingRepeatEachPage()
		{
			using (FormMain form = Open())
			{
				AwPrintPreview preview = Preview(form);
				List<int> pages = Printed(preview);
				// Without collation each copy of a page prints back to back: 1, 1, 2, 2.
				PrintWith(preview, dialog => Range(dialog, "1", "2", 2, false));
				Assert.Equal(new[] { 1, 1, 2, 2 }, pages);

				// a range past the last page stops at the last page
				pages.Clear();
				PrintWith(preview, dialog => Range(dialog, "3", "7", 1, false));
				Assert.Equal(new[] { 3 }, pages);

				// the current page only
				pages.Clear();
				Click(preview, "Next");
				// The current-page option prints only the page the preview shows, here 2, and
				// leaves the preview on it.
				PrintWith(preview, dialog => Ui.Get<RadioButton>(dialog, "radioCurrentPage").Checked = true);
				Assert.Equal(new[] { 2 }, pages);
				Assert.Equal(2, preview.PageNumber);

				// a page that fails to print is reported to the user
				bool printEnded = false, reported = false;
				// This second handler throws for each printer page, so the print run fails
				// partway.
				preview.CurrentPageChanged += delegate(object sender, AwGraphicsEventArgs e)
				{
					if (e.IsPrinter) throw new InvalidOperationException("out of paper");
				};
				// printEnded stops the callback from matching a Confirmation window shown after
				// this print has returned.
				Ui.WhenShown(f => !printEnded && f.Text == "Confirmation", message =>
				{
					reported = true;
					message.Close();
				});
				PrintWith(preview, dialog => Range(dialog, "1", "1", 1, false));
				printEnded = true;
				Assert.True(reported);
			}
		}

		[Fact]
		public void PrintDialogRefusesAWrongRange()
		{
			using (FormMain form = Open())
			{
				AwPrintPreview preview = Preview(form);
				List<int> pages = Printed(preview);
				List<string> refused = new List<string>();
				// The three ranges have from after to, a zero start and a non-number. Each OK
				// raises a Confirmation message. After that message closes, a callback for the
				// same dialog clicks Cancel, so nothing prints.
				foreach (string[] range in new[] { new[] { "3", "1" }, new[] { "0", "2" }, new[] { "a", "2" } })
				{
					Ui.WhenShown(f => f is AwDlgPrint, dialog =>
					{
						Range(dialog, range[0], range[1], 1, false);
						Ui.WhenShown(f => f.Text == "Confirmation", message =>
						{
							refused.Add(message.Text);
							message.Close();
							Ui.WhenShown(f => f == dialog, d => Ui.Get<Button>(d, "buttonCancel").PerformClick());
						});
						Ui.Get<Button>(dialog, "buttonOk").PerformClick();
					});
					Click(preview, "Print");
				}
				Assert.Equal(3, refused.Count);
				Assert.Empty(pages);
			}
		}

		[Fact]
		public void PrintDialogRemembersThePrinterInTheIniFile()
		{
			// The ini sits beside the executable, named after the product. It is deleted first and
			// again in finally, so no run sees another run's printer choice.
			string ini = Path.Combine(Application.StartupPath, Application.ProductName + ".ini");
			File.Delete(ini);
			try
			{
				using (FormMain form = Open())
				{
					AwPrintPreview preview = Preview(form);
					PrintWith(preview, dialog => Range(dialog, "1", "1", 1, false));
					// After one print, the selected printer index, 0 here, is written as
					// PrinterId.
					Assert.Contains("PrinterId=0", File.ReadAllText(ini));

					// Index 5 exercises the out-of-range path. The dialog is only read and then
					// cancelled, so nothing prints.
					File.WriteAllText(ini, "[" + Application.ProductName + "]\nPrinterId=5\n");
					int chosen = 0;
					Ui.WhenShown(f => f is AwDlgPrint, dialog =>
					{
						chosen = Ui.Get<ComboBox>(dialog, "comboPrinterName").SelectedIndex;
						Ui.Get<Button>(dialog, "buttonCancel").PerformClick();
					});
					Click(preview, "Print");
					// an index past the installed printers selects the default printer
					Assert.Equal(0, chosen);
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
			// The output path is the temp folder plus the program's assembly name and .prn. It is
			// deleted first so the existence check proves a fresh write.
			string file = Path.Combine(Path.GetTempPath(), typeof(FormMain).Assembly.GetName().Name + ".prn");
			File.Delete(file);
			using (FormMain form = Open())
			{
				AwPrintPreview preview = Preview(form);
				List<int> pages = Printed(preview);
				PrintWith(preview, dialog =>
				{
					Range(dialog, "1", "2", 1, false);
					Ui.Get<CheckBox>(dialog, "checkPrintToFile").Checked = true;
					// The Save callback is registered inside the fill, before OK is clicked, so it
					// is waiting when print-to-file asks for a path.
					Ui.WhenShown(f => f.Text == "Save", save => Ui.Save(save, file));
				});
				Assert.Equal(new[] { 1, 2 }, pages);
				Assert.True(File.Exists(file));
				Assert.True(new FileInfo(file).Length > 0);
			}
		}

		[Fact]
		public void AboutShowsTheProductAndItsMaker()
		{
			using (FormMain form = Open())
			{
				Dictionary<string, string> labels = new Dictionary<string, string>();
				Image icon = null;
				Ui.WhenShown(f => f is FormDlgAbout, about =>
				{
					foreach (string name in new[] { "labelProduct", "labelEdition", "labelVersion", "labelLanguage", "labelCompany", "labelCopyright", "labelInfo1" })
					{
						labels[name] = Ui.Get<Label>(about, name).Text;
					}
					icon = Ui.Get<PictureBox>(about, "pictureAppIcon").Image;
					Ui.Get<Button>(about, "buttonOk").PerformClick();
				});
				ClickMenu(form, "menuHelpAbout");

				// These texts are what the about dialog's Load handler reads from the assembly
				// attributes and AppValue.
				Assert.Equal("Print Preview Control Trial Box", labels["labelProduct"]);
				Assert.Equal("Standard Edition", labels["labelEdition"]);
				Assert.Equal("1.0 ( 1.0.0.0 )", labels["labelVersion"]);
				Assert.Equal("Visual C#", labels["labelLanguage"]);
				Assert.Equal("Telsano", labels["labelCompany"]);
				Assert.Equal("Copyright (C) Telsano", labels["labelCopyright"]);
				Assert.Equal("You can buy source codes of this software.", labels["labelInfo1"]);
				Assert.NotNull(icon);
			}
		}

		[Fact]
		public void ExitClosesTheForm()
		{
			FormMain form = Open();
			ClickMenu(form, "menuFileExit");
			// Closing a shown modeless form disposes it, so this test needs no using block.
			Assert.True(form.IsDisposed);
		}

		[Fact]
		public void PaperPropertiesShapeThePage()
		{
			using (FormMain form = Open())
			{
				AwPrintPreview preview = Preview(form);
				PictureBox page = Ui.Get<PictureBox>(preview, "picturePage");
				// A4 is 210 mm wide. 210 / 25.4 × 96 ≈ 793.7, truncated to 793 pixels at 100
				// percent.
				Assert.Equal(AwPaperKind.A4, preview.PaperKind);
				Assert.Equal(210f, preview.PaperSize.Width);
				Assert.Equal(793, page.Width);

				preview.PaperKind = AwPaperKind.A5;
				Assert.Equal(148f, preview.PaperSize.Width);
				Assert.Equal(210f, preview.PaperSize.Height);
				// Horizontal A5 shows 210 mm across (793) and 148 mm down (559.4, truncated).
				preview.PaperOrientation = Orientation.Horizontal;
				Assert.Equal(793, page.Width);
				Assert.Equal(559, page.Height);

				preview.PaperKind = AwPaperKind.Custom;
				preview.PaperSize = new AwPaperSizeF(100f, 50f);
				// Orientation is still horizontal, so the custom 100×50 mm page shows 50 mm across
				// (188) and 100 mm down (377).
				Assert.Equal(188, page.Width);
				Assert.Equal(377, page.Height);

				// Hiding the toolbar moves the page panel to the top. Showing it again puts the
				// panel 25 pixels down.
				preview.ToolbarVisible = false;
				Assert.Equal(0, Ui.Get<Panel>(preview, "panelBase").Top);
				preview.ToolbarVisible = true;
				Assert.Equal(25, Ui.Get<Panel>(preview, "panelBase").Top);

				// A page count of 0 hides the page picture. Raising it to 5 lets Last reach page
				// 5, and the count label follows.
				preview.PageCount = 0;
				Assert.False(Ui.Get<PictureBox>(preview, "picturePage").Visible);
				preview.PageCount = 5;
				Click(preview, "Last");
				Assert.Equal(5, preview.PageNumber);
				Assert.Equal("5", Ui.Get<Label>(preview, "labelPageCount").Text);

				// pixels convert to inches and millimetres with their fractions
				foreach (Type type in typeof(AwPrintPreview).Assembly.GetTypes())
				{
					if (!type.Name.EndsWith("ConvertScale")) continue;
					// The true argument allows a non-public parameterless constructor, so internal
					// converter types can be created too.
					object convert = Activator.CreateInstance(type, true);
					// Half the pixel count of one inch must convert back to 0.5 inch and to 12.7
					// mm, checked to three decimals. Dividing by 2f keeps the half pixel when the
					// inch is an odd count.
					float halfInch = (int)Ui.Call(convert, "ToPixel", AwScale.Inch, 1f) / 2f;
					Assert.Equal(0.5f, (float)Ui.Call(convert, "ToInch", AwScale.Pixel, halfInch));
					Assert.Equal(12.7f, (float)Ui.Call(convert, "ToMillimeter", AwScale.Pixel, halfInch), 3);
				}
			}
		}
	}
}
