''' <summary>Form1: one-click scan and clean, driven by Form6.</summary>
Partial Class Form1

    Public Sub StartFullOneClik()
    End Sub

    Public Sub OneClickAutoRescanReg()
    End Sub

    Public Sub StopOneClickAutoScan()
    End Sub

End Class
