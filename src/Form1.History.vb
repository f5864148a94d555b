''' <summary>Form1: history cleaner (tab 2), software keys (tab 3) and uninstall manager (tab 5).</summary>
Partial Class Form1

    Public Sub CreateBackupHistoryV()
    End Sub

    Public Sub DeleteHistorySearch()
    End Sub

End Class
