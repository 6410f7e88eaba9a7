using System;
using System.Diagnostics;
using System.IO;
using System.Reflection;
using System.Text.RegularExpressions;
using System.Threading;
using System.Windows.Forms;

namespace PrintTB.Tests
{
	/// <summary>
	/// Reaches the private members of the forms under test and answers the modal dialogs they open.
	/// </summary>
	internal static class Ui
	{
		private const BindingFlags Any = BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic;

		/// <summary>The folder where the PDF printer writes each job.</summary>
		public const string PdfFolder = "/var/spool/cups-pdf/out";

		public static T Get<T>(object o, string name)
		{
			for (Type t = o.GetType(); t != null; t = t.BaseType)
			{
				FieldInfo f = t.GetField(name, Any);
				if (f != null) return (T)f.GetValue(o);
			}
			throw new MissingFieldException(o.GetType().Name, name);
		}

		public static object Call(object o, string name, params object[] args)
		{
			return o.GetType().GetMethod(name, Any).Invoke(o, args);
		}

		public static void Key(object o, string handler, Keys keys)
		{
			Call(o, handler, null, new KeyEventArgs(keys));
		}

		/// <summary>Runs answer on the first open form that matches, once it shows.</summary>
		public static void WhenShown(Func<Form, bool> match, Action<Form> answer)
		{
			System.Windows.Forms.Timer timer = new System.Windows.Forms.Timer();
			timer.Interval = 50;
			timer.Tick += delegate
			{
				foreach (Form form in Application.OpenForms)
				{
					if (form.Visible && match(form))
					{
						timer.Stop();
						timer.Dispose();
						answer(form);
						return;
					}
				}
			};
			timer.Start();
		}

		/// <summary>Fills in the file name of the open Save dialog and saves.</summary>
		public static void Save(Form dialog, string path)
		{
			Find<ComboBox>(dialog, c => c.DropDownStyle == ComboBoxStyle.DropDown).Text = path;
			Find<Button>(dialog, b => b.Text.Replace("&", "") == "Save").PerformClick();
		}

		public static T Find<T>(Control parent, Func<T, bool> match) where T : Control
		{
			foreach (Control c in parent.Controls)
			{
				T found = c as T;
				if (found != null && match(found)) return found;
				found = Find(c, match);
				if (found != null) return found;
			}
			return null;
		}

		/// <summary>
		/// Waits until the PDF printer has written every job sent so far, and counts the pages of the
		/// PDF file written after since. Mono sends every job untitled, so each job overwrites the same
		/// file, and the last job is the one still there once the queue is empty.
		/// </summary>
		public static int PdfPages(DateTime since)
		{
			for (int i = 0; i < 300 && QueuedJobs() != ""; i++)
			{
				Thread.Sleep(100);
			}
			foreach (string file in Directory.GetFiles(PdfFolder, "*.pdf"))
			{
				if (File.GetLastWriteTime(file) < since) continue;
				return Regex.Matches(File.ReadAllText(file), @"/Type\s*/Page\b(?!s)").Count;
			}
			return 0;
		}

		/// <summary>The jobs that the printers still hold, as lpstat lists them.</summary>
		private static string QueuedJobs()
		{
			ProcessStartInfo info = new ProcessStartInfo("lpstat", "-o");
			info.UseShellExecute = false;
			info.RedirectStandardOutput = true;
			using (Process command = Process.Start(info))
			{
				string output = command.StandardOutput.ReadToEnd().Trim();
				command.WaitForExit();
				return output;
			}
		}
	}
}
