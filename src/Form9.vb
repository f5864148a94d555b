''' <summary>
''' Shows the about dialog: on load it translates control texts, shortens the product version, tags
''' the title with the architecture and labels the edition. Its link handlers open a web page chosen
''' by the current language, start a support e-mail whose subject carries the shown version, or open
''' other forms modally and dispose them after they close.
''' </summary>
Public Class Form9

    Private Sub Form9_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        Dim VersionWord As String = Application.ProductVersion
        Me.Icon = Form1.Icon

        For Each c As Control In Module1.EnumerateAllControlsOnAForm(Me)
            ' Controls with an empty Tag, or whose translation is blank after trimming, keep their
            ' designer text.
            If c.Tag <> "" Then
                If Trim(LanguageBD(Val(c.Tag))) <> "" Then c.Text = LanguageBD(Val(c.Tag))
            End If
        Next

        If VersionWord.EndsWith(".0.0.0") Then
            Label2.Text = VersionWord.Substring(0, VersionWord.Length - 6)
        ElseIf VersionWord.EndsWith(".0.0") Then
            Label2.Text = VersionWord.Substring(0, VersionWord.Length - 4)
        ElseIf VersionWord.EndsWith(".0") Then
            Label2.Text = VersionWord.Substring(0, VersionWord.Length - 2)
        Else
            Label2.Text = VersionWord
        End If

        ' Any AppArch value other than 1 is shown as x64/x86.
        If AppArch = 1 Then
            Me.Text &= " (Arm)"
        Else
            Me.Text &= " (x64/x86)"
        End If

        Label6.Text = SettingAPP(45)

        If Form1.LinkLabel2.Visible = True Then
            LinkLabel9.Text = "Free"
        Else
            LinkLabel9.Text = "Premium"
        End If

        UI.SetTheme(Me, UI.CurTypeTheme, False)
    End Sub

    Private Sub LinkLabel4_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        ' Form13 is disposed after closing, so the next click builds a fresh instance.
        Global.ALNOTOR.Update.ShowUPDwindow = 1
        Global.ALNOTOR.Update.FormUPDloadType = 1
        Form13.ShowDialog(Me)
        Form13.Dispose()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The language file name is compared case-insensitively, and unlisted languages get the
        ' default page.
        Select Case LCase(CurLang)
            Case LCase("russian.lng") : Process.Start("https://alnotor.net/ru/")
            Case LCase("ukrainian.lng") : Process.Start("https://alnotor.net/ua/")
            Case Else : Process.Start("https://alnotor.net")
        End Select
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Module1.OpenEmail("support@alnotor.net", "JCleaner: " & Label2.Text, "")
    End Sub

    Private Sub LinkLabel3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        Form20.ShowDialog(Me)
        Form20.Dispose()
    End Sub

    Private Sub LinkLabel9_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel9.LinkClicked
        Form18.StartPosition = FormStartPosition.CenterParent
        Form18.ShowDialog(Me)
        Form18.Dispose()
    End Sub
End Class
