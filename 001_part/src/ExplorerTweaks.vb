''' <summary>
''' Offers eight options for a selection UI, each tied to one integer code. Every option's getter
''' reads the same local-machine DWORD and reports applied only on an exact match with its code, so
''' with distinct codes at most one option reads as applied. Turning an option on writes its code;
''' turning it off writes nothing.
''' </summary>
Public Class ExplorerTweaks : Implements Interfaces.ISelectTweaker, Interfaces.ITweaker
    ''' <summary>
    ''' Codes are matched whole, not as bit flags: 3072 equals 1024 + 2048, yet a stored 3072 makes
    ''' only the sixth entry report applied, and a stored 1024 makes only the fourth do so.
    ''' </summary>
    Private mSubTweaks As Interfaces.IBooleanTweaker() = _
        {New ExplorerOption(128, StringTable.GetString("", 2), Nothing), _
         New ExplorerOption(256, StringTable.GetString("", 4), Nothing), _
         New ExplorerOption(512, StringTable.GetString("", 1), Nothing), _
         New ExplorerOption(1024, StringTable.GetString("", 0), Nothing), _
         New ExplorerOption(2048, StringTable.GetString("", 7), Nothing), _
         New ExplorerOption(3072, StringTable.GetString("", 1), Nothing), _
         New ExplorerOption(4096, StringTable.GetString("", 1), Nothing), _
         New ExplorerOption(8192, StringTable.GetString("", 5), Nothing)}

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 8)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return StringTable.GetString("", 3)
        End Get
    End Property
    Public ReadOnly Property Options() As Interfaces.IBooleanTweaker() Implements Interfaces.ISelectTweaker.SubTweaks
        Get
            Return mSubTweaks
        End Get
    End Property

    Private Class ExplorerOption
        Inherits RegistryTweakBase : Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

        Private mDescription As String
        Private mName As String
        Private mAPI As Integer

        ''' <summary>
        ''' Name and Description are fixed at construction; every entry in this group passes Nothing
        ''' as its description.
        ''' </summary>
        Public Sub New(ByVal API As Integer, ByVal Name As String, ByVal Description As String)
            mAPI = API
            mName = Name
            mDescription = Description
        End Sub

        Public Property IsApplied() As Boolean Implements Interfaces.IBooleanTweaker.Value
            Get
                ' The hive is shared state, so it is reselected right before each helper call
                ' instead of relying on an earlier assignment.
                CurrentRegKey = Microsoft.Win32.Registry.LocalMachine
                Return RegistryDwordHelper.DwordValue(StringTable.GetString("", 1), StringTable.GetString("", 1)) = mAPI
            End Get
            Set(ByVal Value As Boolean)
                ' False is ignored, so clearing an option leaves the stored code unchanged.
                If Value Then
                    CurrentRegKey = Microsoft.Win32.Registry.LocalMachine
                    RegistryDwordHelper.DwordValue(StringTable.GetString("", 5), StringTable.GetString("", 8), mAPI)
                End If
            End Set
        End Property
        Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
            Get
                Return mName
            End Get
        End Property
        Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
            Get
                Return mDescription
            End Get
        End Property
    End Class

End Class
