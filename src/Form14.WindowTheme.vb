Partial Public Class Form14
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only when DeleteItemsErr is set, and does nothing otherwise. It places LinkLabel7 just
    ''' after the label text of ListView1 item 1 and LinkLabel8 just after item 11. These are the
    ''' same two items whose checking ListView1_ItemChecked refuses while DeleteItemsErr holds.
    ''' ComboBox9_SelectedIndexChanged calls it again after a font change, because the item text
    ''' widths change with the font.
    ''' </summary>
    Public Sub PremApp()
        ' With Resume Next, an item index past the end of ListView1 does not stop the method.
        ' Execution carries on with the next statement, so a link label can still be made visible
        ' at its previous position.
        On Error Resume Next
        If DeleteItemsErr Then
            Dim rc As New Rectangle()
            ' Label6 is used only as a ruler: once it holds the item's text, its Width is taken as
            ' the width of that text in the list.
            Label6.Text = ListView1.Items(1).Text
            ' GetItemRect gives coordinates relative to ListView1's client area, so ListView1's
            ' Top and Left are added to place the link in the parent's coordinates. For example,
            ' with ListView1.Left = 10, rc.X = 20 and Label6.Width = 80, the link's Left is 10 +
            ' 20 + 80 + 3 = 113.
            rc = ListView1.GetItemRect(1, ItemBoundsPortion.Label)
            LinkLabel7.Top = ListView1.Top + rc.Y + 1
            LinkLabel7.Left = rc.X + ListView1.Left + Label6.Width + 3
            LinkLabel7.Visible = True
            Label6.Text = ListView1.Items(11).Text
            rc = ListView1.GetItemRect(11, ItemBoundsPortion.Label)
            LinkLabel8.Top = ListView1.Top + rc.Y + 1
            LinkLabel8.Left = rc.X + ListView1.Left + Label6.Width + 3
            LinkLabel8.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Both link labels open Form18 as a modal dialog owned by Form1 and centred on it. The default
    ''' instance is disposed after it closes, so the next access to Form18 builds a fresh form.
    ''' </summary>
    Private Sub LinkLabel7_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel7.LinkClicked
        Form18.StartPosition = FormStartPosition.CenterParent
        Form18.ShowDialog(Form1)
        Form18.Dispose()
    End Sub
    Private Sub LinkLabel8_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel8.LinkClicked
        Form18.StartPosition = FormStartPosition.CenterParent
        Form18.ShowDialog(Form1)
        Form18.Dispose()
    End Sub
    ''' <summary>
    ''' Timer1 calls this once per tick to flash Form1.Button9 between close3 and close2. ImgCountS1
    ''' counts the calls and is not reset here, so whoever re-enables Timer1 must zero it first or
    ''' the timer stops on the next tick.
    ''' </summary>
    Public Sub ExitBTNs()
        On Error Resume Next

        ImgCountS1 += 1
        ' On the eleventh call the timer is stopped and the button is left on close2. Starting
        ' from ImgCountS = 0, calls 1 to 10 alternate close3, close2, and so on, so call 10
        ' already shows close2. That gives five flashes.
        If ImgCountS1 > 10 Then
            Form1.Button9.BackgroundImage = My.Resources.close2
            Timer1.Enabled = False
            Exit Sub
        End If
        ' Flashing happens only while SettingAPP(80) is "0". Any other value stops the timer at
        ' once and leaves the current image in place.
        If SettingAPP(80) = "0" Then
            ' ImgCountS holds the phase between ticks, 0 or 1. Each tick shows the image for the
            ' current phase and flips it.
            Select Case ImgCountS
                Case 0
                    ImgCountS = 1
                    Form1.Button9.BackgroundImage = My.Resources.close3
                Case 1
                    ImgCountS = 0
                    Form1.Button9.BackgroundImage = My.Resources.close2
            End Select
        Else
            Timer1.Enabled = False
        End If
    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        On Error Resume Next
        ExitBTNs()
    End Sub
    ''' <summary>
    ''' RadioButton1, RadioButton2 and RadioButton3 store 1, 0 and 2 in SettingAPP(64) and in
    ''' Schedule/ShowWindow. The LoadCopleteV = 0 guard keeps them from writing while the form is
    ''' still loading its controls. Unlike the other handlers here, these run for any nonzero
    ''' LoadCopleteV.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        If LoadCopleteV = 0 Then Exit Sub
        ' CheckedChanged fires for the button losing its check as well as for the one gaining it.
        ' Only the newly checked button writes.
        If RadioButton1.Checked Then
            SettingAPP(64) = "1"
            writeINI(AppPath(False) + ConfPatch, "Schedule", "ShowWindow", "1", False)
        End If
    End Sub
    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged
        If LoadCopleteV = 0 Then Exit Sub
        If RadioButton2.Checked Then
            SettingAPP(64) = "0"
            writeINI(AppPath(False) + ConfPatch, "Schedule", "ShowWindow", "0", False)
        End If
    End Sub
    Private Sub RadioButton3_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton3.CheckedChanged
        If LoadCopleteV = 0 Then Exit Sub
        If RadioButton3.Checked Then
            SettingAPP(64) = "2"
            writeINI(AppPath(False) + ConfPatch, "Schedule", "ShowWindow", "2", False)
        End If
    End Sub
    ''' <summary>
    ''' Each checkbox in ListView1 maps to SettingAPP(index + 4) and to one key under
    ''' ScanRegSetting, stored as "1" or "0". For example, item 6 goes to SettingAPP(10), key
    ''' HistoryList. Item indexes above 11 match no case and are ignored.
    ''' </summary>
    Private Sub ListView1_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles ListView1.ItemChecked
        On Error Resume Next
        If LoadCopleteV <> 1 Then Exit Sub
        Select Case e.Item.Index
            Case 0
                If ListView1.Items(0).Checked = True Then
                    SettingAPP(4) = "1"
                    writeINI(AppPath(False) + ConfPatch, "ScanRegSetting", "ActiveX/Com", "1", False)
                Else
                    SettingAPP(4) = "0"
                    writeINI(AppPath(False) + ConfPatch, "ScanRegSetting", "ActiveX/Com", "0", False)
                End If
            Case 1
                If ListView1.Items(1).Checked = True Then
                    ' While DeleteItemsErr is set, checking item 1 is undone by setting Checked
                    ' back to False. That raises ItemChecked again with the item unchecked. The
                    ' Else branch's Not DeleteItemsErr test then stops that second call from
                    ' storing "0", so the saved FileType value stays as it was.
                    If DeleteItemsErr Then
                        e.Item.Checked = False
                        Exit Sub
                    End If
                    SettingAPP(5) = "1"
                    writeINI(AppPath(False) + ConfPatch, "ScanRegSetting", "FileType", "1", False)
                Else
                    If Not DeleteItemsErr Then
                        SettingAPP(5) = "0"
                        writeINI(AppPath(False) + ConfPatch, "ScanRegSetting", "FileType", "0", False)
                    End If

                End If
            Case 2
                If ListView1.Items(2).Checked = True Then
                    SettingAPP(6) = "1"
                    writeINI(AppPath(False) + ConfPatch, "ScanRegSetting", "AppPath", "1", False)
                Else
                    SettingAPP(6) = "0"
                    writeINI(AppPath(False) + ConfPatch, "ScanRegSetting", "AppPath", "0", False)
                End If
            Case 3
                If ListView1.Items(3).Checked = True Then
                    SettingAPP(7) = "1"
                    writeINI(AppPath(False) + ConfPatch, "ScanRegSetting", "StartUP", "1", False)
                Else
                    SettingAPP(7) = "0"
                    writeINI(AppPath(False) + ConfPatch, "ScanRegSetting", "StartUP", "0", False)
                End If
            Case 4
                If ListView1.Items(4).Checked = True Then
                    SettingAPP(8) = "1"
                    writeINI(AppPath(False) + ConfPatch, "ScanRegSetting", "SharedDll", "1", False)
                Else
                    SettingAPP(8) = "0"
                    writeINI(AppPath(False) + ConfPatch, "ScanRegSetting", "SharedDll", "0", False)
                End If
            Case 5
                If ListView1.Items(5).Checked = True Then
                    SettingAPP(9) = "1"
                    writeINI(AppPath(False) + ConfPatch, "ScanRegSetting", "Uninstall", "1", False)
                Else
                    SettingAPP(9) = "0"
                    writeINI(AppPath(False) + ConfPatch, "ScanRegSetting", "Uninstall", "0", False)
                End If
            Case 6
                If ListView1.Items(6).Checked = True Then
                    SettingAPP(10) = "1"
                    writeINI(AppPath(False) + ConfPatch, "ScanRegSetting", "HistoryList", "1", False)
                Else
                    SettingAPP(10) = "0"
                    writeINI(AppPath(False) + ConfPatch, "ScanRegSetting", "HistoryList", "0", False)
                End If
            Case 7
                If ListView1.Items(7).Checked = True Then
                    SettingAPP(11) = "1"
                    writeINI(AppPath(False) + ConfPatch, "ScanRegSetting", "StartMenu", "1", False)
                Else
                    SettingAPP(11) = "0"
                    writeINI(AppPath(False) + ConfPatch, "ScanRegSetting", "StartMenu", "0", False)
                End If
            Case 8
                If ListView1.Items(8).Checked = True Then
                    SettingAPP(12) = "1"
                    writeINI(AppPath(False) + ConfPatch, "ScanRegSetting", "Font", "1", False)
                Else
                    SettingAPP(12) = "0"
                    writeINI(AppPath(False) + ConfPatch, "ScanRegSetting", "Font", "0", False)
                End If
            Case 9
                If ListView1.Items(9).Checked = True Then
                    SettingAPP(13) = "1"
                    writeINI(AppPath(False) + ConfPatch, "ScanRegSetting", "Help", "1", False)
                Else
                    SettingAPP(13) = "0"
                    writeINI(AppPath(False) + ConfPatch, "ScanRegSetting", "Help", "0", False)
                End If
            Case 10
                If ListView1.Items(10).Checked = True Then
                    SettingAPP(14) = "1"
                    writeINI(AppPath(False) + ConfPatch, "ScanRegSetting", "Sound", "1", False)
                Else
                    SettingAPP(14) = "0"
                    writeINI(AppPath(False) + ConfPatch, "ScanRegSetting", "Sound", "0", False)
                End If
            Case 11
                If ListView1.Items(11).Checked = True Then
                    ' Item 11 follows the same rule as item 1: the check is reverted, and the
                    ' reentrant unchecked call leaves SettingAPP(15) and DeepScan untouched.
                    If DeleteItemsErr Then
                        e.Item.Checked = False
                        Exit Sub
                    End If
                    SettingAPP(15) = "1"
                    writeINI(AppPath(False) + ConfPatch, "ScanRegSetting", "DeepScan", "1", False)
                Else
                    If Not DeleteItemsErr Then
                        SettingAPP(15) = "0"
                        writeINI(AppPath(False) + ConfPatch, "ScanRegSetting", "DeepScan", "0", False)
                    End If

                End If
        End Select
    End Sub

    ''' <summary>
    ''' The choice made in ComboBox5 is kept in one of two slots, chosen by SetColorTheme. When it
    ''' is 1, the index goes to SettingAPP(97) and key WCB; otherwise it goes to SettingAPP(47) and
    ''' key WC. The ComboBox2 handler also uses SetColorTheme = 1 to pick the Dark theme variants.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        If LoadCopleteV <> 1 Then Exit Sub
        If SetColorTheme = 1 Then
            SettingAPP(97) = ComboBox5.SelectedIndex.ToString
            writeINI(AppPath(False) + ConfPatch, "UI", "WCB", SettingAPP(97), False)
        Else
            SettingAPP(47) = ComboBox5.SelectedIndex.ToString
            writeINI(AppPath(False) + ConfPatch, "UI", "WC", SettingAPP(47), False)
        End If
        ' Index 5 is the only entry that shows Button3, whose handler picks a custom colour.
        ' Indexes 0 and 1 put the w20b image behind PictureBox6, and every other index clears it.
        Select Case ComboBox5.SelectedIndex
            Case 0, 1
                Button3.Visible = False
                PictureBox6.BackgroundImage = My.Resources.w20b
            Case 5
                Button3.Visible = True
                PictureBox6.BackgroundImage = Nothing
            Case Else
                Button3.Visible = False
                PictureBox6.BackgroundImage = Nothing
        End Select
        ' StopDrawAllLine stays True while the header of Form1 and the header of this form are
        ' rebuilt, then goes back to False. Form15 and Form21 are refreshed only if they are
        ' visible, after the flag is cleared.
        StopDrawAllLine = True
        ' The opacity is lowered only for the light colour set combined with theme index "3" from
        ' ComboBox2. It is restored to 1 right after Form1's header is redone, so it ends at 1 in
        ' every case.
        If SetColorTheme = 0 And SettingAPP(51) = "3" Then Form1.Opacity = 0.99
        SetHeaderApp(Form1, CurTypeTheme, False)
        Form1.Opacity = 1
        SetHeaderApp(Me, CurTypeTheme, False)
        StopDrawAllLine = False
        If Form15.Visible Then SetHeaderApp(Form15, CurTypeTheme, False)
        If Form21.Visible Then SetHeaderApp(Form21, CurTypeTheme, False)
    End Sub

    ''' <summary>
    ''' This follows the ComboBox5 pattern for the second colour. SetColorTheme = 1 stores to
    ''' SettingAPP(99) and key BCB; otherwise it stores to SettingAPP(48) and key BC. Here index 4
    ''' shows Button2, and StopDrawAllLine is not touched.
    ''' </summary>
    Private Sub ComboBox8_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox8.SelectedIndexChanged
        If LoadCopleteV <> 1 Then Exit Sub
        If SetColorTheme = 1 Then
            SettingAPP(99) = ComboBox8.SelectedIndex.ToString
            writeINI(AppPath(False) + ConfPatch, "UI", "BCB", SettingAPP(99), False)
        Else
            SettingAPP(48) = ComboBox8.SelectedIndex.ToString
            writeINI(AppPath(False) + ConfPatch, "UI", "BC", SettingAPP(48), False)
        End If
        Select Case ComboBox8.SelectedIndex
            Case 0
                PictureBox7.BackgroundImage = My.Resources.w20b
                Button2.Visible = False
            Case 4
                Button2.Visible = True
                PictureBox7.BackgroundImage = Nothing
            Case Else
                Button2.Visible = False
                PictureBox7.BackgroundImage = Nothing
        End Select
        SetHeaderApp(Form1, CurTypeTheme, False)
        SetHeaderApp(Me, CurTypeTheme, False)
        If Form15.Visible Then SetHeaderApp(Form15, CurTypeTheme, False)
        If Form21.Visible Then SetHeaderApp(Form21, CurTypeTheme, False)
    End Sub

    ''' <summary>
    ''' Switches the whole UI theme. Indexes 0 and 2 give Classic with ModernRect False, and indexes
    ''' 1 and 3 give Modern with ModernRect True. When SetColorTheme = 1 the Dark variant is used.
    ''' Any other index applies Classic without changing ModernRect.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        If LoadCopleteV <> 1 Then Exit Sub
        SettingAPP(51) = ComboBox2.SelectedIndex.ToString
        writeINI(AppPath(False) + ConfPatch, "UI", "TM", SettingAPP(51), False)
        ' TrackBars and the main panels of Form1 are hidden or disabled before SetTheme runs and
        ' restored afterwards. StopUpdStyle stays True for the same span.
        TrackBar1.Enabled = False
        TrackBar2.Enabled = False
        TrackBar3.Enabled = False
        Form1.TabControl1.Visible = False
        Form1.ToolStrip1.Visible = False
        Form1.Panel2.Visible = False
        ' Only the quick-setting groups that FastSetIsShow marks as shown are hidden here. They
        ' are shown again below, so groups that were not open stay hidden.
        If FastSetIsShow(0) Then GroupBox5.Visible = False
        If FastSetIsShow(1) Then
            GroupBox6.Visible = False
            TreeView1.Visible = False
        End If
        If FastSetIsShow(2) Then
            GroupBox7.Visible = False
            ListView8.Visible = False
        End If
        StopUpdStyle = True
        Select Case SettingAPP(51)
            Case "0", "2"
                ModernRect = False
                Form1.Invalidate()
                Form1.Update()
                ' Indexes 2 and 3 also hide Form1.Panel3 during SetTheme and show it again once
                ' the theme is applied.
                If SettingAPP(51) = "2" Then Form1.Panel3.Visible = False
                If SetColorTheme = 1 Then
                    SetTheme(Form1, CurTheme.ClassicDark, False)
                    SetTheme(Me, CurTheme.ClassicDark, False)
                Else
                    SetTheme(Form1, CurTheme.Classic, False)
                    SetTheme(Me, CurTheme.Classic, False)
                End If
                If SettingAPP(51) = "2" Then Form1.Panel3.Visible = True
                TrackBar1.Enabled = True
                TrackBar2.Enabled = True
                TrackBar3.Enabled = True
                TrackBar1.Refresh()
                TrackBar2.Refresh()
                TrackBar3.Refresh()
            Case "1", "3"
                ModernRect = True
                Form1.Invalidate()
                Form1.Update()
                If SettingAPP(51) = "3" Then Form1.Panel3.Visible = False
                If SetColorTheme = 1 Then
                    SetTheme(Form1, CurTheme.ModernDark, False)
                    SetTheme(Me, CurTheme.ModernDark, False)
                Else
                    SetTheme(Form1, CurTheme.Modern, False)
                    SetTheme(Me, CurTheme.Modern, False)
                End If
                If SettingAPP(51) = "3" Then Form1.Panel3.Visible = True
            Case Else
                If SetColorTheme = 1 Then
                    SetTheme(Form1, CurTheme.ClassicDark, False)
                    SetTheme(Me, CurTheme.ClassicDark, False)
                Else
                    SetTheme(Form1, CurTheme.Classic, False)
                    SetTheme(Me, CurTheme.Classic, False)
                End If
        End Select
        ' After the rebuild, Panel2 is always shown again. The TabControl and ToolStrip come back
        ' only when SetIsShow is False, so they stay hidden while the settings view is open.
        StopUpdStyle = False
        Form1.Panel2.Visible = True
        If FastSetIsShow(0) Then GroupBox5.Visible = True
        If FastSetIsShow(1) Then
            GroupBox6.Visible = True
            TreeView1.Visible = True
        End If
        If FastSetIsShow(2) Then
            GroupBox7.Visible = True
            ListView8.Visible = True
        End If
        If Not SetIsShow Then
            Form1.ToolStrip1.Visible = True
            Form1.TabControl1.Visible = True
        End If
        ' The Modern themes, indexes 1 and 3, leave Label1, Label5, ComboBox1 and the TrackBars
        ' disabled. The Classic themes re-enable them, which overrides the enabling done inside
        ' the Select.
        If ComboBox2.SelectedIndex = 1 Or ComboBox2.SelectedIndex = 3 Then
            Label1.Enabled = False
            Label5.Enabled = False
            ComboBox1.Enabled = False
            TrackBar1.Enabled = False
            TrackBar2.Enabled = False
            TrackBar3.Enabled = False
        Else
            Label1.Enabled = True
            Label5.Enabled = True
            ComboBox1.Enabled = True
            TrackBar1.Enabled = True
            TrackBar2.Enabled = True
            TrackBar3.Enabled = True
        End If
        ' My.Forms.m_Form1 is the field behind Form1's default instance. Comparing with it checks
        ' where GroupBox4 currently sits without creating the form. SetSettingPos runs only when
        ' GroupBox4 is hosted on Form1.
        If GroupBox4.Parent Is My.Forms.m_Form1 Then Form1.SetSettingPos()
        Form1.SetBtnPos()
        Form1.SetCTRL(Form1.TabControl1.SelectedIndex)
        Form1.SetDefColumNoAuto()
    End Sub

    ''' <summary>
    ''' Opens ColorDlg seeded from iWColor, owned by Form21 if that form is visible and by Form1
    ''' otherwise. On OK the colour is stored as an ARGB integer: with SetColorTheme = 1 it goes to
    ''' SettingAPP(98) and key WCBc, otherwise to SettingAPP(86) and key WCc. It is then shown in
    ''' PictureBox6. The headers are rebuilt even when the dialog is cancelled.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        On Error Resume Next
        GroupBox1.Focus()
        Dim f As New ColorDlg
        f.Color = Color.FromArgb(iWColor.ToArgb)
        If Form21.Visible Then
            f.ShowDialog(Form21)
        Else
            f.ShowDialog(Form1)
        End If
        If f.DialogResult = Windows.Forms.DialogResult.OK Then
            If SetColorTheme = 1 Then
                ' Opaque pure white, ARGB -1, is never stored. It is replaced by (255, 254, 254,
                ' 254), whose ToArgb is -65794, and that value is both saved and displayed.
                If f.Color = Color.FromArgb(255, 255, 255, 255) Then
                    SettingAPP(98) = Color.FromArgb(255, 254, 254, 254).ToArgb
                    writeINI(AppPath(False) + ConfPatch, "UI", "WCBc", SettingAPP(98), False)
                Else
                    SettingAPP(98) = f.Color.ToArgb
                    writeINI(AppPath(False) + ConfPatch, "UI", "WCBc", SettingAPP(98), False)
                End If
                PictureBox6.BackColor = Color.FromArgb(SettingAPP(98))
            Else
                If f.Color = Color.FromArgb(255, 255, 255, 255) Then
                    SettingAPP(86) = Color.FromArgb(255, 254, 254, 254).ToArgb
                    writeINI(AppPath(False) + ConfPatch, "UI", "WCc", SettingAPP(86), False)
                Else
                    SettingAPP(86) = f.Color.ToArgb
                    writeINI(AppPath(False) + ConfPatch, "UI", "WCc", SettingAPP(86), False)
                End If
                PictureBox6.BackColor = Color.FromArgb(SettingAPP(86))
            End If
        End If
        f.Dispose()
        SetHeaderApp(Form1, CurTypeTheme, False)
        SetHeaderApp(Me, CurTypeTheme, False)
        If Form15.Visible Then SetHeaderApp(Form15, CurTypeTheme, False)
        If Form21.Visible Then SetHeaderApp(Form21, CurTypeTheme, False)
    End Sub

    ''' <summary>
    ''' This mirrors Button3_Click for the second colour, seeded from iBcolor. SetColorTheme = 1
    ''' writes SettingAPP(72) and key BCBc; otherwise it writes SettingAPP(87) and key BCc. The
    ''' result is shown in PictureBox7, and pure white is again swapped for (255, 254, 254, 254).
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        On Error Resume Next
        GroupBox1.Focus()
        Dim f As New ColorDlg
        f.Color = Color.FromArgb(iBcolor.ToArgb)
        If Form21.Visible Then
            f.ShowDialog(Form21)
        Else
            f.ShowDialog(Form1)
        End If
        If f.DialogResult = Windows.Forms.DialogResult.OK Then
            If SetColorTheme = 1 Then
                If f.Color = Color.FromArgb(255, 255, 255, 255) Then
                    SettingAPP(72) = Color.FromArgb(255, 254, 254, 254).ToArgb
                    writeINI(AppPath(False) + ConfPatch, "UI", "BCBc", SettingAPP(72), False)
                Else
                    SettingAPP(72) = f.Color.ToArgb
                    writeINI(AppPath(False) + ConfPatch, "UI", "BCBc", SettingAPP(72), False)
                End If
                PictureBox7.BackColor = Color.FromArgb(SettingAPP(72))
            Else
                If f.Color = Color.FromArgb(255, 255, 255, 255) Then
                    SettingAPP(87) = Color.FromArgb(255, 254, 254, 254).ToArgb
                    writeINI(AppPath(False) + ConfPatch, "UI", "BCc", SettingAPP(87), False)
                Else
                    SettingAPP(87) = f.Color.ToArgb
                    writeINI(AppPath(False) + ConfPatch, "UI", "BCc", SettingAPP(87), False)
                End If
                PictureBox7.BackColor = Color.FromArgb(SettingAPP(87))
            End If
        End If
        f.Dispose()
        SetHeaderApp(Form1, CurTypeTheme, False)
        SetHeaderApp(Me, CurTypeTheme, False)
        If Form15.Visible Then SetHeaderApp(Form15, CurTypeTheme, False)
        If Form21.Visible Then SetHeaderApp(Form21, CurTypeTheme, False)
    End Sub

    ''' <summary>
    ''' Saves the selected font-size index to SettingAPP(71) and key Fs, then calls SetFont with 14,
    ''' with 1, and with 15 when Form15 is visible. Each call passes SettingAPP(71) and
    ''' SettingAPP(84) parsed with Val, which turns non-numeric text into 0. The TrackBars are
    ''' hidden during the change, then shown and refreshed afterwards.
    ''' </summary>
    Private Sub ComboBox9_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox9.SelectedIndexChanged
        On Error Resume Next
        If LoadCopleteV = 0 Then Exit Sub
        TrackBar1.Visible = False
        TrackBar2.Visible = False
        TrackBar3.Visible = False
        SettingAPP(71) = ComboBox9.SelectedIndex.ToString
        writeINI(AppPath(False) + ConfPatch, "UI", "Fs", SettingAPP(71), False)
        SetFont(14, CInt(Val(SettingAPP(71))), CInt(Val(SettingAPP(84))))
        SetFont(1, CInt(Val(SettingAPP(71))), CInt(Val(SettingAPP(84))))
        If Form15.Visible Then SetFont(15, CInt(Val(SettingAPP(71))), CInt(Val(SettingAPP(84))))
        TrackBar1.Visible = True
        TrackBar2.Visible = True
        TrackBar3.Visible = True
        TrackBar1.Refresh()
        TrackBar2.Refresh()
        TrackBar3.Refresh()
        ' Only while a settings view is showing, the layout that depends on text width is redone.
        ' PremApp re-places the link labels when Form1.LinkLabel2 is visible. ComboBox7 is moved
        ' to 10 pixels past Label53, so Label53.Left = 12 and Width = 100 put it at 122.
        If SetIsShow Or FastSetIsShow(0) Then
            If Form1.LinkLabel2.Visible Then PremApp()
            ComboBox7.Left = Label53.Left + Label53.Width + 10
        End If
    End Sub
End Class
