Imports Interfaces

Public Class RegistryBoolTweakOne
    Implements IBooleanTweaker
    Public ReadOnly Property DisplayName As String Implements ITweaker.Name
        Get
            Return StringTable.a("Administrator", 1)
        End Get
    End Property
    Private _Description As String
    Public Property Tag As String Implements ITweaker.Description
        Get
            Return Me._Description
        End Get
        Private Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.a("SYSTEM\CurrentControlSet\Services\Lsa", 3), StringTable.a("LimitBlankPasswordUse", 1), RegistryView.Registry32)
        End Get
        Set(ByVal Value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.a("SYSTEM\CurrentControlSet\Services\Lsa", 7), StringTable.a("LimitBlankPasswordUse", 8), Value, RegistryView.Registry32)
        End Set
    End Property
End Class

Public Class RegistryBoolTweakTwo
    Implements IBooleanTweaker
    Public ReadOnly Property DisplayName As String Implements ITweaker.Name
        Get
            Return StringTable.a("Windows Error Reporting", 6)
        End Get
    End Property
    Private _Description As String
    Public Property Tag As String Implements ITweaker.Description
        Get
            Return Me._Description
        End Get
        Private Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return Not RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.a("SOFTWARE\Microsoft\Windows\Windows Error Reporting", 4), StringTable.a("Disabled", 6), RegistryView.Registry32)
        End Get
        Set(ByVal Value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.a("SOFTWARE\Microsoft\Windows\Windows Error Reporting", 0), StringTable.a("Disabled", 1), Not Value, RegistryView.Registry32)
        End Set
    End Property
End Class

Public Class RegistryBoolTweakThree
    Implements IBooleanTweaker
    Public ReadOnly Property DisplayName As String Implements ITweaker.Name
        Get
            Return StringTable.a("Windows Explorer Sidebar", 0)
        End Get
    End Property
    Private _Description As String
    Public Property Tag As String Implements ITweaker.Description
        Get
            Return Me._Description
        End Get
        Private Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.a("SOFTWARE\Microsoft\Internet Explorer\Main", 2), StringTable.a("Windows Search Enabled", 2), RegistryView.Registry32)
        End Get
        Set(ByVal Value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.a("SOFTWARE\Microsoft\Internet Explorer\Main", 4), StringTable.a("Windows Search Enabled", 5), Value, RegistryView.Registry32)
        End Set
    End Property
End Class

Public Class RegistryBoolTweakFour
    Implements IBooleanTweaker
    Public ReadOnly Property DisplayName As String Implements ITweaker.Name
        Get
            Return StringTable.a("Sidebar", 3)
        End Get
    End Property
    Private _Description As String
    Public Property Tag As String Implements ITweaker.Description
        Get
            Return Me._Description
        End Get
        Private Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.a("SOFTWARE\Microsoft\Internet Explorer\Main", 2), StringTable.a("Sidebar", 4), RegistryView.Registry32)
        End Get
        Set(ByVal Value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.a("SOFTWARE\Microsoft\Internet Explorer\Main", 5), StringTable.a("Sidebar", 1), Value, RegistryView.Registry32)
        End Set
    End Property
End Class

Public Class RegistryBoolTweakFive
    Implements IBooleanTweaker
    Public ReadOnly Property DisplayName As String Implements ITweaker.Name
        Get
            Return StringTable.a("Windows Media Player - Enable Autoplay", 7)
        End Get
    End Property
    Private _Description As String
    Public Property Tag As String Implements ITweaker.Description
        Get
            Return Me._Description
        End Get
        Private Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.a("Software\Microsoft\MediaPlayer\Preferences", 4), StringTable.a("AutoStartEnabled", 2), RegistryView.Registry32)
        End Get
        Set(ByVal Value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.a("Software\Microsoft\MediaPlayer\Preferences", 6), StringTable.a("AutoStartEnabled", 7), Value, RegistryView.Registry32)
        End Set
    End Property
End Class

