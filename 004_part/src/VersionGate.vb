' Reports whether a tweak fits the running operating system: true when its type and base types
' carry no OnlyVersionAttribute, otherwise only when the major and minor numbers match.
Imports System.Runtime.CompilerServices
Imports Interfaces

Public Module VersionGate
    <Extension()>
    Public Function IsVersionSupported(Of T As ITweaker)(ByVal tweak As T) As Boolean
        Dim verinfo As OnlyVersionAttribute = DirectCast(tweak.GetType().GetCustomAttributes(GetType(OnlyVersionAttribute), True).FirstOrDefault(), OnlyVersionAttribute)
        Return verinfo Is Nothing OrElse (Environment.OSVersion.Version.Major = verinfo.Major AndAlso Environment.OSVersion.Version.Minor = verinfo.Minor)
    End Function
End Module
