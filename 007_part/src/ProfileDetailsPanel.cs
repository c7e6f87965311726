/*
 * Shows the contents of one Snapshot as a fixed, read-only form: five group boxes of right-aligned
 * caption labels beside read-only text editors, placed at absolute pixel positions. The
 * constructor runs three steps in a required order. InitializeComponent creates and places every
 * control, BindData copies values from snapshot.BiosInfo and snapshot.CpuInfo into the editors,
 * and LocalizeCaptions replaces the caption and title text with strings from StringLookup.Resolve.
 * BindData is public and can refill the editors later. It catches every exception and hands it to
 * ErrorLogger.IgnoreException, so a failing value leaves that editor and every later one
 * unchanged.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraEditors;

// ReSharper disable once CheckNamespace
public class ProfileDetailsPanel : BaseUserControl
{
    /// <summary>
    /// Container for components that are not child controls; Dispose releases it separately because
    /// such components are not reached through the Controls tree.
    /// </summary>
    private System.ComponentModel.IContainer components;
    /// <summary>
    /// Group at the top left (3, 21) holding the name, version, type, memory and operating-system
    /// rows, all filled from snapshot.BiosInfo.
    /// </summary>
    private DevExpress.XtraEditors.GroupControl computerGroupControl;
    /// <summary>
    /// Group below the computer group holding the two resolution rows and the graphics row, also
    /// filled from snapshot.BiosInfo.
    /// </summary>
    private DevExpress.XtraEditors.GroupControl monitorsGroupControl;
    /// <summary>
    /// Group for the inputs, outputs and sound rows; every control inside it is created disabled,
    /// and nothing in this class writes text to them or enables them, so they show greyed, empty
    /// editors.
    /// </summary>
    private DevExpress.XtraEditors.GroupControl audioGroupControl;
    /// <summary>
    /// Receives snapshot.BiosInfo.Name; spans the full 388 px row width of the computer group.
    /// </summary>
    private DevExpress.XtraEditors.TextEdit nameTextEdit;
    private DevExpress.XtraEditors.LabelControl nameCaptionLabelControl;
    private DevExpress.XtraEditors.LabelControl versionCaptionLabelControl;
    private DevExpress.XtraEditors.LabelControl typeCaptionLabelControl;
    private DevExpress.XtraEditors.TextEdit typeTextEdit;
    private DevExpress.XtraEditors.TextEdit versionTextEdit;
    private DevExpress.XtraEditors.LabelControl osCaptionLabelControl;
    /// <summary>
    /// Receives the operating system and its version, combined through one format string resolved
    /// when binding.
    /// </summary>
    private DevExpress.XtraEditors.TextEdit osTextEdit;
    private DevExpress.XtraEditors.LabelControl memoryUsageCaptionLabelControl;
    private DevExpress.XtraEditors.LabelControl memoryExistingCaptionLabelControl;
    private DevExpress.XtraEditors.TextEdit memoryExistingTextEdit;
    /// <summary>
    /// Shows used and total memory together through one format string; memoryExistingTextEdit
    /// beside it receives the existing-memory value unchanged.
    /// </summary>
    private DevExpress.XtraEditors.TextEdit memoryUsageTextEdit;
    private DevExpress.XtraEditors.LabelControl resolution1CaptionLabelControl;
    /// <summary>
    /// Only the first resolution editor is full width; the second resolution row shares its line
    /// with graphics.
    /// </summary>
    private DevExpress.XtraEditors.TextEdit resolution1TextEdit;
    private DevExpress.XtraEditors.LabelControl graphicsCaptionLabelControl;
    private DevExpress.XtraEditors.TextEdit graphicsTextEdit;
    private DevExpress.XtraEditors.LabelControl resolution2CaptionLabelControl;
    private DevExpress.XtraEditors.TextEdit resolution2TextEdit;
    private DevExpress.XtraEditors.LabelControl outputsCaptionLabelControl;
    private DevExpress.XtraEditors.TextEdit inputsTextEdit;
    private DevExpress.XtraEditors.LabelControl soundCaptionLabelControl;
    private DevExpress.XtraEditors.LabelControl inputsCaptionLabelControl;
    private DevExpress.XtraEditors.TextEdit soundTextEdit;
    private DevExpress.XtraEditors.TextEdit outputsTextEdit;
    /// <summary>
    /// Right-hand group at (503, 21) whose editors are filled from snapshot.CpuInfo members a, b
    /// and c; its second-row right pair is disabled and left empty by BindData.
    /// </summary>
    private DevExpress.XtraEditors.GroupControl filesGroupControl;
    private DevExpress.XtraEditors.LabelControl osDiskCaptionLabelControl;
    private DevExpress.XtraEditors.TextEdit osDiskTextEdit;
    private DevExpress.XtraEditors.LabelControl type2CaptionLabelControl;
    /// <summary>
    /// Occupies the files group's first-row left editor slot, beside type1CaptionLabelControl, and
    /// receives snapshot.CpuInfo.a unchanged.
    /// </summary>
    private DevExpress.XtraEditors.TextEdit osDiskPercentTextEdit;
    private DevExpress.XtraEditors.LabelControl name2CaptionLabelControl;
    private DevExpress.XtraEditors.LabelControl type1CaptionLabelControl;
    private DevExpress.XtraEditors.TextEdit name2TextEdit;
    /// <summary>
    /// Occupies the files group's second-row left editor slot, beside type2CaptionLabelControl, and
    /// receives snapshot.CpuInfo.c through a format string.
    /// </summary>
    private DevExpress.XtraEditors.TextEdit name1TextEdit;
    /// <summary>
    /// Tallest group, with eight caption and editor rows from y 25 to 207; BindData fills six
    /// editors from CpuInfo members d to i and disables the link and MAC address rows.
    /// </summary>
    private DevExpress.XtraEditors.GroupControl networkGroupControl;
    private DevExpress.XtraEditors.TextEdit interruptNumberTextEdit;
    private DevExpress.XtraEditors.LabelControl interruptNumberCaptionLabelControl;
    private DevExpress.XtraEditors.TextEdit adapterDescriptionTextEdit;
    private DevExpress.XtraEditors.LabelControl adapterDescriptionCaptionLabelControl;
    private DevExpress.XtraEditors.TextEdit adapterChannelTextEdit;
    private DevExpress.XtraEditors.LabelControl adapterChannelCaptionLabelControl;
    private DevExpress.XtraEditors.TextEdit adapterDistanceTextEdit;
    private DevExpress.XtraEditors.LabelControl adapterDistanceCaptionLabelControl;
    private DevExpress.XtraEditors.TextEdit adapterLinkTextEdit;
    private DevExpress.XtraEditors.LabelControl adapterLinkCaptionLabelControl;
    private DevExpress.XtraEditors.TextEdit adapterNameTextEdit;
    private DevExpress.XtraEditors.LabelControl adapterNameCaptionLabelControl;
    private DevExpress.XtraEditors.TextEdit macAddressTextEdit;
    private DevExpress.XtraEditors.LabelControl macAddressCaptionLabelControl;
    private DevExpress.XtraEditors.TextEdit adapterActiveTextEdit;
    private DevExpress.XtraEditors.LabelControl adapterActiveCaptionLabelControl;
    /// <summary>
    /// Builds the panel for one snapshot; a null snapshot is accepted and yields localized captions
    /// above empty editors.
    /// </summary>
    public ProfileDetailsPanel(Snapshot snapshot)
    {
        // Must come first: BindData and LocalizeCaptions both dereference the controls created
        // here. BindData would swallow the resulting NullReferenceException and show nothing,
        // while LocalizeCaptions would throw out of the constructor.
        InitializeComponent();
        // Sets the base-class flag before any data is bound; what it changes is defined in
        // BaseUserControl.
        base.OpensSlowly = true;
        // Binding before localizing is harmless because BindData only writes editor text and some
        // Enabled flags, while LocalizeCaptions only writes caption, title and base.Appearance
        // values.
        BindData(snapshot);
        // Runs last so its strings replace the placeholder Text values that InitializeComponent
        // gave the title, the group titles and the caption labels.
        LocalizeCaptions();
    }
    /// <summary>
    /// Standard dispose pattern: disposing is true for an explicit Dispose call and false from a
    /// finalizer, where managed objects must not be touched.
    /// </summary>
    protected override void Dispose(bool disposing)
    {
        // The components container is released only on an explicit Dispose and only when it
        // exists.
        if (disposing && components != null)
        {
            components.Dispose();
        }
        // Base disposal releases the controls in Controls together with their children, which
        // covers each group, label and editor created here, because every one of them ends up
        // inside a group on this panel.
        base.Dispose(disposing);
    }
    /// <summary>
    /// Creates every control and then sets each one's position, size, name, text and editor
    /// appearance. The calls sit between matching BeginInit/SuspendLayout and EndInit/ResumeLayout
    /// calls, so no layout or initialization processing runs on half-configured controls.
    /// </summary>
    private void InitializeComponent ()
    {
        // All controls are constructed before any is configured, so the Controls.Add calls further
        // down never receive a null field.
        computerGroupControl = new DevExpress.XtraEditors.GroupControl();
        osCaptionLabelControl = new DevExpress.XtraEditors.LabelControl();
        osTextEdit = new DevExpress.XtraEditors.TextEdit();
        memoryUsageCaptionLabelControl = new DevExpress.XtraEditors.LabelControl();
        memoryExistingCaptionLabelControl = new DevExpress.XtraEditors.LabelControl();
        memoryExistingTextEdit = new DevExpress.XtraEditors.TextEdit();
        memoryUsageTextEdit = new DevExpress.XtraEditors.TextEdit();
        versionCaptionLabelControl = new DevExpress.XtraEditors.LabelControl();
        typeCaptionLabelControl = new DevExpress.XtraEditors.LabelControl();
        typeTextEdit = new DevExpress.XtraEditors.TextEdit();
        versionTextEdit = new DevExpress.XtraEditors.TextEdit();
        nameTextEdit = new DevExpress.XtraEditors.TextEdit();
        nameCaptionLabelControl = new DevExpress.XtraEditors.LabelControl();
        monitorsGroupControl = new DevExpress.XtraEditors.GroupControl();
        graphicsCaptionLabelControl = new DevExpress.XtraEditors.LabelControl();
        graphicsTextEdit = new DevExpress.XtraEditors.TextEdit();
        resolution2CaptionLabelControl = new DevExpress.XtraEditors.LabelControl();
        resolution2TextEdit = new DevExpress.XtraEditors.TextEdit();
        resolution1CaptionLabelControl = new DevExpress.XtraEditors.LabelControl();
        resolution1TextEdit = new DevExpress.XtraEditors.TextEdit();
        audioGroupControl = new DevExpress.XtraEditors.GroupControl();
        outputsCaptionLabelControl = new DevExpress.XtraEditors.LabelControl();
        inputsTextEdit = new DevExpress.XtraEditors.TextEdit();
        soundCaptionLabelControl = new DevExpress.XtraEditors.LabelControl();
        inputsCaptionLabelControl = new DevExpress.XtraEditors.LabelControl();
        soundTextEdit = new DevExpress.XtraEditors.TextEdit();
        outputsTextEdit = new DevExpress.XtraEditors.TextEdit();
        filesGroupControl = new DevExpress.XtraEditors.GroupControl();
        osDiskCaptionLabelControl = new DevExpress.XtraEditors.LabelControl();
        osDiskTextEdit = new DevExpress.XtraEditors.TextEdit();
        type2CaptionLabelControl = new DevExpress.XtraEditors.LabelControl();
        osDiskPercentTextEdit = new DevExpress.XtraEditors.TextEdit();
        name2CaptionLabelControl = new DevExpress.XtraEditors.LabelControl();
        type1CaptionLabelControl = new DevExpress.XtraEditors.LabelControl();
        name2TextEdit = new DevExpress.XtraEditors.TextEdit();
        name1TextEdit = new DevExpress.XtraEditors.TextEdit();
        networkGroupControl = new DevExpress.XtraEditors.GroupControl();
        adapterActiveTextEdit = new DevExpress.XtraEditors.TextEdit();
        adapterActiveCaptionLabelControl = new DevExpress.XtraEditors.LabelControl();
        macAddressTextEdit = new DevExpress.XtraEditors.TextEdit();
        macAddressCaptionLabelControl = new DevExpress.XtraEditors.LabelControl();
        interruptNumberTextEdit = new DevExpress.XtraEditors.TextEdit();
        interruptNumberCaptionLabelControl = new DevExpress.XtraEditors.LabelControl();
        adapterDescriptionTextEdit = new DevExpress.XtraEditors.TextEdit();
        adapterDescriptionCaptionLabelControl = new DevExpress.XtraEditors.LabelControl();
        adapterChannelTextEdit = new DevExpress.XtraEditors.TextEdit();
        adapterChannelCaptionLabelControl = new DevExpress.XtraEditors.LabelControl();
        adapterDistanceTextEdit = new DevExpress.XtraEditors.TextEdit();
        adapterDistanceCaptionLabelControl = new DevExpress.XtraEditors.LabelControl();
        adapterLinkTextEdit = new DevExpress.XtraEditors.TextEdit();
        adapterLinkCaptionLabelControl = new DevExpress.XtraEditors.LabelControl();
        adapterNameTextEdit = new DevExpress.XtraEditors.TextEdit();
        adapterNameCaptionLabelControl = new DevExpress.XtraEditors.LabelControl();
        ((System.ComponentModel.ISupportInitialize)computerGroupControl).BeginInit();
        // BeginInit on a group and on each editor's Properties defers their initialization until
        // the matching EndInit near the end of this method, and SuspendLayout stops layout passes
        // while many Location and Size values change. Each pair must stay balanced with its
        // counterpart below.
        computerGroupControl.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)osTextEdit.Properties).BeginInit();
        ((System.ComponentModel.ISupportInitialize)memoryExistingTextEdit.Properties).BeginInit();
        ((System.ComponentModel.ISupportInitialize)memoryUsageTextEdit.Properties).BeginInit();
        ((System.ComponentModel.ISupportInitialize)typeTextEdit.Properties).BeginInit();
        ((System.ComponentModel.ISupportInitialize)versionTextEdit.Properties).BeginInit();
        ((System.ComponentModel.ISupportInitialize)nameTextEdit.Properties).BeginInit();
        ((System.ComponentModel.ISupportInitialize)monitorsGroupControl).BeginInit();
        // Same begin-init and suspend pattern for the monitors group and its three editors.
        monitorsGroupControl.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)graphicsTextEdit.Properties).BeginInit();
        ((System.ComponentModel.ISupportInitialize)resolution2TextEdit.Properties).BeginInit();
        ((System.ComponentModel.ISupportInitialize)resolution1TextEdit.Properties).BeginInit();
        ((System.ComponentModel.ISupportInitialize)audioGroupControl).BeginInit();
        // Same pattern for the audio group and its three editors.
        audioGroupControl.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)inputsTextEdit.Properties).BeginInit();
        ((System.ComponentModel.ISupportInitialize)soundTextEdit.Properties).BeginInit();
        ((System.ComponentModel.ISupportInitialize)outputsTextEdit.Properties).BeginInit();
        ((System.ComponentModel.ISupportInitialize)filesGroupControl).BeginInit();
        // Same pattern for the files group and its four editors.
        filesGroupControl.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)osDiskTextEdit.Properties).BeginInit();
        ((System.ComponentModel.ISupportInitialize)osDiskPercentTextEdit.Properties).BeginInit();
        ((System.ComponentModel.ISupportInitialize)name2TextEdit.Properties).BeginInit();
        ((System.ComponentModel.ISupportInitialize)name1TextEdit.Properties).BeginInit();
        ((System.ComponentModel.ISupportInitialize)networkGroupControl).BeginInit();
        // Same pattern for the network group and its eight editors.
        networkGroupControl.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)adapterActiveTextEdit.Properties).BeginInit();
        ((System.ComponentModel.ISupportInitialize)macAddressTextEdit.Properties).BeginInit();
        ((System.ComponentModel.ISupportInitialize)interruptNumberTextEdit.Properties).BeginInit();
        ((System.ComponentModel.ISupportInitialize)adapterDescriptionTextEdit.Properties).BeginInit();
        ((System.ComponentModel.ISupportInitialize)adapterChannelTextEdit.Properties).BeginInit();
        ((System.ComponentModel.ISupportInitialize)adapterDistanceTextEdit.Properties).BeginInit();
        ((System.ComponentModel.ISupportInitialize)adapterLinkTextEdit.Properties).BeginInit();
        ((System.ComponentModel.ISupportInitialize)adapterNameTextEdit.Properties).BeginInit();
        // The panel's own layout is suspended last and resumed last, so it is laid out once after
        // every group is complete.
        SuspendLayout();
        // 
        // panelTitle
        // 
        panelTitle.Location = new System.Drawing.Point(0, 0);
        // panelTitle is not declared in this class and so comes from BaseUserControl; its 914 px
        // width equals the panel width set below, and its 18 px height is why the top groups start
        // at y 21.
        panelTitle.Size = new System.Drawing.Size(914, 18);
        // Placeholder title; LocalizeCaptions assigns the displayed one.
        panelTitle.Text = StringLookup.Resolve("", 6);
        // 
        // computerGroupControl
        // 
        computerGroupControl.Controls.Add(osCaptionLabelControl);
        // Adding the labels and editors makes the group their parent, so their Location values
        // below are relative to the group, not to the panel.
        computerGroupControl.Controls.Add(osTextEdit);
        computerGroupControl.Controls.Add(memoryUsageCaptionLabelControl);
        computerGroupControl.Controls.Add(memoryExistingCaptionLabelControl);
        computerGroupControl.Controls.Add(memoryExistingTextEdit);
        computerGroupControl.Controls.Add(memoryUsageTextEdit);
        computerGroupControl.Controls.Add(versionCaptionLabelControl);
        computerGroupControl.Controls.Add(typeCaptionLabelControl);
        computerGroupControl.Controls.Add(typeTextEdit);
        computerGroupControl.Controls.Add(versionTextEdit);
        computerGroupControl.Controls.Add(nameTextEdit);
        computerGroupControl.Controls.Add(nameCaptionLabelControl);
        // y 21 is the 18 px title plus a 3 px gap.
        computerGroupControl.Location = new System.Drawing.Point(3, 21);
        // As with every control in this method, the control's Name is taken from
        // StringLookup.Resolve rather than written as a literal.
        computerGroupControl.Name = StringLookup.Resolve("computerGroupControl", 4);
        // Height 129 fits four rows at y 25, 51, 77 and 103 (a 26 px step); the last 20 px editor
        // ends at 123, leaving 6 px. Width 494 leaves 5 px after the editors' common right edge at
        // 489.
        computerGroupControl.Size = new System.Drawing.Size(494, 129);
        computerGroupControl.TabIndex = 6;
        // Placeholder group title; LocalizeCaptions replaces it.
        computerGroupControl.Text = StringLookup.Resolve("", 5);
        // 
        // osCaptionLabelControl
        // 
        osCaptionLabelControl.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
        // A fixed size is what makes the right alignment matter; an auto-sized label would shrink
        // to its text and lose the shared right edge at x 98 (3 + 95).
        osCaptionLabelControl.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
        // Labels sit 3 px lower than their editors (106 against 103), so 13 px text is roughly
        // centred against a 20 px editor: (20 − 13) / 2 ≈ 3.
        osCaptionLabelControl.Location = new System.Drawing.Point(3, 106);
        osCaptionLabelControl.Name = StringLookup.Resolve("osLabelControl", 1);
        osCaptionLabelControl.Size = new System.Drawing.Size(95, 13);
        osCaptionLabelControl.TabIndex = 32;
        osCaptionLabelControl.Text = StringLookup.Resolve("", 6);
        // 
        // osTextEdit
        // 
        osTextEdit.Location = new System.Drawing.Point(101, 103);
        osTextEdit.Name = StringLookup.Resolve("osTextEdit", 8);
        // The light back colour marks the field as display-only; DevExpress applies an appearance
        // value only when its matching Use option is set, hence the two options that follow.
        osTextEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
        osTextEdit.Properties.Appearance.Options.UseBackColor = true;
        osTextEdit.Properties.Appearance.Options.UseTextOptions = true;
        // Centre alignment takes effect only because UseTextOptions was set just above.
        osTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        // ReadOnly stops the user from editing; text only arrives through BindData.
        osTextEdit.Properties.ReadOnly = true;
        osTextEdit.Size = new System.Drawing.Size(388, 20);
        // Tab order between groups follows each group's own TabIndex; these values only order
        // controls inside the same group, so gaps in the numbering have no effect.
        osTextEdit.TabIndex = 34;
        // 
        // memoryUsageCaptionLabelControl
        // 
        memoryUsageCaptionLabelControl.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
        memoryUsageCaptionLabelControl.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
        // Third row (label y 80 against editor y 77): used memory on the left, existing memory on
        // the right.
        memoryUsageCaptionLabelControl.Location = new System.Drawing.Point(3, 80);
        memoryUsageCaptionLabelControl.Name = StringLookup.Resolve("memoryUsageCaptionLabelControl", 2);
        memoryUsageCaptionLabelControl.Size = new System.Drawing.Size(95, 13);
        memoryUsageCaptionLabelControl.TabIndex = 28;
        memoryUsageCaptionLabelControl.Text = StringLookup.Resolve("", 7);
        // 
        // memoryExistingCaptionLabelControl
        // 
        memoryExistingCaptionLabelControl.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
        memoryExistingCaptionLabelControl.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
        // Right-hand caption column: x 242 with width 101 ends at 343, 6 px before the right-hand
        // editors at 349.
        memoryExistingCaptionLabelControl.Location = new System.Drawing.Point(242, 80);
        memoryExistingCaptionLabelControl.Name = StringLookup.Resolve("memoryExistingCaptionLabelControl", 6);
        memoryExistingCaptionLabelControl.Size = new System.Drawing.Size(101, 13);
        memoryExistingCaptionLabelControl.TabIndex = 29;
        memoryExistingCaptionLabelControl.Text = StringLookup.Resolve("", 6);
        // 
        // memoryExistingTextEdit
        // 
        memoryExistingTextEdit.Location = new System.Drawing.Point(349, 77);
        memoryExistingTextEdit.Name = StringLookup.Resolve("memoryExistingTextEdit", 2);
        memoryExistingTextEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
        memoryExistingTextEdit.Properties.Appearance.Options.UseBackColor = true;
        memoryExistingTextEdit.Properties.Appearance.Options.UseTextOptions = true;
        memoryExistingTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        memoryExistingTextEdit.Properties.ReadOnly = true;
        memoryExistingTextEdit.Size = new System.Drawing.Size(140, 20);
        memoryExistingTextEdit.TabIndex = 31;
        // 
        // memoryUsageTextEdit
        // 
        memoryUsageTextEdit.Location = new System.Drawing.Point(101, 77);
        memoryUsageTextEdit.Name = StringLookup.Resolve("memoryUsageTextEdit", 8);
        memoryUsageTextEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
        memoryUsageTextEdit.Properties.Appearance.Options.UseBackColor = true;
        memoryUsageTextEdit.Properties.Appearance.Options.UseTextOptions = true;
        memoryUsageTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        memoryUsageTextEdit.Properties.ReadOnly = true;
        memoryUsageTextEdit.Size = new System.Drawing.Size(140, 20);
        memoryUsageTextEdit.TabIndex = 30;
        // 
        // versionCaptionLabelControl
        // 
        versionCaptionLabelControl.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
        versionCaptionLabelControl.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
        versionCaptionLabelControl.Location = new System.Drawing.Point(3, 54);
        versionCaptionLabelControl.Name = StringLookup.Resolve("versionCaptionLabelControl", 2);
        versionCaptionLabelControl.Size = new System.Drawing.Size(95, 13);
        versionCaptionLabelControl.TabIndex = 24;
        versionCaptionLabelControl.Text = StringLookup.Resolve("", 4);
        // 
        // typeCaptionLabelControl
        // 
        typeCaptionLabelControl.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
        typeCaptionLabelControl.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
        typeCaptionLabelControl.Location = new System.Drawing.Point(242, 54);
        typeCaptionLabelControl.Name = StringLookup.Resolve("typeCaptionLabelControl", 0);
        typeCaptionLabelControl.Size = new System.Drawing.Size(101, 13);
        typeCaptionLabelControl.TabIndex = 25;
        typeCaptionLabelControl.Text = StringLookup.Resolve("", 4);
        // 
        // typeTextEdit
        // 
        typeTextEdit.Location = new System.Drawing.Point(349, 51);
        typeTextEdit.Name = StringLookup.Resolve("typeTextEdit", 6);
        typeTextEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
        typeTextEdit.Properties.Appearance.Options.UseBackColor = true;
        typeTextEdit.Properties.Appearance.Options.UseTextOptions = true;
        typeTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        typeTextEdit.Properties.ReadOnly = true;
        typeTextEdit.Size = new System.Drawing.Size(140, 20);
        typeTextEdit.TabIndex = 27;
        // 
        // versionTextEdit
        // 
        versionTextEdit.Location = new System.Drawing.Point(101, 51);
        versionTextEdit.Name = StringLookup.Resolve("versionTextEdit", 3);
        versionTextEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
        versionTextEdit.Properties.Appearance.Options.UseBackColor = true;
        versionTextEdit.Properties.Appearance.Options.UseTextOptions = true;
        versionTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        versionTextEdit.Properties.ReadOnly = true;
        versionTextEdit.Size = new System.Drawing.Size(140, 20);
        versionTextEdit.TabIndex = 26;
        // 
        // nameTextEdit
        // 
        nameTextEdit.Location = new System.Drawing.Point(101, 25);
        nameTextEdit.Name = StringLookup.Resolve("nameTextEdit", 6);
        nameTextEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
        nameTextEdit.Properties.Appearance.Options.UseBackColor = true;
        nameTextEdit.Properties.Appearance.Options.UseTextOptions = true;
        nameTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        nameTextEdit.Properties.ReadOnly = true;
        nameTextEdit.Size = new System.Drawing.Size(388, 20);
        // TabIndex 8 is lower than the other computer-group editors (26, 27, 30, 31, 34), so
        // tabbing inside the group starts on the name row.
        nameTextEdit.TabIndex = 8;
        // 
        // nameCaptionLabelControl
        // 
        nameCaptionLabelControl.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
        nameCaptionLabelControl.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
        nameCaptionLabelControl.Location = new System.Drawing.Point(3, 28);
        nameCaptionLabelControl.Name = StringLookup.Resolve("nameCaptionLabelControl", 0);
        nameCaptionLabelControl.Size = new System.Drawing.Size(95, 13);
        nameCaptionLabelControl.TabIndex = 9;
        nameCaptionLabelControl.Text = StringLookup.Resolve("", 3);
        // 
        // monitorsGroupControl
        // 
        monitorsGroupControl.Controls.Add(graphicsCaptionLabelControl);
        monitorsGroupControl.Controls.Add(graphicsTextEdit);
        monitorsGroupControl.Controls.Add(resolution2CaptionLabelControl);
        monitorsGroupControl.Controls.Add(resolution2TextEdit);
        monitorsGroupControl.Controls.Add(resolution1CaptionLabelControl);
        monitorsGroupControl.Controls.Add(resolution1TextEdit);
        // y 156 is the computer group's bottom (21 + 129 = 150) plus a 6 px gap.
        monitorsGroupControl.Location = new System.Drawing.Point(3, 156);
        monitorsGroupControl.Name = StringLookup.Resolve("monitorsGroupControl", 5);
        // Height 82 fits two rows at y 25 and 51; the second editor ends at 71.
        monitorsGroupControl.Size = new System.Drawing.Size(494, 82);
        monitorsGroupControl.TabIndex = 7;
        monitorsGroupControl.Text = StringLookup.Resolve("", 0);
        // 
        // graphicsCaptionLabelControl
        // 
        graphicsCaptionLabelControl.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
        graphicsCaptionLabelControl.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
        // The graphics caption at x 256 with width 87 also ends at 343, keeping the right-hand
        // caption edge used in the computer group.
        graphicsCaptionLabelControl.Location = new System.Drawing.Point(256, 54);
        graphicsCaptionLabelControl.Name = StringLookup.Resolve("graphicsLabelControl", 6);
        graphicsCaptionLabelControl.Size = new System.Drawing.Size(87, 13);
        graphicsCaptionLabelControl.TabIndex = 31;
        graphicsCaptionLabelControl.Text = StringLookup.Resolve("", 1);
        // 
        // graphicsTextEdit
        // 
        graphicsTextEdit.Location = new System.Drawing.Point(349, 51);
        graphicsTextEdit.Name = StringLookup.Resolve("graphicsTextEdit", 6);
        graphicsTextEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
        graphicsTextEdit.Properties.Appearance.Options.UseBackColor = true;
        graphicsTextEdit.Properties.Appearance.Options.UseTextOptions = true;
        graphicsTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        graphicsTextEdit.Properties.ReadOnly = true;
        graphicsTextEdit.Size = new System.Drawing.Size(140, 20);
        graphicsTextEdit.TabIndex = 32;
        // 
        // resolution2CaptionLabelControl
        // 
        resolution2CaptionLabelControl.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
        resolution2CaptionLabelControl.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
        // The resolution captions start at x 8 with width 90 and still end at 98, the left caption
        // edge shared with the computer group.
        resolution2CaptionLabelControl.Location = new System.Drawing.Point(8, 54);
        resolution2CaptionLabelControl.Name = StringLookup.Resolve("resolution2CaptionLabelControl", 0);
        resolution2CaptionLabelControl.Size = new System.Drawing.Size(90, 13);
        resolution2CaptionLabelControl.TabIndex = 29;
        resolution2CaptionLabelControl.Text = StringLookup.Resolve("", 3);
        // 
        // resolution2TextEdit
        // 
        resolution2TextEdit.Location = new System.Drawing.Point(101, 51);
        resolution2TextEdit.Name = StringLookup.Resolve("resolution2TextEdit", 6);
        resolution2TextEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
        resolution2TextEdit.Properties.Appearance.Options.UseBackColor = true;
        resolution2TextEdit.Properties.Appearance.Options.UseTextOptions = true;
        resolution2TextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        resolution2TextEdit.Properties.ReadOnly = true;
        resolution2TextEdit.Size = new System.Drawing.Size(140, 20);
        resolution2TextEdit.TabIndex = 30;
        // 
        // resolution1CaptionLabelControl
        // 
        resolution1CaptionLabelControl.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
        resolution1CaptionLabelControl.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
        resolution1CaptionLabelControl.Location = new System.Drawing.Point(8, 28);
        resolution1CaptionLabelControl.Name = StringLookup.Resolve("resolution1CaptionLabelControl", 8);
        resolution1CaptionLabelControl.Size = new System.Drawing.Size(90, 13);
        resolution1CaptionLabelControl.TabIndex = 27;
        resolution1CaptionLabelControl.Text = StringLookup.Resolve("", 0);
        // 
        // resolution1TextEdit
        // 
        resolution1TextEdit.Location = new System.Drawing.Point(101, 25);
        resolution1TextEdit.Name = StringLookup.Resolve("resolution1TextEdit", 0);
        resolution1TextEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
        resolution1TextEdit.Properties.Appearance.Options.UseBackColor = true;
        resolution1TextEdit.Properties.Appearance.Options.UseTextOptions = true;
        resolution1TextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        resolution1TextEdit.Properties.ReadOnly = true;
        // Full row width of 388 px, unlike the second resolution editor, which is 140 px.
        resolution1TextEdit.Size = new System.Drawing.Size(388, 20);
        resolution1TextEdit.TabIndex = 28;
        // 
        // audioGroupControl
        // 
        audioGroupControl.Controls.Add(outputsCaptionLabelControl);
        audioGroupControl.Controls.Add(inputsTextEdit);
        audioGroupControl.Controls.Add(soundCaptionLabelControl);
        audioGroupControl.Controls.Add(inputsCaptionLabelControl);
        audioGroupControl.Controls.Add(soundTextEdit);
        audioGroupControl.Controls.Add(outputsTextEdit);
        // y 244 is the monitors group's bottom (156 + 82 = 238) plus 6 px.
        audioGroupControl.Location = new System.Drawing.Point(3, 244);
        audioGroupControl.Name = StringLookup.Resolve("audioGroupControl", 5);
        // Height 77 fits two rows; the second editor ends at 71, leaving 6 px.
        audioGroupControl.Size = new System.Drawing.Size(494, 77);
        audioGroupControl.TabIndex = 7;
        audioGroupControl.Text = StringLookup.Resolve("", 3);
        // 
        // outputsCaptionLabelControl
        // 
        outputsCaptionLabelControl.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
        outputsCaptionLabelControl.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
        // Disabled at design time, like every other control in this group; BindData neither fills
        // nor enables the audio rows.
        outputsCaptionLabelControl.Enabled = false;
        outputsCaptionLabelControl.Location = new System.Drawing.Point(3, 54);
        outputsCaptionLabelControl.Name = StringLookup.Resolve("outputsCaptionLabelControl", 8);
        outputsCaptionLabelControl.Size = new System.Drawing.Size(95, 13);
        outputsCaptionLabelControl.TabIndex = 35;
        outputsCaptionLabelControl.Text = StringLookup.Resolve("", 2);
        // 
        // inputsTextEdit
        // 
        inputsTextEdit.Enabled = false;
        inputsTextEdit.Location = new System.Drawing.Point(101, 25);
        inputsTextEdit.Name = StringLookup.Resolve("inputsTextEdit", 5);
        inputsTextEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
        inputsTextEdit.Properties.Appearance.Options.UseBackColor = true;
        inputsTextEdit.Properties.Appearance.Options.UseTextOptions = true;
        inputsTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        inputsTextEdit.Properties.ReadOnly = true;
        inputsTextEdit.Size = new System.Drawing.Size(388, 20);
        inputsTextEdit.TabIndex = 35;
        // 
        // soundCaptionLabelControl
        // 
        soundCaptionLabelControl.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
        soundCaptionLabelControl.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
        soundCaptionLabelControl.Enabled = false;
        // x 247 with width 96 ends at 343, the right-hand caption edge.
        soundCaptionLabelControl.Location = new System.Drawing.Point(247, 54);
        soundCaptionLabelControl.Name = StringLookup.Resolve("soundLabelControl", 3);
        soundCaptionLabelControl.Size = new System.Drawing.Size(96, 13);
        soundCaptionLabelControl.TabIndex = 36;
        soundCaptionLabelControl.Text = StringLookup.Resolve("", 8);
        // 
        // inputsCaptionLabelControl
        // 
        inputsCaptionLabelControl.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
        inputsCaptionLabelControl.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
        inputsCaptionLabelControl.Enabled = false;
        // x 17 with width 81 ends at 98, matching the shared left caption edge.
        inputsCaptionLabelControl.Location = new System.Drawing.Point(17, 28);
        inputsCaptionLabelControl.Name = StringLookup.Resolve("inputsCaptionLabelControl", 8);
        inputsCaptionLabelControl.Size = new System.Drawing.Size(81, 13);
        inputsCaptionLabelControl.TabIndex = 36;
        inputsCaptionLabelControl.Text = StringLookup.Resolve("", 4);
        // 
        // soundTextEdit
        // 
        soundTextEdit.Enabled = false;
        soundTextEdit.Location = new System.Drawing.Point(349, 51);
        soundTextEdit.Name = StringLookup.Resolve("soundTextEdit", 6);
        soundTextEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
        soundTextEdit.Properties.Appearance.Options.UseBackColor = true;
        soundTextEdit.Properties.Appearance.Options.UseTextOptions = true;
        soundTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        soundTextEdit.Properties.ReadOnly = true;
        soundTextEdit.Size = new System.Drawing.Size(140, 20);
        soundTextEdit.TabIndex = 38;
        // 
        // outputsTextEdit
        // 
        outputsTextEdit.Enabled = false;
        outputsTextEdit.Location = new System.Drawing.Point(101, 51);
        outputsTextEdit.Name = StringLookup.Resolve("outputsTextEdit", 5);
        outputsTextEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
        outputsTextEdit.Properties.Appearance.Options.UseBackColor = true;
        outputsTextEdit.Properties.Appearance.Options.UseTextOptions = true;
        outputsTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        outputsTextEdit.Properties.ReadOnly = true;
        outputsTextEdit.Size = new System.Drawing.Size(140, 20);
        outputsTextEdit.TabIndex = 37;
        // 
        // filesGroupControl
        // 
        filesGroupControl.Controls.Add(osDiskCaptionLabelControl);
        filesGroupControl.Controls.Add(osDiskTextEdit);
        filesGroupControl.Controls.Add(type2CaptionLabelControl);
        filesGroupControl.Controls.Add(osDiskPercentTextEdit);
        filesGroupControl.Controls.Add(name2CaptionLabelControl);
        filesGroupControl.Controls.Add(type1CaptionLabelControl);
        filesGroupControl.Controls.Add(name2TextEdit);
        filesGroupControl.Controls.Add(name1TextEdit);
        // x 503 is the left groups' right edge (3 + 494 = 497) plus 6 px. Width 408 ends at 911, 3
        // px inside the 914 px panel.
        filesGroupControl.Location = new System.Drawing.Point(503, 21);
        filesGroupControl.Name = StringLookup.Resolve("filesGroupControl", 3);
        // Height 77 gives two rows; its bottom at 21 + 77 = 98 decides where the network group
        // starts.
        filesGroupControl.Size = new System.Drawing.Size(408, 77);
        filesGroupControl.TabIndex = 41;
        filesGroupControl.Text = StringLookup.Resolve("", 8);
        // 
        // osDiskCaptionLabelControl
        // 
        osDiskCaptionLabelControl.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
        osDiskCaptionLabelControl.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
        // Right caption of the first row: 192 + 84 = 276, 6 px before the right-hand editor at
        // 282.
        osDiskCaptionLabelControl.Location = new System.Drawing.Point(192, 28);
        osDiskCaptionLabelControl.Name = StringLookup.Resolve("osDiskCaptionLabelControl", 2);
        osDiskCaptionLabelControl.Size = new System.Drawing.Size(84, 13);
        osDiskCaptionLabelControl.TabIndex = 42;
        osDiskCaptionLabelControl.Text = StringLookup.Resolve("", 5);
        // 
        // osDiskTextEdit
        // 
        osDiskTextEdit.Location = new System.Drawing.Point(282, 25);
        osDiskTextEdit.Name = StringLookup.Resolve("osDiskTextEdit", 3);
        osDiskTextEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
        osDiskTextEdit.Properties.Appearance.Options.UseBackColor = true;
        osDiskTextEdit.Properties.Appearance.Options.UseTextOptions = true;
        osDiskTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        osDiskTextEdit.Properties.ReadOnly = true;
        osDiskTextEdit.Size = new System.Drawing.Size(121, 20);
        osDiskTextEdit.TabIndex = 41;
        // 
        // type2CaptionLabelControl
        // 
        type2CaptionLabelControl.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
        type2CaptionLabelControl.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
        // Left caption of the second row: 6 + 47 = 53, 6 px before the left-hand editors at 59.
        type2CaptionLabelControl.Location = new System.Drawing.Point(6, 54);
        type2CaptionLabelControl.Name = StringLookup.Resolve("type1CaptionLabelControl", 4);
        type2CaptionLabelControl.Size = new System.Drawing.Size(47, 13);
        type2CaptionLabelControl.TabIndex = 35;
        type2CaptionLabelControl.Text = StringLookup.Resolve("", 2);
        // 
        // osDiskPercentTextEdit
        // 
        osDiskPercentTextEdit.Location = new System.Drawing.Point(59, 25);
        osDiskPercentTextEdit.Name = StringLookup.Resolve("osDiskPercentTextEdit", 7);
        osDiskPercentTextEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
        osDiskPercentTextEdit.Properties.Appearance.Options.UseBackColor = true;
        osDiskPercentTextEdit.Properties.Appearance.Options.UseTextOptions = true;
        osDiskPercentTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        osDiskPercentTextEdit.Properties.ReadOnly = true;
        osDiskPercentTextEdit.Size = new System.Drawing.Size(127, 20);
        osDiskPercentTextEdit.TabIndex = 35;
        // 
        // name2CaptionLabelControl
        // 
        name2CaptionLabelControl.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
        name2CaptionLabelControl.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
        // Second-row right caption; BindData disables it together with name2TextEdit.
        name2CaptionLabelControl.Location = new System.Drawing.Point(192, 54);
        name2CaptionLabelControl.Name = StringLookup.Resolve("name2CaptionLabelControl", 4);
        name2CaptionLabelControl.Size = new System.Drawing.Size(84, 13);
        name2CaptionLabelControl.TabIndex = 36;
        name2CaptionLabelControl.Text = StringLookup.Resolve("", 7);
        // 
        // type1CaptionLabelControl
        // 
        type1CaptionLabelControl.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
        type1CaptionLabelControl.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
        type1CaptionLabelControl.Location = new System.Drawing.Point(6, 28);
        type1CaptionLabelControl.Name = StringLookup.Resolve("type1CaptionLabelControl", 5);
        type1CaptionLabelControl.Size = new System.Drawing.Size(47, 13);
        type1CaptionLabelControl.TabIndex = 36;
        type1CaptionLabelControl.Text = StringLookup.Resolve("", 6);
        // 
        // name2TextEdit
        // 
        name2TextEdit.Location = new System.Drawing.Point(282, 51);
        name2TextEdit.Name = StringLookup.Resolve("name2TextEdit", 1);
        name2TextEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
        name2TextEdit.Properties.Appearance.Options.UseBackColor = true;
        name2TextEdit.Properties.Appearance.Options.UseTextOptions = true;
        name2TextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        name2TextEdit.Properties.ReadOnly = true;
        name2TextEdit.Size = new System.Drawing.Size(121, 20);
        name2TextEdit.TabIndex = 38;
        // 
        // name1TextEdit
        // 
        name1TextEdit.Location = new System.Drawing.Point(59, 51);
        name1TextEdit.Name = StringLookup.Resolve("name1TextEdit", 3);
        name1TextEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
        name1TextEdit.Properties.Appearance.Options.UseBackColor = true;
        name1TextEdit.Properties.Appearance.Options.UseTextOptions = true;
        name1TextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        name1TextEdit.Properties.ReadOnly = true;
        name1TextEdit.Size = new System.Drawing.Size(127, 20);
        name1TextEdit.TabIndex = 37;
        // 
        // networkGroupControl
        // 
        networkGroupControl.Controls.Add(adapterActiveTextEdit);
        networkGroupControl.Controls.Add(adapterActiveCaptionLabelControl);
        networkGroupControl.Controls.Add(macAddressTextEdit);
        networkGroupControl.Controls.Add(macAddressCaptionLabelControl);
        networkGroupControl.Controls.Add(interruptNumberTextEdit);
        networkGroupControl.Controls.Add(interruptNumberCaptionLabelControl);
        networkGroupControl.Controls.Add(adapterDescriptionTextEdit);
        networkGroupControl.Controls.Add(adapterDescriptionCaptionLabelControl);
        networkGroupControl.Controls.Add(adapterChannelTextEdit);
        networkGroupControl.Controls.Add(adapterChannelCaptionLabelControl);
        networkGroupControl.Controls.Add(adapterDistanceTextEdit);
        networkGroupControl.Controls.Add(adapterDistanceCaptionLabelControl);
        networkGroupControl.Controls.Add(adapterLinkTextEdit);
        networkGroupControl.Controls.Add(adapterLinkCaptionLabelControl);
        networkGroupControl.Controls.Add(adapterNameTextEdit);
        networkGroupControl.Controls.Add(adapterNameCaptionLabelControl);
        // y 104 is the files group's bottom (21 + 77 = 98) plus 6 px.
        networkGroupControl.Location = new System.Drawing.Point(503, 104);
        networkGroupControl.Name = StringLookup.Resolve("networkGroupControl", 7);
        // Height 234 fits eight rows at y 25 through 207 in 26 px steps; the last editor ends at
        // 227, leaving 7 px.
        networkGroupControl.Size = new System.Drawing.Size(408, 234);
        networkGroupControl.TabIndex = 41;
        networkGroupControl.Text = StringLookup.Resolve("", 0);
        // 
        // adapterActiveTextEdit
        // 
        adapterActiveTextEdit.Location = new System.Drawing.Point(282, 207);
        adapterActiveTextEdit.Name = StringLookup.Resolve("adapterActiveTextEdit", 8);
        adapterActiveTextEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
        adapterActiveTextEdit.Properties.Appearance.Options.UseBackColor = true;
        adapterActiveTextEdit.Properties.Appearance.Options.UseTextOptions = true;
        adapterActiveTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        adapterActiveTextEdit.Properties.ReadOnly = true;
        adapterActiveTextEdit.Size = new System.Drawing.Size(121, 20);
        adapterActiveTextEdit.TabIndex = 49;
        // 
        // adapterActiveCaptionLabelControl
        // 
        adapterActiveCaptionLabelControl.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
        // Vertical auto-size keeps the 270 px width fixed, which keeps the right-aligned edge at
        // 276, while letting the label grow downward if its text wraps.
        adapterActiveCaptionLabelControl.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical;
        // Network captions span x 6 to 276 and editors x 282 to 403, a 6 px gap and a 5 px margin
        // inside the 408 px group.
        adapterActiveCaptionLabelControl.Location = new System.Drawing.Point(6, 210);
        adapterActiveCaptionLabelControl.Name = StringLookup.Resolve("adapterActiveCaptionLabelControl", 7);
        adapterActiveCaptionLabelControl.Size = new System.Drawing.Size(270, 13);
        adapterActiveCaptionLabelControl.TabIndex = 50;
        adapterActiveCaptionLabelControl.Text = StringLookup.Resolve("", 8);
        // 
        // macAddressTextEdit
        // 
        macAddressTextEdit.Location = new System.Drawing.Point(282, 181);
        macAddressTextEdit.Name = StringLookup.Resolve("macAddressTextEdit", 0);
        macAddressTextEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
        macAddressTextEdit.Properties.Appearance.Options.UseBackColor = true;
        macAddressTextEdit.Properties.Appearance.Options.UseTextOptions = true;
        macAddressTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        macAddressTextEdit.Properties.ReadOnly = true;
        macAddressTextEdit.Size = new System.Drawing.Size(121, 20);
        macAddressTextEdit.TabIndex = 47;
        // 
        // macAddressCaptionLabelControl
        // 
        macAddressCaptionLabelControl.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
        macAddressCaptionLabelControl.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical;
        macAddressCaptionLabelControl.Location = new System.Drawing.Point(6, 184);
        macAddressCaptionLabelControl.Name = StringLookup.Resolve("macAddressCaptionLabelControl", 7);
        macAddressCaptionLabelControl.Size = new System.Drawing.Size(270, 13);
        macAddressCaptionLabelControl.TabIndex = 48;
        macAddressCaptionLabelControl.Text = StringLookup.Resolve("", 5);
        // 
        // interruptNumberTextEdit
        // 
        interruptNumberTextEdit.Location = new System.Drawing.Point(282, 155);
        interruptNumberTextEdit.Name = StringLookup.Resolve("interruptNumberTextEdit", 2);
        interruptNumberTextEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
        interruptNumberTextEdit.Properties.Appearance.Options.UseBackColor = true;
        interruptNumberTextEdit.Properties.Appearance.Options.UseTextOptions = true;
        interruptNumberTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        interruptNumberTextEdit.Properties.ReadOnly = true;
        interruptNumberTextEdit.Size = new System.Drawing.Size(121, 20);
        interruptNumberTextEdit.TabIndex = 45;
        // 
        // interruptNumberCaptionLabelControl
        // 
        interruptNumberCaptionLabelControl.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
        interruptNumberCaptionLabelControl.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical;
        interruptNumberCaptionLabelControl.Location = new System.Drawing.Point(6, 158);
        interruptNumberCaptionLabelControl.Name = StringLookup.Resolve("interruptNumberCaptionLabelControl", 3);
        interruptNumberCaptionLabelControl.Size = new System.Drawing.Size(270, 13);
        interruptNumberCaptionLabelControl.TabIndex = 46;
        interruptNumberCaptionLabelControl.Text = StringLookup.Resolve("", 7);
        // 
        // adapterDescriptionTextEdit
        // 
        adapterDescriptionTextEdit.Location = new System.Drawing.Point(282, 129);
        adapterDescriptionTextEdit.Name = StringLookup.Resolve("adapterDescriptionTextEdit", 4);
        adapterDescriptionTextEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
        adapterDescriptionTextEdit.Properties.Appearance.Options.UseBackColor = true;
        adapterDescriptionTextEdit.Properties.Appearance.Options.UseTextOptions = true;
        adapterDescriptionTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        adapterDescriptionTextEdit.Properties.ReadOnly = true;
        adapterDescriptionTextEdit.Size = new System.Drawing.Size(121, 20);
        adapterDescriptionTextEdit.TabIndex = 43;
        // 
        // adapterDescriptionCaptionLabelControl
        // 
        adapterDescriptionCaptionLabelControl.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
        adapterDescriptionCaptionLabelControl.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical;
        adapterDescriptionCaptionLabelControl.Location = new System.Drawing.Point(6, 132);
        adapterDescriptionCaptionLabelControl.Name = StringLookup.Resolve("adapterDescriptionCaptionLabelControl", 7);
        adapterDescriptionCaptionLabelControl.Size = new System.Drawing.Size(270, 13);
        adapterDescriptionCaptionLabelControl.TabIndex = 44;
        adapterDescriptionCaptionLabelControl.Text = StringLookup.Resolve("", 8);
        // 
        // adapterChannelTextEdit
        // 
        adapterChannelTextEdit.Location = new System.Drawing.Point(282, 103);
        adapterChannelTextEdit.Name = StringLookup.Resolve("adapterChannelTextEdit", 2);
        adapterChannelTextEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
        adapterChannelTextEdit.Properties.Appearance.Options.UseBackColor = true;
        adapterChannelTextEdit.Properties.Appearance.Options.UseTextOptions = true;
        adapterChannelTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        adapterChannelTextEdit.Properties.ReadOnly = true;
        adapterChannelTextEdit.Size = new System.Drawing.Size(121, 20);
        adapterChannelTextEdit.TabIndex = 41;
        // 
        // adapterChannelCaptionLabelControl
        // 
        adapterChannelCaptionLabelControl.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
        adapterChannelCaptionLabelControl.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical;
        adapterChannelCaptionLabelControl.Location = new System.Drawing.Point(6, 106);
        adapterChannelCaptionLabelControl.Name = StringLookup.Resolve("adapterChannelCaptionLabelControl", 3);
        adapterChannelCaptionLabelControl.Size = new System.Drawing.Size(270, 13);
        adapterChannelCaptionLabelControl.TabIndex = 42;
        adapterChannelCaptionLabelControl.Text = StringLookup.Resolve("", 7);
        // 
        // adapterDistanceTextEdit
        // 
        adapterDistanceTextEdit.Location = new System.Drawing.Point(282, 77);
        adapterDistanceTextEdit.Name = StringLookup.Resolve("adapterDistanceTextEdit", 5);
        adapterDistanceTextEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
        adapterDistanceTextEdit.Properties.Appearance.Options.UseBackColor = true;
        adapterDistanceTextEdit.Properties.Appearance.Options.UseTextOptions = true;
        adapterDistanceTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        adapterDistanceTextEdit.Properties.ReadOnly = true;
        adapterDistanceTextEdit.Size = new System.Drawing.Size(121, 20);
        adapterDistanceTextEdit.TabIndex = 39;
        // 
        // adapterDistanceCaptionLabelControl
        // 
        adapterDistanceCaptionLabelControl.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
        adapterDistanceCaptionLabelControl.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical;
        adapterDistanceCaptionLabelControl.Location = new System.Drawing.Point(6, 80);
        adapterDistanceCaptionLabelControl.Name = StringLookup.Resolve("adapterDistanceCaptionLabelControl", 6);
        adapterDistanceCaptionLabelControl.Size = new System.Drawing.Size(270, 13);
        adapterDistanceCaptionLabelControl.TabIndex = 40;
        adapterDistanceCaptionLabelControl.Text = StringLookup.Resolve("", 0);
        // 
        // adapterLinkTextEdit
        // 
        adapterLinkTextEdit.Location = new System.Drawing.Point(282, 51);
        adapterLinkTextEdit.Name = StringLookup.Resolve("adapterLinkTextEdit", 6);
        adapterLinkTextEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
        adapterLinkTextEdit.Properties.Appearance.Options.UseBackColor = true;
        adapterLinkTextEdit.Properties.Appearance.Options.UseTextOptions = true;
        adapterLinkTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        adapterLinkTextEdit.Properties.ReadOnly = true;
        adapterLinkTextEdit.Size = new System.Drawing.Size(121, 20);
        adapterLinkTextEdit.TabIndex = 37;
        // 
        // adapterLinkCaptionLabelControl
        // 
        adapterLinkCaptionLabelControl.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
        adapterLinkCaptionLabelControl.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical;
        adapterLinkCaptionLabelControl.Location = new System.Drawing.Point(6, 54);
        adapterLinkCaptionLabelControl.Name = StringLookup.Resolve("adapterLinkCaptionLabelControl", 6);
        adapterLinkCaptionLabelControl.Size = new System.Drawing.Size(270, 13);
        adapterLinkCaptionLabelControl.TabIndex = 38;
        adapterLinkCaptionLabelControl.Text = StringLookup.Resolve("", 7);
        // 
        // adapterNameTextEdit
        // 
        adapterNameTextEdit.Location = new System.Drawing.Point(282, 25);
        adapterNameTextEdit.Name = StringLookup.Resolve("adapterNameTextEdit", 1);
        adapterNameTextEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
        adapterNameTextEdit.Properties.Appearance.Options.UseBackColor = true;
        adapterNameTextEdit.Properties.Appearance.Options.UseTextOptions = true;
        adapterNameTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        adapterNameTextEdit.Properties.ReadOnly = true;
        adapterNameTextEdit.Size = new System.Drawing.Size(121, 20);
        adapterNameTextEdit.TabIndex = 35;
        // 
        // adapterNameCaptionLabelControl
        // 
        adapterNameCaptionLabelControl.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
        adapterNameCaptionLabelControl.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical;
        adapterNameCaptionLabelControl.Location = new System.Drawing.Point(6, 28);
        adapterNameCaptionLabelControl.Name = StringLookup.Resolve("adapterNameCaptionLabelControl", 5);
        adapterNameCaptionLabelControl.Size = new System.Drawing.Size(270, 13);
        adapterNameCaptionLabelControl.TabIndex = 36;
        adapterNameCaptionLabelControl.Text = StringLookup.Resolve("", 8);
        // 
        // ProfileDetailsPanel
        // 
        AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        // base.Appearance receives a resolved string here; LocalizeCaptions assigns it again with
        // a different second argument.
        base.Appearance = StringLookup.Resolve("computerInformationUserControl", 4);
        // Each group becomes a direct child of the panel; the SetChildIndex calls below fix their
        // z-order.
        Controls.Add(computerGroupControl);
        Controls.Add(monitorsGroupControl);
        Controls.Add(networkGroupControl);
        Controls.Add(filesGroupControl);
        Controls.Add(audioGroupControl);
        // The panel's own Name also comes from StringLookup.Resolve.
        Name = StringLookup.Resolve("Computer", 0);
        // 914 × 446 holds the right column, which reaches y 338, and the left column, which
        // reaches y 321.
        Size = new System.Drawing.Size(914, 446);
        // Each SetChildIndex(…, 0) moves that control to the front, so the last call wins: the
        // final front-to-back order is panelTitle, computer, monitors, network, files, audio. No
        // two of these controls overlap, as the coordinates above show.
        Controls.SetChildIndex(audioGroupControl, 0);
        Controls.SetChildIndex(filesGroupControl, 0);
        Controls.SetChildIndex(networkGroupControl, 0);
        Controls.SetChildIndex(monitorsGroupControl, 0);
        Controls.SetChildIndex(computerGroupControl, 0);
        // panelTitle is moved to the front last, keeping it above every group.
        Controls.SetChildIndex(panelTitle, 0);
        ((System.ComponentModel.ISupportInitialize)computerGroupControl).EndInit();
        // ResumeLayout(false) re-enables layout without running a pass now; the panel's own
        // ResumeLayout at the end and the first display perform the actual layout.
        computerGroupControl.ResumeLayout(false);
        ((System.ComponentModel.ISupportInitialize)osTextEdit.Properties).EndInit();
        ((System.ComponentModel.ISupportInitialize)memoryExistingTextEdit.Properties).EndInit();
        ((System.ComponentModel.ISupportInitialize)memoryUsageTextEdit.Properties).EndInit();
        ((System.ComponentModel.ISupportInitialize)typeTextEdit.Properties).EndInit();
        ((System.ComponentModel.ISupportInitialize)versionTextEdit.Properties).EndInit();
        ((System.ComponentModel.ISupportInitialize)nameTextEdit.Properties).EndInit();
        ((System.ComponentModel.ISupportInitialize)monitorsGroupControl).EndInit();
        // Closes the monitors group's begin-init and suspend pair.
        monitorsGroupControl.ResumeLayout(false);
        ((System.ComponentModel.ISupportInitialize)graphicsTextEdit.Properties).EndInit();
        ((System.ComponentModel.ISupportInitialize)resolution2TextEdit.Properties).EndInit();
        ((System.ComponentModel.ISupportInitialize)resolution1TextEdit.Properties).EndInit();
        ((System.ComponentModel.ISupportInitialize)audioGroupControl).EndInit();
        // Closes the audio group's pair.
        audioGroupControl.ResumeLayout(false);
        ((System.ComponentModel.ISupportInitialize)inputsTextEdit.Properties).EndInit();
        ((System.ComponentModel.ISupportInitialize)soundTextEdit.Properties).EndInit();
        ((System.ComponentModel.ISupportInitialize)outputsTextEdit.Properties).EndInit();
        ((System.ComponentModel.ISupportInitialize)filesGroupControl).EndInit();
        // Closes the files group's pair.
        filesGroupControl.ResumeLayout(false);
        ((System.ComponentModel.ISupportInitialize)osDiskTextEdit.Properties).EndInit();
        ((System.ComponentModel.ISupportInitialize)osDiskPercentTextEdit.Properties).EndInit();
        ((System.ComponentModel.ISupportInitialize)name2TextEdit.Properties).EndInit();
        ((System.ComponentModel.ISupportInitialize)name1TextEdit.Properties).EndInit();
        ((System.ComponentModel.ISupportInitialize)networkGroupControl).EndInit();
        // Closes the network group's pair.
        networkGroupControl.ResumeLayout(false);
        ((System.ComponentModel.ISupportInitialize)adapterActiveTextEdit.Properties).EndInit();
        ((System.ComponentModel.ISupportInitialize)macAddressTextEdit.Properties).EndInit();
        ((System.ComponentModel.ISupportInitialize)interruptNumberTextEdit.Properties).EndInit();
        ((System.ComponentModel.ISupportInitialize)adapterDescriptionTextEdit.Properties).EndInit();
        ((System.ComponentModel.ISupportInitialize)adapterChannelTextEdit.Properties).EndInit();
        ((System.ComponentModel.ISupportInitialize)adapterDistanceTextEdit.Properties).EndInit();
        ((System.ComponentModel.ISupportInitialize)adapterLinkTextEdit.Properties).EndInit();
        ((System.ComponentModel.ISupportInitialize)adapterNameTextEdit.Properties).EndInit();
        // Panel layout resumes last, after every group and editor has finished EndInit.
        ResumeLayout(false);
    }
    /// <summary>
    /// Sets the displayed text of the title, the five group titles and every caption label, plus
    /// base.Appearance, by looking each one up with StringLookup.Resolve. Editors are not touched,
    /// so the data from BindData survives. It dereferences controls without a null check or try
    /// block, so it must run after InitializeComponent, and any exception from StringLookup.Resolve
    /// escapes the constructor.
    /// </summary>
    private void LocalizeCaptions()
    {
        // Replaces the placeholder title assigned in InitializeComponent.
        panelTitle.Text = StringLookup.Resolve("softwareInformationCaptionLabelControl", 6);

        // Group titles are localized in the same pass as their captions, group by group.
        computerGroupControl.Text = StringLookup.Resolve("computerCaptionLabelControl", 2);
        osCaptionLabelControl.Text = StringLookup.Resolve("versionCaptionLabelControl", 0);
        memoryUsageCaptionLabelControl.Text = StringLookup.Resolve("memoryUsageCaptionLabelControl", 5);
        memoryExistingCaptionLabelControl.Text = StringLookup.Resolve("memoryExistingCaptionLabelControl", 7);
        versionCaptionLabelControl.Text = StringLookup.Resolve("versionCaptionLabelControl", 8);
        typeCaptionLabelControl.Text = StringLookup.Resolve("typeCaptionLabelControl", 8);
        nameCaptionLabelControl.Text = StringLookup.Resolve("nameCaptionLabelControl", 0);
        monitorsGroupControl.Text = StringLookup.Resolve("monitorsCaptionLabelControl", 8);
        graphicsCaptionLabelControl.Text = StringLookup.Resolve("graphicsCaptionLabelControl", 3);
        resolution2CaptionLabelControl.Text = StringLookup.Resolve("resolutionCaptionLabelControl", 6);
        resolution1CaptionLabelControl.Text = StringLookup.Resolve("resolutionCaptionLabelControl", 8);
        // The audio captions are localized even though their rows stay disabled and empty.
        audioGroupControl.Text = StringLookup.Resolve("audioCaptionLabelControl", 0);
        outputsCaptionLabelControl.Text = StringLookup.Resolve("inputOutputCaptionLabelControl", 4);
        soundCaptionLabelControl.Text = StringLookup.Resolve("inputOutputCaptionLabelControl", 4);
        inputsCaptionLabelControl.Text = StringLookup.Resolve("audioCaptionLabelControl", 8);
        // Several file captions pass the same key and differ only in the second argument, and two
        // of them pass identical arguments.
        filesGroupControl.Text = StringLookup.Resolve("fileInformationCaptionLabelControl", 5);
        osDiskCaptionLabelControl.Text = StringLookup.Resolve("fileInformationCaptionLabelControl", 2);
        type2CaptionLabelControl.Text = StringLookup.Resolve("fileInformationCaptionLabelControl", 5);
        name2CaptionLabelControl.Text = StringLookup.Resolve("fileInformationCaptionLabelControl", 6);
        type1CaptionLabelControl.Text = StringLookup.Resolve("fileInformationCaptionLabelControl", 6);
        // Every network caption uses one key with varying second arguments; adapterActive and
        // macAddress pass identical arguments, as do interruptNumber and adapterDescription.
        networkGroupControl.Text = StringLookup.Resolve("networkInformationCaptionLabelControl", 1);
        adapterActiveCaptionLabelControl.Text = StringLookup.Resolve("networkInformationCaptionLabelControl", 5);
        macAddressCaptionLabelControl.Text = StringLookup.Resolve("networkInformationCaptionLabelControl", 5);
        interruptNumberCaptionLabelControl.Text = StringLookup.Resolve("networkInformationCaptionLabelControl", 7);
        adapterDescriptionCaptionLabelControl.Text = StringLookup.Resolve("networkInformationCaptionLabelControl", 7);
        adapterChannelCaptionLabelControl.Text = StringLookup.Resolve("networkInformationCaptionLabelControl", 4);
        adapterDistanceCaptionLabelControl.Text = StringLookup.Resolve("networkInformationCaptionLabelControl", 2);
        adapterLinkCaptionLabelControl.Text = StringLookup.Resolve("networkInformationCaptionLabelControl", 0);
        adapterNameCaptionLabelControl.Text = StringLookup.Resolve("networkInformationCaptionLabelControl", 2);
        // Assigned again, replacing the value set at the end of InitializeComponent.
        base.Appearance = StringLookup.Resolve("computerInformationUserControl", 1);
    }
    /// <summary>
    /// Copies display values from snapshot into the editors. BiosInfo fields go in directly or
    /// through format strings. CpuInfo members a to i go in directly, via ToString, or via
    /// one-argument format strings. Three caption and editor pairs in the files and network groups
    /// are disabled. Calling it again overwrites the same editors, but the disabled pairs are never
    /// re-enabled.
    /// </summary>
    public void BindData(Snapshot snapshot)
    {
        // The whole fill is one try block, so the first failure stops every later assignment while
        // earlier ones remain. For example, a null CpuInfo leaves the nine BiosInfo editors
        // filled; then reading CpuInfo.a throws and every files and network editor keeps its
        // previous text.
        try
        {
            // A null snapshot is skipped silently and the editors keep their current text, which
            // is empty on first construction.
            if (snapshot != null)
            {
                // BiosInfo is dereferenced on each of these lines; if it is null, this first
                // assignment already throws and nothing is filled.
                nameTextEdit.Text = snapshot.BiosInfo.Name;
                versionTextEdit.Text = snapshot.BiosInfo.Version;
                typeTextEdit.Text = snapshot.BiosInfo.Type;
                // string.Format puts used memory in {0} and total memory in {1} of the resolved
                // pattern. A pattern naming a higher index throws FormatException and a null
                // pattern throws ArgumentNullException; both are caught below.
                memoryUsageTextEdit.Text = string.Format(StringLookup.Resolve("computerInformationUserControl", 8), snapshot.BiosInfo.UsedMemory, snapshot.BiosInfo.TotalMemory);
                memoryExistingTextEdit.Text = snapshot.BiosInfo.ExistingMemory;
                // Operating system and its version share one editor through a two-argument
                // pattern; the same key and second argument are passed again later for the channel
                // row with only one argument.
                osTextEdit.Text = string.Format(StringLookup.Resolve("computerInformationUserControl", 7), snapshot.BiosInfo.Os, snapshot.BiosInfo.OsVersion);
                resolution1TextEdit.Text = snapshot.BiosInfo.Resolution1;
                resolution2TextEdit.Text = snapshot.BiosInfo.Resolution2;
                graphicsTextEdit.Text = snapshot.BiosInfo.Graphics;
                // Assigned directly, without a format string.
                osDiskPercentTextEdit.Text = snapshot.CpuInfo.a;
                // b goes through ToString before assignment; if b is a null reference, this line
                // throws and stops the rest of the fill.
                osDiskTextEdit.Text = snapshot.CpuInfo.b.ToString();
                // One-argument pattern: snapshot.CpuInfo.c is substituted for {0}; the same key
                // and second argument are passed again for the description row.
                name1TextEdit.Text = string.Format(StringLookup.Resolve("computerInformationUserControl", 5), snapshot.CpuInfo.c);
                // Chained assignment disables the caption and the editor together; no text is
                // written, so this slot of the files group stays empty and greyed.
                name2CaptionLabelControl.Enabled = name2TextEdit.Enabled = false;
                // First network row; the same key and second argument are passed again for the
                // interrupt row.
                adapterNameTextEdit.Text = string.Format(StringLookup.Resolve("computerInformationUserControl", 6), snapshot.CpuInfo.d);
                // The link row is disabled and gets no text.
                adapterLinkCaptionLabelControl.Enabled = adapterLinkTextEdit.Enabled = false;
                // Third network row; each network value uses its own resolved pattern with a
                // single argument.
                adapterDistanceTextEdit.Text = string.Format(StringLookup.Resolve("computerInformationUserControl", 4), snapshot.CpuInfo.e);
                // Fourth network row, filled from snapshot.CpuInfo.f.
                adapterChannelTextEdit.Text = string.Format(StringLookup.Resolve("computerInformationUserControl", 7), snapshot.CpuInfo.f);
                // Fifth network row, filled from snapshot.CpuInfo.g.
                adapterDescriptionTextEdit.Text = string.Format(StringLookup.Resolve("computerInformationUserControl", 5), snapshot.CpuInfo.g);
                // Sixth network row, filled from snapshot.CpuInfo.h.
                interruptNumberTextEdit.Text = string.Format(StringLookup.Resolve("computerInformationUserControl", 6), snapshot.CpuInfo.h);
                // The MAC address row is disabled and gets no text.
                macAddressCaptionLabelControl.Enabled = macAddressTextEdit.Enabled = false;
                // Last assignment of the fill; it runs only if every line above succeeded.
                adapterActiveTextEdit.Text = string.Format(StringLookup.Resolve("computerInformationUserControl", 1), snapshot.CpuInfo.i);
            }
        }
        catch (Exception ex)
        {
            // The exception is passed to ErrorLogger.IgnoreException and not rethrown, so callers,
            // the constructor included, never see a binding failure.
            ErrorLogger.IgnoreException(ex);
        }
    }
}
