''' <summary>
''' Themed replacement for MessageBox.Show: shows frmMsgEx modally and returns the button the user
''' chose.
''' </summary>
Public Class MessageBoxEx
    Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
        Using f As New frmMsgEx(text, caption, buttons, icon)
            Return f.ShowDialog()
        End Using
    End Function
End Class
