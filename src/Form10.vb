''' <summary>
''' Activates the program with a user name and product key. On load it translates the controls,
''' fills both boxes from the INI file at LPatch and shows a gray placeholder when no key is stored.
''' TextT1 and the TextBox2 focus handlers swap that placeholder in and out. Button41 checks the
''' key's shape and checksum, saves both values, shows Form17 modally and then checks hardware
''' binding. A successful bind disables Button41, and Form10_Closed reads that as the signal to
''' restart the process.
''' </summary>
Public Class Form10
    Private Sub Form10_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'ПЕРЕВОД
        On Error Resume Next
        Me.Icon = Form1.Icon
        ' A control whose Tag holds a number gets the LanguageBD entry at that index unless the
        ' entry is blank. On Error Resume Next makes a bad tag skip silently.
        For Each ctl As Control In EnumerateAllControlsOnAForm(Me) 'Отображение языка
            If ctl.Tag <> "" Then
                If Trim(LanguageBD(Val(ctl.Tag))) <> "" Then
                    ctl.Text = LanguageBD(Val(ctl.Tag))
                End If
            End If
        Next
        ' This runs after translation because the translated text changes the link widths. The buy
        ' link sits 28 px from the right edge and LinkLabel9 sits 12 px to its left.
        LinkLabel41.Left = Me.Width - LinkLabel41.Width - 28
        LinkLabel9.Left = LinkLabel41.Left - LinkLabel9.Width - 12
        Me.Text = "JCleaner | Premium"

        'Вывод того что есть в базе
        PictureBox7.Visible = True
        TextBox1.Text = sGetINI(LPatch, "Data", "UserName", "")
        TextBox2.Text = sGetINI(LPatch, "Data", "Product key", "")
        If Len(Trim(TextBox2.Text)) < 1 Then
            TextBox2.ForeColor = Color.Gray
            TextBox2.Text = "xxxxx-xxxxx-xxxxx-xxxxx-xxxxx-xxxxx-xxxxx"
            ' Assigning the placeholder fires TextChanged, which sets TextT1 to 41. This reset
            ' must come after the assignment so that GotFocus clears the box.
            TextT1 = 0
        End If
        UI.SetTheme(Me, UI.CurTypeTheme, False)
    End Sub

    Private Sub Button41_Click(sender As Object, e As EventArgs) Handles Button41.Click
        Try
            WaitT(399)
            ' Gray text marks the placeholder, so the colour is tested instead of comparing
            ' strings.
            If TextBox2.ForeColor = Color.Gray Or TextBox1.Text.Trim = "" Then
                Label4.Text = LanguageBD(256)
            Else
                If Len(TextBox2.Text) < TextBox2.MaxLength Then
                    Label4.Text = LanguageBD(251)
                Else
                    ' The key must have 41 characters, which is seven five-character groups and
                    ' six dashes, with the fifth dash at index 29.
                    If Len(TextBox2.Text) = 41 And Trim(TextBox2.Text).Substring(29, 1) = "-" And Len(Trim(TextBox1.Text)) > 0 Then
                        ' Lenstr receives the user name joined to the last 11 characters, which
                        ' are reversed, stripped of dashes and lowercased. Its lowercased result
                        ' must equal Cval of the first 29 characters.
                        If LCase(Lenstr(Trim(TextBox1.Text) & Trim(LCase(StrReverse(Mid(Trim(TextBox2.Text), Len(Trim(TextBox2.Text)) - 10, 11).Replace("-", "")))), Trim(LCase(Mid(TextBox2.Text, 1, 29))))) = Trim(LCase(Cval(Mid(TextBox2.Text, 1, 29)))) Then
                            'Записываем в базу
                            writeINI(LPatch, "Data", "UserName", Trim(TextBox1.Text), False)
                            writeINI(LPatch, "Data", "Product key", Trim(TextBox2.Text), False)
                            ' This form is hidden and Form17 is put on the taskbar only while
                            ' Form17 is open as a modal dialog.
                            Me.Visible = False
                            Form17.ShowInTaskbar = True
                            Form17.ShowDialog(Me)
                            Form17.Dispose()
                            Form17.ShowInTaskbar = False
                            Me.Visible = True
                            'Проверка на привязку к компу
                            If CheckHardware(sGetINI(LPatch, "Data", "HardwareKey", ""), sGetINI(LPatch, "Data", "Product key", "")) Is Nothing Then
                                Label4.Text = LanguageBD(252)
                                Form1.Text = SettingAPP(49)
                                SettingAPP(45) = Trim(TextBox1.Text)
                                Button41.Font = New Font(Button41.Font, FontStyle.Regular)
                                Button41.Enabled = False
                            End If
                            ' This runs whether or not the hardware check passed.
                            Form1.ResizedForm()
                        Else
                            Label4.Text = LanguageBD(251)
                        End If
                    Else
                        Label4.Text = LanguageBD(251)
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Button41_GotFocus(sender As Object, e As EventArgs) Handles Button41.GotFocus
        ' Focus is moved away, so the button never keeps keyboard focus.
        Label1.Focus()
    End Sub
    Private Sub LinkLabel41_Click(sender As Object, e As EventArgs) Handles LinkLabel41.Click
        ' The lowercased language file name selects a localized page. Any other language falls to
        ' the default.
        Select Case LCase(CurLang)
            Case "ukrainian.lng"
                Process.Start("http://vendor.example/ua/order")
            Case "russian.lng"
                Process.Start("http://vendor.example/ru/order")
            Case Else
                Process.Start("http://vendor.example/order") 'Buy
        End Select
    End Sub
    Private Sub LinkLabel2_Click(sender As Object, e As EventArgs) Handles LinkLabel2.Click
        Select Case LCase(CurLang)
            Case "ukrainian.lng"
                Process.Start("http://vendor.example/ua/recover")
            Case "russian.lng"
                Process.Start("http://vendor.example/ru/recover")
            Case Else
                Process.Start("http://vendor.example/recover")
        End Select
    End Sub
    Private Sub Form10_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        If Button41.Enabled = False Then
            ' The program starts a fresh copy from its own folder and then kills the current
            ' process.
            Process.Start(AppPath(True) & Process.GetCurrentProcess.ProcessName & ".exe") 'ПЕРЕЗАГРУЖАЕМ ПРОГУ
            Process.GetCurrentProcess.Kill()
        End If
    End Sub
    ''' <summary>
    ''' TextT1 holds the key box's text length, where 0 means empty or placeholder. For example,
    ''' after typing "abc" it is 3, so GotFocus keeps the text.
    ''' </summary>
    Dim TextT1 As Int32 = 0
    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged 'Текст изменился
        TextT1 = Len((TextBox2.Text))
    End Sub
    Private Sub TextBox2_LostFocus(sender As Object, e As EventArgs) Handles TextBox2.LostFocus
        If Len(Trim(TextBox2.Text)) < 1 Then
            TextBox2.ForeColor = Color.Gray
            TextBox2.Text = "xxxxx-xxxxx-xxxxx-xxxxx-xxxxx-xxxxx-xxxxx"
            TextT1 = 0
        End If
    End Sub
    Private Sub TextBox2_GotFocus(sender As Object, e As EventArgs) Handles TextBox2.GotFocus
        TextBox2.ForeColor = UI.TxtFontColor
        If TextT1 = 0 Then TextBox2.Text = ""
    End Sub

    Private Sub LinkLabel9_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel9.LinkClicked
        Form18.StartPosition = FormStartPosition.CenterParent
        Form18.ShowDialog(Me)
        Form18.Dispose()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The timer is stopped before the modal dialog so it cannot fire again while Form18 is
        ' open.
        Timer1.Enabled = False
        Form18.StartPosition = FormStartPosition.CenterParent
        Form18.ShowDialog(Me)
        Form18.Dispose()
        Timer1.Enabled = False
    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup

    End Sub
End Class
