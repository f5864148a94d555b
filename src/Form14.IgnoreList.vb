' Clicking LinkLabel45 sets CurentIgnoreType to 1 before showing Form7 modally, owned by
' GroupBox6's parent, then disposes Form7 once it closes.
Partial Public Class Form14
    Inherits System.Windows.Forms.Form

    Private Sub LinkLabel45_Click(sender As Object, e As EventArgs) Handles LinkLabel45.Click
        CurentIgnoreType = 1
        Form7.ShowDialog(GroupBox6.Parent)
        Form7.Dispose()
    End Sub

End Class
