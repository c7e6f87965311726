Imports Microsoft.Win32
Public Class RegistryToggleTweak152 : Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

	Public ReadOnly Property Title As String Implements Interfaces.ITweaker.Name
		Get
			Return StringTable.GetString("", 3)
		End Get
	End Property

	Private mStatus As String
	Public Property Status As String Implements Interfaces.ITweaker.Description
		Get
			Return mStatus
		End Get
		Private Set(value As String)
			mStatus = value
		End Set
	End Property

	Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
		Get
			Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 0), StringTable.GetString("", 4), RegistryView.Registry32)
		End Get
		Set(value As Boolean)
			RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 2), StringTable.GetString("", 4), value, RegistryView.Registry32)
		End Set
	End Property
End Class
