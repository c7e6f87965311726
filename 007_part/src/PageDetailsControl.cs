/*
 * Shows one entry of a snapshot's VideoAdapters array as read-only text fields, picked by the
 * index given to the constructor. The constructor builds the layout, replaces label texts from
 * StringResources, fills the fixed fields, then calls ShowPageDetails for the parts it reads from
 * the array by the stored index. Last, it adds one SummaryControl per Partitions entry to a flow
 * panel. A field whose source is null, not positive or out of range is disabled instead of filled.
 */
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;

public class PageDetailsControl : BaseUserControl {
        /// <summary>
        /// Fixed at construction; ShowPageDetails uses it to index whatever array it receives, so
        /// that array needs at least pageIndex + 1 entries.
        /// </summary>
        private readonly int pageIndex;
        private System.ComponentModel.IContainer components;
        private DevExpress.XtraEditors.TextEdit nameEdit;
        private DevExpress.XtraEditors.LabelControl nameLabel;
        private DevExpress.XtraEditors.TextEdit descriptionEdit;
        private DevExpress.XtraEditors.LabelControl descriptionLabel;
        private DevExpress.XtraEditors.TextEdit activeItemEdit;
        private DevExpress.XtraEditors.LabelControl activeItemLabel;
        private DevExpress.XtraEditors.TextEdit extraEdit;
        private DevExpress.XtraEditors.LabelControl extraLabel;
        private System.Windows.Forms.FlowLayoutPanel subPagesPanel;
        private DevExpress.XtraEditors.TextEdit detailEdit;
        private DevExpress.XtraEditors.LabelControl detailLabel;
        private DevExpress.XtraEditors.TextEdit secondDetailEdit;
        private DevExpress.XtraEditors.LabelControl secondDetailLabel;
        private DevExpress.XtraEditors.TextEdit currentTempEdit;
        private DevExpress.XtraEditors.TextEdit secondTempEdit;
        private DevExpress.XtraEditors.TextEdit thirdTempEdit;
        private DevExpress.XtraEditors.LabelControl currentTempLabel;
        private DevExpress.XtraEditors.LabelControl secondTempLabel;
        private DevExpress.XtraEditors.LabelControl thirdTempLabel;
        private DevExpress.XtraEditors.GroupControl temperatureGroup;
        private DevExpress.XtraEditors.GroupControl readingsGroup;
        private DevExpress.XtraEditors.TextEdit degreeEdit;
        private DevExpress.XtraEditors.LabelControl percentLabel;
        private DevExpress.XtraEditors.TextEdit valueEdit;
        private DevExpress.XtraEditors.LabelControl valueLabel;
        private DevExpress.XtraEditors.TextEdit percentEdit;
        private DevExpress.XtraEditors.LabelControl degreeLabel;
        private DevExpress.XtraEditors.GroupControl secondReadingsGroup;
        private DevExpress.XtraEditors.TextEdit secondDegreeEdit;
        private DevExpress.XtraEditors.LabelControl countLabel;
        private DevExpress.XtraEditors.TextEdit countEdit;
        private DevExpress.XtraEditors.LabelControl secondDegreeLabel;

