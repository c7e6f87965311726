''' <summary>
''' Exposes an on/off setting kept as text in the current-user hive. Reading treats an absent or
''' empty value as off, and any other text as on unless it equals one particular table string.
''' </summary>
Public Class UserToggle
    Inherits RegistryTweakBase
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 4)
        End Get
    End Property
    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return StringTable.GetString("", 6)
        End Get
    End Property
    Public Property UserEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' The hive is shared state, so it is reselected before each helper call.
            CurrentRegKey = Microsoft.Win32.Registry.CurrentUser
            Dim Setting As String = RegistryStringHelper.Text(StringTable.GetString("", 5), StringTable.GetString("", 2))
            If Setting = "" Then
                Return False
            End If
            Return Setting <> StringTable.GetString("", 1)
        End Get
        Set(ByVal Value As Boolean)
            CurrentRegKey = Microsoft.Win32.Registry.CurrentUser
            ' Convert.ToInt32 turns True into 1, not VB's -1, so the stored text is "1" or "0".
            RegistryStringHelper.Text(StringTable.GetString("", 1), StringTable.GetString("", 1), Convert.ToInt32(Value).ToString())
        End Set
    End Property
End Class
