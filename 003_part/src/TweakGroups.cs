using Interfaces;

/// <summary>
/// The tweak classes that no slot of SettingsPageBuilder takes, in five groups for TweakerAdapter.CreateControls.
/// </summary>
internal static class TweakGroups
{
	/// <summary>
	/// The launchers: shell-folder launchers (RegistryFlagTweaksAndFolderLaunchers.vb, SomebodyTweaks.vb) and program launchers (Anti-SPY.vb).
	/// </summary>
	public static ITweaker[] Launchers()
	{
		return new ITweaker[]
		{
			new ShellFolderLauncherOne(), new ShellFolderLauncherTwo(), new ShellFolderLauncherThree(), new ShellFolderLauncherFour(), new ShellFolderLauncherFive(), new ShellFolderLauncherSix(), new ShellFolderLauncherSeven(), new ShellFolderLauncherEight(), new ShellFolderLauncherNine(), new ShellFolderLauncherTen(), new ShellFolderLauncherEleven(), new ShellFolderLauncherTwelve(), new ShellFolderLauncherThirteen(), new ShellFolderLauncherFourteen(), new ShellFolderLauncherFifteen(), new ShellFolderLauncherSixteen(),
			new ShellStartMenuLauncher(), new VistaStartMenuLauncher(), new ShellDesktopLauncher(), new ShellRecycleLauncher(), new ShellTempLauncher(), new ShellDocumentsLauncher(), new ShellSystemLauncher(),
			new ShellFontsLauncher(), new ShellNetworkLauncher(), new VistaNetworkLauncher(), new ShellPrinterLauncher(), new VistaPrinterLauncher(), new VistaFavoritesLauncher(), new VistaHistoryLauncher(),
			new LaunchProgramEight(), new LaunchProgramThree(), new LaunchProgramTwo(), new LaunchProgramOne(), new LaunchProgramSeven(),
			new ConfirmedFileLauncher(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFiles), "exe"), new RestorePointCreator(AppInfo.ProductName)
		};
	}

	/// <summary>
	/// Boolean batches: RegistryToggleOneToFifteen.vb, Anti-SPY.vb, RegistryFlagTweaksAndFolderLaunchers.vb.
	/// </summary>
	public static ITweaker[] RegistryFlagToggles()
	{
		return new ITweaker[]
		{
			new RegistryToggleOne2(), new RegistryToggleTwo2(), new RegistryToggleThree2(), new RegistryToggleFour2(), new RegistryToggleFive2(), new RegistryToggleSix2(), new RegistryToggleSeven2(), new RegistryToggleEight2(), new RegistryToggleNine2(), new RegistryToggleTen2(), new RegistryToggleEleven2(), new RegistryToggleTwelve2(), new RegistryToggleThirteen2(), new RegistryToggleFourteen2(), new RegistryToggleFifteen(),
			new RegistryFlagTweakOne(), new RegistryFlagTweakTwo(), new RegistryFlagTweakThree(), new RegistryFlagTweakFour(), new RegistryFlagTweakFive(), new RegistryFlagTweakSix(), new RegistryFlagTweakSeven(), new RegistryFlagTweakEight(), new RegistryFlagTweakNine(), new RegistryFlagTweakTen(), new RegistryFlagTweakEleven(), new RegistryFlagTweakTwelve(), new RegistryFlagTweakThirteen(),
			new RegistryFlagTweakOne3(), new RegistryFlagTweakTwo3(), new RegistryFlagTweakThree3(), new RegistryFlagTweakFour3(), new RegistryFlagTweakFive3(), new RegistryFlagTweakSix3(), new RegistryFlagTweakSeven2(), new RegistryFlagTweakEight2()
		};
	}

	/// <summary>
	/// Boolean batches: RegistryTweak01-18, RegistryTweakOneToEighteen.vb, Administrator.vb.
	/// </summary>
	public static ITweaker[] RegistryTweaks()
	{
		return new ITweaker[]
		{
			new RegistryTweak01(), new RegistryTweak02(), new RegistryTweak03(), new RegistryTweak04(), new RegistryTweak05(), new RegistryTweak06(), new RegistryTweak07(), new RegistryTweak08(), new RegistryTweak09(), new RegistryTweak10(), new RegistryTweak11(), new RegistryTweak12(), new RegistryTweak13(), new RegistryTweak14(), new RegistryTweak15(), new RegistryTweak16(), new RegistryTweak17(), new RegistryTweak18(),
			new RegistryTweakOne(), new RegistryTweakTwo(), new RegistryTweakThree(), new RegistryTweakFour(), new RegistryTweakFive(), new RegistryTweakSix(), new RegistryTweakSeven(), new RegistryTweakEight(), new RegistryTweakNine(), new RegistryTweakTen(), new RegistryTweakEleven(), new RegistryTweakTwelve(), new RegistryTweakThirteen(), new RegistryTweakFourteen(), new RegistryTweakFifteen(), new RegistryTweakSixteen(), new RegistryTweakSeventeen(), new RegistryTweakEighteen(),
			new RegistryBoolTweakOne(), new RegistryBoolTweakTwo(), new RegistryBoolTweakThree(), new RegistryBoolTweakFour(), new RegistryBoolTweakFive(), new RegistryBoolTweakSix(), new RegistryBoolTweakSeven(), new RegistryBoolTweakEight(), new RegistryBoolTweakNine(), new RegistryBoolTweakTen(), new RegistryBoolTweakEleven(), new RegistryBoolTweakTwelve(), new RegistryBoolTweakThirteen(), new RegistryBoolTweakFourteen(), new RegistryBoolTweakFifteen()
		};
	}

	/// <summary>
	/// Boolean batches: RegistryToggleTweak013-152, RegistryToggleTweakOne-Fifteen, File_Explorer.vb.
	/// </summary>
	public static ITweaker[] RegistryToggleTweaks()
	{
		return new ITweaker[]
		{
			new RegistryToggleTweak013(), new RegistryToggleTweak023(), new RegistryToggleTweak033(), new RegistryToggleTweak043(), new RegistryToggleTweak053(), new RegistryToggleTweak063(), new RegistryToggleTweak073(), new RegistryToggleTweak083(), new RegistryToggleTweak093(), new RegistryToggleTweak103(), new RegistryToggleTweak113(), new RegistryToggleTweak123(), new RegistryToggleTweak133(), new RegistryToggleTweak143(), new RegistryToggleTweak152(),
			new RegistryToggleTweakOne(), new RegistryToggleTweakTwo(), new RegistryToggleTweakThree(), new RegistryToggleTweakFour(), new RegistryToggleTweakFive(), new RegistryToggleTweakSix(), new RegistryToggleTweakSeven(), new RegistryToggleTweakEight(), new RegistryToggleTweakNine(), new RegistryToggleTweakTen(), new RegistryToggleTweakEleven(), new RegistryToggleTweakTwelve(), new RegistryToggleTweakThirteen(), new RegistryToggleTweakFourteen(), new RegistryToggleTweakFifteen(),
			new RegistryToggleTweak012(), new RegistryToggleTweak022(), new RegistryToggleTweak032(), new RegistryToggleTweak042(), new RegistryToggleTweak052(), new RegistryToggleTweak062(), new RegistryToggleTweak072(), new RegistryToggleTweak082(), new RegistryToggleTweak092(), new RegistryToggleTweak102(), new RegistryToggleTweak112(), new RegistryToggleTweak122(), new RegistryToggleTweak132(), new RegistryToggleTweak142()
		};
	}

	/// <summary>
	/// The folder tweakers and the small batches: Tweaker.vb, RegistryTweaks.vb, Undocumented.vb, the ClassesRoot and command tweaks.
	/// </summary>
	public static ITweaker[] FolderAndOtherTweaks()
	{
		return new ITweaker[]
		{
			new RegistryFolderTweak(), new FolderPathTweak(),
			new CompositeRegistryTweak(), new FeatureOneTweak(), new FeatureTwoTweak(), new FeatureThreeTweak(), new FeatureFourTweak(), new FeatureFiveTweak(), new FeatureSixTweak(),
			new CurrentUserRegistryToggle(), new CurrentUserRegistryValueToggle(), new CurrentUserRegistryFlagToggle(), new CurrentUserRegistryOptionToggle(),
			new LocalMachineRegistryToggle(), new LocalMachineRegistryValueToggle(), new LocalMachineRegistryFlagToggle(), new LocalMachineRegistryOptionToggle(), new LocalMachineRegistryStateToggle(),
			new ClassesRootAssociation(), new ClassesRootAssociationTweak2(), new ClassesRootKeyTweak(), new CommandTweak()
		};
	}
}
