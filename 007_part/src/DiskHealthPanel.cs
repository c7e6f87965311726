/*
 * Hosts a dashboard of disk cards plus a privacy-consent checkbox and one OK button, and routes
 * card clicks to other views through the ViewRequested callback. The OK button's Click handler,
 * UpdateState, starts loading in three result panels (records, disk usage and record selection),
 * and both controls stay disabled while they load. Each panel's completion, warning and alert
 * events lead to checkCompleted, which re-enables the controls only once none of the three reports
 * IsBusy. ShowReport pushes a snapshot into the cards, and it shows the temperature card only
 * after SetHddInfo has supplied drive data.
 */
using DevExpress.XtraEditors;
using HDDObserver.Implementation;
using System;
using System.Windows.Forms;

public class DiskHealthPanel : BaseUserControl, IStartable
{
    /// <summary>
    /// Set only through SetHddInfo and read by ShowReport, so SetHddInfo must be called before
    /// ShowReport for the temperature card to appear.
    /// </summary>
    private HddInfo hddInfo;

    System.ComponentModel.IContainer components = null;

    private SystemDrivePanel systemDrivePanel;
    private RecordsPanel recordsPanel;
    private DeviceStatusPanel deviceStatusPanel;
    private UsageMeterControl usageMeterControl;
    private PartitionCard partitionCard;
    private TemperatureCard temperatureCard;
    private DiskUsagePanel diskUsagePanel;
    private RecordSelectionPanel recordSelectionPanel;
    private ItemSummaryPanel itemSummaryPanel;
    private SimpleButton btnOk;

    private CheckBox chkBoxAgreePrivacyPolicy;

    /// <summary>
    /// Becomes true once StartFreePeriod has run or once checkCompleted finds all three panels
    /// idle; the checkbox handler and the OK handler branch on it.
    /// </summary>
    private bool IsStarted { get; set; }

    public DiskHealthPanel()
    {
        InitializeComponent();
        // Commands comes from the static factory, so each instance builds fresh command items and
        // registers another settings-changed handler.
        base.Commands = CreateTestSteps();

        SetUpPrivacyCheckBox();

        btnOk.LookAndFeel.SkinName = "";
        btnOk.LookAndFeel.UseDefaultLookAndFeel = false;

        systemDrivePanel.LinkClicked += (s, e) =>
                                        {
                                            if (ViewRequested != null)
                                            {
                                                ViewRequested(typeof (ScanRequest));
                                            }
                                        };

        // All three completion signals go to checkCompleted, which re-reads every panel's IsBusy,
        // so the order in which panels finish does not matter.
        recordsPanel.Completed += (s, e) => checkCompleted();
        diskUsagePanel.Completed += (s, e) => checkCompleted();
        recordSelectionPanel.SelectionCommitted += (s, e) => checkCompleted();

        // A warning or alert goes to TestRunner first and then re-runs checkCompleted, so a panel
        // that reports a problem still lets the controls update.
        recordsPanel.ShowWarning += (s, e) => OnWarningRaised();
        diskUsagePanel.ShowWarning += (s, e) => OnWarningRaised();
        recordSelectionPanel.ShowWarning += (s, e) => OnWarningRaised();

        recordsPanel.ShowAlert += (s, e) => OnAlertRaised();
        diskUsagePanel.ShowAlert += (s, e) => OnAlertRaised();
        recordSelectionPanel.ShowAlert += (s, e) => OnAlertRaised();
    }

    private void SetUpPrivacyCheckBox()
    {
        // The consent state persists under this key and defaults to checked when nothing is
        // stored; the handler is attached after Checked is restored, so restoring the value does
        // not write it back.
        chkBoxAgreePrivacyPolicy.Checked = SettingsStore.GetValue("privacyagreecheckbox", true);
        chkBoxAgreePrivacyPolicy.CheckedChanged += ChkBoxAgreePrivacyPolicyOnCheckedChanged;

        // When consent was withdrawn earlier, both controls are enabled at once, overriding the
        // disabled state set in InitializeComponent.
        if (!chkBoxAgreePrivacyPolicy.Checked)
        {
            btnOk.Text = "Если установлена Skin pack беритесь из неё и Soft";
            btnOk.Enabled = true;
            chkBoxAgreePrivacyPolicy.Enabled = true;
        }
    }

    private void OnWarningRaised()
    {
        TestRunner.HandleWarning();
        checkCompleted();
    }

    private void OnAlertRaised()
    {
        TestRunner.HandleAlert();
        checkCompleted();
    }

