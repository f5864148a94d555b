''' <summary>
''' Shows a start-up notice in Ukrainian, Russian or English, depending on CurLang. It reports the
''' free or the Premium edition, according to whether Form1.LinkLabel2 is visible, and makes part of
''' each line clickable. Closing writes Start=1 to the General section of the config INI. It then
''' may enable Form14.Timer1, depending on two settings. Clicking the license line opens Form20 as a
''' modal dialog.
''' </summary>
Public Class Form18

    Private Sub Form18_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = Form1.Icon

        ' Every LinkArea starts empty, so no text is a link until a language branch sets a (start,
        ' length) span. The span counts characters from the bullet at index 0.
        Me.LinkLabel2.LinkArea = New LinkArea(0, 0)
        Me.LinkLabel3.LinkArea = New LinkArea(0, 0)
        Me.LinkLabel1.LinkArea = New LinkArea(0, 0)
        Me.LinkLabel4.LinkArea = New LinkArea(0, 0)

        ' Only the Ukrainian case lowercases both sides. The Russian literal is already lowercase,
        ' and any other value falls through to English.
        Select Case LCase(CurLang)
            Case LCase("ukrainian.lng")
                Me.Label1.Text = "Шановний користувач!"
                ' A visible LinkLabel2 on Form1 is taken to mean the free edition is running.
                If Form1.LinkLabel2.Visible = True Then
                    Me.LinkLabel2.Text = "• Зараз ви використовуєте безкоштовну базову версію програми."
                    Me.LinkLabel2.LinkArea = New LinkArea(26, 18)
                Else
                    Me.LinkLabel2.Text = "• Зараз ви використовуєте ""Premium"" версію програми."
                    Me.LinkLabel2.LinkArea = New LinkArea(27, 7)
                    Me.LinkLabel3.Visible = False
                    ' The Premium text drops the upgrade line, so LinkLabel3 is hidden and the
                    ' rows below move up. LinkLabel4 must read LinkLabel1.Top before LinkLabel1 is
                    ' moved, or both would end up in the same row.
                    Me.LinkLabel4.Top = Me.LinkLabel1.Top
                    Me.LinkLabel1.Top = Me.LinkLabel3.Top
                End If

                Me.LinkLabel3.Text = "• Програму, за бажанням, можна розширити до платної ""Преміум"" версії."
                Me.LinkLabel1.Text = "• Ви повинні бути згодні з ліцензійною угодою (файл ""License.txt"")."
                Me.LinkLabel4.Text = "• Використання програми означає, що ви погоджуєтесь з усіма умовами."
                Me.LinkLabel3.LinkArea = New LinkArea(12, 11)
                Me.LinkLabel1.LinkArea = New LinkArea(53, 11)
                Me.LinkLabel4.LinkArea = New LinkArea(39, 12)
            Case "russian.lng"
                Me.Label1.Text = "Уважаемый пользователь!"
                If Form1.LinkLabel2.Visible = True Then
                    Me.LinkLabel2.Text = "• Сейчас вы используете базовую бесплатную версию программы."
                    Me.LinkLabel2.LinkArea = New LinkArea(24, 18)
                Else
                    Me.LinkLabel2.Text = "• Сейчас вы используете ""Premium"" версию программы."
                    Me.LinkLabel2.LinkArea = New LinkArea(25, 7)
                    Me.LinkLabel3.Visible = False
                    Me.LinkLabel4.Top = Me.LinkLabel1.Top
                    Me.LinkLabel1.Top = Me.LinkLabel3.Top
                End If

                Me.LinkLabel3.Text = "• Программу, по желанию, можно расширить до платной ""Премиум"" версии."
                Me.LinkLabel1.Text = "• Вы должны быть согласны с лицензионным соглашением (файл ""License.txt"")."
                Me.LinkLabel4.Text = "• Использование программы означает, что вы согласны со всеми условиями."
                Me.LinkLabel3.LinkArea = New LinkArea(13, 10)
                Me.LinkLabel1.LinkArea = New LinkArea(60, 11)
                Me.LinkLabel4.LinkArea = New LinkArea(43, 8)
            Case Else
                Me.Label1.Text = "Dear User!"
                If Form1.LinkLabel2.Visible = True Then
                    Me.LinkLabel2.Text = "• Now you are using the basic free version of the program."
                    ' "• Now you are using the basic free version" has "basic" at indices 24–28
                    ' and "free" at 30–33, so (24, 10) links the phrase "basic free".
                    Me.LinkLabel2.LinkArea = New LinkArea(24, 10)
                Else
                    Me.LinkLabel2.Text = "• Now you are using the ""Premium"" version of the program."
                    Me.LinkLabel2.LinkArea = New LinkArea(25, 7)
                    Me.LinkLabel3.Visible = False
                    Me.LinkLabel4.Top = Me.LinkLabel1.Top
                    Me.LinkLabel1.Top = Me.LinkLabel3.Top
                End If


                Me.LinkLabel3.Text = "• The program, if desired, can be extended to a paid ""Premium"" version."
                Me.LinkLabel1.Text = "• You must agree to the license agreement (file ""License.txt"")."
                Me.LinkLabel4.Text = "• Using the program means you agree to all terms and conditions."

                Me.LinkLabel2.Update()

                Me.LinkLabel3.LinkArea = New LinkArea(15, 10)
                Me.LinkLabel1.LinkArea = New LinkArea(49, 11)
                Me.LinkLabel4.LinkArea = New LinkArea(30, 5)

                ' Only the English layout shifts every label 50 pixels to the right.
                Me.Label1.Left += 50
                Me.LinkLabel2.Left += 50
                Me.LinkLabel3.Left += 50
                Me.LinkLabel1.Left += 50
                Me.LinkLabel4.Left += 50

        End Select

        ' The theme is applied after all text and positions are set.
        UI.SetTheme(Me, UI.CurTypeTheme, False)

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Any error in focusing, writing the INI or closing is skipped without notice.
        On Error Resume Next
        Me.Button1.Focus()

        ' Close raises Form18_Closed, which writes the same value again. The Closed handler also
        ' covers the window being closed without this button.
        writeINI(AppPath(False) & ConfPatch, "General", "Start", "1", False)

        Me.Close()
    End Sub

    Private Sub Form18_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        writeINI(AppPath(False) & ConfPatch, "General", "Start", "1", False)

        ' The timer is enabled only when settings 79 and 80 both equal "0". Any other value leaves
        ' Form14.Timer1 unchanged.
        If SettingAPP(79) = "0" Then

            If SettingAPP(80) = "0" Then
                Form14.Timer1.Enabled = True
            End If
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Form20 is shown modally, owned by this form. It is disposed afterwards, so the next use
        ' of the default instance gets a fresh form.
        Form20.ShowDialog(Me)
        Form20.Dispose()

    End Sub

    Private Sub Button1_GotFocus(sender As Object, e As EventArgs) Handles Button1.GotFocus
        ' Whenever Button1 receives focus, including from the Focus call in Button1_Click, focus
        ' is handed on to Label1.
        Me.Label1.Focus()
    End Sub

End Class
