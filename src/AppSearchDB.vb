''' <summary>The application database of the disk cleaner. (Being written.)</summary>
Public Module AppSearchDB
    Public Class AppDB
        Public App_id, AppID, App_name, iShowChildData, iLngA, iLng, iDefA, iDef, iDataName, iDataID, SelForFind As String
    End Class

    Public theAPP As New List(Of AppDB)

    Public Sub GetDB()
    End Sub

    Public Function GetPicDB(ByVal s As String) As Image
        Return Nothing
    End Function
End Module
