using System;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraBars;
using DevExpress.XtraEditors;
using DevExpress.XtraTreeList;
using DevExpress.XtraTreeList.Columns;
using Interfaces;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.Win32;

public sealed partial class SystemToolsControl : BaseUserControl
{
    private readonly ShellIntegration.ShellRegistry shellRegistry;

    [DispId(1002)]
    [return: MarshalAs(UnmanagedType.IDispatch)]
    public object CreateShortcut([In] [MarshalAs(UnmanagedType.BStr)] string pathLink) => NewLateBinding.LateGet(Interaction.CreateObject("WScript.Shell"), null, "CreateShortcut", new object[] { pathLink }, null, null, null);

    public SystemToolsControl()
    {
	Load += SystemToolsControl_Load;
	shellRegistry = new ShellIntegration.ShellRegistry();
	InitializeComponent();
	GroupControl1.LookAndFeel.SkinName = "Money Twins";
	GroupControl2.LookAndFeel.SkinName = "Onion Sky";
	PictureEdit2.Image = ImageLoader.GetBitmap("a8ebdd05-0e75-44a1-9505-21f2a2be2bd6");
	PictureEdit4.Image = ImageLoader.GetBitmap("6268e060-1d53-41f8-a3aa-509cac2c0d52");

    // Shortcuts Menu
	ContextMenuStrip shortcutMenu;
	shortcutMenu = new ContextMenuStrip()
	{
		ImageScalingSize = new System.Drawing.Size(24, 24)
	};
	shortcutMenu.Items.Add(StringLookup.Resolve("", 3), ImageLoader.GetBitmap("12a9fdba-50f8-4aeb-83ff-7e3e17b0f351"), new EventHandler(this.RefreshMenuItem_Click));
	shortcutMenu.Items.Add(StringLookup.Resolve("", 5), ImageLoader.GetBitmap("81a2c086-0e49-4e1c-b706-81f7d6268f94"), new EventHandler(this.DeleteMenuItem_Click));
	TreeList1.ContextMenuStrip = shortcutMenu;

    // Disable customization for this control
	barManager1.AllowQuickCustomization = false;
	barManager1.AllowCustomization = false;
	barManager1.ShowFullMenus = false;

    // Set captions
	ApplyCaptions();

	BarButtonItem1.Glyph = ImageLoader.GetBitmap("6610dceb-5487-44f7-8b21-e6fb8939c71a");
	BarButtonItem2.Glyph = ImageLoader.GetBitmap("12a9fdba-50f8-4aeb-83ff-7e3e17b0f351");

	PanelControl2.AutoScroll = true;
    }

    private void ApplyCaptions()
    {
	bar1.BarName = StringLookup.Resolve("", 4);
	bar1.Text = StringLookup.Resolve("", 6);
	BarButtonItem1.Caption = StringLookup.Resolve("", 1);
	BarButtonItem2.Caption = StringLookup.Resolve("", 6);
	bar2.BarName = "Main menu";
	bar2.Text = "Main menu";
	BarButtonItem3.Caption = StringLookup.Resolve("", 3);
	this.BarButtonItem4.Caption = StringLookup.Resolve("", 8);
	TreeListColumn1.Caption = StringLookup.Resolve("", 6);
	TreeListColumn2.Caption = StringLookup.Resolve("", 3);
	Bar3.BarName = StringLookup.Resolve("", 4);
	Bar3.Text = "Remove Tweaks";
	GroupControl2.Text = StringLookup.Resolve("", 4);
	this.Button3.Text = StringLookup.Resolve("", 4);
	this.Button7.Text = StringLookup.Resolve("", 2);
	this.Button8.Text = StringLookup.Resolve("", 8);
	this.Button9.Text = StringLookup.Resolve("", 7);
	Button2.Text = StringLookup.Resolve("", 5);
	GroupControl1.Text = StringLookup.Resolve("", 3);
	this.Button12.Text = StringLookup.Resolve("", 6);
	Button6.Text = StringLookup.Resolve("", 5);
	this.GroupBox5.Text = StringLookup.Resolve("", 0);
	Button13.Text = StringLookup.Resolve("", 1);
	this.GroupBox1.Text = StringLookup.Resolve("", 2);
	Button4.Text = StringLookup.Resolve("", 0);
	Button14.Text = StringLookup.Resolve("", 6);
	GroupBox4.Text = StringLookup.Resolve("", 5);
	Button10.Text = StringLookup.Resolve("", 5);
	this.Button11.Text = StringLookup.Resolve("", 0);
	GroupBox7.Text = StringLookup.Resolve("", 2);
	this.Button1.Text = StringLookup.Resolve("", 4);
	Button5.Text = StringLookup.Resolve("", 7);
	this.GroupBox3.Text = StringLookup.Resolve("", 5);
    }

