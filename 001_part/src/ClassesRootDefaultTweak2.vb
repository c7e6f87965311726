' Adds or removes an "Open command window here" context-menu entry for folders and folder
' backgrounds under HKEY_CLASSES_ROOT. Enabling writes a caption, a HasLUAShield value and two
' command strings. Disabling deletes both runas keys.
Imports Interfaces
Imports System.Management
Imports System.ServiceProcess
Imports System.Security.AccessControl
Imports Microsoft.Win32

Public Class ClassesRootDefaultTweak2
	Implements IBooleanTweaker
	Public ReadOnly Property Name() As String Implements ITweaker.Name
		Get
			Return L.Tweak_OpenCmdHere
		End Get
	End Property

	Public ReadOnly Property Description() As String Implements ITweaker.Description
		Get
			Return L.Tweak_OpenCmdHere_Description
		End Get
	End Property

	Public Property Enabled() As Boolean Implements IBooleanTweaker.Value
		Get
			' Only the Directory\shell\runas\command value is checked, and it must equal the pushd
			' string exactly, so the background entry has no effect on the reported state.
			Return Convert.ToString(RegistryHelper2.GetValue(Registry.ClassesRoot, "Directory\shell\runas\command", "", Nothing)) = "cmd.exe /s /k pushd ""%V"""
		End Get
		Set(value As Boolean)
			If value Then
				RegistryHelper2.SetValue(Registry.ClassesRoot, "Directory\shell\runas", "", "Open command window here", RegistryValueKind.String)
				RegistryHelper2.SetValue(Registry.ClassesRoot, "Directory\Background\shell\runas", "HasLUAShield", "", RegistryValueKind.String)
				' The shell replaces %V with the selected folder path. pushd makes that folder the
				' current directory, and /k keeps the window open after it starts.
				RegistryHelper2.SetValue(Registry.ClassesRoot, "Directory\shell\runas\command", "", "cmd.exe /s /k pushd ""%V""", RegistryValueKind.String)
				RegistryHelper2.SetValue(Registry.ClassesRoot, "Directory\Background\shell\runas\command", StringTable.GetString("", 4), "cmd.exe /s /k pushd ""%V""", RegistryValueKind.String)
			Else
				RegistryHelper2.DeleteKey(Registry.ClassesRoot, "Directory\shell\runas")
				RegistryHelper2.DeleteKey(Registry.ClassesRoot, "Directory\Background\shell\runas")
			End If
		End Set
	End Property
End Class
