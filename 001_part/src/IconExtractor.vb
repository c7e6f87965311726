' Turns Windows icon resources and shell file icons into managed Icon and Bitmap objects through
' shell32 and user32 calls. It also splits "path,index" icon locations into the file and index
' pair that the extraction functions take. Each extraction function catches every exception and
' returns Nothing instead. Native handles are copied into managed objects and released with
' DestroyIcon, except where the returned Icon still wraps the handle.
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Text

Public Module IconExtractor

	Public Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Int32

	Private Declare Function ExtractIcon Lib "shell32.dll" Alias "ExtractIconA" (ByVal hInst As IntPtr, ByVal lpszExeFileName As String, ByVal nIconIndex As Integer) As IntPtr
	Private Declare Function ExtractIconEx Lib "shell32.dll" Alias "ExtractIconExA" (ByVal lpszFile As String, ByVal nIconIndex As Integer, ByRef lphIconLarge As IntPtr, ByRef lphIconSmall As IntPtr, ByVal nIcons As Integer) As Integer
	Public Declare Unicode Function GetIconResourceInfo Lib "shell32.dll" Alias "#62" (ByVal lpszFile As IntPtr, ByVal szIconPath As StringBuilder, ByVal bufferSize As Integer, ByRef pIconIndex As Integer) As Integer


	Public Function GetModuleIconBitmap(ByVal fileName As String, ByVal index As Int32) As Bitmap
		Try
			' ExtractIcon needs an hInst, so the instance handle of the executing assembly's first
			' module is passed. Bitmap.FromHicon makes its own copy, which is why the handle can
			' be destroyed before returning.
			Dim module1 As [Module] = Assembly.GetExecutingAssembly().GetModules()(0)
			Dim hInstance As IntPtr = Marshal.GetHINSTANCE(module1)
			Dim hIcon As IntPtr = ExtractIcon(hInstance, fileName, index)
			Dim toReturn = Bitmap.FromHicon(hIcon)
			DestroyIcon(hIcon)
			Return toReturn
		Catch
		End Try
		Return Nothing
	End Function
	Public Function GetModuleIcon(ByVal fileName As String, ByVal index As Int32) As Icon
		Try
			Dim module1 As [Module] = Assembly.GetExecutingAssembly().GetModules()(0)
			Dim hInstance As IntPtr = Marshal.GetHINSTANCE(module1)
			Dim hIcon As IntPtr = ExtractIcon(hInstance, fileName, index)
			' ExtractIcon returns 0 when there is no icon at that index and 1 when the file is not
			' an executable, DLL or icon file. Both cases are reported as Nothing. The returned
			' Icon wraps the handle, so it is not destroyed here.
			If ((hIcon.ToInt32() = 0) OrElse (hIcon.ToInt32() = 1)) Then Return Nothing
			Return Icon.FromHandle(hIcon)
		Catch
		End Try
		Return Nothing
	End Function


	Public Function GetShellFileIcon(ByVal filePath As String, ByVal size As IconSize, ByVal exportToFile As String) As Icon
		Try
			Dim info = New ShellFileInfo(True)
			Dim cb As Int32 = Marshal.SizeOf(info)
			' Icon plus UseFileAttributes is &H110. Adding IconSize keeps &H110 for Large (0) and
			' gives &H111 for Small (1), which sets the SmallIcon bit. With UseFileAttributes the
			' shell chooses the icon from the path's extension without opening the file.
			Dim flags As ShellIconFlags = ShellIconFlags.Icon Or ShellIconFlags.UseFileAttributes
			flags += size
			SHGetFileInfo(filePath, 256, info, cb, flags)
			' Clone yields an Icon that owns its own copy, so the shell's handle can be destroyed
			' right after.
			Dim shellIcon As Icon = CType(Icon.FromHandle(info.HIcon).Clone(), Icon)
			DestroyIcon(info.HIcon)
			If Not String.IsNullOrEmpty(exportToFile) Then
				Dim fs = New FileStream(exportToFile, FileMode.Create)
				shellIcon.Save(fs)
				fs.Close()
			End If
			Return shellIcon
		Catch
		End Try
		Return Nothing
	End Function

	Public Function GetIndexedIconBitmap(ByVal filePath As String, ByVal iconIndex As Int16, ByVal large As Boolean) As Bitmap
		Try
			Dim hICONsmall As IntPtr = Nothing
			Dim hICONlarge As IntPtr = Nothing
			' With one icon requested, a count of zero or less means nothing was extracted. Both
			' sizes are fetched, one is copied into the bitmap, and each non-zero handle is then
			' destroyed.
			If (ExtractIconEx(filePath, iconIndex, hICONlarge, hICONsmall, 1) <= 0) Then Return Nothing
			Dim pHandle As IntPtr = If(large, hICONlarge, hICONsmall)
			Dim toReturn = Bitmap.FromHicon(pHandle)
			If Not (hICONsmall = Nothing) Then DestroyIcon(hICONsmall)
			If Not (hICONlarge = Nothing) Then DestroyIcon(hICONlarge)
			Return toReturn
		Catch
		End Try
		Return Nothing
	End Function

	Private Declare Auto Function SHGetFileInfo Lib "shell32" (ByVal pszPath As String, ByVal dwFileAttributes As Int32, ByRef psfi As ShellFileInfo, ByVal cbFileInfo As Int32, ByVal uFlags As ShellIconFlags) As Int32

	<StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)>
	Friend Structure ShellFileInfo
		Public HIcon As IntPtr
		Public IconIndex As Int32
		Public Attributes As Int32
		<MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)>
		Public DisplayName As String
		<MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)>
		Public TypeName As String
		''' <summary>
		''' The Boolean is never read; it exists because a VB structure cannot declare a
		''' parameterless Sub New.
		''' </summary>
		Public Sub New(initialize As Boolean)
			Me.HIcon = IntPtr.Zero
			Me.IconIndex = 0
			Me.Attributes = 0
			Me.DisplayName = Nothing
			Me.TypeName = Nothing
		End Sub
	End Structure


	<Flags>
	Friend Enum ShellIconFlags As Int32
		IconLocation = &H200
		Icon = &H100
		LargeIcon = &H0
		SmallIcon = &H1
		SysIconIndex = &H4000
		TypeName = &H400
		UseFileAttributes = &H10
	End Enum
	Public Enum IconSize As Int32
		Large = 0
		Small = 1
	End Enum
	Public Function ToIcon(ByVal source As Image) As Icon
		Dim iconBitmap = New Bitmap(source)
		Dim hIcon = iconBitmap.GetHicon()
		Dim result = Icon.FromHandle(hIcon)
		iconBitmap.Dispose()
		Return result
	End Function

	''' <summary>
	''' Splits commands into Path and Icon number
	''' </summary>
	''' <param name="command">Raw command</param>
	''' <returns>[0] - File
	''' [1] - Icon number</returns>
	Public Function ParseIconLocation(ByVal command As String) As String()
		' "shell32.dll,4" splits into {"shell32.dll","4"} and, having no backslash, gets the
		' system directory prepended. A quoted path with no comma keeps the text between the first
		' two quotes, with index "0". Input with several commas returns more than two elements.
		Dim commands = New String(1) {}
		If (InStr(command, ",") > 0) Then
			commands = command.Split(","c)
		Else
			commands(0) = command
			commands(1) = "0"
		End If
		If ((commands(0).StartsWith("""")) AndAlso (commands(0).EndsWith(""""))) Then commands(0) = commands(0).Split(""""c)(1)
		If InStr(commands(0), "\") = 0 Then commands(0) = Environment.SystemDirectory & "\" & commands(0)
		Return commands
	End Function
End Module
