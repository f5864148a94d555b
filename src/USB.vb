Imports System.Management

Namespace USBLib
    ''' <summary>Finds the USB device that holds a drive letter, through the management service.</summary>
    Public Class USB

        ''' <summary>
        ''' Holds what FindDriveLetter reports for a USB disk; both fields start as "" rather than
        ''' Nothing.
        ''' </summary>
        Public Class USBDevice
            Public Product As String = ""
            Public SerialNumber As String = ""
        End Class

        ''' <summary>The USB disk behind "X:", or Nothing when the letter is not on a USB device.</summary>
        Public Shared Function FindDriveLetter(ByVal Drive As String) As USBDevice
            Try
                ' Drive is used as the DeviceID of Win32_LogicalDisk, so it takes the form "E:";
                ' this association lists the partitions that hold that logical disk.
                Using parts As New ManagementObjectSearcher("ASSOCIATORS OF {Win32_LogicalDisk.DeviceID='" & Drive & "'} WHERE AssocClass = Win32_LogicalDiskToPartition")
                    For Each part As ManagementObject In parts.Get()
                        ' Each partition is then followed up to the physical disk drives it sits
                        ' on.
                        Using disks As New ManagementObjectSearcher("ASSOCIATORS OF {Win32_DiskPartition.DeviceID='" & part("DeviceID").ToString & "'} WHERE AssocClass = Win32_DiskDriveToDiskPartition")
                            For Each disk As ManagementObject In disks.Get()
                                ' A null property becomes "", and the comparison ignores case; the
                                ' first USB drive found returns at once and ends both loops.
                                If LCase(If(disk("InterfaceType"), "").ToString) = "usb" Then
                                    ' The serial is taken from the last backslash segment, cut at
                                    ' the first "&": a last segment "ABC123&0" gives SerialNumber
                                    ' "ABC123".
                                    Dim pnp() As String = Split(If(disk("PNPDeviceID"), "").ToString, "\")
                                    Return New USBDevice With {.Product = Trim(If(disk("Model"), "").ToString), .SerialNumber = Split(pnp(UBound(pnp)), "&")(0)}
                                End If
                            Next
                        End Using
                    Next
                End Using
            Catch ex As Exception
            End Try
            ' Reached when no partition leads to a USB drive, or when any management error is
            ' caught above.
            Return Nothing
        End Function

    End Class
End Namespace
