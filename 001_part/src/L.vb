''' <summary>
''' The resource strings the tweaks name (the resource file is not in the tree): each holds its own key.
''' </summary>
Public NotInheritable Class L
    Public Const Tweak_DesktopWaitTime As String = "Tweak_DesktopWaitTime"
    Public Const Misc_DontGroupTaskbar As String = "Misc_DontGroupTaskbar"
    Public Const Tweak_OpenCmdHere As String = "Tweak_OpenCmdHere"
    Public Const Tweak_OpenCmdHere_Description As String = "Tweak_OpenCmdHere_Description"
    Public Const Tweak_UserAccessControl As String = "Tweak_UserAccessControl"
    Public Const Tweak_UserAccessControl_Description As String = "Tweak_UserAccessControl_Description"
    Public Const Tweak_DontShowWithoutThumbnails As String = "Tweak_DontShowWithoutThumbnails"
    Public Const Tweak_DontShowWithoutThumbnails_Description As String = "Tweak_DontShowWithoutThumbnails_Description"
    Public Const Tweak_SeperateProc As String = "Tweak_SeperateProc"
    Public Const Tweak_SeperateProc_Description As String = "Tweak_SeperateProc_Description"
End Class
