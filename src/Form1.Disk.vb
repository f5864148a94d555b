''' <summary>Form1: disk cleaner (tab 1).</summary>
Partial Class Form1

    Public DiskClrAllsize As Double

    Public Sub ClearDiskJ()
    End Sub

End Class
