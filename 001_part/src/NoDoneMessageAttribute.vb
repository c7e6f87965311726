''' <summary>Marks a launcher whose run is not followed by a "done" message.</summary>
<AttributeUsage(AttributeTargets.Class)>
Public NotInheritable Class NoDoneMessageAttribute
    Inherits Attribute
End Class
