// The hidden texts of ScanControl, as StringLookup.Resolve takes them; each is empty (what an empty hidden
// string gives at run time).
internal static class Constants
{
	internal const string str_MetroBlue = "", str_All = "", str_Size = "", str_Windows = "", str_Office = "", str_Chrome = "",
		str_Size_par = "", str_Tahoma = "", str_N1 = "", str_Location = "", str_SizeNumber = "", str_D2 = "", str_No = "",
		str_Last_Cleanup_00 = "", str_Cancel_r_ = "", str_Clean_Update_Files = "", str_ts1 = "", str_DiskGridControl = "",
		str_cleanmgr_exe = "", str_sagerun_5393_ = "", str_som = "", str_error = "", str_Problem_en_Error_ = "";
}
