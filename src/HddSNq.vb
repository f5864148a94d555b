Imports System.Management

''' <summary>
''' Model and serial number of physical drive CurrentDrive, asked of the management service; the
''' same answers as HddSN without its admin-only IDENTIFY command. "" when nothing answers.
''' </summary>
Public Class HddSNq
    Public Property CurrentDrive As Integer

    Private Function Query(ByVal field As String) As String
        Try
            Using s As New ManagementObjectSearcher("SELECT " & field & " FROM Win32_DiskDrive WHERE Index = " & CurrentDrive)
                For Each mo As ManagementObject In s.Get()
                    Return Trim(If(mo(field), "").ToString)
                Next
            End Using
        Catch ex As Exception
        End Try
        Return ""
    End Function

    Public Function GetSerialNumber() As String
        Return Query("SerialNumber")
    End Function

    Public Function GetModelNumber() As String
        Return Query("Model")
    End Function
End Class
