''' <summary>
''' Defines a registry key.
''' </summary>
<Diagnostics.DebuggerDisplay("{Name}")>
Public Class ElementNode

    Public Property Name As String

    ''' <summary>
    ''' Defaults to an empty array, like the entry arrays below, so a new node can be enumerated
    ''' without null checks.
    ''' </summary>
    Public Property Children As ElementNode() = New ElementNode() {}

    ''' <summary>
    ''' RootHidden shows the array's items directly under the node in the debugger, without an extra
    ''' level.
    ''' </summary>
    <Diagnostics.DebuggerBrowsable(Diagnostics.DebuggerBrowsableState.RootHidden)>
    Public Property Entries As StringEntry() = New StringEntry() {}

    <Diagnostics.DebuggerBrowsable(Diagnostics.DebuggerBrowsableState.RootHidden)>
    Public Property MultiEntries As MultiValueEntry() = New MultiValueEntry() {}

    <Diagnostics.DebuggerBrowsable(Diagnostics.DebuggerBrowsableState.RootHidden)>
    Public Property NumericEntries As NumericEntry() = New NumericEntry() {}

End Class
