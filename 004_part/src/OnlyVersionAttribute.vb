''' <summary>
''' Marks a tweak that applies to one Windows version only (see <see cref="VersionGate"/>).
''' </summary>
<AttributeUsage(AttributeTargets.Class)>
Public Class OnlyVersionAttribute
    Inherits Attribute

    Public Property Major As Integer
    Public Property Minor As Integer
End Class