        public PageDetailsControl(Snapshot snapshot, int pageIndex) {
            this.InitializeComponent();
            // Must follow InitializeComponent: it overwrites the Text values set there, and before
            // that call the label fields are still null.
            this.SetLabelTexts();
            this.OpensSlowly = true;
            this.pageIndex = pageIndex;
            VideoAdapter page = snapshot.VideoAdapters[pageIndex];
            this.Appearance = page.Name;
            this.nameEdit.Text = page.Name;
            this.descriptionEdit.Text = page.b;
            // A null LinkSpeed leaves extraEdit empty and disabled.
            if (page.LinkSpeed != null) {
                this.extraEdit.Text = page.LinkSpeed;
            } else {
                this.extraEdit.Enabled = false;
            }
            this.detailEdit.Text = page.n;
            this.secondDetailEdit.Text = page.o;
            // One check covers the whole readings group. For example, PortNumber 3 and
            // RemainingLife 90 show "3°" and "90%". Zero or less disables the group and all three
            // of its edits.
            if (page.PortNumber > 0) {
                this.degreeEdit.Text = page.PortNumber + "°";
                this.valueEdit.Text = page.MediumType;
                this.percentEdit.Text = page.RemainingLife + "%";
            } else {
                this.readingsGroup.Enabled = this.degreeEdit.Enabled = this.valueEdit.Enabled = this.percentEdit.Enabled = false;
            }
            // Receives the same array the snapshot supplied, so the active item, temperatures and
            // second readings come from the same entry as the fields above.
            this.ShowPageDetails(snapshot.VideoAdapters);
            VideoAdapter.SubPageInfo[] subPages = page.Partitions;
            // Controls are added in array order and the flow panel lays them out; an empty
            // Partitions array leaves the panel empty.
            for (int index = 0; index < subPages.Length; ++index) {
                VideoAdapter.SubPageInfo subPage = subPages[index];
                this.subPagesPanel.Controls.Add(new SummaryControl(subPage));
            }
        }

        /// <summary>
        /// Several labels share one resource key, so changing a key's text changes every label that
        /// uses it.
        /// </summary>
        private void SetLabelTexts() {
            this.nameLabel.Text = StringResources.ST_CurrentInfo;
            this.descriptionLabel.Text = StringResources.startPageTitle1;
            this.activeItemLabel.Text = StringResources.SP_SensorTemp;
            this.extraLabel.Text = StringResources.ST_CurrentTemp;
            this.detailLabel.Text = StringResources.SP_MediumSubTemp;
            this.secondDetailLabel.Text = StringResources.TPT_Limit;
            this.currentTempLabel.Text = StringResources.SP_MediumSubTemp;
            this.secondTempLabel.Text = StringResources.fan_speed;
            this.thirdTempLabel.Text = StringResources.TPT_Limit;
            this.temperatureGroup.Text = StringResources.TPT_Limit;
            this.readingsGroup.Text = StringResources.SP_MediumSubTemp;
            this.percentLabel.Text = StringResources.ST_CurrentInfo;
            this.valueLabel.Text = StringResources.SP_HighTemp;
            this.degreeLabel.Text = StringResources.TPT_Limit;
            this.secondReadingsGroup.Text = StringResources.performance_control_mode;
            this.countLabel.Text = StringResources.startPageTitle1;
            this.secondDegreeLabel.Text = StringResources.ST_CurrentInfo;
        }
        public void ShowPageDetails(VideoAdapter[] pages) {
            // A null array returns before any control is touched, so the earlier contents stay.
            if (pages == null) {
                return;
            }
            VideoAdapter page = pages[pageIndex];
            // Guards against indexes outside the array. With 2 partitions, ActivePartition 2 or -1
            // disables the edit.
            if (page.ActivePartition >= 0 && page.ActivePartition < page.Partitions.Length) {
                this.activeItemEdit.Text = page.Partitions[page.ActivePartition].Name;
            } else {
                this.activeItemEdit.Enabled = false;
            }
            // The second and third temperatures are read only when the first is positive, and each
            // is skipped on its own if it is not positive. 45.0 shows as "45.0°C, 113.0°F", with
            // the decimal separator of the current culture.
            if (page.Temperature > 0f) {
                this.currentTempEdit.Text = string.Format("{0:0.0}°C, {1:0.0}°F", page.Temperature, this.CelsiusToFahrenheit(page.Temperature));
                if (page.SecondTemperature > 0f) {
                    this.secondTempEdit.Text = string.Format("{0:0.0}°C, {1:0.0}°F", page.SecondTemperature, this.CelsiusToFahrenheit(page.SecondTemperature));
                }
                if (page.ThirdTemperature > 0f) {
                    this.thirdTempEdit.Text = string.Format("{0:0.0}°C, {1:0.0}°F", page.ThirdTemperature, this.CelsiusToFahrenheit(page.ThirdTemperature));
                }
            } else {
                this.temperatureGroup.Enabled = false;
            }
            // countEdit is filled only when l is positive and m is not -1, using invariant digits.
            // When l is zero or less the group is disabled whatever m holds.
            if (page.l > 0) {
                this.secondDegreeEdit.Text = page.l + "°";
                if (page.m != -1) {
                    this.countEdit.Text = page.m.ToString(CultureInfo.InvariantCulture);
                    return;
                }
            } else {
                this.secondReadingsGroup.Enabled = false;
            }
        }
        /// <summary>
        /// Computed in double and then narrowed, for example 45 × 9 / 5 + 32 = 113.
        /// </summary>
        private float CelsiusToFahrenheit(float celsius) {
            return (float)(celsius * 9d / 5d + 32d);
        }

