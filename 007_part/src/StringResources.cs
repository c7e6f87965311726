// The texts the hardware pages read from their missing resource file, in their plainest form.
internal static class StringResources
{
	internal const string ST_CurrentInfo = "Current";
	internal const string startPageTitle1 = "Description";
	internal const string SP_SensorTemp = "Sensor temperature";
	internal const string ST_CurrentTemp = "Current temperature";
	internal const string SP_MediumSubTemp = "Average";
	internal const string SP_HighTemp = "Maximum";
	internal const string TPT_Limit = "Limit";
	internal const string fan_speed = "Fan speed";
	internal const string performance_control_mode = "Performance control mode";
}