    public void SetFormSize()
    {
        // Layout scales relative to a 951 by 455 reference size.
        ControlLayoutScaler.EnableAutoScale(this, new System.Drawing.Size(951, 455));
    }

    /// <summary>
    /// Builds two commands whose predicates return opposite values of the same boolean setting and
    /// which run the same toggle action; a settings-changed handler makes both raise their change
    /// notification when that key changes, so they refresh together.
    /// </summary>
    public static CommandItem[] CreateTestSteps()
    {
        var first = new CommandItem("SettingsPanelUC_CategoryBusy_SoftwareManagementСategory",
                                    "SeRibboUC_Description_SoftwareManagementСategory",
                                    null,
                                    () => SettingsStore.GetValue("", false));

        var second = new CommandItem("SettingsPanelUC_CategoryBusy_BackupMirgrationCategory",
                                     "SeRibboUC_Description_BackupMirgrationCategory",
                                     null,
                                     () => !SettingsStore.GetValue("", false));

        Action toggle = () =>
                        {
                            bool value = SettingsStore.GetValue("", false);
                            SettingsStore.SetValue("", !value);
                        };

        SettingsStore.AddChangedHandler(new EventHandler<CatalogChangedArgs>((s, e) =>
                                                                             {
                                                                                 if (e.GetKey() == "")
                                                                                 {
                                                                                     first.RaiseChanged();
                                                                                     second.RaiseChanged();
                                                                                 }
                                                                             }));

        first.ExecuteAction = toggle;
        second.ExecuteAction = toggle;

        var commands = new CommandItem[3];
        commands[0] = first;
        commands[1] = second;
        return commands;
    }

    /// <summary>
    /// Returns the input unchanged when the setting reads false, otherwise converts Celsius to
    /// Fahrenheit: 40 becomes 40*9/5+32 = 104.
    /// </summary>
    public static string FormatTemperature(float temp)
    {
        if (!SettingsStore.GetValue("", false))
        {
            return string.Format("", temp);
        }

        return string.Format("", temp*9d/5d + 32d);
    }

    public Action<Type> ViewRequested { get; set; }

    public void HandleScanRequest(ScanRequest request)
    {
        systemDrivePanel.SetStatusSource(request);
    }

    /// <summary>
    /// Null data skips the card updates, but the temperature card update and the record selection
    /// refresh still run; ItemInfos must hold at least one entry because index 0 is read.
    /// </summary>
    public void ShowReport(Snapshot data)
    {
        if (data != null)
        {
            usageMeterControl.UpdateFromSource(data);
            deviceStatusPanel.BindData(data.ItemInfos[0]);
            partitionCard.ShowDetails(data.GetPartitionInfo(), data.GetVolumeInfo());
            itemSummaryPanel.SetSnapshot(data);
        }

        if (hddInfo != null)
        {
            temperatureCard.UpdateFromInfo(hddInfo);
            temperatureCard.Visible = true;
        }

        recordSelectionPanel.RefreshView();
    }

    public void SetHddInfo(HddInfo info)
    {
        hddInfo = info;
    }

    /// <summary>
    /// Each card click handler requests its view only when a ViewRequested callback is set; the
    /// device status and item summary cards both request ReportView.
    /// </summary>
    private void DeviceStatusPanelOnClick(object sender, EventArgs e)
    {
        if (ViewRequested != null)
        {
            ViewRequested(typeof (ReportView));
        }
    }

    private void UsageMeterControlOnClick(object sender, EventArgs e)
    {
        if (ViewRequested != null)
        {
            ViewRequested(typeof (ScanForm));
        }
    }

    private void PartitionCardOnClick(object sender, EventArgs e)
    {
        if (ViewRequested != null)
        {
            ViewRequested(typeof (ProfileDetailsPanel));
        }
    }

    private void DiskUsagePanelOnClick(object sender, EventArgs e)
    {
        if (ViewRequested != null)
        {
            ViewRequested(typeof (TempFilesPanel));
        }
    }

    private void TemperatureCardOnClick(object sender, EventArgs e)
    {
        if (ViewRequested != null)
        {
            ViewRequested(typeof (PageDetailsControl));
        }
    }

    private void RecordSelectionPanelOnClick(object sender, EventArgs e)
    {
        if (ViewRequested != null)
        {
            ViewRequested(typeof (PageGridControl));
        }
    }

    private void RecordsPanelOnClick(object sender, EventArgs e)
    {
        if (ViewRequested != null)
        {
            ViewRequested(typeof (SyncForm));
        }
    }

