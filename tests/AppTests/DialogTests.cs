using System;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraEditors;
using Microsoft.Win32;
using Xunit;

public class DialogTests
{
	// The program's own hidden-string lookup: the values the dialogs compare with.
	private static string Hidden(string value, int seed)
	{
		return (string)typeof(CopyProfileForm).Assembly.GetType("StringLookup").GetMethod("Resolve", BindingFlags.Static | BindingFlags.NonPublic).Invoke(null, new object[] { value, seed });
	}

	internal static T Field<T>(object owner, string name)
	{
		return (T)owner.GetType().GetField(name, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public).GetValue(owner);
	}

	[Fact]
	public void CopyProfileForm_MovesFolderWritesItsValueAndRestoresTheDefault_AndKeepsBothWhenTheCopyFails()
	{
		string root = Path.Combine(Path.GetTempPath(), "h9-" + Guid.NewGuid().ToString("N"));
		string source = Path.Combine(root, "Docs"), target = Path.Combine(root, "Moved");
		Directory.CreateDirectory(Path.Combine(source, "sub"));
		File.WriteAllText(Path.Combine(source, "sub", "a.txt"), "a");
		string value = "h9test" + Guid.NewGuid().ToString("N");
		string[] keys = { Hidden("1", 8), Hidden("4", 2) };
		bool[] made = Array.ConvertAll(keys, key => Registry.CurrentUser.OpenSubKey(key) == null);
		try
		{
			CopyProfileForm.ActiveHost = new ProfileHost();
			using (CopyProfileForm form = new CopyProfileForm())
			{
				form.ApplyOperation(Hidden("5", 2), Hidden("4", 7), value, source, target);

				Assert.False(Directory.Exists(source));
				// The code joins paths with hidden separators, so the copies land where those lead.
				Assert.Equal("a", File.ReadAllText(target + Hidden("\\", 5) + "sub" + Hidden("\\", 3) + "a.txt"));
				using (RegistryKey key = Registry.CurrentUser.OpenSubKey(Hidden("1", 8)))
				{
					Assert.Equal(target, key.GetValue(value));
				}

				form.ApplySetting(Hidden("5", 2), Hidden("4", 5), value, target);

				using (RegistryKey key = Registry.CurrentUser.OpenSubKey(Hidden("4", 2)))
				{
					Assert.Equal("", key.GetValue(value));
				}
				Assert.True(Directory.Exists(target));

				// A move whose copy fails (a file stands where a folder goes) keeps the source and leaves the value as it was.
				string failing = Path.Combine(root, "Failing");
				Directory.CreateDirectory(Path.Combine(target, "sub"));
				File.WriteAllText(Path.Combine(target, "sub", "b.txt"), "b");
				File.WriteAllText(failing + Hidden("\\", 5) + "sub", "");
				form.ApplyOperation(Hidden("5", 2), Hidden("4", 7), value, target, failing);

				Assert.Equal("b", File.ReadAllText(Path.Combine(target, "sub", "b.txt")));
				using (RegistryKey key = Registry.CurrentUser.OpenSubKey(Hidden("1", 8)))
				{
					Assert.Equal(target, key.GetValue(value));
				}
			}
		}
		finally
		{
			// The keys the code names by hidden strings go if the test made them.
			for (int i = 0; i < keys.Length; i++)
			{
				if (made[i])
				{
					Registry.CurrentUser.DeleteSubKeyTree(keys[i], false);
				}
				else
				{
					Registry.CurrentUser.CreateSubKey(keys[i]).DeleteValue(value, false);
				}
			}
			Directory.Delete(root, true);
		}
	}

