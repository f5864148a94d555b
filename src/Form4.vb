Public Class Form4

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        Dim Opf As OpenFileDialog = New OpenFileDialog()
        Opf.Reset()
        Opf.InitialDirectory = "c:\"
        ' On Cancel FileName stays empty, so the path box is cleared and Add stays disabled.
        Opf.ShowDialog()
        TextBox1.Text = Opf.FileName
        TextBox2.Text = GetFileNameOnly(Opf.FileName, False)
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Button1.Focus()

        ' These indexes must follow the order of ComboBox1.Items in the designer: 0-3 are
        ' Run/RunOnce keys, 4-5 are startup folders.
        Select Case ComboBox1.SelectedIndex
            Case 0 : Module1.SetRegValue(Microsoft.Win32.RegistryHive.LocalMachine, "SOFTWARE\Microsoft\Windows\CurrentVersion\Run", TextBox2.Text, TextBox1.Text, Microsoft.Win32.RegistryValueKind.String)
            Case 1 : Module1.SetRegValue(Microsoft.Win32.RegistryHive.LocalMachine, "SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce", TextBox2.Text, TextBox1.Text, Microsoft.Win32.RegistryValueKind.String)
            Case 2 : Module1.SetRegValue(Microsoft.Win32.RegistryHive.CurrentUser, "SOFTWARE\Microsoft\Windows\CurrentVersion\Run", TextBox2.Text, TextBox1.Text, Microsoft.Win32.RegistryValueKind.String)
            Case 3 : Module1.SetRegValue(Microsoft.Win32.RegistryHive.CurrentUser, "SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce", TextBox2.Text, TextBox1.Text, Microsoft.Win32.RegistryValueKind.String)
            Case 4 : Module1.CreateLink(Module2API.GetSpecialFolderPath(Module2API.Folder.CSIDL_COMMON_STARTUP), TextBox2.Text & ".lnk", TextBox1.Text, "", 1)
            Case 5 : Module1.CreateLink(Module2API.GetSpecialFolderPath(Module2API.Folder.CSIDL_STARTUP), TextBox2.Text & ".lnk", TextBox1.Text, "", 1)
        End Select
        Form1.StartUPRunKeys()
        Me.Close()
    End Sub
 
    Private Sub Form4_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Any failing step below is skipped, so a missing translation or theme error still leaves
        ' the dialog usable.
        On Error Resume Next
        Me.Icon = Form1.Icon
        Me.Text = LanguageBD(127)

        For Each ctl As Control In EnumerateAllControlsOnAForm(Me)
            ' Tag holds a LanguageBD index; a blank translation keeps the designer text.
            If ctl.Tag <> "" Then
                If Trim(LanguageBD(Val(ctl.Tag))) <> "" Then ctl.Text = LanguageBD(Val(ctl.Tag))
            End If
        Next ctl

        ' Index 2 selects HKEY_CURRENT_USER\Run as the default.
        ComboBox1.SelectedIndex = 2

        Call UI.SetTheme(Me, UI.CurTypeTheme, False)
        Call UI.SetFont(4, Val(GlobalVar.SettingAPP(71)), Val(GlobalVar.SettingAPP(84)))
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox1.TextChanged
        ' Add is enabled only when both path and name contain non-blank text.
        If Len(Trim(TextBox1.Text)) >= 1 And Len(Trim(TextBox2.Text)) >= 1 Then Button1.Enabled = True Else Button1.Enabled = False
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox2.TextChanged
        If Len(Trim(TextBox1.Text)) >= 1 And Len(Trim(TextBox2.Text)) >= 1 Then Button1.Enabled = True Else Button1.Enabled = False
    End Sub

  Private Sub Button1_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.GotFocus
    Label1.Focus()
  End Sub

End Class
