''' <summary>Form1: registry cleaner (tab 0).</summary>
Partial Class Form1

    Public ReadOnly Property AutoScanErrInitCheck As ListView
        Get
            Return ListView1
        End Get
    End Property

    Public Sub SellAllVirtualListReg()
    End Sub

    Public Sub CreateBackupAutomatic()
    End Sub

    Public Sub DeleteErrors()
    End Sub

End Class
