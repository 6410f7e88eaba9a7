/*
 * Tests how the main form responds to sample programs found in the application's startup folder.
 * Each test writes empty or script files under the expected names, opens the form, and reads its
 * private radio buttons, info box and start button by reflection. The constructor and Dispose both
 * delete those files and a temp marker, so each test starts with none present. Parallel runs are
 * disabled because every test uses the same file paths.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Start.Tests
{
	public class FormMainTests : IDisposable
	{
		/// <summary>
		/// Dispose deletes each of these names; the tests pair VB2005 and CS2002 with
		/// radioLanguage2 and 3, and VB2002 with radioLanguage4.
		/// </summary>
		private static readonly string[] Programs = {
			"PrintTB_SE_CS2005_En.exe", "PrintTB_SE_VB2005_En.exe", "PrintTB_SE_CS2002_En.exe", "PrintTB_SE_VB2002_En.exe" };

		private readonly string _marker = Path.Combine(Path.GetTempPath(), "start-tests-marker");

		public FormMainTests()
		{
			// Clears files left by an earlier or failed run before this test writes its own.
			Dispose();
		}

		public void Dispose()
		{
			foreach (string program in Programs)
			{
				File.Delete(Path.Combine(Application.StartupPath, program));
			}
			File.Delete(_marker);
		}

		private static T Get<T>(Form form, string name)
		{
			// Searches only nonpublic instance fields of the form's own type, not its base types.
			return (T)form.GetType().GetField(name, BindingFlags.Instance | BindingFlags.NonPublic).GetValue(form);
		}

		private static FormMain Open()
		{
			FormMain form = new FormMain();
			form.Show();
			// Lets pending window messages run before the test reads the controls.
			Application.DoEvents();
			return form;
		}

		[Fact]
		public void StandardEditionSamplesFoundEnableTheirRadiosAndInfo()
		{
			File.WriteAllText(Path.Combine(Application.StartupPath, "PrintTB_SE_VB2005_En.exe"), "");
			File.WriteAllText(Path.Combine(Application.StartupPath, "PrintTB_SE_CS2002_En.exe"), "");
			using (FormMain form = Open())
			{
				Assert.False(Get<RadioButton>(form, "radioGrade1").Enabled);
				Assert.True(Get<RadioButton>(form, "radioGrade2").Checked);
				Assert.False(Get<RadioButton>(form, "radioLanguage1").Enabled);
				Assert.True(Get<RadioButton>(form, "radioLanguage2").Enabled);
				Assert.True(Get<RadioButton>(form, "radioLanguage3").Enabled);
				Assert.False(Get<RadioButton>(form, "radioLanguage4").Enabled);
				// Visual C# 2005 stays checked but is absent: nothing to start yet
				Assert.False(Get<Button>(form, "buttonRun").Enabled);

				Get<RadioButton>(form, "radioLanguage2").Checked = true;
				string info = Get<TextBox>(form, "textInfo").Text;
				Assert.Contains("Classification\r\n\r\n     Sample", info);
				Assert.Contains("Requirements\r\n\r\n     Microsoft .NET Framework 2.0 or later", info);
				Assert.True(Get<Button>(form, "buttonRun").Enabled);

				Get<RadioButton>(form, "radioLanguage3").Checked = true;
				Assert.Contains("Microsoft .NET Framework 1.0 or later", Get<TextBox>(form, "textInfo").Text);
			}
		}

		[Fact]
		public void NoSampleFoundLeavesStartSoftwareDisabled()
		{
			using (FormMain form = Open())
			{
				Assert.False(Get<RadioButton>(form, "radioGrade2").Enabled);
				Assert.Equal("", Get<TextBox>(form, "textInfo").Text);
				Assert.False(Get<Button>(form, "buttonRun").Enabled);
			}
		}

		[Fact]
		public void StartSoftwareStartsTheChosenProgram()
		{
			string program = Path.Combine(Application.StartupPath, "PrintTB_SE_VB2002_En.exe");
			// The launch test cannot wait on the started process, so this script writes the marker
			// file as proof that it ran.
			File.WriteAllText(program, "#!/bin/sh\necho started > '" + _marker + "'\n");
			Process.Start("chmod", "+x '" + program + "'").WaitForExit();
			using (FormMain form = Open())
			{
				Get<RadioButton>(form, "radioLanguage4").Checked = true;
				Get<Button>(form, "buttonRun").PerformClick();
			}
			// Polls at most 100 times at 100 ms, about ten seconds, for the marker to appear.
			for (int i = 0; i < 100 && !File.Exists(_marker); i++)
			{
				Thread.Sleep(100);
			}
			Assert.True(File.Exists(_marker));
		}
	}
}