Public Class RegistryBoolTweakSix
    Implements IBooleanTweaker
    Public ReadOnly Property DisplayName As String Implements ITweaker.Name
        Get
            Return StringTable.a("Control Process Prioritization", 7)
        End Get
    End Property
    Private _Description As String
    Public Property Tag As String Implements ITweaker.Description
        Get
            Return Me._Description
        End Get
        Private Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.a("SYSTEM\CurrentControlSet\Control\PriorityControl", 8), StringTable.a("Win32PrioritySeparation", 2), RegistryView.Registry32)
        End Get
        Set(ByVal Value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.a("SYSTEM\CurrentControlSet\Control\PriorityControl", 0), StringTable.a("Win32PrioritySeparation", 0), Value, RegistryView.Registry32)
        End Set
    End Property
End Class

Public Class RegistryBoolTweakSeven
    Implements IBooleanTweaker
    Public ReadOnly Property DisplayName As String Implements ITweaker.Name
        Get
            Return StringTable.a("Windows User Account Control", 6)
        End Get
    End Property
    Private _Description As String
    Public Property Tag As String Implements ITweaker.Description
        Get
            Return Me._Description
        End Get
        Private Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.a("SOFTWARE\Microsoft\Windows\CurrentVersion\Policies\System", 7), StringTable.a("EnableLUA", 3), RegistryView.Registry32)
        End Get
        Set(ByVal Value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.a("Software\Microsoft\Windows\CurrentVersion\Policies\system", 1), StringTable.a("EnableLUA", 0), Value, RegistryView.Registry32)
        End Set
    End Property
End Class

Public Class RegistryBoolTweakEight
    Implements IBooleanTweaker
    Public ReadOnly Property DisplayName As String Implements ITweaker.Name
        Get
            Return StringTable.a("Virtual Memory", 7)
        End Get
    End Property
    Private _Description As String
    Public Property Tag As String Implements ITweaker.Description
        Get
            Return Me._Description
        End Get
        Private Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.a("SYSTEM\CurrentControlSet\Control\Session Manager\Memory Management", 1), StringTable.a("ClearPageFileAtShutdown", 3), RegistryView.Registry32)
        End Get
        Set(ByVal Value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.a("SYSTEM\CurrentControlSet\Control\Session Manager\Memory Management", 8), StringTable.a("ClearPageFileAtShutdown", 8), Value, RegistryView.Registry32)
        End Set
    End Property
End Class

Public Class RegistryBoolTweakNine
    Implements IBooleanTweaker
    Public ReadOnly Property DisplayName As String Implements ITweaker.Name
        Get
            Return StringTable.a("Remote Assistance", 1)
        End Get
    End Property
    Private _Description As String
    Public Property Tag As String Implements ITweaker.Description
        Get
            Return Me._Description
        End Get
        Private Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.a("SYSTEM\CurrentControlSet\Control\Remote Assistance", 0), StringTable.a("fAllowToGetHelp", 6), RegistryView.Registry32)
        End Get
        Set(ByVal Value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.a("SYSTEM\CurrentControlSet\Control\Remote Assistance", 4), StringTable.a("fAllowToGetHelp", 1), Value, RegistryView.Registry32)
        End Set
    End Property
End Class

Public Class RegistryBoolTweakTen
    Implements IBooleanTweaker
    Public ReadOnly Property DisplayName As String Implements ITweaker.Name
        Get
            Return StringTable.a("Remote Desktop", 0)
        End Get
    End Property
    Private _Description As String
    Public Property Tag As String Implements ITweaker.Description
        Get
            Return Me._Description
        End Get
        Private Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return Not RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.a("SYSTEM\CurrentControlSet\Control\Terminal Server", 3), StringTable.a("fDenyTSConnections", 2), RegistryView.Registry32)
        End Get
        Set(ByVal Value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.a("SYSTEM\CurrentControlSet\Control\Terminal Server", 8), StringTable.a("fDenyTSConnections", 7), Not Value, RegistryView.Registry32)
        End Set
    End Property
End Class

