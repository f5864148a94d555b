''' <summary>
''' Hosts Form14's settings panel (GroupBox1) inside this window by reparenting it at load and
''' handing it back on close. Load sets UiIsShow, runs LoadFrm and then clears ShowTheme. LoadFrm
''' titles the window, applies Form14's language and its LinkLabel3 action, and stretches the panel
''' over this form. Unless SettingAPP(100) is "1", it also reapplies Form14's theme and fonts while
''' hiding the sections whose flag is set, with StopUpdStyle raised. Closing saves the settings
''' first, then returns the panel to Form14, restores its caption and border, hides it and clears
''' UiIsShow.
''' </summary>
Public Class Form21
    Public Sub LoadFrm()
        Icon = Form1.Icon
        ' The title joins LanguageBD(427) with entry 179 when SetColorTheme is 0, and with entry
        ' 180 otherwise.
        Text = LanguageBD(427) + "  |  " + If(SetColorTheme = 0, LanguageBD(179), LanguageBD(180))

        Form14.SetLanguage()
        Form14.LinkLabel3_Click(Me, EventArgs.Empty)
        Form14.GroupBox1.Parent = Me
        Form14.GroupBox1.Visible = True
        Form14.GroupBox1.Left = 0
        ' Top -20 and Height + 20 push the panel's caption strip above the client area. With the
        ' text cleared and the border matching BackColor, no frame shows.
        Form14.GroupBox1.Top = -20
        Form14.GroupBox1.Width = Width - 12
        Form14.GroupBox1.Text = ""
        Form14.GroupBox1.BorderColor = BackColor
        Form14.GroupBox1.Height = Height + 20


        If SettingAPP(100) <> "1" Then

            ' Each section is hidden with StopUpdStyle True while SetTheme and SetFont run. The
            ' same conditions below show it again and reset the flag, so the two blocks must stay
            ' paired.
            If FastSetIsShow(0) Or SetIsShow Then
                Form14.GroupBox5.Visible = False
                StopUpdStyle = True
            End If

            If FastSetIsShow(1) Or SetIsShow Then
                Form14.GroupBox6.Visible = False
                Form14.TreeView1.Visible = False
                StopUpdStyle = True
            End If

            If FastSetIsShow(2) Or SetIsShow Then
                Form14.GroupBox7.Visible = False
                Form14.ListView8.Visible = False
                StopUpdStyle = True
            End If

            SetTheme(Form14, CurTypeTheme, False)
            ' Val returns 0 for text that is not numeric, so a blank setting passes 0.
            SetFont(14, CInt(Val(SettingAPP(71))), CInt(Val(SettingAPP(84))))

            If FastSetIsShow(0) Or SetIsShow Then
                Form14.GroupBox5.Visible = True
                StopUpdStyle = False
            End If
            If FastSetIsShow(1) Or SetIsShow Then
                Form14.GroupBox6.Visible = True
                Form14.TreeView1.Visible = True
                StopUpdStyle = False
            End If
            If FastSetIsShow(2) Or SetIsShow Then
                Form14.GroupBox7.Visible = True
                Form14.ListView8.Visible = True
                StopUpdStyle = False
            End If
        End If

        SetTheme(Me, CurTypeTheme, False)

        If SetColorTheme = 0 Then
            For Each ctrl As Control In EnumerateAllControlsOnAForm(Me)
                ' Type names are compared in lowercase, so TrackBarEx matches "trackbarex". Those
                ' three types keep their own colour, and every other control gets light grey.
                Select Case ctrl.GetType().Name.ToLower
                    Case "trackbarex", "combobox", "picturebox"
                    Case Else
                        ctrl.BackColor = Color.FromArgb(255, 240, 240, 240)
                End Select
            Next
        End If

    End Sub
    Private Sub Form21_Load(sender As Object, e As EventArgs) Handles Me.Load
        UiIsShow = True
        LoadFrm()
        ShowTheme = False
    End Sub

    Private Sub Form21_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Form14.SaveSet()
        ' The panel's position and size are not restored, and the next LoadFrm sets them again.
        Form14.GroupBox1.Parent = Form14
        Form14.GroupBox1.Text = LanguageBD(427)
        Form14.GroupBox1.BorderColor = Form14.BackColor
        Form14.GroupBox1.Visible = False
        UiIsShow = False
    End Sub

End Class
