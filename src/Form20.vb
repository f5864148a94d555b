''' <summary>
''' Shows the program's license agreement or privacy policy in a rich text box, choosing the
''' Ukrainian, Russian or English resource from CurLang. The field i records which document is on
''' screen, and each click on the link label swaps the document. The label's caption always names
''' the other document, the one the next click will show. URLs inside the text open through the
''' shell. The load and link handlers use On Error Resume Next, so a failure inside them is ignored.
''' </summary>
Public Class Form20
    ''' <summary>
    ''' 0 means the license is shown, which is the state after load. 1 means the privacy policy is
    ''' shown.
    ''' </summary>
    Dim i As Integer = 0
    Private Sub Form20_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        Icon = Form1.Icon
        ' CurLang is lowercased, so "Ukrainian.lng" or "RUSSIAN.LNG" still match. Any other value,
        ' including an empty one, falls through to English.
        Select Case LCase(CurLang)
            Case LCase("ukrainian.lng")
                RichTextBox1.Text = My.Resources.LicenseUA
                LinkLabel1.Text = "Політика конфіденційності"
            Case "russian.lng"
                RichTextBox1.Text = My.Resources.LicenseRu
                LinkLabel1.Text = "Политика конфиденциальности"
            Case Else
                RichTextBox1.Text = My.Resources.LicenseEn
                LinkLabel1.Text = "Privacy policy"
        End Select
        SetTheme(Me, CurTypeTheme, False)
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next

        RichTextBox1.Text = ""
        ' For example, the first click with i = 0 shows the privacy policy, sets i to 1 and
        ' relabels the link "License agreement". The second click restores the license and sets i
        ' back to 0.
        If i = 0 Then
            i = 1
            Select Case LCase(CurLang)
                Case LCase("ukrainian.lng")
                    RichTextBox1.Text = My.Resources.PrivacyUA
                    LinkLabel1.Text = "Ліцензійна угода"
                Case "russian.lng"
                    RichTextBox1.Text = My.Resources.PrivacyRu
                    LinkLabel1.Text = "Лицензионное соглашение"
                Case Else
                    RichTextBox1.Text = My.Resources.PrivacyEn
                    LinkLabel1.Text = "License agreement"
            End Select
        Else
            i = 0
            Select Case LCase(CurLang)
                Case LCase("ukrainian.lng")
                    RichTextBox1.Text = My.Resources.LicenseUA
                    LinkLabel1.Text = "Політика конфіденційності"
                Case "russian.lng"
                    RichTextBox1.Text = My.Resources.LicenseRu
                    LinkLabel1.Text = "Политика конфиденциальности"
                Case Else
                    RichTextBox1.Text = My.Resources.LicenseEn
                    LinkLabel1.Text = "Privacy policy"
            End Select
        End If
    End Sub

    Private Sub RichTextBox1_LinkClicked(sender As Object, e As LinkClickedEventArgs) Handles RichTextBox1.LinkClicked
        On Error Resume Next
        ' e.LinkText is the link text the box detected. Process.Start hands it to the system's
        ' default handler, and any error it raises is skipped.
        Process.Start(e.LinkText)
    End Sub

    Private Sub Button1_GotFocus(sender As Object, e As EventArgs) Handles Button1.GotFocus
        ' Focus that lands on Button1, for example through Tab, is passed straight on to
        ' LinkLabel1.
        LinkLabel1.Focus()
    End Sub

End Class