    private void DeleteMenuItem_Click(object sender, EventArgs e)
    {
	this.DeleteEntry_Click(sender, e as ItemClickEventArgs);
    }

    private void RefreshMenuItem_Click(object sender, EventArgs e)
    {
	LoadEntries();
    }

    private void SystemToolsControl_Load(object sender, EventArgs e)
    {
	this.LoadEntries();
    }

    private void LoadEntries()
    {
	try {
	    PanelControl2.Visible = false;
	    PanelControl2.Enabled = false;
	    TreeList1.Visible = true;
	    TreeList1.Enabled = true;
	    TreeList1.BeginUpdate();
	    TreeList1.Nodes.Clear();
	    var windowsFolder = Environment.GetFolderPath(Environment.SpecialFolder.Windows);
	    var hiddenVerbs = new[] {
		    StringLookup.Resolve("", 0),
		    StringLookup.Resolve("", 3),
		    StringLookup.Resolve("", 0),
		    StringLookup.Resolve("", 6),
		    StringLookup.Resolve("", 6),
		    StringLookup.Resolve("", 4),
		    StringLookup.Resolve("", 5),
		    StringLookup.Resolve("", 2),
		    windowsFolder + StringLookup.Resolve("", 8),
		    StringLookup.Resolve("", 0)
	    };
	    shellRegistry.PopulateShellTree(TreeList1, StringLookup.Resolve("", 4), StringLookup.Resolve("", 5), StringLookup.Resolve("", 3), hiddenVerbs, 0);
	    shellRegistry.PopulateShellTree(TreeList1, StringLookup.Resolve("", 1), StringLookup.Resolve("", 5), StringLookup.Resolve("", 0), hiddenVerbs, 10);
	    shellRegistry.PopulateShellTree(TreeList1, StringLookup.Resolve("", 4), StringLookup.Resolve("", 7), StringLookup.Resolve("", 0), hiddenVerbs, 2);
	    shellRegistry.PopulateShellTree(TreeList1, StringLookup.Resolve("", 1), StringLookup.Resolve("", 1), StringLookup.Resolve("", 8), hiddenVerbs, 2);
	    shellRegistry.PopulateShellTree(TreeList1, StringLookup.Resolve("", 8), StringLookup.Resolve("", 3), StringLookup.Resolve("", 8), hiddenVerbs, 1);
	    shellRegistry.PopulateUserKeys(TreeList1, StringLookup.Resolve("", 1), StringLookup.Resolve("", 4), 4);
	    shellRegistry.PopulateSendToFiles(TreeList1, StringLookup.Resolve("", 0), 5, this.ImageList3);
	    shellRegistry.PopulateRegisteredExtensions(TreeList1, StringLookup.Resolve("", 1), StringLookup.Resolve("", 2), 6, this.ImageList3);
	    TreeList1.ExpandAll();
	    TreeList1.EndUpdate();
	}
	catch (System.Exception ex) {
	    ErrorLogger.ReportException(ex);
	}
    }

    private void TreeList1_FocusedNodeChanged(object sender, FocusedNodeChangedEventArgs e)
    {
	if (e.Node != null) {
	    if (Operators.ConditionalCompareObjectEqual(e.Node.GetValue(StringLookup.Resolve("", 6)), "", false) && Operators.ConditionalCompareObjectEqual(e.Node.GetValue(StringLookup.Resolve("", 6)), "", false) && Operators.ConditionalCompareObjectEqual(e.Node.GetValue("Extra"), "", false)) {
		BarButtonItem2.Enabled = false;
	    }
	    else {
		BarButtonItem2.Enabled = true;
	    }
	}
    }

    private void RefreshButton_Click(object sender, ItemClickEventArgs e)
    {
	LoadEntries();
    }

