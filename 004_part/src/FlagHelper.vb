Public Module FlagHelper
    Public Function HasFlag(Of T As IConvertible)(ByVal v1 As T,
                                                     ByVal v2 As T) As Boolean

        Dim l1 As ULong = Convert.ToUInt64(v1)
        Dim l2 As ULong = Convert.ToUInt64(v2)

        Return (l1 And l2) = l2
    End Function
End Module
