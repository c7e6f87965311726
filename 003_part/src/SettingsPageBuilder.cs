/*
 * Builds the six pages of a tabbed settings window and returns them in display order. Each page is
 * a ModulePage made from a title and an array of ModuleEntry objects. Each entry wraps a
 * ContentGroup of user controls, and those controls are either stand-alone panels or
 * ColumnLayoutPanel columns. The columns are filled with controls that TweakerAdapter makes from
 * tweak objects. Every control is created fresh on each call. The caller's BuildProgress is
 * advanced at fixed points as each page is finished.
 */
using System.Windows.Forms;
using Interfaces;

internal static class SettingsPageBuilder
{
	/// <summary>
	/// Builds everything eagerly in one pass, page by page, with no branching except the flag check
	/// before page 3. The progress steps are 20, 40, 60, 80, 90, 95, 97 and 100. They only ever
	/// rise, but they are not proportional to the work done: page 3 holds most of the controls yet
	/// sits between 80 and 90.
	/// </summary>
	public static ModulePage[] BuildPages(BuildProgress progress)
	{
		// The builder only writes Progress and never reads it. The first step is reported before
		// any page work starts, so a listener shows movement straight away.
		progress.Progress = 20;
		Diagnostics2.b(false);
		// The command line is read before any panel or tweak object is constructed. Anything it
		// sets up is therefore already in place when the constructors below run.
		StartupTasks.ReadCommandLine();
		// The first two pages get their titles from identical DecodeString arguments, so their
		// titles come from the same input.
		string text = Localizer.DecodeString("뵛ᄒ", 1);
		// Page 1 has two entries, each holding a single stand-alone panel rather than columns of
		// tweak controls.
		ModuleEntry[] array = new ModuleEntry[2];
		array[0] = new ModuleEntry(new ContentGroup(new BaseUserControl[] { new DiskHealthPanel() }), Localizer.DecodeString("춻ﰅ줯", 2), Localizer.DecodeString("跰폃첲僶", 7), Localizer.DecodeString("䷿䢐樟㣓", 4), false);
		// MainForm.Data is read at this moment. This panel, and the other panels given
		// MainForm.Data below, receive whatever value it holds when the builder runs.
		array[1] = new ModuleEntry(new ContentGroup(new BaseUserControl[] { new ProfileDetailsPanel(MainForm.Data) }), Localizer.DecodeString("陡猱", 1), Localizer.DecodeString("跰폃첲僶", 4), Localizer.DecodeString("춻ﰅ줯", 2), false);
		ModulePage page1 = new ModulePage(text, array);
		progress.Progress = 40;
		string text2 = Localizer.DecodeString("뵛ᄒ", 1);
		// Page 2 has eight entries and uses two ModuleEntry constructor forms. Entries 2, 3, 5, 6
		// and 7 pass an extra Type, which is always the type of the one control in that entry's
		// group. Entries 0, 1 and 4 omit it.
		ModuleEntry[] array2 = new ModuleEntry[8];
		array2[0] = new ModuleEntry(new ContentGroup(new BaseUserControl[] { new PageGridControl() }), Localizer.DecodeString("죧쁯嘿悶", 3), Localizer.DecodeString("跰폃첲僶", 4), Localizer.DecodeString("陡猱", 1), false);
		array2[1] = new ModuleEntry(new ContentGroup(new BaseUserControl[] { new ReportView(MainForm.Data) }), Localizer.DecodeString("몜銐", 6), Localizer.DecodeString("◨彈晉竇", 8), Localizer.DecodeString("녓㮮㘈", 5), false);
		array2[2] = new ModuleEntry(new ContentGroup(new BaseUserControl[] { new ScanForm() }), typeof(ScanForm), Localizer.DecodeString("陡猱", 1), Localizer.DecodeString("陡猱", 1), Localizer.DecodeString("跰폃첲僶", 4), false);
		array2[3] = new ModuleEntry(new ContentGroup(new BaseUserControl[] { new TempFilesPanel() }), typeof(TempFilesPanel), Localizer.DecodeString("춉㶇", 7), Localizer.DecodeString("⛚躶㵐", 0), Localizer.DecodeString("屷聂", 2), true);
		array2[4] = new ModuleEntry(new ContentGroup(new BaseUserControl[] { new ScanControl() }), Localizer.DecodeString("죧쁯嘿悶", 3), Localizer.DecodeString("◨彈晉竇", 8), Localizer.DecodeString("跰폃첲僶", 4), false);
		array2[5] = new ModuleEntry(new ContentGroup(new BaseUserControl[] { new ScanRequest() }), typeof(ScanRequest), Localizer.DecodeString("죧쁯嘿悶", 3), Localizer.DecodeString("죧쁯嘿悶", 3), Localizer.DecodeString("跰폃첲僶", 4), true);
		array2[6] = new ModuleEntry(new ContentGroup(new BaseUserControl[] { new SyncForm() }), typeof(SyncForm), Localizer.DecodeString("몜銐", 6), Localizer.DecodeString("녓㮮㘈", 5), Localizer.DecodeString("녓㮮㘈", 5), true);
		// The second constructor argument here is a fixed 0, and the matching Type is passed to
		// the entry.
		array2[7] = new ModuleEntry(new ContentGroup(new BaseUserControl[] { new PageDetailsControl(MainForm.Data, 0) }), typeof(PageDetailsControl), Localizer.DecodeString("넃", 8), Localizer.DecodeString("屷聂", 2), Localizer.DecodeString("陡猱", 1), true);
		ModulePage page2 = new ModulePage(text2, array2);
		progress.Progress = 60;
		// The result of this call is not used. The call runs only when the flag is set, and it
		// runs between the building of pages 2 and 3.
		if (AppPaths.__n5feceb66ffc86f38d952786c)
		{
			Diagnostics2.b(false);
		}
		// Page 3 is built next. It has four entries, and the first three hold multi-column tweak
		// layouts.
		progress.Progress = 80;
		string text3 = Localizer.DecodeString("⻀ⶃ", 0);
		ModuleEntry[] array3 = new ModuleEntry[4];
		// Only slots 0 and 1 are filled by the initializer. Slots 2 and 3 stay null until the
		// assignments below. Those assignments must stay ahead of the ContentGroup construction
		// for this array, or the group would receive null columns.
		BaseUserControl[] groups = new BaseUserControl[4]
		{
			new ColumnLayoutPanel(Localizer.DecodeString("ﱈ䳵刵味", 5), new Control[] { TweakerAdapter.CreateControl(new RegistryToggleTweak01()), TweakerAdapter.CreateControl(new RegistryToggleTweak02()), TweakerAdapter.CreateControl(new RegistryToggleTweak03()), TweakerAdapter.CreateControl(new RegistryToggleTweak04()), TweakerAdapter.CreateControl(new RegistryToggleTweak05()), TweakerAdapter.CreateControl(new RegistryToggleTweak06()), TweakerAdapter.CreateControl(new RegistryToggleTweak07()), TweakerAdapter.CreateControl(new ProgramLaunchTweak(), 150) }),
			new ColumnLayoutPanel(Localizer.DecodeString("ﱈ䳵刵味", 5), new Control[] { TweakerAdapter.CreateControl(new RegistryToggleTweak08()), TweakerAdapter.CreateControl(new RegistryToggleTweak09()), TweakerAdapter.CreateControl(new RegistryToggleTweak10()), TweakerAdapter.CreateControl(new RegistryToggleTweak11()), TweakerAdapter.CreateControl(new RegistryToggleTweak12()), TweakerAdapter.CreateControl(new RegistryToggleTweak13()), TweakerAdapter.CreateControl(new RegistryToggleTweak14()) }),
			null,
			null
		};
		string text4 = Localizer.DecodeString("빠䅌", 2);
		Control[] array4 = new Control[4];
		// Each control in this column gets the extra integer 155, and the column itself is built
		// with 155 as well, through the ColumnLayoutPanel overload that takes an integer first.
		array4[0] = TweakerAdapter.CreateControl(new DelaySetting(), 155);
		array4[1] = TweakerAdapter.CreateControl(new IntervalTweak2(), 155);
		array4[2] = TweakerAdapter.CreateControl(new IntervalTweak3(), 155);
		array4[3] = TweakerAdapter.CreateControl(new LimitSetting(), 155);
		groups[2] = new ColumnLayoutPanel(155, text4, array4);
		string text5 = Localizer.DecodeString("陬媠婇", 3);
		Control[] array5 = new Control[5];
		array5[0] = TweakerAdapter.CreateControl(new WindowsTweaks());
		array5[1] = TweakerAdapter.CreateControl(new RegistryToggleTweak15());
		// ByteRangeSelector also appears in a later column of this page. Each CreateControl call
		// gets its own new instance, so the two controls do not share an object.
		array5[2] = TweakerAdapter.CreateControl(new ByteRangeSelector());
		array5[3] = TweakerAdapter.CreateControl(new RegistryToggleTweak16());
		array5[4] = TweakerAdapter.CreateControl(new RegistryToggleTweak17());
		groups[3] = new ColumnLayoutPanel(text5, array5);
		// By this point all four slots of groups have been assigned, so the entry gets four
		// columns.
		array3[0] = new ModuleEntry(new ContentGroup(groups), Localizer.DecodeString("陬媠婇", 3), Localizer.DecodeString("Ⱗ牢", 0), Localizer.DecodeString("陬媠婇", 3), true);
		// Same pattern as above: only slot 0 is filled here, and slots 1, 2 and 3 are assigned at
		// the next three column builds, before the entry is created.
		BaseUserControl[] groups2 = new BaseUserControl[4]
		{
			new ColumnLayoutPanel(Localizer.DecodeString("ﱈ䳵刵味", 5), new Control[] { TweakerAdapter.CreateControl(new UserTweakOne()), TweakerAdapter.CreateControl(new UserTweakTwo()), TweakerAdapter.CreateControl(new MachineTweakOne()), TweakerAdapter.CreateControl(new UserTweakThree()), TweakerAdapter.CreateControl(new UserTweakFour()), TweakerAdapter.CreateControl(new UserTweakFive()), TweakerAdapter.CreateControl(new UserTweakSix()), TweakerAdapter.CreateControl(new MachineTweakTwo()), TweakerAdapter.CreateControl(new UserTweakSeven()), TweakerAdapter.CreateControl(new UserTweakEight()) }),
			null,
			null,
			null
		};
		string text6 = Localizer.DecodeString("陬媠婇", 3);
		Control[] array6 = new Control[4];
		array6[0] = TweakerAdapter.CreateControl(new VistaMachineTweak());
		array6[1] = TweakerAdapter.CreateControl(new UserTweakNine());
		array6[2] = TweakerAdapter.CreateControl(new UserTweakTen());
		array6[3] = TweakerAdapter.CreateControl(new UserTweakEleven());
		groups2[1] = new ColumnLayoutPanel(text6, array6);
		string text7 = Localizer.DecodeString("僔ṏ[", 6);
		// A ten-control column built the same way as the others: one new tweak object per
		// CreateControl call.
		Control[] array7 = new Control[10];
		array7[0] = TweakerAdapter.CreateControl(new RegistryToggleAlpha());
		array7[1] = TweakerAdapter.CreateControl(new RegistryToggleBeta());
		array7[2] = TweakerAdapter.CreateControl(new RegistryToggleGamma());
		array7[3] = TweakerAdapter.CreateControl(new RegistryToggleDelta());
		array7[4] = TweakerAdapter.CreateControl(new RegistryToggleEpsilon());
		array7[5] = TweakerAdapter.CreateControl(new RegistryToggleZeta());
		array7[6] = TweakerAdapter.CreateControl(new RegistryToggleEta());
		array7[7] = TweakerAdapter.CreateControl(new RegistryToggleTheta());
		array7[8] = TweakerAdapter.CreateControl(new RegistryToggleIota());
		array7[9] = TweakerAdapter.CreateControl(new RegistryToggleKappa());
		groups2[2] = new ColumnLayoutPanel(text7, array7);
		string text8 = Localizer.DecodeString("障奬", 2);
		Control[] array8 = new Control[3];
		array8[0] = TweakerAdapter.CreateControl(new DeletableValueTweak());
		array8[1] = TweakerAdapter.CreateControl(new MultiStringValueTweak());
		array8[2] = TweakerAdapter.CreateControl(new TemplateFileTweak());
		groups2[3] = new ColumnLayoutPanel(text8, array8);
		// All four columns of groups2 are set before this line, so the entry's ContentGroup holds
		// no null slots.
		array3[1] = new ModuleEntry(new ContentGroup(groups2), Localizer.DecodeString("䘳ⰵ", 7), Localizer.DecodeString("⏝私", 5), Localizer.DecodeString("障奬", 2), true);
		// This two-column layout passes 0 as the second DecodeString argument for both column
		// titles, unlike the other columns on this page. The first column lists
		// RefreshIntervalSelector twice and ByteRangeSelector once more. Each listing is a
		// separate instance and becomes its own control.
		BaseUserControl[] groups3 = new BaseUserControl[2]
		{
			new ColumnLayoutPanel(Localizer.DecodeString("ﱈ䳵刵味", 0), new Control[] { TweakerAdapter.CreateControl(new InvertedDwordTweak()), TweakerAdapter.CreateControl(new PairedBoolTweak()), TweakerAdapter.CreateControl(new CombinedStateTweak()), TweakerAdapter.CreateControl(new LocalMachineValueTweak2()), TweakerAdapter.CreateControl(new LocalMachineFlagTweak3()), TweakerAdapter.CreateControl(new DwordToggleTweak()), TweakerAdapter.CreateControl(new CurrentUserValueTweak()), TweakerAdapter.CreateControl(new LocalMachineBoolTweak()), TweakerAdapter.CreateControl(new CurrentUserBoolTweak()), TweakerAdapter.CreateControl(new CurrentUserFlagTweak2()), TweakerAdapter.CreateControl(new SystemDwordTweak()), TweakerAdapter.CreateControl(new RefreshIntervalSelector()), TweakerAdapter.CreateControl(new UserRegistryToggle()), TweakerAdapter.CreateControl(new UserFlagTweak()), TweakerAdapter.CreateControl(new MachineAndUserFlagTweak()), TweakerAdapter.CreateControl(new HelperFlagTweak()), TweakerAdapter.CreateControl(new MachineValueMatchTweak()), TweakerAdapter.CreateControl(new DualHiveFlagTweak()), TweakerAdapter.CreateControl(new ByteRangeSelector()), TweakerAdapter.CreateControl(new ScaleUpDownComponent()), TweakerAdapter.CreateControl(new CounterUpDownComponent()), TweakerAdapter.CreateControl(new MachineFlagTweak()), TweakerAdapter.CreateControl(new IntervalOptionsComponent()), TweakerAdapter.CreateControl(new TimeoutTweak()), TweakerAdapter.CreateControl(new NumericSpinnerTweak()), TweakerAdapter.CreateControl(new RefreshIntervalSelector()), TweakerAdapter.CreateControl(new InternalFlagTweak()) }),
			new ColumnLayoutPanel(Localizer.DecodeString("ﱈ䳵刵味", 0), new Control[] { TweakerAdapter.CreateControl(new LocalMachineFlagTweak()), TweakerAdapter.CreateControl(new LocalMachineValueTweak()), TweakerAdapter.CreateControl(new LocalMachineStateTweak()), TweakerAdapter.CreateControl(new LocalMachineToggleTweak()), TweakerAdapter.CreateControl(new ValueCheckTweak()), TweakerAdapter.CreateControl(new ByteFlagTweak()), TweakerAdapter.CreateControl(new RegistryToggleTweakOne2()), TweakerAdapter.CreateControl(new RegistryToggleTweakTwo2()), TweakerAdapter.CreateControl(new RegistryToggleTweakThree2()), TweakerAdapter.CreateControl(new RegistryToggleTweakFour2()), TweakerAdapter.CreateControl(new RegistryToggleTweakFive2()), TweakerAdapter.CreateControl(new RegistryFlagSetTweak()), TweakerAdapter.CreateControl(new LocalMachineSwitchTweak()), TweakerAdapter.CreateControl(new UnsignedValueTweak()), TweakerAdapter.CreateControl(new CompositeFlagTweak()), TweakerAdapter.CreateControl(new LocalMachineOptionTweak()) })
		};
		array3[2] = new ModuleEntry(new ContentGroup(groups3), Localizer.DecodeString("⻀ⶃ", 0), Localizer.DecodeString("Ⱗ牢", 5), Localizer.DecodeString("생峓", 6), true);
		// The last entry of page 3 holds one stand-alone panel, and its final argument is false,
		// unlike the three tweak entries before it.
		array3[3] = new ModuleEntry(new ContentGroup(new BaseUserControl[] { new ConfigurationPanel() }), Localizer.DecodeString("듥䪔湡", 4), Localizer.DecodeString("Ⱗ牢", 5), Localizer.DecodeString("ウ佡", 8), false);
		ModulePage page3 = new ModulePage(text3, array3);
		progress.Progress = 90;
		string text9 = Localizer.DecodeString("陡猱", 1);
		// Page 4 has three entries. It is the first page whose entries pass a literal rather than
		// a decoded string as the fourth ModuleEntry argument, and the pages after it do the same.
		ModuleEntry[] array9 = new ModuleEntry[3];
		array9[0] = new ModuleEntry(new ContentGroup(new BaseUserControl[] { new ProfileHost() }), Localizer.DecodeString("몜銐", 6), Localizer.DecodeString("춻ﰅ줯", 4), "", false);
		// These columns take their controls from CreateControls over collections that TweakGroups
		// returns, so their contents and counts are set there, not here.
		BaseUserControl[] groups4 = new BaseUserControl[2]
		{
			new ColumnLayoutPanel(Localizer.DecodeString("陡猱", 1), TweakerAdapter.CreateControls(TweakGroups.Launchers())),
			new ColumnLayoutPanel(Localizer.DecodeString("녓㮮㘈", 5), TweakerAdapter.CreateControls(TweakGroups.FolderAndOtherTweaks()))
		};
		array9[1] = new ModuleEntry(new ContentGroup(groups4), Localizer.DecodeString("춉㶇", 7), Localizer.DecodeString("녓㮮㘈", 5), "", false);
		BaseUserControl[] groups5 = new BaseUserControl[3]
		{
			new ColumnLayoutPanel(Localizer.DecodeString("䒴⎨映襂", 5), TweakerAdapter.CreateControls(TweakGroups.RegistryTweaks())),
			new ColumnLayoutPanel(Localizer.DecodeString("", 3), TweakerAdapter.CreateControls(TweakGroups.RegistryToggleTweaks())),
			new ColumnLayoutPanel(Localizer.DecodeString("", 2), TweakerAdapter.CreateControls(TweakGroups.RegistryFlagToggles()))
		};
		// Three columns, each filled by a different TweakGroups collection.
		array9[2] = new ModuleEntry(new ContentGroup(groups5), Localizer.DecodeString("", 0), Localizer.DecodeString("", 6), "", true);
		ModulePage page4 = new ModulePage(text9, array9);
		progress.Progress = 95;
		// Page 5 has three entries of two columns each, built with the inline CreateControl style
		// used on page 3.
		string text11 = Localizer.DecodeString("〿좃", 6);
		ModuleEntry[] array11 = new ModuleEntry[3];
		BaseUserControl[] groups6 = new BaseUserControl[2]
		{
			new ColumnLayoutPanel(Localizer.DecodeString("陡猱", 1), new Control[] { TweakerAdapter.CreateControl(new ExplorerTweaks()) }),
			new ColumnLayoutPanel(Localizer.DecodeString("〿좃", 6), new Control[] { TweakerAdapter.CreateControl(new ShellTweaks()) })
		};
		array11[0] = new ModuleEntry(new ContentGroup(groups6), Localizer.DecodeString("녓㮮㘈", 5), Localizer.DecodeString("녓㮮㘈", 5), "", false);
		BaseUserControl[] groups7 = new BaseUserControl[2]
		{
			new ColumnLayoutPanel(Localizer.DecodeString("똘∝裐澆妱", 8), new Control[] { TweakerAdapter.CreateControl(new MachineFlagTweak2()), TweakerAdapter.CreateControl(new ServiceToggleTweak()), TweakerAdapter.CreateControl(new MachineModeTweak()), TweakerAdapter.CreateControl(new VistaModeTweak()), TweakerAdapter.CreateControl(new MachineSwitchTweak()), TweakerAdapter.CreateControl(new VistaLevelTweak()) }),
			new ColumnLayoutPanel(Localizer.DecodeString("障奬", 2), new Control[] { TweakerAdapter.CreateControl(new MachineRegistryFlag()), TweakerAdapter.CreateControl(new UserIntervalTweak(), 200), TweakerAdapter.CreateControl(new UserTimeoutTweak(), 200), TweakerAdapter.CreateControl(new MachineIntervalTweak(), 200) })
		};
		array11[1] = new ModuleEntry(new ContentGroup(groups7), Localizer.DecodeString("障奬", 2), Localizer.DecodeString("녓㮮㘈", 4), "", false);
		BaseUserControl[] groups8 = new BaseUserControl[2]
		{
			new ColumnLayoutPanel(Localizer.DecodeString("〿좃", 6), 2, new Control[] { TweakerAdapter.CreateControl(new LevelTweak()), TweakerAdapter.CreateControl(new LevelTweakB()), TweakerAdapter.CreateControl(new LevelTweakC()) }),
			new ColumnLayoutPanel(Localizer.DecodeString("障奬", 2), new Control[] { TweakerAdapter.CreateControl(new WindowsTweaks()), TweakerAdapter.CreateControl(new ProgramLaunchTweak(), 150) })
		};
		array11[2] = new ModuleEntry(new ContentGroup(groups8), Localizer.DecodeString("障奬", 5), Localizer.DecodeString("輶㢗ꌛ", 5), "", false);
		ModulePage page5 = new ModulePage(text11, array11);
		progress.Progress = 97;
		string text12 = Localizer.DecodeString("μ⺗狗먰", 4);
		ModuleEntry[] array12 = new ModuleEntry[2];
		// Page 6's first entry has four columns. The first column mixes a plain OptionsButton with
		// an adapted tweak control; the Control array accepts any control directly, without going
		// through TweakerAdapter.
		BaseUserControl[] groups10 = new BaseUserControl[4]
		{
			new ColumnLayoutPanel(Localizer.DecodeString("生Ḗ", 5), new Control[] { new OptionsButton(), TweakerAdapter.CreateControl(new ShellIconPolicyTweak()) }),
			new ColumnLayoutPanel(Localizer.DecodeString("陬媠婇", 3), new Control[] { TweakerAdapter.CreateControl(new CurrentUserDwordTweak()), TweakerAdapter.CreateControl(new CurrentUserFlagTweak()), TweakerAdapter.CreateControl(new CurrentUserOptionTweak()), TweakerAdapter.CreateControl(new CurrentUserPreferenceTweak()), TweakerAdapter.CreateControl(new CurrentUserSettingTweak()), TweakerAdapter.CreateControl(new CurrentUserStartupTweak()), TweakerAdapter.CreateControl(new CurrentUserSwitchTweak()), TweakerAdapter.CreateControl(new CurrentUserToggleTweak()), TweakerAdapter.CreateControl(new CurrentUserVisibilityTweak()) }),
			new ColumnLayoutPanel(Localizer.DecodeString("줄헲丟", 5), new Control[] { TweakerAdapter.CreateControl(new UserDwordToggle()), TweakerAdapter.CreateControl(new UserDwordToggleTweak()), TweakerAdapter.CreateControl(new UserFlagTweak2()), TweakerAdapter.CreateControl(new UserRegistryFlag()), TweakerAdapter.CreateControl(new UserStringTweak()), TweakerAdapter.CreateControl(new UserToggle()) }),
			new ColumnLayoutPanel(Localizer.DecodeString("陬媠婇", 3), new Control[] { TweakerAdapter.CreateControl(new ClassesRootTweak()), TweakerAdapter.CreateControl(new ClassesRootDefaultTweak2()) })
		};
		array12[0] = new ModuleEntry(new ContentGroup(groups10), Localizer.DecodeString("⮦㭿䃣塷", 4), Localizer.DecodeString("㼬铰", 8), "", false);
		// The final entry holds a single tools panel and is the only entry on this page with true
		// as the last argument.
		array12[1] = new ModuleEntry(new ContentGroup(new BaseUserControl[] { new SystemToolsControl() }), Localizer.DecodeString("㼬铰", 8), Localizer.DecodeString("輶㢗ꌛ", 7), "", true);
		ModulePage page6 = new ModulePage(text12, array12);
		// The last progress step, 100, is set only after all six pages exist. This happens before
		// the array is assembled and returned.
		progress.Progress = 100;
		// Array order is page order: page 1 through page 6 occupy indices 0 through 5, so
		// reordering these assignments reorders the pages the caller receives.
		ModulePage[] array13 = new ModulePage[6];
		array13[0] = page1;
		array13[1] = page2;
		array13[2] = page3;
		array13[3] = page4;
		array13[4] = page5;
		array13[5] = page6;
		return array13;
	}
}
