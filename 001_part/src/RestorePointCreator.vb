' Creates a system restore point through a late-bound WMI call and, on success, records the
' current time in the settings store under LastRestorePoint.
Imports Interfaces

''' <summary>
''' System Restore Point
''' </summary>
<WaitFormUser("Creating system restore point..."), NoDoneMessage>
Public Class RestorePointCreator : Implements IProgramsLauncher
	Public Const LastRestorePointValue As String = "LastRestorePoint"
	Private ReadOnly _mDescription As String
	''' <param name="description">Name of created restore point</param>
	Public Sub New(ByVal description As String)
		_mDescription = description
	End Sub

	Public ReadOnly Property Name As String Implements ITweaker.Name
		Get
			Return "Launch"
		End Get
	End Property

	Public Sub Launch() Implements IProgramsLauncher.Launch
		Dim result As String
		Try
			Dim service = GetObject("winmgmts:\\.\root\default")
			' The point's name is the description prefixed with "Tweaker-". Any failure to bind to
			' WMI or to make the call becomes the same ApplicationException, and the original
			' error is dropped.
			result = service.CreateRestorePoint("Tweaker-" & _mDescription, 0, 100)
		Catch
			Throw New ApplicationException("Your system doesn't contain System Restore")
		End Try

		' Only a result of "0" counts as success, and only then is the timestamp saved.
		If (result <> "0") Then Throw New ApplicationException("System was not able to create a restore point")
		SettingsStore.SetValue(LastRestorePointValue, Date.Now)
	End Sub

	Public ReadOnly Property Description As String Implements ITweaker.Description
		Get
			Return "---"
		End Get
	End Property
End Class