        protected override void Dispose(bool disposing) {
            // The container is released only on an explicit Dispose, not on the finalizer path;
            // base.Dispose handles the child controls.
            if (disposing && components != null) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Each BeginInit and SuspendLayout here is paired with an EndInit or ResumeLayout at the
        /// end, so the controls apply their settings once. The SetChildIndex(…, 0) calls each move
        /// a control to the front, which leaves subPagesPanel, the last one moved, frontmost.
        /// </summary>
        private void InitializeComponent() {
            this.nameEdit = new DevExpress.XtraEditors.TextEdit();
            this.nameLabel = new DevExpress.XtraEditors.LabelControl();
            this.descriptionEdit = new DevExpress.XtraEditors.TextEdit();
            this.descriptionLabel = new DevExpress.XtraEditors.LabelControl();
            this.activeItemEdit = new DevExpress.XtraEditors.TextEdit();
            this.activeItemLabel = new DevExpress.XtraEditors.LabelControl();
            this.extraEdit = new DevExpress.XtraEditors.TextEdit();
            this.extraLabel = new DevExpress.XtraEditors.LabelControl();
            this.subPagesPanel = new System.Windows.Forms.FlowLayoutPanel();
            this.detailEdit = new DevExpress.XtraEditors.TextEdit();
            this.detailLabel = new DevExpress.XtraEditors.LabelControl();
            this.secondDetailEdit = new DevExpress.XtraEditors.TextEdit();
            this.secondDetailLabel = new DevExpress.XtraEditors.LabelControl();
            this.currentTempEdit = new DevExpress.XtraEditors.TextEdit();
            this.secondTempEdit = new DevExpress.XtraEditors.TextEdit();
            this.thirdTempEdit = new DevExpress.XtraEditors.TextEdit();
            this.currentTempLabel = new DevExpress.XtraEditors.LabelControl();
            this.secondTempLabel = new DevExpress.XtraEditors.LabelControl();
            this.thirdTempLabel = new DevExpress.XtraEditors.LabelControl();
            this.temperatureGroup = new DevExpress.XtraEditors.GroupControl();
            this.readingsGroup = new DevExpress.XtraEditors.GroupControl();
            this.degreeEdit = new DevExpress.XtraEditors.TextEdit();
            this.percentLabel = new DevExpress.XtraEditors.LabelControl();
            this.valueEdit = new DevExpress.XtraEditors.TextEdit();
            this.valueLabel = new DevExpress.XtraEditors.LabelControl();
            this.percentEdit = new DevExpress.XtraEditors.TextEdit();
            this.degreeLabel = new DevExpress.XtraEditors.LabelControl();
            this.secondReadingsGroup = new DevExpress.XtraEditors.GroupControl();
            this.secondDegreeEdit = new DevExpress.XtraEditors.TextEdit();
            this.countLabel = new DevExpress.XtraEditors.LabelControl();
            this.countEdit = new DevExpress.XtraEditors.TextEdit();
            this.secondDegreeLabel = new DevExpress.XtraEditors.LabelControl();
            ((System.ComponentModel.ISupportInitialize)(this.nameEdit.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.descriptionEdit.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.activeItemEdit.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.extraEdit.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.detailEdit.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.secondDetailEdit.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.currentTempEdit.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.secondTempEdit.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.thirdTempEdit.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.temperatureGroup)).BeginInit();
            this.temperatureGroup.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.readingsGroup)).BeginInit();
            this.readingsGroup.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.degreeEdit.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.valueEdit.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.percentEdit.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.secondReadingsGroup)).BeginInit();
            this.secondReadingsGroup.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.secondDegreeEdit.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.countEdit.Properties)).BeginInit();
            this.SuspendLayout();
            // 
            // panelTitle
            // 
            this.panelTitle.Location = new System.Drawing.Point(0, 0);
            this.panelTitle.Size = new System.Drawing.Size(891, 18);
            this.panelTitle.Text = StringLookup.Resolve("", 3);
            // 
            // nameEdit
            // 
            this.nameEdit.Location = new System.Drawing.Point(98, 30);
            this.nameEdit.Name = StringLookup.Resolve("", 0);
            this.nameEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.nameEdit.Properties.Appearance.Options.UseBackColor = true;
            this.nameEdit.Properties.Appearance.Options.UseTextOptions = true;
            this.nameEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.nameEdit.Properties.ReadOnly = true;
            this.nameEdit.Size = new System.Drawing.Size(304, 20);
            this.nameEdit.TabIndex = 10;
            // 
            // nameLabel
            // 
            this.nameLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
            this.nameLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
            this.nameLabel.Location = new System.Drawing.Point(3, 33);
            this.nameLabel.Name = StringLookup.Resolve("", 6);
            this.nameLabel.Size = new System.Drawing.Size(89, 13);
            this.nameLabel.TabIndex = 11;
            this.nameLabel.Text = StringLookup.Resolve("", 4);
            // 
            // descriptionEdit
            // 
            this.descriptionEdit.Location = new System.Drawing.Point(98, 56);
            this.descriptionEdit.Name = StringLookup.Resolve("", 6);
            this.descriptionEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.descriptionEdit.Properties.Appearance.Options.UseBackColor = true;
            this.descriptionEdit.Properties.Appearance.Options.UseTextOptions = true;
            this.descriptionEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.descriptionEdit.Properties.ReadOnly = true;
            this.descriptionEdit.Size = new System.Drawing.Size(304, 20);
            this.descriptionEdit.TabIndex = 12;
            // 
            // descriptionLabel
            // 
            this.descriptionLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
            this.descriptionLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
            this.descriptionLabel.Location = new System.Drawing.Point(3, 59);
            this.descriptionLabel.Name = StringLookup.Resolve("", 1);
            this.descriptionLabel.Size = new System.Drawing.Size(89, 13);
            this.descriptionLabel.TabIndex = 13;
            this.descriptionLabel.Text = StringLookup.Resolve("", 7);
            // 
            // activeItemEdit
            // 
            this.activeItemEdit.Location = new System.Drawing.Point(98, 82);
            this.activeItemEdit.Name = StringLookup.Resolve("", 5);
            this.activeItemEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.activeItemEdit.Properties.Appearance.Options.UseBackColor = true;
            this.activeItemEdit.Properties.Appearance.Options.UseTextOptions = true;
            this.activeItemEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.activeItemEdit.Properties.ReadOnly = true;
            this.activeItemEdit.Size = new System.Drawing.Size(304, 20);
            this.activeItemEdit.TabIndex = 14;
            // 
            // activeItemLabel
            // 
            this.activeItemLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
            this.activeItemLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
            this.activeItemLabel.Location = new System.Drawing.Point(3, 85);
            this.activeItemLabel.Name = StringLookup.Resolve("", 8);
            this.activeItemLabel.Size = new System.Drawing.Size(89, 13);
            this.activeItemLabel.TabIndex = 15;
            this.activeItemLabel.Text = StringLookup.Resolve("", 3);
            // 
            // extraEdit
            // 
            this.extraEdit.Location = new System.Drawing.Point(98, 108);
            this.extraEdit.Name = StringLookup.Resolve("", 0);
            this.extraEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.extraEdit.Properties.Appearance.Options.UseBackColor = true;
            this.extraEdit.Properties.Appearance.Options.UseTextOptions = true;
            this.extraEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.extraEdit.Properties.ReadOnly = true;
            this.extraEdit.Size = new System.Drawing.Size(304, 20);
            this.extraEdit.TabIndex = 16;
            // 
            // extraLabel
            // 
            this.extraLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
            this.extraLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
            this.extraLabel.Location = new System.Drawing.Point(3, 111);
            this.extraLabel.Name = StringLookup.Resolve("", 2);
            this.extraLabel.Size = new System.Drawing.Size(89, 13);
            this.extraLabel.TabIndex = 17;
            this.extraLabel.Text = StringLookup.Resolve("", 7);
            // 
            // subPagesPanel
            // 
            this.subPagesPanel.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left;
            this.subPagesPanel.BackColor = System.Drawing.Color.Transparent;
            this.subPagesPanel.Location = new System.Drawing.Point(8, 203);
            this.subPagesPanel.Name = StringLookup.Resolve("", 7);
            this.subPagesPanel.Size = new System.Drawing.Size(857, 315);
            this.subPagesPanel.TabIndex = 20;
            // 
            // detailEdit
            // 
            this.detailEdit.Location = new System.Drawing.Point(98, 134);
            this.detailEdit.Name = StringLookup.Resolve("", 8);
            this.detailEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.detailEdit.Properties.Appearance.Options.UseBackColor = true;
            this.detailEdit.Properties.Appearance.Options.UseTextOptions = true;
            this.detailEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.detailEdit.Properties.ReadOnly = true;
            this.detailEdit.Size = new System.Drawing.Size(304, 20);
            this.detailEdit.TabIndex = 21;
            // 
            // detailLabel
            // 
            this.detailLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
            this.detailLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
            this.detailLabel.Location = new System.Drawing.Point(3, 137);
            this.detailLabel.Name = StringLookup.Resolve("", 6);
            this.detailLabel.Size = new System.Drawing.Size(89, 13);
            this.detailLabel.TabIndex = 22;
            this.detailLabel.Text = StringLookup.Resolve("", 3);
            // 
            // secondDetailEdit
            // 
            this.secondDetailEdit.Location = new System.Drawing.Point(98, 160);
            this.secondDetailEdit.Name = StringLookup.Resolve("", 2);
            this.secondDetailEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.secondDetailEdit.Properties.Appearance.Options.UseBackColor = true;
            this.secondDetailEdit.Properties.Appearance.Options.UseTextOptions = true;
            this.secondDetailEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.secondDetailEdit.Properties.ReadOnly = true;
            this.secondDetailEdit.Size = new System.Drawing.Size(304, 20);
            this.secondDetailEdit.TabIndex = 23;
            // 
            // secondDetailLabel
            // 
            this.secondDetailLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
            this.secondDetailLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
            this.secondDetailLabel.Location = new System.Drawing.Point(3, 163);
            this.secondDetailLabel.Name = StringLookup.Resolve("", 6);
            this.secondDetailLabel.Size = new System.Drawing.Size(89, 13);
            this.secondDetailLabel.TabIndex = 24;
            this.secondDetailLabel.Text = StringLookup.Resolve("", 0);
            // 
            // currentTempEdit
            // 
            this.currentTempEdit.Location = new System.Drawing.Point(38, 25);
            this.currentTempEdit.Name = StringLookup.Resolve("", 0);
            this.currentTempEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.currentTempEdit.Properties.Appearance.Options.UseBackColor = true;
            this.currentTempEdit.Properties.Appearance.Options.UseTextOptions = true;
            this.currentTempEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.currentTempEdit.Properties.ReadOnly = true;
            this.currentTempEdit.Size = new System.Drawing.Size(85, 20);
            this.currentTempEdit.TabIndex = 27;
            // 
            // secondTempEdit
            // 
            this.secondTempEdit.Location = new System.Drawing.Point(178, 25);
            this.secondTempEdit.Name = StringLookup.Resolve("", 6);
            this.secondTempEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.secondTempEdit.Properties.Appearance.Options.UseBackColor = true;
            this.secondTempEdit.Properties.Appearance.Options.UseTextOptions = true;
            this.secondTempEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.secondTempEdit.Properties.ReadOnly = true;
            this.secondTempEdit.Size = new System.Drawing.Size(80, 20);
            this.secondTempEdit.TabIndex = 28;
            // 
            // thirdTempEdit
            // 
            this.thirdTempEdit.Location = new System.Drawing.Point(309, 25);
            this.thirdTempEdit.Name = StringLookup.Resolve("", 1);
            this.thirdTempEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.thirdTempEdit.Properties.Appearance.Options.UseBackColor = true;
            this.thirdTempEdit.Properties.Appearance.Options.UseTextOptions = true;
            this.thirdTempEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.thirdTempEdit.Properties.ReadOnly = true;
            this.thirdTempEdit.Size = new System.Drawing.Size(73, 20);
            this.thirdTempEdit.TabIndex = 29;
            // 
            // currentTempLabel
            // 
            this.currentTempLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
            this.currentTempLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
            this.currentTempLabel.Location = new System.Drawing.Point(5, 28);
            this.currentTempLabel.Name = StringLookup.Resolve("", 7);
            this.currentTempLabel.Size = new System.Drawing.Size(27, 13);
            this.currentTempLabel.TabIndex = 30;
            this.currentTempLabel.Text = StringLookup.Resolve("", 4);
            // 
            // secondTempLabel
            // 
            this.secondTempLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
            this.secondTempLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
            this.secondTempLabel.Location = new System.Drawing.Point(129, 28);
            this.secondTempLabel.Name = StringLookup.Resolve("", 5);
            this.secondTempLabel.Size = new System.Drawing.Size(43, 13);
            this.secondTempLabel.TabIndex = 31;
            this.secondTempLabel.Text = StringLookup.Resolve("", 1);
            // 
            // thirdTempLabel
            // 
            this.thirdTempLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
            this.thirdTempLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
            this.thirdTempLabel.Location = new System.Drawing.Point(264, 28);
            this.thirdTempLabel.Name = StringLookup.Resolve("", 4);
            this.thirdTempLabel.Size = new System.Drawing.Size(39, 13);
            this.thirdTempLabel.TabIndex = 32;
            this.thirdTempLabel.Text = StringLookup.Resolve("", 7);
            // 
            // temperatureGroup
            // 
            this.temperatureGroup.Controls.Add(this.currentTempEdit);
            this.temperatureGroup.Controls.Add(this.thirdTempLabel);
            this.temperatureGroup.Controls.Add(this.secondTempEdit);
            this.temperatureGroup.Controls.Add(this.secondTempLabel);
            this.temperatureGroup.Controls.Add(this.thirdTempEdit);
            this.temperatureGroup.Controls.Add(this.currentTempLabel);
            this.temperatureGroup.Location = new System.Drawing.Point(408, 87);
            this.temperatureGroup.Name = StringLookup.Resolve("", 0);
            this.temperatureGroup.Size = new System.Drawing.Size(391, 52);
            this.temperatureGroup.TabIndex = 32;
            this.temperatureGroup.Text = StringLookup.Resolve("", 3);
            // 
            // readingsGroup
            // 
            this.readingsGroup.Controls.Add(this.degreeEdit);
            this.readingsGroup.Controls.Add(this.percentLabel);
            this.readingsGroup.Controls.Add(this.valueEdit);
            this.readingsGroup.Controls.Add(this.valueLabel);
            this.readingsGroup.Controls.Add(this.percentEdit);
            this.readingsGroup.Controls.Add(this.degreeLabel);
            this.readingsGroup.Location = new System.Drawing.Point(408, 29);
            this.readingsGroup.Name = StringLookup.Resolve("", 4);
            this.readingsGroup.Size = new System.Drawing.Size(391, 52);
            this.readingsGroup.TabIndex = 33;
            this.readingsGroup.Text = StringLookup.Resolve("", 7);
            // 
            // degreeEdit
            // 
            this.degreeEdit.Location = new System.Drawing.Point(83, 25);
            this.degreeEdit.Name = StringLookup.Resolve("", 7);
            this.degreeEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.degreeEdit.Properties.Appearance.Options.UseBackColor = true;
            this.degreeEdit.Properties.Appearance.Options.UseTextOptions = true;
            this.degreeEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.degreeEdit.Properties.ReadOnly = true;
            this.degreeEdit.Size = new System.Drawing.Size(54, 20);
            this.degreeEdit.TabIndex = 27;
            // 
            // percentLabel
            // 
            this.percentLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
            this.percentLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
            this.percentLabel.Location = new System.Drawing.Point(264, 28);
            this.percentLabel.Name = StringLookup.Resolve("", 1);
            this.percentLabel.Size = new System.Drawing.Size(58, 13);
            this.percentLabel.TabIndex = 32;
            this.percentLabel.Text = StringLookup.Resolve("", 5);
            // 
            // valueEdit
            // 
            this.valueEdit.Location = new System.Drawing.Point(204, 25);
            this.valueEdit.Name = StringLookup.Resolve("", 0);
            this.valueEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.valueEdit.Properties.Appearance.Options.UseBackColor = true;
            this.valueEdit.Properties.Appearance.Options.UseTextOptions = true;
            this.valueEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.valueEdit.Properties.ReadOnly = true;
            this.valueEdit.Size = new System.Drawing.Size(54, 20);
            this.valueEdit.TabIndex = 28;
            // 
            // valueLabel
            // 
            this.valueLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
            this.valueLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
            this.valueLabel.Location = new System.Drawing.Point(143, 28);
            this.valueLabel.Name = StringLookup.Resolve("", 6);
            this.valueLabel.Size = new System.Drawing.Size(55, 13);
            this.valueLabel.TabIndex = 31;
            this.valueLabel.Text = StringLookup.Resolve("", 5);
            // 
            // percentEdit
            // 
            this.percentEdit.Location = new System.Drawing.Point(328, 25);
            this.percentEdit.Name = StringLookup.Resolve("", 4);
            this.percentEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.percentEdit.Properties.Appearance.Options.UseBackColor = true;
            this.percentEdit.Properties.Appearance.Options.UseTextOptions = true;
            this.percentEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.percentEdit.Properties.ReadOnly = true;
            this.percentEdit.Size = new System.Drawing.Size(54, 20);
            this.percentEdit.TabIndex = 29;
            // 
            // degreeLabel
            // 
            this.degreeLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
            this.degreeLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
            this.degreeLabel.Location = new System.Drawing.Point(25, 28);
            this.degreeLabel.Name = StringLookup.Resolve("", 4);
            this.degreeLabel.Size = new System.Drawing.Size(52, 13);
            this.degreeLabel.TabIndex = 30;
            this.degreeLabel.Text = StringLookup.Resolve("", 3);
            // 
            // secondReadingsGroup
            // 
            this.secondReadingsGroup.Controls.Add(this.secondDegreeEdit);
            this.secondReadingsGroup.Controls.Add(this.countLabel);
            this.secondReadingsGroup.Controls.Add(this.countEdit);
            this.secondReadingsGroup.Controls.Add(this.secondDegreeLabel);
            this.secondReadingsGroup.Location = new System.Drawing.Point(408, 145);
            this.secondReadingsGroup.Name = StringLookup.Resolve("", 8);
            this.secondReadingsGroup.Size = new System.Drawing.Size(391, 52);
            this.secondReadingsGroup.TabIndex = 33;
            this.secondReadingsGroup.Text = StringLookup.Resolve("", 3);
            // 
            // secondDegreeEdit
            // 
            this.secondDegreeEdit.Location = new System.Drawing.Point(83, 25);
            this.secondDegreeEdit.Name = StringLookup.Resolve("", 2);
            this.secondDegreeEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.secondDegreeEdit.Properties.Appearance.Options.UseBackColor = true;
            this.secondDegreeEdit.Properties.Appearance.Options.UseTextOptions = true;
            this.secondDegreeEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.secondDegreeEdit.Properties.ReadOnly = true;
            this.secondDegreeEdit.Size = new System.Drawing.Size(115, 20);
            this.secondDegreeEdit.TabIndex = 27;
            // 
            // countLabel
            // 
            this.countLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
            this.countLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
            this.countLabel.Location = new System.Drawing.Point(204, 28);
            this.countLabel.Name = StringLookup.Resolve("", 1);
            this.countLabel.Size = new System.Drawing.Size(57, 13);
            this.countLabel.TabIndex = 32;
            this.countLabel.Text = StringLookup.Resolve("", 5);
            // 
            // countEdit
            // 
            this.countEdit.Location = new System.Drawing.Point(267, 25);
            this.countEdit.Name = StringLookup.Resolve("", 8);
            this.countEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.countEdit.Properties.Appearance.Options.UseBackColor = true;
            this.countEdit.Properties.Appearance.Options.UseTextOptions = true;
            this.countEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.countEdit.Properties.ReadOnly = true;
            this.countEdit.Size = new System.Drawing.Size(115, 20);
            this.countEdit.TabIndex = 29;
            // 
            // secondDegreeLabel
            // 
            this.secondDegreeLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
            this.secondDegreeLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
            this.secondDegreeLabel.Location = new System.Drawing.Point(30, 28);
            this.secondDegreeLabel.Name = StringLookup.Resolve("", 2);
            this.secondDegreeLabel.Size = new System.Drawing.Size(47, 13);
            this.secondDegreeLabel.TabIndex = 30;
            this.secondDegreeLabel.Text = StringLookup.Resolve("", 8);
            // 
            // PageDetailsControl
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Appearance = StringLookup.Resolve("", 1);
            this.Controls.Add(this.subPagesPanel);
            this.Controls.Add(this.secondReadingsGroup);
            this.Controls.Add(this.readingsGroup);
            this.Controls.Add(this.temperatureGroup);
            this.Controls.Add(this.secondDetailEdit);
            this.Controls.Add(this.secondDetailLabel);
            this.Controls.Add(this.detailEdit);
            this.Controls.Add(this.detailLabel);
            this.Controls.Add(this.descriptionEdit);
            this.Controls.Add(this.extraEdit);
            this.Controls.Add(this.activeItemEdit);
            this.Controls.Add(this.nameEdit);
            this.Controls.Add(this.nameLabel);
            this.Controls.Add(this.extraLabel);
            this.Controls.Add(this.activeItemLabel);
            this.Controls.Add(this.descriptionLabel);
            this.Name = StringLookup.Resolve("", 7);
            this.Size = new System.Drawing.Size(891, 521);
            this.Controls.SetChildIndex(this.descriptionLabel, 0);
            this.Controls.SetChildIndex(this.activeItemLabel, 0);
            this.Controls.SetChildIndex(this.extraLabel, 0);
            this.Controls.SetChildIndex(this.nameLabel, 0);
            this.Controls.SetChildIndex(this.nameEdit, 0);
            this.Controls.SetChildIndex(this.activeItemEdit, 0);
            this.Controls.SetChildIndex(this.extraEdit, 0);
            this.Controls.SetChildIndex(this.descriptionEdit, 0);
            this.Controls.SetChildIndex(this.panelTitle, 0);
            this.Controls.SetChildIndex(this.detailLabel, 0);
            this.Controls.SetChildIndex(this.detailEdit, 0);
            this.Controls.SetChildIndex(this.secondDetailLabel, 0);
            this.Controls.SetChildIndex(this.secondDetailEdit, 0);
            this.Controls.SetChildIndex(this.temperatureGroup, 0);
            this.Controls.SetChildIndex(this.readingsGroup, 0);
            this.Controls.SetChildIndex(this.secondReadingsGroup, 0);
            this.Controls.SetChildIndex(this.subPagesPanel, 0);
            ((System.ComponentModel.ISupportInitialize)(this.nameEdit.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.descriptionEdit.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.activeItemEdit.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.extraEdit.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.detailEdit.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.secondDetailEdit.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.currentTempEdit.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.secondTempEdit.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.thirdTempEdit.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.temperatureGroup)).EndInit();
            this.temperatureGroup.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.readingsGroup)).EndInit();
            this.readingsGroup.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.degreeEdit.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.valueEdit.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.percentEdit.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.secondReadingsGroup)).EndInit();
            this.secondReadingsGroup.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.secondDegreeEdit.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.countEdit.Properties)).EndInit();
            this.ResumeLayout(false);
        }
}
