Imports Interfaces

''' <summary>
''' Launches a program file the user picks
''' </summary>
Public Class ConfirmedFileLauncher : Implements IProgramsLauncher
	Private ReadOnly _initialPath As String
	Private ReadOnly _extension As String

	''' <param name="startFolder">Starting path of application</param>
	''' <param name="extension">Extension of the program files offered, like exe or bat</param>
	Public Sub New(ByVal startFolder As String, ByVal extension As String)
		_initialPath = startFolder
		_extension = extension
	End Sub

	Public ReadOnly Property Name As String Implements ITweaker.Name
		Get
			Return "Launch"
		End Get
	End Property

	''' <exception cref="System.Exception">When the selected file does not exist or cannot be launched</exception>
	Public Sub Launch() Implements IProgramsLauncher.Launch
		Try
			If (MessageBoxes.QuestionYesNo("You are now being asked to select program file, continue?") <> DialogResult.Yes) Then Return
			Dim dialog = New OpenFileDialog With {
								.CheckFileExists = True,
								.Filter = String.Format("Executable (*.{0})|*.{0}|All files (*.*)|*.*", _extension),
								.InitialDirectory = _initialPath
							}
			If dialog.ShowDialog() <> DialogResult.OK Then Return
			Dim filename = dialog.FileName
			If Not IO.File.Exists(filename) Then Throw New Exception(String.Format("File {0} does not exist!", filename))
			Shell("cmd /C """ & filename & """", AppWinStyle.NormalFocus, True)
		Catch ex As Exception
			Throw New Exception("The program has not been launched. " & ex.Message)
		End Try
	End Sub

	Public ReadOnly Property Description As String Implements ITweaker.Description
		Get
			Return "Searching for file..."
		End Get
	End Property
End Class