	[Fact]
	public void ProfileHost_SelectingAFolderEnablesItsCommand()
	{
		// The page lists the values of the user key the code names by a hidden string.
		string key = Hidden("Version", 4), value = "h13test" + Guid.NewGuid().ToString("N");
		bool made = Registry.CurrentUser.OpenSubKey(key) == null;
		Registry.CurrentUser.CreateSubKey(key).SetValue(value, Path.GetTempPath());
		try
		{
			ModulePage page = StartTests.Build().Single(p => p.Entries.Any(entry => entry.Owner.GetContents()[0] is ProfileHost));
			ProfileHost host = (ProfileHost)page.Entries.Select(entry => entry.Owner.GetContents()[0]).Single(content => content is ProfileHost);
			// The page's command follows its button on the ribbon page.
			BarItem command = page.Items[page.Items.FindIndex(item => item.Tag is ModuleEntry entry && entry.Owner.GetContents()[0] == host) + 1];
			using (Form form = new Form())
			{
				form.Controls.Add(host);
				form.Show();
				Assert.False(command.Enabled);

				host.listView1.Items.Cast<ListViewItem>().Single(item => item.SubItems[2].Text == value).Selected = true;

				Assert.True(command.Enabled);
			}
		}
		finally
		{
			if (made)
			{
				Registry.CurrentUser.DeleteSubKeyTree(key, false);
			}
			else
			{
				Registry.CurrentUser.OpenSubKey(key, true).DeleteValue(value, false);
			}
		}
	}

	[Fact]
	public void LicenseManager_RefusesKeyAndCountsTrialDaysFromFirstRun()
	{
		string key = "TrialStart" + typeof(AppInfo).Assembly.GetType("AppPaths").GetField("z").GetValue(null);
		string before = SettingsStore.GetValue<string>(key, null);
		try
		{
			Assert.ThrowsAny<Exception>(() => LicenseManager.Activate("user", "ABCDE-FGHIJ-KLMNO"));
			Assert.False(LicenseManager.IsValidated);

			SettingsStore.SetValue<string>(key, DateTime.Now.AddDays(-10).ToString("o"));
			LicenseManager.RefreshStatus(true);
			Assert.Equal(5, LicenseManager.CurrentValidationDelta);
			Assert.False(LicenseManager.IsTrialActive());

			SettingsStore.SetValue<string>(key, DateTime.Now.AddDays(-16).ToString("o"));
			LicenseManager.RefreshStatus(true);
			Assert.Equal(0, LicenseManager.CurrentValidationDelta);
			Assert.True(LicenseManager.IsTrialActive());

			SettingsStore.SetValue<string>(key, DateTime.Now.AddDays(30).ToString("o"));
			LicenseManager.RefreshStatus(true);
			Assert.True(LicenseManager.IsTrialActive());
		}
		finally
		{
			if (before == null)
			{
				Registry.CurrentUser.CreateSubKey("Software\\Tweaks").DeleteValue(key, false);
			}
			else
			{
				SettingsStore.SetValue<string>(key, before);
			}
		}
	}