    private void ItemSummaryPanelOnClick(object sender, EventArgs e)
    {
        if (ViewRequested != null)
        {
            ViewRequested(typeof (ReportView));
        }
    }

    private void checkCompleted()
    {
        // Completion events can arrive off the UI thread, so the check re-runs itself on the UI
        // thread through Invoke before it touches any control.
        if (InvokeRequired)
        {
            Invoke(new MethodInvoker(checkCompleted));
            return;
        }

        // Controls are re-enabled only when all three panels are idle.
        if (!recordsPanel.IsBusy && !diskUsagePanel.IsBusy && !recordSelectionPanel.IsBusy)
        {
            Form parentForm = ParentForm;
            // The OK button is enabled only while this control sits on a form.
            if (parentForm != null)
            {
                btnOk.Enabled = true;
            }

            chkBoxAgreePrivacyPolicy.Enabled = true;
            IsStarted = true;

            if (!IsStarted && !chkBoxAgreePrivacyPolicy.Checked)
            {
                btnOk.Text = "";
            }
            else
            {
                btnOk.Text = "";
            }

            return;
        }

        // Reached while any panel is still busy, which keeps both controls locked until the last
        // load finishes.
        btnOk.Enabled = false;
        chkBoxAgreePrivacyPolicy.Enabled = false;
    }

    /// <summary>
    /// When the setting read here is false and no load has started yet, the full refresh runs;
    /// otherwise each panel starts its own load.
    /// </summary>
    private void UpdateState(object sender, EventArgs e)
    {
        if (!SettingsStore.GetValue("", true) && !IsStarted)
        {
            StartFreePeriod();
            return;
        }

        StartIndependentActivities();
    }

    /// <summary>
    /// Each change is saved at once. Checking the box before any load has started calls
    /// StartFreePeriod; unchecking it enables both controls so the user can still go on.
    /// </summary>
    private void ChkBoxAgreePrivacyPolicyOnCheckedChanged(object sender, EventArgs e)
    {
        SettingsStore.SetValue("privacyagreecheckbox", chkBoxAgreePrivacyPolicy.Checked);

        if (chkBoxAgreePrivacyPolicy.Checked)
        {
            if (!IsStarted)
            {
                StartFreePeriod();
            }
            else
            {
                btnOk.Text = "InsaneWarningUC_InsaneWarningUC_Ok";
            }
        }
        else
        {
            btnOk.Enabled = true;
            chkBoxAgreePrivacyPolicy.Enabled = true;

            if (IsStarted)
            {
                btnOk.Text = "InsaneWarningUC_InsaneWarningUC_Ok";
            }
            else
            {
                btnOk.Text = "InsaneWarningUC_InsaneWarningUC_AgreeWithPrivacy";
            }
        }
    }

    /// <summary>
    /// Locks both controls until checkCompleted finds every panel idle, then asks each panel to
    /// refresh; IsStarted is set last, so later consent changes only relabel the button.
    /// </summary>
    private void StartFreePeriod()
    {
        btnOk.Enabled = false;
        chkBoxAgreePrivacyPolicy.Enabled = false;

        btnOk.Text = "SeUC_ReSetupDiskUC_Data_Loading";

        recordsPanel.QueueRefresh(0, true);
        diskUsagePanel.RefreshDataAsync(false, true);
        recordSelectionPanel.Refresh(true);
        IsStarted = true;
    }

    private void StartIndependentActivities()
    {
        btnOk.Enabled = false;
        chkBoxAgreePrivacyPolicy.Enabled = false;

        btnOk.Text = "SeUC_ReSetupDiskUC_Data_Loading";
        recordsPanel.BeginLoad();
        recordSelectionPanel.CommitSelection();
        // The disk usage load is skipped while Palette reports a defragmenter run, leaving that
        // panel's IsBusy as it was, so completion then depends on the other two panels.
        if (!Palette.IsDefragmenterRunning)
        {
            diskUsagePanel.BeginLoad();
        }
    }

    public void HideSidePanels()
    {
        deviceStatusPanel.Visible = false;
        itemSummaryPanel.Visible = false;
        partitionCard.Visible = false;
    }

    public void Start()
    {
        // Starting only forces a resize pass so that the layout is recalculated.
        OnResize(EventArgs.Empty);
    }

    protected override void Dispose(bool disposing)
    {
        if (disposing && (components != null))
        {
            components.Dispose();
        }
        base.Dispose(disposing);
    }

    #region Windows Form Designer generated code

