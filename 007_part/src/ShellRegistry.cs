using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraTreeList;
using DevExpress.XtraTreeList.Nodes;
using Microsoft.Win32;

namespace ShellIntegration
{
	/// <summary>
	/// The shell menu page's registry (SystemToolsControl): fills its tree from the shell keys of HKCR and HKCU
	/// and the Send To folder, deletes entries, and adds the page's own verbs, extensions and root key, which it
	/// keeps under HKCU\Software\Classes (this user's part of HKCR).
	/// </summary>
	public class ShellRegistry
	{
		private const string UserClasses = @"Software\Classes\";
		private const string PolicyPath = @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer";
		private const string AdvancedPath = @"Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced";
		private const string RootKey = @"Directory\Background\shell\SystemTools";

		/// <summary>A node per verb under HKCR\keyPath\shellKey (those in hidden left out): its name, command (the tree's two Data columns) and key (Extra).</summary>
		public void PopulateShellTree(TreeList tree, string keyPath, string shellKey, string caption, string[] hidden, int image)
		{
			AddKeys(tree, Registry.ClassesRoot, Path.Combine(keyPath, shellKey), caption, hidden, image);
		}

		/// <summary>A node per verb under HKCU\keyPath.</summary>
		public void PopulateUserKeys(TreeList tree, string keyPath, string caption, int image)
		{
			AddKeys(tree, Registry.CurrentUser, keyPath, caption, new string[0], image);
		}

		/// <summary>A node per file of the Send To folder: its name and path (Data, Data and Extra).</summary>
		public void PopulateSendToFiles(TreeList tree, string caption, int image, ImageList images)
		{
			string folder = Environment.GetFolderPath(Environment.SpecialFolder.SendTo);
			if (folder == "" || !Directory.Exists(folder))
			{
				return;
			}
			TreeListNode parent = tree.AppendNode(new object[] { caption, folder }, null);
			foreach (string file in Directory.GetFiles(folder))
			{
				tree.AppendNode(new object[] { Path.GetFileNameWithoutExtension(file), file, file, file }, parent).ImageIndex = image;
			}
		}

		/// <summary>A node per extension under HKCR\keyPath that names a program (its default value).</summary>
		public void PopulateRegisteredExtensions(TreeList tree, string keyPath, string caption, int image, ImageList images)
		{
			AddKeys(tree, Registry.ClassesRoot, keyPath, caption, new string[0], image);
		}

		private static void AddKeys(TreeList tree, RegistryKey root, string path, string caption, string[] hidden, int image)
		{
			using (RegistryKey key = root.OpenSubKey(path))
			{
				if (key == null)
				{
					return;
				}
				TreeListNode parent = tree.AppendNode(new object[] { caption, key.Name }, null);
				foreach (string name in key.GetSubKeyNames().Where(n => !hidden.Contains(n, StringComparer.OrdinalIgnoreCase)))
				{
					using (RegistryKey command = key.OpenSubKey(name + @"\command"))
					using (RegistryKey verb = key.OpenSubKey(name))
					{
						object data = command?.GetValue("") ?? verb?.GetValue("") ?? "";
						tree.AppendNode(new object[] { name, data, data, verb?.Name }, parent).ImageIndex = image;
					}
				}
			}
		}

		public void DeleteKeyTreeQuietly(RegistryKey root, string path)
		{
			try
			{
				root.DeleteSubKeyTree(path, false);
			}
			catch (Exception ex)
			{
				ErrorLogger.IgnoreException(ex);
			}
		}

		public void DeleteFileQuietly(string path)
		{
			try
			{
				File.Delete(path);
			}
			catch (Exception ex)
			{
				ErrorLogger.IgnoreException(ex);
			}
		}

		/// <summary>Whether the page's root key (CreateRootKey) is there.</summary>
		public bool KeyExists()
		{
			using (RegistryKey key = Registry.CurrentUser.OpenSubKey(UserClasses + RootKey))
			{
				return key != null;
			}
		}

