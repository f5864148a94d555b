''' <summary>Form1: startup manager (tab 4).</summary>
Partial Class Form1

    Public Sub AddStartUpItem(ByVal Img As Image, ByVal ImgDark As Image)
    End Sub

    Public Sub StartUPRunKeys()
    End Sub

End Class