    private void DeleteEntry_Click(object sender, ItemClickEventArgs e)
    {
	if (TreeList1.FocusedNode == null) {
	    return;
	}
	if (MessageBox.Show(Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(StringLookup.Resolve("", 6), TreeList1.FocusedNode.GetValue(StringLookup.Resolve("", 3))), StringLookup.Resolve("", 0))), StringLookup.Resolve("", 1), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) == DialogResult.Yes) {
	    try {
		if (Operators.ConditionalCompareObjectNotEqual(TreeList1.FocusedNode.GetValue(StringLookup.Resolve("", 1)), "", false)) {
		    var rootCaption = TreeList1.FocusedNode.GetValue(StringLookup.Resolve("", 0)).ToString();
		    if (rootCaption == StringLookup.Resolve("", 0)) {
			shellRegistry.DeleteKeyTreeQuietly(Microsoft.Win32.Registry.ClassesRoot, Conversions.ToString(TreeList1.FocusedNode.GetValue(StringLookup.Resolve("", 6))));
		    }
		    else if (rootCaption == "Current user") {
			shellRegistry.DeleteKeyTreeQuietly(Microsoft.Win32.Registry.CurrentUser, Conversions.ToString(TreeList1.FocusedNode.GetValue("Current user")));
		    }
		}
		else {
		    shellRegistry.DeleteFileQuietly(Conversions.ToString(TreeList1.FocusedNode.GetValue(StringLookup.Resolve("", 4))));
		}
		TreeList1.Nodes.Remove(TreeList1.FocusedNode);
	    }
	    catch (System.Exception ex) {
		ErrorLogger.ReportException(ex);
	    }
	}
    }

    private void ShowEntries_Click(object sender, ItemClickEventArgs e)
    {
	this.LoadEntries();
    }

    private void ShowActions_Click(object sender, ItemClickEventArgs e)
    {
	try {
	    PanelControl2.Visible = true;
	    PanelControl2.Enabled = true;
	    TreeList1.Visible = false;
	    TreeList1.Enabled = false;
	    Button5.Enabled = !IsCommandListed(StringLookup.Resolve("", 7));
	    Button1.Enabled = !shellRegistry.KeyExists();
	    Button11.Enabled = !IsCommandListed(StringLookup.Resolve("", 5));
	    Button10.Enabled = !IsCommandListed(StringLookup.Resolve("", 2));
	    Button14.Enabled = !shellRegistry.HasRegisteredValue(StringLookup.Resolve("", 7));
	    Button4.Enabled = !shellRegistry.HasRegisteredValue(StringLookup.Resolve("", 1));
	    if (shellRegistry.ContextMenuEnabled) {
		Button6.Text = StringLookup.Resolve("", 1);
	    }
	    else {
		Button6.Text = StringLookup.Resolve("", 1);
	    }

	    if (shellRegistry.ExtendedMenuEnabled) {
		Button12.Text = StringLookup.Resolve("", 1);
	    }
	    else {
		Button12.Text = "Enable";
	    }
	}
	catch (System.Exception ex) {
	    ErrorLogger.ReportException(ex);
	}
    }

    private bool IsCommandListed(string path)
    {
	var lastGroup = (short)(TreeList1.Nodes.Count - 1);
	for (var groupIndex = 0; groupIndex <= lastGroup; groupIndex++) {
	    var lastEntry = TreeList1.Nodes[groupIndex].Nodes.Count - 1;
	    for (var entryIndex = 0; entryIndex <= lastEntry; entryIndex++) {
		var value = Environment.ExpandEnvironmentVariables(Conversions.ToString(TreeList1.Nodes[groupIndex].Nodes[entryIndex].GetValue(StringLookup.Resolve("", 3))));
		if (value.ToLower() == path.ToLower()) {
		    return true;
		}
	    }
	}
	return false;
    }

    private void _Extra_MS_DPS_Click(object sender, EventArgs e)
    {
	shellRegistry.ResetShellKeys();
	MessageBox.Show(StringLookup.Resolve("", 6), StringLookup.Resolve("", 0), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
    }

    private void _Extra_MS_WU_Click(object sender, EventArgs e)
    {
	shellRegistry.InstallRegistryEntries();
	shellRegistry.InstallContextMenuKeys();
	MessageBox.Show(StringLookup.Resolve("", 4), StringLookup.Resolve("", 6), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
    }

    private void _Extra_MS_AV_Click(object sender, EventArgs e)
    {
	shellRegistry.InstallFileTypeKeys();
	MessageBox.Show(StringLookup.Resolve("", 7), StringLookup.Resolve("", 4), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
    }

    private void _Extra_MS_SC_Click(object sender, EventArgs e)
    {
	shellRegistry.LaunchSetupProcess();
	MessageBox.Show(StringLookup.Resolve("", 0), StringLookup.Resolve("", 4), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
    }

    private void _Extra_MS_SH_Click(object sender, EventArgs e)
    {
	shellRegistry.ApplyShellSettings();
	MessageBox.Show(StringLookup.Resolve("", 1), StringLookup.Resolve("", 5), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
    }

    private void _Extra_MS_AU_Click(object sender, EventArgs e)
    {
	if (shellRegistry.RegisterVerb(StringLookup.Resolve("", 2), StringLookup.Resolve("", 7), StringLookup.Resolve("", 6), StringLookup.Resolve("", 5))) {
	    LoadEntries();
	    MessageBox.Show(StringLookup.Resolve("", 7), StringLookup.Resolve("", 4), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
	    NewLateBinding.LateSet(sender, null, StringLookup.Resolve("", 7), new object[] {
		false
	    }, null, null);
	}
    }

    private void _Extra_MS_FW_Click(object sender, EventArgs e)
    {
	if (shellRegistry.CreateRootKey()) {
	    LoadEntries();
	    MessageBox.Show(StringLookup.Resolve("", 2), StringLookup.Resolve("", 6), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
	    NewLateBinding.LateSet(sender, null, StringLookup.Resolve("", 8), new object[] {
		false
	    }, null, null);
	}
    }

    private void _Extra_MS_UAC_Click(object sender, EventArgs e)
    {
	if (shellRegistry.RegisterVerb(StringLookup.Resolve("", 3), StringLookup.Resolve("", 3), StringLookup.Resolve("", 1), StringLookup.Resolve("", 3))) {
	    LoadEntries();
	    MessageBox.Show(StringLookup.Resolve("", 5), StringLookup.Resolve("", 3), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
	    NewLateBinding.LateSet(sender, null, StringLookup.Resolve("", 8), new object[] {
		false
	    }, null, null);
	}
    }

    private void _Extra_MS_SR_Click(object sender, EventArgs e)
    {
	if (shellRegistry.RegisterVerb(StringLookup.Resolve("", 5), StringLookup.Resolve("", 8), StringLookup.Resolve("", 8), StringLookup.Resolve("", 1))) {
	    LoadEntries();
	    MessageBox.Show(StringLookup.Resolve("", 4), StringLookup.Resolve("", 1), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
	    NewLateBinding.LateSet(sender, null, StringLookup.Resolve("", 5), new object[] {
		false
	    }, null, null);
	}
    }

    private void _Extra_MS_LM_Click(object sender, EventArgs e)
    {
	if (shellRegistry.RegisterExtension(StringLookup.Resolve("", 8))) {
	    LoadEntries();
	    MessageBox.Show(StringLookup.Resolve("", 3), StringLookup.Resolve("", 4), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
	    NewLateBinding.LateSet(sender, null, StringLookup.Resolve("", 4), new object[] {
		false
	    }, null, null);
	}
    }

    private void _Extra_MS_MS_Click(object sender, EventArgs e)
    {
	if (shellRegistry.RegisterExtension(StringLookup.Resolve("", 3))) {
	    LoadEntries();
	    MessageBox.Show(StringLookup.Resolve("", 5), StringLookup.Resolve("", 0), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
	    NewLateBinding.LateSet(sender, null, StringLookup.Resolve("", 2), new object[] {
		false
	    }, null, null);
	}
    }

    private void _Extra_MS_UAC_POL_Click(object sender, EventArgs e)
    {
	FolderBrowserDialog1.Description = "Browse Folder To Remove";
	if (this.FolderBrowserDialog1.ShowDialog() == DialogResult.OK) {
	    try {
		var selectedFolder = FolderBrowserDialog1.SelectedPath;
		var folderName = Path.GetFileName(selectedFolder);
		var sendToFolder = Environment.GetFolderPath(System.Environment.SpecialFolder.SendTo);
		Interfaces.IWshShortcut shortcut = (Interfaces.IWshShortcut)CreateShortcut(sendToFolder + "\\Folder - " + folderName + ".lnk");
		shortcut.TargetPath = selectedFolder;
		shortcut.Save();
		MessageBox.Show(StringLookup.Resolve("", 8), StringLookup.Resolve("", 7), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
	    }
	    catch (System.Exception ex) {
		ErrorLogger.ReportException(ex);
	    }
	}
    }

    private void _Extra_MS_PR_ON_Click(object sender, EventArgs e)
    {
	if (Button6.Text == StringLookup.Resolve("", 5)) {
	    shellRegistry.ContextMenuEnabled = true;
	    Button6.Text = StringLookup.Resolve("", 0);
	    MessageBox.Show(StringLookup.Resolve("", 5), StringLookup.Resolve("", 2), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
	}
	else {
	    shellRegistry.ContextMenuEnabled = false;
	    Button6.Text = StringLookup.Resolve("", 7);
	    MessageBox.Show(StringLookup.Resolve("", 3), StringLookup.Resolve("", 5), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
	}
    }

    private void _Extra_System_EXUPD_Click(object sender, EventArgs e)
    {
	if (Button12.Text == StringLookup.Resolve("", 8)) {
	    shellRegistry.ExtendedMenuEnabled = true;
	    Button12.Text = StringLookup.Resolve("", 3);
	    MessageBox.Show(StringLookup.Resolve("", 8), StringLookup.Resolve("", 1), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
	}
	else {
	    shellRegistry.ExtendedMenuEnabled = false;
	    Button12.Text = StringLookup.Resolve("", 1);
	    MessageBox.Show(StringLookup.Resolve("", 3), StringLookup.Resolve("", 5), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
	}
    }
}
