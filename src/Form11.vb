Public Class Form11

    ' A list window with a title (Label2, Label8), status texts (Label10, Label12), a progress bar
    ' (PBar1) and a result list (ListView1). The caller fills them; the dark theme draws the list
    ' through ListViewEx once UI.SetTheme turns OwnerDraw on.
    Private Sub Form11_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Any failing step below is skipped, so a theme error still leaves the window usable.
        On Error Resume Next
        Me.Icon = Form1.Icon

        Call UI.SetTheme(Me, UI.CurTypeTheme, False)
        Call UI.SetFont(11, Val(GlobalVar.SettingAPP(71)), Val(GlobalVar.SettingAPP(84)))
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

End Class
