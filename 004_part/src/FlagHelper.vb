''' <summary>
''' True when every bit of flag is also set in value, compared as UInt64; a zero flag always passes.
''' </summary>
Public Module FlagHelper
    Public Function HasFlag(Of T As IConvertible)(ByVal value As T,
                                                     ByVal flag As T) As Boolean

        Dim valueBits As ULong = Convert.ToUInt64(value)
        Dim flagBits As ULong = Convert.ToUInt64(flag)

        Return (valueBits And flagBits) = flagBits
    End Function
End Module