Public Class RegistryBoolTweakEleven
    Implements IBooleanTweaker
    Public ReadOnly Property DisplayName As String Implements ITweaker.Name
        Get
            Return StringTable.a("Windows Live Messenger file transfers", 6)
        End Get
    End Property
    Private _Description As String
    Public Property Tag As String Implements ITweaker.Description
        Get
            Return Me._Description
        End Get
        Private Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.a("SOFTWARE\Microsoft\MessengerService", 4), StringTable.a("PerformSignatureValidationKeyValue", 1), RegistryView.Registry32)
        End Get
        Set(ByVal Value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.a("SOFTWARE\Microsoft\MessengerService", 7), StringTable.a("PerformSignatureValidationKeyValue", 2), Value, RegistryView.Registry32)
        End Set
    End Property
End Class

Public Class RegistryBoolTweakTwelve
    Implements IBooleanTweaker
    Public ReadOnly Property DisplayName As String Implements ITweaker.Name
        Get
            Return StringTable.a("Disk Cleanup Wizard", 6)
        End Get
    End Property
    Private _Description As String
    Public Property Tag As String Implements ITweaker.Description
        Get
            Return Me._Description
        End Get
        Private Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.a("SOFTWARE\Microsoft\Windows\CurrentVersion\Policies\Explorer", 1), StringTable.a("NoDriveTypeAutoRun", 3), RegistryView.Registry32)
        End Get
        Set(ByVal Value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.a("SOFTWARE\Microsoft\Windows\CurrentVersion\Policies\Explorer", 0), StringTable.a("NoDriveTypeAutoRun", 1), Value, RegistryView.Registry32)
        End Set
    End Property
End Class

Public Class RegistryBoolTweakThirteen
    Implements IBooleanTweaker
    Public ReadOnly Property DisplayName As String Implements ITweaker.Name
        Get
            Return StringTable.a("Automatic Updates", 7)
        End Get
    End Property
    Private _Description As String
    Public Property Tag As String Implements ITweaker.Description
        Get
            Return Me._Description
        End Get
        Private Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.a("Software\Policies\Microsoft\Windows\WindowsUpdate\AU", 2), StringTable.a("DetectionFrequencyEnabled", 5), RegistryView.Registry32)
        End Get
        Set(ByVal Value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.a("Software\Policies\Microsoft\Windows\WindowsUpdate\AU", 8), StringTable.a("DetectionFrequencyEnabled", 3), Value, RegistryView.Registry32)
        End Set
    End Property
End Class

Public Class RegistryBoolTweakFourteen
    Implements IBooleanTweaker
    Public ReadOnly Property DisplayName As String Implements ITweaker.Name
        Get
            Return StringTable.a("Keyboard indicators for toggle keys", 2)
        End Get
    End Property
    Private _Description As String
    Public Property Tag As String Implements ITweaker.Description
        Get
            Return Me._Description
        End Get
        Private Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.CurrentUser, StringTable.a("Control Panel\Accessibility\Keyboard Response", 7), StringTable.a("TimeToWaitBeforeAcceptance", 1), RegistryView.Registry32)
        End Get
        Set(ByVal Value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.CurrentUser, StringTable.a("Control Panel\Accessibility\Keyboard Response", 3), StringTable.a("TimeToWaitBeforeAcceptance", 6), Value, RegistryView.Registry32)
        End Set
    End Property
End Class

Public Class RegistryBoolTweakFifteen
    Implements IBooleanTweaker
    Public ReadOnly Property DisplayName As String Implements ITweaker.Name
        Get
            Return StringTable.a("Mouse pointer shadow", 1)
        End Get
    End Property
    Private _Description As String
    Public Property Tag As String Implements ITweaker.Description
        Get
            Return Me._Description
        End Get
        Private Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.CurrentUser, StringTable.a("Control Panel\Cursors", 7), StringTable.a("Shadow", 5), RegistryView.Registry32)
        End Get
        Set(ByVal Value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.CurrentUser, StringTable.a("Control Panel\Cursors", 6), StringTable.a("Shadow", 8), Value, RegistryView.Registry32)
        End Set
    End Property
End Class
