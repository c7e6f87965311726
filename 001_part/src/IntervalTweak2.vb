' Exposes the current user's HungAppTimeout desktop setting as an interval selector from 2000 to
' 20000 in steps of 2000. The getter converts the stored value to an integer and falls back to
' 20000 when the value is absent. The setter writes the chosen number back as a string value.
Imports Interfaces

Public Class IntervalTweak2
	Implements IIntervalSelecter
	Public ReadOnly Property Name() As String Implements ITweaker.Name
		Get
			Return L.Tweak_DesktopWaitTime
		End Get
	End Property

	Public ReadOnly Property Description() As String Implements ITweaker.Description
		Get
			Return L.Tweak_DesktopWaitTime
		End Get
	End Property

	Public Property Interval() As Integer Implements IIntervalSelecter.Interval
		Get
			' Convert.ToInt32 parses stored text such as "6000" into 6000, and it throws if the
			' data is not numeric.
			Return Convert.ToInt32(RegistryHelper2.GetValue(Microsoft.Win32.Registry.CurrentUser, "Control Panel\Desktop", "HungAppTimeout", 20000))
		End Get
		Set(value As Integer)
			RegistryHelper2.SetValue(Microsoft.Win32.Registry.CurrentUser, "Control Panel\Desktop", "HungAppTimeout", value, Microsoft.Win32.RegistryValueKind.String)
		End Set
	End Property

	Public ReadOnly Property Maximum() As Integer Implements IIntervalSelecter.Maximum
		Get
			Return 20000
		End Get
	End Property

	Public ReadOnly Property MinimumInterval() As Integer Implements IIntervalSelecter.Minimum
		Get
			Return 2000
		End Get
	End Property

	Public ReadOnly Property Increment() As Integer Implements IIntervalSelecter.Increment
		Get
			Return 2000
		End Get
	End Property
End Class
