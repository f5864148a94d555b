Public Class Form3

    ' A two-button prompt: the caller sets Label1.Text (title) and Label2.Text (question) and reads
    ' ShowDialog's result, OK for Button1 and Cancel for Button2 (both set in the designer).
    Private Sub Form3_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Any failing step below is skipped, so a theme error still leaves the dialog usable.
        On Error Resume Next
        Me.Icon = Form1.Icon

        Call UI.SetTheme(Me, UI.CurTypeTheme, False)
        Call UI.SetFont(3, Val(GlobalVar.SettingAPP(71)), Val(GlobalVar.SettingAPP(84)))
    End Sub

End Class
