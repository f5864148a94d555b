''' <summary>Exports a registry key to a .reg file and imports one. (Being written.)</summary>
Public Module ReditSave
    Public Sub ExportRegistryNT(ByVal FileName As String, ByVal Key As String)
    End Sub

    Public Sub ImportRegistry(ByVal FileName As String)
    End Sub
End Module