	// The Update item of an unregistered copy opens the activation dialog (its decoded texts shown); the licence-key
	// stand-in refuses the key typed in it, and an empty key is refused by the dialog's own check.
	[Fact]
	public void UpdateItem_OpensCredentialsDialogThatRefusesAKeyAndAnEmptyKey()
	{
		var shown = new System.Collections.Generic.List<string>();
		int step = 0;
		using (var form = new MainForm(StartTests.Build()))
		using (var timer = new Timer { Interval = 300 })
		{
			timer.Tick += (s, e) =>
			{
				Form box = Application.OpenForms.Cast<Form>().FirstOrDefault(f => f.GetType().Name.Contains("MessageBox"));
				if (box != null)
				{
					shown.Add((string)box.GetType().GetField("msgbox_text", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(box));
					box.DialogResult = DialogResult.OK;
					return;
				}
				CredentialsDialog dialog = Application.OpenForms.OfType<CredentialsDialog>().SingleOrDefault();
				if (dialog == null)
				{
					return;
				}
				Field<TextEdit>(dialog, "userNameEdit").Text = "Ann";
				Field<TextEdit>(dialog, "passwordEdit").Text = step == 0 ? "ABCDE-FGHIJ-KLMNO" : "";
				if (step++ < 2)
				{
					dialog.BeginInvoke(new MethodInvoker(Field<SimpleButton>(dialog, "loginButton").PerformClick));
				}
				else
				{
					dialog.Close();
				}
			};
			timer.Start();
			typeof(BarItem).GetMethod("PerformClick", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(Field<BarItem>(form, "updateItem"), null);
		}
		// The refusal shows what the licence check's exception holds; the empty key gets the dialog's own message.
		string refusal = Assert.Throws<ApplicationException>(() => LicenseManager.Activate("Ann", "ABCDE-FGHIJ-KLMNO")).Message;
		Assert.Equal(new[] { refusal, Hidden("Не введен пароль пользователя.", 4) }, shown);
		Assert.False(LicenseManager.IsValidated);
	}

	[Fact]
	public void LegendDialog_ShowsItsColorMapColours()
	{
		using (LegendDialog dialog = new LegendDialog())
		{
			Panel panel = Field<Panel>(dialog, "ContentPanel");
			Bitmap shot = new Bitmap(panel.Width, panel.Height);
			dialog.Shown += (s, e) =>
			{
				panel.DrawToBitmap(shot, new Rectangle(Point.Empty, panel.Size));
				dialog.Close();
			};
			dialog.ShowDialog();
			foreach (ModeKind mode in new[] { ModeKind.Mode0, ModeKind.Mode1, ModeKind.Mode2, ModeKind.Mode3, ModeKind.Mode4, ModeKind.Mode5, ModeKind.Mode6 })
			{
				Label label = Field<Label>(dialog, mode.ToString().ToLower() + "Label");
				Assert.Equal(ColorMap.LevelColor(mode).ToArgb(), shot.GetPixel(label.Left - 20, label.Top + 8).ToArgb());
			}
		}
	}

	[Fact]
	public void OptionsDialog_KeepsFlagsAndPassesAcrossReopen()
	{
		DisplayFlags flags = DirectoryScanner.GetFlags();
		int passes = DirectoryScanner.GetPassCount();
		try
		{
			DirectoryScanner.SetFlags((DisplayFlags)8192);
			using (OptionsDialog dialog = new OptionsDialog())
			{
				Assert.True(Field<CheckEdit>(dialog, "checkBox0").Checked);
				Field<CheckEdit>(dialog, "checkBox0").Checked = false;
				Field<CheckEdit>(dialog, "checkBox5").Checked = true;
				Field<SpinEdit>(dialog, "spinEdit0").Value = 7;
			}
			using (OptionsDialog dialog = new OptionsDialog())
			{
				Assert.False(Field<CheckEdit>(dialog, "checkBox0").Checked);
				Assert.True(Field<CheckEdit>(dialog, "checkBox5").Checked);
				Assert.False(Field<CheckEdit>(dialog, "checkBox2").Checked);
				Assert.Equal(7m, Field<SpinEdit>(dialog, "spinEdit0").Value);
			}
		}
		finally
		{
			DirectoryScanner.SetFlags(flags);
			DirectoryScanner.SetPassCount(passes);
		}
	}

	// The update splash: Download tries to open the release page (no browser here, so the code's error report shows); Later only closes.
	[Fact]
	public void SplashForm_DownloadOpensTheReleasePageAndLaterOnlyCloses()
	{
		var reports = new System.Collections.Generic.List<int>();
		foreach (string caption in new[] { "Download", "Later" })
		{
			using (SplashForm form = new SplashForm(""))
			{
				SimpleButton button = new[] { Field<SimpleButton>(form, "browseButton"), Field<SimpleButton>(form, "closeButton") }.Single(b => b.Text == caption);
				form.Shown += (s, e) => reports.Add(ToolPagesTests.Answering(button.PerformClick));
				form.ShowDialog();
			}
		}
		Assert.Equal(new[] { 1, 0 }, reports);
	}

	[Fact]
	public void InputDialog_ReturnsTypedTextOnOk()
	{
		using (InputDialog dialog = new InputDialog())
		{
			dialog.Shown += (s, e) =>
			{
				dialog.InputText.Text = "New group";
				Field<SimpleButton>(dialog, "BtnOk").PerformClick();
			};

			Assert.Equal(DialogResult.OK, dialog.ShowDialog());
			Assert.Equal("New group", dialog.InputText.Text);
		}
	}
}
