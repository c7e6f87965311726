''' <summary>
''' Offers five preset profiles for a selection UI. Each preset fixes target values for eight live
''' on/off settings plus one binary value. The outer class's Shared properties are the live
''' settings, each reading or writing the registry through helpers or a value box, while each nested
''' preset only declares its targets through overridable properties. A common base reports a preset
''' applied when all eight live settings match its targets. Turning a preset on writes the binary
''' value and then the eight settings in turn; turning it off writes nothing.
''' </summary>
Public Class WindowsTweaks
    Inherits RegistryTweakBase
    Implements Interfaces.ISelectTweaker, Interfaces.ITweaker

    ''' <summary>
    ''' Presentation order is fixed as Default, Performance, Network, Privacy, Full, and each
    ''' WindowsTweaks instance builds its own five preset objects.
    ''' </summary>
    Private mSubTweaks As Interfaces.IBooleanTweaker() = {
      New DefaultTweak(),
      New PerformanceTweak(),
      New NetworkTweak(),
      New PrivacyTweak(),
      New FullTweak()}

    ''' <summary>
    ''' Raw binary value in the current-user hive. Every preset writes it before its flags, but it
    ''' is never compared when checking whether a preset is applied.
    ''' </summary>
    Public Shared Property StoredBlob() As Byte()
        Get
            ' OpenSubKey returns Nothing when the key is absent, and the next call then throws.
            ' The Object from GetValue is converted to Byte() on return.
            Dim MyReg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(StringTable.GetString("", 0))
            Return MyReg.GetValue(StringTable.GetString("", 0))
        End Get
        Set(ByVal value As Byte())
            ' The key is opened writable so that SetValue is allowed. The value is stored as
            ' REG_BINARY, and the key is closed afterwards.
            Dim MyReg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(StringTable.GetString("", 6), True)
            MyReg.SetValue(StringTable.GetString("", 1), value, Microsoft.Win32.RegistryValueKind.Binary)
            MyReg.Close()
        End Set
    End Property
    ''' <summary>
    ''' The live settings are Shared so the nested presets can read and write them without an
    ''' instance of WindowsTweaks.
    ''' </summary>
    Public Shared Property ClassicMenuEnabled() As Boolean
        Get
            ' The hive is shared with every class that assigns it, so each live setting below
            ' selects the current-user hive immediately before its own helper call.
            CurrentRegKey = Microsoft.Win32.Registry.CurrentUser
            Return RegistryBoolHelper.Flag(StringTable.GetString("", 3), StringTable.GetString("", 1))
        End Get
        Set(ByVal value As Boolean)
            CurrentRegKey = Microsoft.Win32.Registry.CurrentUser
            RegistryBoolHelper.Flag(StringTable.GetString("", 3), StringTable.GetString("", 1), value)
        End Set
    End Property
    Public Shared Property VisualEffectsEnabled() As Boolean
        Get
            CurrentRegKey = Microsoft.Win32.Registry.CurrentUser
            Return RegistryKeyValueHelper.KeyValue(StringTable.GetString("", 1), StringTable.GetString("", 8), StringTable.GetString("", 3))
        End Get
        Set(ByVal value As Boolean)
            CurrentRegKey = Microsoft.Win32.Registry.CurrentUser
            RegistryKeyValueHelper.KeyValue(StringTable.GetString("", 8), StringTable.GetString("", 3), StringTable.GetString("", 4), value)
        End Set
    End Property
    Public Shared Property BackgroundAppsEnabled() As Boolean
        Get
            CurrentRegKey = Microsoft.Win32.Registry.CurrentUser
            Return RegistryKeyValueHelper.KeyValue(StringTable.GetString("", 2), StringTable.GetString("", 7), StringTable.GetString("", 1))
        End Get
        Set(ByVal value As Boolean)
            CurrentRegKey = Microsoft.Win32.Registry.CurrentUser
            RegistryKeyValueHelper.KeyValue(StringTable.GetString("", 7), StringTable.GetString("", 7), StringTable.GetString("", 3), value)
        End Set
    End Property
    Public Shared Property TelemetryEnabled() As Boolean
        Get
            CurrentRegKey = Microsoft.Win32.Registry.CurrentUser
            Return RegistryBoolHelper.Flag(StringTable.GetString("", 2), StringTable.GetString("", 7))
        End Get
        Set(ByVal value As Boolean)
            CurrentRegKey = Microsoft.Win32.Registry.CurrentUser
            RegistryBoolHelper.Flag(StringTable.GetString("", 4), StringTable.GetString("", 7), value)
        End Set
    End Property
    Public Shared Property SearchHighlightsEnabled() As Boolean
        Get
            CurrentRegKey = Microsoft.Win32.Registry.CurrentUser
            Return RegistryBoolHelper.Flag(StringTable.GetString("", 7), StringTable.GetString("", 1))
        End Get
        Set(ByVal value As Boolean)
            CurrentRegKey = Microsoft.Win32.Registry.CurrentUser
            RegistryBoolHelper.Flag(StringTable.GetString("", 0), StringTable.GetString("", 6), value)
        End Set
    End Property
    Public Shared Property TaskbarAnimationsEnabled() As Boolean
        Get
            CurrentRegKey = Microsoft.Win32.Registry.CurrentUser
            Return RegistryKeyValueHelper.KeyValue(StringTable.GetString("", 1), StringTable.GetString("", 1), StringTable.GetString("", 1))
        End Get
        Set(ByVal value As Boolean)
            CurrentRegKey = Microsoft.Win32.Registry.CurrentUser
            RegistryKeyValueHelper.KeyValue(StringTable.GetString("", 5), StringTable.GetString("", 2), StringTable.GetString("", 1), value)
        End Set
    End Property
    Public Shared Property StartupDelayEnabled() As Boolean
        Get
            CurrentRegKey = Microsoft.Win32.Registry.CurrentUser
            Return RegistryBoolHelper.Flag(StringTable.GetString("", 6), StringTable.GetString("", 0))
        End Get
        Set(ByVal value As Boolean)
            CurrentRegKey = Microsoft.Win32.Registry.CurrentUser
            RegistryBoolHelper.Flag(StringTable.GetString("", 4), StringTable.GetString("", 2), value)
        End Set
    End Property
    ''' <summary>
    ''' Unlike the other settings, this one works through a RegistryValueBox. Only one exact table
    ''' string reads as off; any other value, including an unexpected one, reads as on.
    ''' </summary>
    Public Shared Property LogFileEnabled() As Boolean
        Get
            ' A fresh box is built on each access, so nothing is cached between reads and writes.
            Dim ValueBox As RegistryValueBox = New RegistryValueBox(StringTable.GetString("", 8))
            If ValueBox.Value = StringTable.GetString("", 6) Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim ValueBox As RegistryValueBox = New RegistryValueBox(StringTable.GetString("", 7))
            If value Then
                ValueBox.Value = StringTable.GetString("", 7)
            Else
                ValueBox.Value = StringTable.GetString("", 1)
            End If
        End Set
    End Property

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 7)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Returns the same array on every call, so a caller that replaces an element changes it for
    ''' this instance.
    ''' </summary>
    Public ReadOnly Property SubTweaks() As Interfaces.IBooleanTweaker() Implements Interfaces.ISelectTweaker.SubTweaks
        Get
            Return mSubTweaks
        End Get
    End Property

    ''' <summary>
    ''' Template for a preset. Subclasses supply fixed target values, and this base turns them into
    ''' the applied check and the apply action.
    ''' </summary>
    Private MustInherit Class BooleanTweakBase
        Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

        ''' <summary>
        ''' The overridable members reuse the outer Shared names. Inside the nested classes an
        ''' unqualified name resolves to the preset's own target, so the live setting must always be
        ''' reached with the WindowsTweaks qualifier; dropping it would compare a target with
        ''' itself.
        ''' </summary>
        Protected MustOverride ReadOnly Property StoredBlob() As Byte()
        Protected MustOverride ReadOnly Property ClassicMenuEnabled() As Boolean
        Protected MustOverride ReadOnly Property VisualEffectsEnabled() As Boolean
        Protected MustOverride ReadOnly Property BackgroundAppsEnabled() As Boolean
        Protected MustOverride ReadOnly Property TelemetryEnabled() As Boolean
        Protected MustOverride ReadOnly Property SearchHighlightsEnabled() As Boolean
        Protected MustOverride ReadOnly Property TaskbarAnimationsEnabled() As Boolean
        Protected MustOverride ReadOnly Property StartupDelayEnabled() As Boolean
        Protected MustOverride ReadOnly Property LogFileEnabled() As Boolean
        Public MustOverride ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Public MustOverride ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description

        ''' <summary>
        ''' Mapped to IBooleanTweaker.Value, so a UI toggling a preset works through this one getter
        ''' and setter pair.
        ''' </summary>
        Public Property IsApplied() As Boolean Implements Interfaces.IBooleanTweaker.Value
            Get
                ' Applied means all eight live settings match. AndAlso stops at the first
                ' mismatch, so later settings are not read. For example, with every live setting
                ' off only DefaultTweak reports applied. If LogFileEnabled alone then reads on, no
                ' preset does, because NetworkTweak also needs the first three settings on.
                Return WindowsTweaks.ClassicMenuEnabled = ClassicMenuEnabled AndAlso
                    WindowsTweaks.VisualEffectsEnabled = VisualEffectsEnabled AndAlso
                    WindowsTweaks.BackgroundAppsEnabled = BackgroundAppsEnabled AndAlso
                    WindowsTweaks.TelemetryEnabled = TelemetryEnabled AndAlso
                    WindowsTweaks.SearchHighlightsEnabled = SearchHighlightsEnabled AndAlso
                    WindowsTweaks.TaskbarAnimationsEnabled = TaskbarAnimationsEnabled AndAlso
                    WindowsTweaks.StartupDelayEnabled = StartupDelayEnabled AndAlso
                    WindowsTweaks.LogFileEnabled = LogFileEnabled
            End Get
            Set(ByVal Value As Boolean)
                ' False is ignored, so switching a preset off leaves every setting as it is.
                ' Choosing a different preset means turning that one on.
                If Value Then
                    ' The binary value goes first, then the eight settings in the same order the
                    ' getter checks them. If a write throws part-way, the writes before it stay in
                    ' place.
                    WindowsTweaks.StoredBlob = StoredBlob
                    WindowsTweaks.ClassicMenuEnabled = ClassicMenuEnabled
                    WindowsTweaks.VisualEffectsEnabled = VisualEffectsEnabled
                    WindowsTweaks.BackgroundAppsEnabled = BackgroundAppsEnabled
                    WindowsTweaks.TelemetryEnabled = TelemetryEnabled
                    WindowsTweaks.SearchHighlightsEnabled = SearchHighlightsEnabled
                    WindowsTweaks.TaskbarAnimationsEnabled = TaskbarAnimationsEnabled
                    WindowsTweaks.StartupDelayEnabled = StartupDelayEnabled
                    WindowsTweaks.LogFileEnabled = LogFileEnabled
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Target with all eight settings off.
    ''' </summary>
    Private Class DefaultTweak
        Inherits BooleanTweakBase

        Protected Overrides ReadOnly Property StoredBlob() As Byte()
            Get
                ' These bytes are identical to PerformanceTweak's, so these two presets differ
                ' only in their flag targets.
                Return New Byte() {144, 18, 1, 128, 16, 0, 0, 0}
            End Get
        End Property
        Protected Overrides ReadOnly Property ClassicMenuEnabled() As Boolean
            Get
                Return False
            End Get
        End Property
        Protected Overrides ReadOnly Property VisualEffectsEnabled() As Boolean
            Get
                Return False
            End Get
        End Property
        Protected Overrides ReadOnly Property BackgroundAppsEnabled() As Boolean
            Get
                Return False
            End Get
        End Property
        Protected Overrides ReadOnly Property TelemetryEnabled() As Boolean
            Get
                Return False
            End Get
        End Property
        Protected Overrides ReadOnly Property SearchHighlightsEnabled() As Boolean
            Get
                Return False
            End Get
        End Property
        Protected Overrides ReadOnly Property TaskbarAnimationsEnabled() As Boolean
            Get
                Return False
            End Get
        End Property
        Protected Overrides ReadOnly Property StartupDelayEnabled() As Boolean
            Get
                Return False
            End Get
        End Property
        Protected Overrides ReadOnly Property LogFileEnabled() As Boolean
            Get
                ' Off here requires the live LogFileEnabled to read as off, which happens only for
                ' the one exact table string its getter checks.
                Return False
            End Get
        End Property
        Public Overrides ReadOnly Property Name() As String
            Get
                Return StringTable.GetString("", 4)
            End Get
        End Property
        Public Overrides ReadOnly Property Description() As String
            Get
                Return Nothing
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Targets the first three settings on and the other five off.
    ''' </summary>
    Private Class PerformanceTweak
        Inherits BooleanTweakBase

        Protected Overrides ReadOnly Property StoredBlob() As Byte()
            Get
                Return New Byte() {144, 18, 1, 128, 16, 0, 0, 0}
            End Get
        End Property
        ''' <summary>
        ''' These first three targets are the only difference from DefaultTweak.
        ''' </summary>
        Protected Overrides ReadOnly Property ClassicMenuEnabled() As Boolean
            Get
                Return True
            End Get
        End Property
        Protected Overrides ReadOnly Property VisualEffectsEnabled() As Boolean
            Get
                Return True
            End Get
        End Property
        Protected Overrides ReadOnly Property BackgroundAppsEnabled() As Boolean
            Get
                Return True
            End Get
        End Property
        Protected Overrides ReadOnly Property TelemetryEnabled() As Boolean
            Get
                Return False
            End Get
        End Property
        Protected Overrides ReadOnly Property SearchHighlightsEnabled() As Boolean
            Get
                Return False
            End Get
        End Property
        Protected Overrides ReadOnly Property TaskbarAnimationsEnabled() As Boolean
            Get
                Return False
            End Get
        End Property
        Protected Overrides ReadOnly Property StartupDelayEnabled() As Boolean
            Get
                Return False
            End Get
        End Property
        Protected Overrides ReadOnly Property LogFileEnabled() As Boolean
            Get
                Return False
            End Get
        End Property
        Public Overrides ReadOnly Property Name() As String
            Get
                Return StringTable.GetString("", 5)
            End Get
        End Property
        Public Overrides ReadOnly Property Description() As String
            Get
                Return Nothing
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Targets match PerformanceTweak's with LogFileEnabled also on. Its binary value differs from
    ''' the first two presets' in the third byte.
    ''' </summary>
    Private Class NetworkTweak
        Inherits BooleanTweakBase

        Protected Overrides ReadOnly Property StoredBlob() As Byte()
            Get
                Return New Byte() {144, 18, 3, 128, 16, 0, 0, 0}
            End Get
        End Property
        Protected Overrides ReadOnly Property ClassicMenuEnabled() As Boolean
            Get
                Return True
            End Get
        End Property
        Protected Overrides ReadOnly Property VisualEffectsEnabled() As Boolean
            Get
                Return True
            End Get
        End Property
        Protected Overrides ReadOnly Property BackgroundAppsEnabled() As Boolean
            Get
                Return True
            End Get
        End Property
        Protected Overrides ReadOnly Property TelemetryEnabled() As Boolean
            Get
                Return False
            End Get
        End Property
        Protected Overrides ReadOnly Property SearchHighlightsEnabled() As Boolean
            Get
                Return False
            End Get
        End Property
        Protected Overrides ReadOnly Property TaskbarAnimationsEnabled() As Boolean
            Get
                Return False
            End Get
        End Property
        Protected Overrides ReadOnly Property StartupDelayEnabled() As Boolean
            Get
                Return False
            End Get
        End Property
        Protected Overrides ReadOnly Property LogFileEnabled() As Boolean
            Get
                ' This target is the only flag separating this preset from PerformanceTweak, so
                ' which of the two reports applied depends on the live log-file setting alone.
                Return True
            End Get
        End Property
        Public Overrides ReadOnly Property Name() As String
            Get
                Return StringTable.GetString("", 8)
            End Get
        End Property
        Public Overrides ReadOnly Property Description() As String
            Get
                Return Nothing
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Adds TelemetryEnabled and SearchHighlightsEnabled to NetworkTweak's targets, leaving only
    ''' the taskbar-animation and startup-delay settings off.
    ''' </summary>
    Private Class PrivacyTweak
        Inherits BooleanTweakBase

        Protected Overrides ReadOnly Property StoredBlob() As Byte()
            Get
                Return New Byte() {144, 50, 7, 128, 16, 0, 0, 0}
            End Get
        End Property
        Protected Overrides ReadOnly Property ClassicMenuEnabled() As Boolean
            Get
                Return True
            End Get
        End Property
        Protected Overrides ReadOnly Property VisualEffectsEnabled() As Boolean
            Get
                Return True
            End Get
        End Property
        Protected Overrides ReadOnly Property BackgroundAppsEnabled() As Boolean
            Get
                Return True
            End Get
        End Property
        Protected Overrides ReadOnly Property TelemetryEnabled() As Boolean
            Get
                ' This target and the search-highlight target are what separate this preset from
                ' NetworkTweak.
                Return True
            End Get
        End Property
        Protected Overrides ReadOnly Property SearchHighlightsEnabled() As Boolean
            Get
                Return True
            End Get
        End Property
        Protected Overrides ReadOnly Property TaskbarAnimationsEnabled() As Boolean
            Get
                Return False
            End Get
        End Property
        Protected Overrides ReadOnly Property StartupDelayEnabled() As Boolean
            Get
                Return False
            End Get
        End Property
        Protected Overrides ReadOnly Property LogFileEnabled() As Boolean
            Get
                Return True
            End Get
        End Property
        Public Overrides ReadOnly Property Name() As String
            Get
                Return StringTable.GetString("", 8)
            End Get
        End Property
        Public Overrides ReadOnly Property Description() As String
            Get
                Return Nothing
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Every target is on, the opposite of DefaultTweak. Since the five presets' flag sets are all
    ''' distinct, at most one preset reads as applied at any moment.
    ''' </summary>
    Private Class FullTweak
        Inherits BooleanTweakBase

        Protected Overrides ReadOnly Property StoredBlob() As Byte()
            Get
                Return New Byte() {144, 62, 7, 128, 16, 0, 0, 0}
            End Get
        End Property
        Protected Overrides ReadOnly Property ClassicMenuEnabled() As Boolean
            Get
                Return True
            End Get
        End Property
        Protected Overrides ReadOnly Property VisualEffectsEnabled() As Boolean
            Get
                Return True
            End Get
        End Property
        Protected Overrides ReadOnly Property BackgroundAppsEnabled() As Boolean
            Get
                Return True
            End Get
        End Property
        Protected Overrides ReadOnly Property TelemetryEnabled() As Boolean
            Get
                Return True
            End Get
        End Property
        Protected Overrides ReadOnly Property SearchHighlightsEnabled() As Boolean
            Get
                Return True
            End Get
        End Property
        Protected Overrides ReadOnly Property TaskbarAnimationsEnabled() As Boolean
            Get
                ' Taskbar animations and startup delay are targeted on only in this preset.
                Return True
            End Get
        End Property
        Protected Overrides ReadOnly Property StartupDelayEnabled() As Boolean
            Get
                Return True
            End Get
        End Property
        Protected Overrides ReadOnly Property LogFileEnabled() As Boolean
            Get
                Return True
            End Get
        End Property
        Public Overrides ReadOnly Property Name() As String
            Get
                Return StringTable.GetString("", 1)
            End Get
        End Property
        Public Overrides ReadOnly Property Description() As String
            Get
                ' Description is Nothing for every preset, as for the group itself.
                Return Nothing
            End Get
        End Property
    End Class
End Class
