''' <summary>
''' Stand-in for the disk serial number reader: returns this machine's own identifier
''' (/etc/machine-id, else the host name) in place of a drive serial number.
''' </summary>
Friend Class FunctionsOff
    Shared Function GetDriveSerialNumber() As String
        Try
            Return Trim(IO.File.ReadAllText("/etc/machine-id"))
        Catch
            Return Environment.MachineName
        End Try
    End Function

    Shared Function Get_HDSN() As String
        Return GetDriveSerialNumber()
    End Function
End Class
