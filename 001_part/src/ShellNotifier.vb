' Wraps the shell32 SHChangeNotify function so the shell can be told about changes, with enums of
' UInteger event and flag constants to pass to it. NotifyAssociationChanged is the ready-made call
' for file type association changes.
Imports System.Runtime.InteropServices

Public Class ShellNotifier

    ''' <summary>
    ''' CharSet.Auto picks the ANSI or Unicode entry point at runtime. The parameters match the
    ''' native UINT, UINT, pointer, pointer signature.
    ''' </summary>
    <DllImport("shell32.dll", CharSet:=CharSet.Auto)>
    Public Shared Sub SHChangeNotify(ByVal wEventId As UInteger, ByVal uFlags As UInteger, ByVal dwItem1 As IntPtr, ByVal dwItem2 As IntPtr)
    End Sub

    Public Shared Sub NotifyAssociationChanged()
        ' The flags argument is 0 and both items are IntPtr.Zero, since this event carries no item
        ' data. The enum member converts to the UInteger parameter because UInteger is its
        ' underlying type.
        SHChangeNotify(ShellChangeEvent.AssociationChanged, 0, IntPtr.Zero, IntPtr.Zero)
    End Sub

    ''' <summary>
    ''' Members are single bits or ORed combinations of bits. For example, FolderCreated &amp;H100
    ''' and FolderDeleted &amp;H400 can be combined to &amp;H500.
    ''' </summary>
    Public Enum ShellChangeEvent As UInteger
        AllEvents = &H7FFFFFFF
        AssociationChanged = &H8000000
        NetShare = &H800
        ItemModified = &H2
        ItemRenamed = &H4
        ItemsChanged = &H2381F
        FolderCreated = &H100
        DriveAdded = &H10000
        FileAttributesChanged = &H80
        ExtendedEvent = &H4000000
        AssociationsUpdated = &H40000
        GlobalChange = &HC0581E0
        ''' <summary>
        ''' The UI suffix is needed because &amp;H80000000 alone is a negative Integer literal,
        ''' which does not fit this UInteger enum.
        ''' </summary>
        InterruptEvent = &H80000000UI
        ItemAttributesChanged = &H20
        FileWritten = &H40
        DriveRemoved = &H8
        FolderRenamed = &H200
        FolderDeleted = &H400
        ImageListChanged = &H20000
        ItemCreated = &H1
        DirectoryModified = &H10
        ItemUpdated = &H4000
        FolderUpdated = &H1000
        NetworkEvent = &H8000
        SystemChanged = &H2000
    End Enum

    ''' <summary>
    ''' Holds the values for the uFlags argument. Only NoFlags (0) is used in the code shown.
    ''' </summary>
    Public Enum ShellChangeFlags As UInteger
        FlushIdList = &H3
        PathFlag = &H1000
        PrinterFlag = &H2000
        NoFlags = &H0
        FlagOne = &H1
        FlushNoWait = &H5
        FlagTwo = &H2
        FlagSix = &H6
        AllFlags = &HFF
    End Enum

End Class
