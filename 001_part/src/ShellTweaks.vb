''' <summary>
''' Offers three options for a selection UI, each tied to one integer code in a local-machine
''' registry value. Unlike the other option sets, each option opens the key itself rather than going
''' through the shared hive and helpers. An option reports applied on an exact match with the value
''' its getter reads. Turning it on writes its code as a DWORD, and turning it off writes nothing.
''' </summary>
Public Class ShellTweaks : Implements Interfaces.ISelectTweaker, Interfaces.ITweaker
    Private mSubTweaks As Interfaces.IBooleanTweaker() = _
                {New ShellOption(32, StringTable.GetString("", 8), StringTable.GetString("", 7)), _
                 New ShellOption(64, StringTable.GetString("", 7), StringTable.GetString("", 6)), _
                 New ShellOption(128, StringTable.GetString("", 1), StringTable.GetString("", 7))}

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 2)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return StringTable.GetString("", 2)
        End Get
    End Property

    Public ReadOnly Property Options() As Interfaces.IBooleanTweaker() Implements Interfaces.ISelectTweaker.SubTweaks
        Get
            Return mSubTweaks
        End Get
    End Property

    Private Class ShellOption : Inherits RegistryTweakBase : Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker
        Private mDescription As String
        Private mName As String
        Private mAPI As Integer

        Public Sub New(ByVal API As Integer, ByVal Name As String, ByVal Description As String)
            mAPI = API
            mName = Name
            mDescription = Description
        End Sub

        Public Property IsApplied() As Boolean Implements Interfaces.IBooleanTweaker.Value

            Get
                ' Any failure in opening the key, reading or converting leaves 0 here. Since 0
                ' matches none of 32, 64 or 128, a missing key or value reads as not applied.
                Dim APIValue As UInteger = 0UI
                Try : _32Bit = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(StringTable.GetString("", 8), True)
                    Dim NewAPIValue As Object = _32Bit.GetValue(StringTable.GetString("", 8))
                    If NewAPIValue IsNot Nothing Then : APIValue = CType(NewAPIValue, UInteger) : End If
                Catch : End Try

                ' Widening to Long lets the unsigned value be compared against the Integer code.
                Return CLng(APIValue) = mAPI
            End Get
            Set(ByVal Value As Boolean)
                ' There is no handler here, so a failure to open or write reaches the caller.
                ' Passing an Integer to SetValue stores a DWORD.
                If Value Then
                    _32Bit = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(StringTable.GetString("", 0), True)
                    _32Bit.SetValue(StringTable.GetString("", 5), mAPI)
                End If
            End Set
        End Property

        Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
            Get
                Return Me.mName
            End Get
        End Property
        Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
            Get
                Return mDescription
            End Get
        End Property

    End Class
End Class
