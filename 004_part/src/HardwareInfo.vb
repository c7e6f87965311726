' Provides a hardware identifier that is read once through WMI and then cached. The first instance
' of a class named in the string table supplies one property value. A string-table default is kept
' when there are no instances or the query fails, and the failure is sent to the event log.
Imports System.Management

Public Module HardwareInfo
    Private s_identifier As String

    Public ReadOnly Property Identifier As String
        Get
            If s_identifier Is Nothing Then
                s_identifier = ReadIdentifier()
            End If
            Return s_identifier
        End Get
    End Property

    Private Function ReadIdentifier() As String
        Dim result As String = StringTable.GetString("", 6)
        Try
            Dim managementClass As New ManagementClass(StringTable.GetString("", 5))
            Dim instances As ManagementObjectCollection = managementClass.GetInstances()
            For Each instance As ManagementBaseObject In instances
                result = instance.Properties(StringTable.GetString("", 1)).Value.ToString()
                Exit For
            Next
        Catch ex As Exception
            ErrorLogger.WriteToEventLog(ex)
        End Try
        Return result
    End Function
End Module
