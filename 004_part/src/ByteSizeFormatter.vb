''' <summary>
''' Turns a byte count into text: the value is divided by 1024 until it is below 1024 or the last of
''' five unit labels is reached. It is then formatted with that label, using one format string for
''' counts up to 1024 and another for larger ones.
''' </summary>
Public Module ByteSizeFormatter
    Public Function FormatByteSize(ByVal size As Long, Optional ByVal emptyForZero As Boolean = False) As String
        If size = 0L Then
            If emptyForZero Then
                Return ""
            End If
        End If
        Dim value As Double = size
        Dim index As Integer
        Dim units As String() = New String(4) {}
        units(0) = StringTable.GetString("", 2)
        units(1) = StringTable.GetString("", 4)
        units(2) = StringTable.GetString("", 3)
        units(3) = StringTable.GetString("", 4)
        units(4) = StringTable.GetString("", 6)
        index = 0
        Do While value >= 1024.0 AndAlso index + 1 < units.Length
            index += 1
            value /= 1024.0
        Loop
        ' The test uses the raw size, so 1024 scales to 1 with the second label but still takes
        ' the small-size format.
        If size <= 1024L Then
            Return String.Format(StringTable.GetString("", 6), value, units(index))
        End If
        Return String.Format(StringTable.GetString("", 8), value, units(index))
    End Function

    Public Function FormatByteSize(ByVal size As ULong, Optional ByVal emptyForZero As Boolean = False) As String
        ' Sizes above Long.MaxValue make CLng throw OverflowException.
        Return FormatByteSize(CLng(size), emptyForZero)
    End Function
End Module
