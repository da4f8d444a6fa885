Imports System.Management

' Reads the hardware values Form1.Get_HWID hashes, through WMI. Where WMI can't answer (Mono
' throws NotImplementedException), a getter returns "".
Public Class clsComputerInfo
    Public Function GetProcessorId() As String
        Return GetWmiValue("SELECT ProcessorId FROM Win32_Processor", "ProcessorId")
    End Function

    Public Function GetVolumeSerial(Optional ByVal strDriveLetter As String = "C") As String
        ' The letter is joined with a colon into the WMI filter, so the default asks for DeviceID
        ' C:.
        Return GetWmiValue("SELECT VolumeSerialNumber FROM Win32_LogicalDisk WHERE DeviceID = '" & strDriveLetter & ":'", "VolumeSerialNumber")
    End Function

    Public Function GetMotherBoardID() As String
        Return GetWmiValue("SELECT SerialNumber FROM Win32_BaseBoard", "SerialNumber")
    End Function

    Public Function GetMACAddress() As String
        ' With several IP-enabled adapters, only the first one WMI yields is used.
        Return GetWmiValue("SELECT MacAddress FROM Win32_NetworkAdapterConfiguration WHERE IPEnabled = True", "MacAddress")
    End Function

    ''' <summary>
    ''' Returns the property of the first object the query yields. A query with no results, or a
    ''' null value whose ToString throws inside the Try, also ends in the empty string.
    ''' </summary>
    Private Function GetWmiValue(query As String, propertyName As String) As String
        Try
            Using searcher As New ManagementObjectSearcher(query)
                For Each mo As ManagementObject In searcher.Get()
                    Return mo(propertyName).ToString()
                Next
            End Using
        Catch ex As Exception
        End Try
        Return ""
    End Function
End Class