		/// <summary>Whether the extension (RegisterExtension) is registered.</summary>
		public bool HasRegisteredValue(string extension)
		{
			using (RegistryKey key = Registry.CurrentUser.OpenSubKey(UserClasses + extension + @"\ShellNew"))
			{
				return key != null;
			}
		}

		/// <summary>Explorer's context menu: off when the NoViewContextMenu policy is 1.</summary>
		public bool ContextMenuEnabled
		{
			get => Convert.ToInt32(Registry.GetValue(Registry.CurrentUser.Name + @"\" + PolicyPath, "NoViewContextMenu", 0) ?? 0) != 1;
			set => SetDword(PolicyPath, "NoViewContextMenu", value ? 0 : 1);
		}

		/// <summary>The extended verbs (shift + right click) always shown.</summary>
		public bool ExtendedMenuEnabled
		{
			get => Convert.ToInt32(Registry.GetValue(Registry.CurrentUser.Name + @"\" + AdvancedPath, "ShowExtendedVerbs", 0) ?? 0) == 1;
			set => SetDword(AdvancedPath, "ShowExtendedVerbs", value ? 1 : 0);
		}

		private static void SetDword(string path, string name, int value)
		{
			using (RegistryKey key = Registry.CurrentUser.CreateSubKey(path))
			{
				key.SetValue(name, value, RegistryValueKind.DWord);
			}
		}

		/// <summary>Adds a verb to a class's shell menu: HKCU\Software\Classes\cls\shell\verb with its caption and command.</summary>
		public bool RegisterVerb(string cls, string verb, string caption, string command)
		{
			try
			{
				using (RegistryKey key = Registry.CurrentUser.CreateSubKey(UserClasses + Path.Combine(cls, "shell", verb)))
				{
					key.SetValue("", caption);
					using (RegistryKey run = key.CreateSubKey("command"))
					{
						run.SetValue("", command);
					}
				}
				return true;
			}
			catch (Exception ex)
			{
				ErrorLogger.ReportException(ex);
				return false;
			}
		}

		/// <summary>Adds an extension to the New menu (its ShellNew key).</summary>
		public bool RegisterExtension(string extension)
		{
			try
			{
				using (RegistryKey key = Registry.CurrentUser.CreateSubKey(UserClasses + extension + @"\ShellNew"))
				{
					key.SetValue("NullFile", "");
				}
				return true;
			}
			catch (Exception ex)
			{
				ErrorLogger.ReportException(ex);
				return false;
			}
		}

		/// <summary>Adds the page's root key to the folder background menu.</summary>
		public bool CreateRootKey()
		{
			return RegisterVerb(@"Directory\Background", "SystemTools", Application.ProductName, Application.ExecutablePath);
		}

		/// <summary>Takes out what the page's actions added: root key, context menu policy, extended verbs.</summary>
		public void ResetShellKeys()
		{
			DeleteKeyTreeQuietly(Registry.CurrentUser, UserClasses + RootKey);
			ContextMenuEnabled = true;
			ExtendedMenuEnabled = false;
		}

		public void InstallRegistryEntries()
		{
			CreateRootKey();
		}

		public void InstallContextMenuKeys()
		{
			ContextMenuEnabled = true;
		}

		public void InstallFileTypeKeys()
		{
			RegisterExtension(".txt");
		}

		/// <summary>Opens the Send To folder, where the shortcuts live.</summary>
		public void LaunchSetupProcess()
		{
			try
			{
				System.Diagnostics.Process.Start(Environment.GetFolderPath(Environment.SpecialFolder.SendTo));
			}
			catch (Exception ex)
			{
				ErrorLogger.ReportException(ex);
			}
		}

		public void ApplyShellSettings()
		{
			ExtendedMenuEnabled = true;
		}
	}
}