    /// <summary>
    /// Required method for Designer support - do not modify
    /// the contents of this method with the code editor.
    /// </summary>
    private void InitializeComponent()
    {
        deviceStatusPanel = new DeviceStatusPanel();
        systemDrivePanel = new SystemDrivePanel();
        recordsPanel = new RecordsPanel();
        usageMeterControl = new UsageMeterControl();
        partitionCard = new PartitionCard();
        temperatureCard = new TemperatureCard();
        diskUsagePanel = new DiskUsagePanel();
        recordSelectionPanel = new RecordSelectionPanel();
        itemSummaryPanel = new ItemSummaryPanel();
        btnOk = new SimpleButton();
        chkBoxAgreePrivacyPolicy = new CheckBox();
        SuspendLayout();
        // 
        // panelTitle
        // 
        panelTitle.Location = new System.Drawing.Point(0, 0);
        panelTitle.Size = new System.Drawing.Size(955, 18);
        // 
        // deviceStatusPanel
        // 
        deviceStatusPanel.Cursor = Cursors.Hand;
        deviceStatusPanel.ShowAlert = false;
        deviceStatusPanel.ShowWarning = false;
        deviceStatusPanel.Location = new System.Drawing.Point(11, 23);
        deviceStatusPanel.Name = "";
        deviceStatusPanel.Size = new System.Drawing.Size(300, 102);
        deviceStatusPanel.TabIndex = 7;
        deviceStatusPanel.Title = "";
        deviceStatusPanel.Click += DeviceStatusPanelOnClick;
        // 
        // seHddInfo
        // 
        systemDrivePanel.Cursor = Cursors.Hand;
        systemDrivePanel.ShowAlert = false;
        systemDrivePanel.ShowWarning = false;
        systemDrivePanel.Location = new System.Drawing.Point(629, 239);
        systemDrivePanel.Name = "seHddInfo";
        systemDrivePanel.Size = new System.Drawing.Size(306, 101);
        systemDrivePanel.TabIndex = 7;
        systemDrivePanel.Title = "HddInfo";
        // 
        // seCheckState
        // 
        recordsPanel.Cursor = Cursors.Hand;
        recordsPanel.IsBusy = false;
        ((LinkLabelPanel) recordsPanel).ShowAlert = false;
        ((LinkLabelPanel) recordsPanel).ShowWarning = false;
        recordsPanel.Location = new System.Drawing.Point(629, 132);
        recordsPanel.Name = "seCheckState";
        recordsPanel.Size = new System.Drawing.Size(300, 101);
        recordsPanel.TabIndex = 7;
        recordsPanel.Title = "CheckState";
        recordsPanel.Click += RecordsPanelOnClick;
        // 
        // usageMeterControl
        // 
        usageMeterControl.Cursor = Cursors.Hand;
        usageMeterControl.ShowAlert = false;
        usageMeterControl.ShowWarning = false;
        usageMeterControl.Location = new System.Drawing.Point(317, 24);
        usageMeterControl.Name = "SeDiskUC";
        usageMeterControl.Size = new System.Drawing.Size(306, 102);
        usageMeterControl.TabIndex = 8;
        usageMeterControl.Title = "Disk";
        usageMeterControl.Visible = false;
        usageMeterControl.Click += UsageMeterControlOnClick;
        // 
        // partitionCard
        // 
        partitionCard.Cursor = Cursors.Hand;
        partitionCard.ShowAlert = false;
        partitionCard.ShowWarning = false;
        partitionCard.Location = new System.Drawing.Point(11, 132);
        partitionCard.Name = "seThermometer";
        partitionCard.Size = new System.Drawing.Size(300, 101);
        partitionCard.TabIndex = 9;
        partitionCard.Title = "Thermometer";
        partitionCard.Click += PartitionCardOnClick;
        // 
        // temperatureCard
        // 
        temperatureCard.Cursor = Cursors.Hand;
        temperatureCard.ShowAlert = false;
        temperatureCard.ShowWarning = false;
        temperatureCard.Location = new System.Drawing.Point(11, 239);
        temperatureCard.Name = "seHddConnection";
        temperatureCard.Size = new System.Drawing.Size(300, 101);
        temperatureCard.TabIndex = 10;
        temperatureCard.Title = "HDDConnection";
        temperatureCard.Visible = false;
        temperatureCard.Click += TemperatureCardOnClick;
        // 
        // diskUsagePanel
        // 
        diskUsagePanel.Cursor = Cursors.Hand;
        diskUsagePanel.IsBusy = false;
        ((LinkLabelPanel) diskUsagePanel).ShowAlert = false;
        ((LinkLabelPanel) diskUsagePanel).ShowWarning = false;
        diskUsagePanel.Location = new System.Drawing.Point(317, 132);
        diskUsagePanel.Name = "scanProgress";
        diskUsagePanel.Size = new System.Drawing.Size(306, 101);
        diskUsagePanel.TabIndex = 11;
        diskUsagePanel.Title = "ScanProgress";
        diskUsagePanel.Click += DiskUsagePanelOnClick;
        // 
        // recordSelectionPanel
        // 
        recordSelectionPanel.Cursor = Cursors.Hand;
        ((LinkLabelPanel) recordSelectionPanel).ShowAlert = false;
        recordSelectionPanel.IsBusy = false;
        ((LinkLabelPanel) recordSelectionPanel).ShowWarning = false;
        recordSelectionPanel.Location = new System.Drawing.Point(317, 239);
        recordSelectionPanel.Name = "seStatus";
        recordSelectionPanel.Size = new System.Drawing.Size(306, 101);
        recordSelectionPanel.TabIndex = 12;
        recordSelectionPanel.Title = "Status";
        recordSelectionPanel.Click += RecordSelectionPanelOnClick;
        // 
        // seAbout
        // 
        itemSummaryPanel.Cursor = Cursors.Hand;
        itemSummaryPanel.ShowAlert = false;
        itemSummaryPanel.ShowWarning = false;
        itemSummaryPanel.Location = new System.Drawing.Point(629, 24);
        itemSummaryPanel.Name = "seAbout";
        itemSummaryPanel.Size = new System.Drawing.Size(306, 102);
        itemSummaryPanel.TabIndex = 13;
        itemSummaryPanel.Title = "Information";
        itemSummaryPanel.Click += ItemSummaryPanelOnClick;
        // 
        // btnOk
        // 
        btnOk.Appearance.Font = new System.Drawing.Font("Verdana", 14F);
        btnOk.Appearance.Options.UseFont = true;
        btnOk.DialogResult = DialogResult.OK;
        btnOk.Enabled = false;
        btnOk.Location = new System.Drawing.Point(795, 417);
        btnOk.Name = "btnOk";
        btnOk.Size = new System.Drawing.Size(140, 30);
        btnOk.TabIndex = 14;
        btnOk.Text = "Ok";
        btnOk.Click += UpdateState;
        // 
        // checkBoxAgreePrivacyPolicy
        // 
        chkBoxAgreePrivacyPolicy.AutoSize = true;
        chkBoxAgreePrivacyPolicy.Enabled = false;
        chkBoxAgreePrivacyPolicy.Font = new System.Drawing.Font("Verdana", 14F);
        chkBoxAgreePrivacyPolicy.Location = new System.Drawing.Point(590, 417);
        chkBoxAgreePrivacyPolicy.Name = "chkBoxAgreePrivacyPolicy";
        chkBoxAgreePrivacyPolicy.Size = new System.Drawing.Size(185, 30);
        chkBoxAgreePrivacyPolicy.TabIndex = 15;
        chkBoxAgreePrivacyPolicy.Text = "Ok";
        chkBoxAgreePrivacyPolicy.UseVisualStyleBackColor = true;
        // 
        // SeUC
        // 
        AutoScaleMode = AutoScaleMode.None;
        Controls.Add(chkBoxAgreePrivacyPolicy);
        Controls.Add(btnOk);
        Controls.Add(itemSummaryPanel);
        Controls.Add(systemDrivePanel);
        Controls.Add(recordSelectionPanel);
        Controls.Add(diskUsagePanel);
        Controls.Add(usageMeterControl);
        Controls.Add(recordsPanel);
        Controls.Add(temperatureCard);
        Controls.Add(partitionCard);
        Controls.Add(deviceStatusPanel);

        Name = "SeUC";
        Size = new System.Drawing.Size(955, 467);
        Controls.SetChildIndex(deviceStatusPanel, 0);
        Controls.SetChildIndex(partitionCard, 0);
        Controls.SetChildIndex(temperatureCard, 0);
        Controls.SetChildIndex(recordsPanel, 0);
        Controls.SetChildIndex(usageMeterControl, 0);
        Controls.SetChildIndex(diskUsagePanel, 0);
        Controls.SetChildIndex(recordSelectionPanel, 0);
        Controls.SetChildIndex(systemDrivePanel, 0);
        Controls.SetChildIndex(itemSummaryPanel, 0);
        Controls.SetChildIndex(btnOk, 0);
        Controls.SetChildIndex(panelTitle, 0);
        Controls.SetChildIndex(chkBoxAgreePrivacyPolicy, 0);
        ResumeLayout(false);
        PerformLayout();
    }

    #endregion
}
