' Settings window whose left-hand column of LinkLabelEx buttons switches between option panels.
' Each section click stores its index in CurSellSett, loads that section through GetSetting or
' ShowOneClickMenu, shows one of GroupBox2, 5, 6, 7 or 11 while hiding the rest and GroupBox1, and
' restyles the buttons through SetLeftBTN. The buttons' isSelectedItem flags are what SetLeftBTN
' reads in refresh mode, so they must agree with the panel that is showing. Option controls write
' to SettingAPP, to shared globals and to the INI file at AppPath() + ConfPatch, and they check
' LoadCopleteV so that values set while a panel is being filled are not written back. SetWinStyleS
' applies themed or plain styles to the list and tree views, and the GroupBox5 paint handler draws
' separator lines.
Partial Public Class Form14
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks entries 0 to 11 of ListView1; the range is fixed, so the list must hold at least
    ''' twelve items or the indexer throws.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1b.LinkClicked
        For i = 0 To 11
            ListView1.Items(i).Checked = True
        Next
    End Sub

    ''' <summary>
    ''' Section 0 is the only handler here that calls SetLeftBtnTopPos, and it does not call
    ''' ResizeFrm afterwards.
    ''' </summary>
    Sub LinkLabel19_Click(sender As System.Object, e As System.EventArgs) Handles LinkLabel19.Click
        CurSellSett = 0
        GetSetting(0)
        SetLeftBtnTopPos()
        GroupBox2.Visible = True
        GroupBox5.Visible = False
        GroupBox6.Visible = False
        GroupBox7.Visible = False
        GroupBox11.Visible = False
        GroupBox1.Visible = False
        ' SetLeftBTN runs before the flags are updated; that order is harmless because, without
        ' RefreshOnly, it styles by name and never reads isSelectedItem.
        SetLeftBTN("LinkLabel19")
        LinkLabel19.isSelectedItem = True
        LinkLabel20.isSelectedItem = False
        LinkLabel22.isSelectedItem = False
        LinkLabel24.isSelectedItem = False
        LinkLabel40.isSelectedItem = False
        LinkLabel5.isSelectedItem = False
        LinkLabel3.isSelectedItem = False
    End Sub

    ''' <summary>
    ''' Walks GroupBox4's children except PictureBox9 and casts every other one to LinkLabelEx, so
    ''' any other control type placed in GroupBox4 would throw InvalidCastException. Without
    ''' RefreshOnly, the child whose name matches str gets the selected colors and image, and every
    ''' other child gets the default look. With RefreshOnly, it finds the first child flagged
    ''' isSelectedItem and recurses once with that name, so the current choice can be repainted
    ''' after a theme change. If no child is flagged, nothing is restyled.
    ''' </summary>
    Public Function SetLeftBTN(str As String, Optional RefreshOnly As Boolean = False) As Boolean
        For Each ctl As Control In GroupBox4.Controls
            If ctl Is PictureBox9 Then Continue For
            If RefreshOnly Then
                ' The recursive call drops RefreshOnly, so it takes the styling branch and cannot
                ' recurse again.
                If CType(ctl, LinkLabelEx).isSelectedItem Then
                    SetLeftBTN(ctl.Name)
                    Exit For
                End If
            Else
                ' Both names are lowered, so "LinkLabel19" matches a control named "linklabel19".
                ' If str matches no child, every button ends up with the default look.
                If ctl.Name.ToLower = str.ToLower Then
                    With CType(ctl, LinkLabelEx)
                        .LinkBehavior = LinkBehavior.NeverUnderline
                        .LinkColor = UI.LeftLinkSelFontColor
                        .ForeColor = UI.LeftLinkSelFontColor
                        .LinkColor = UI.LeftLinkSelFontColor
                        .ActiveLinkColor = UI.LeftLinkSelFontColor
                        .VisitedLinkColor = UI.LeftLinkSelFontColor
                        ' Theme 1 leaves the selected button at regular weight, while every other
                        ' theme marks it bold.
                        If UI.SetColorTheme = 1 Then
                            .Font = New System.Drawing.Font(.Font, FontStyle.Regular)
                        Else
                            .Font = New System.Drawing.Font(.Font, FontStyle.Bold)
                        End If
                        If UI.SetColorTheme = 1 Then
                            Select Case .Name.ToLower
                                Case "linklabel20"
                                    ' Under theme 1 this button takes the LinkLabel20b resource
                                    ' instead of the resource named after the control.
                                    .Image = UI.RecolorImg(UI.RecolorImg(My.Resources.LinkLabel20b, UI.LeftLinkImgDefBaseColor, UI.LeftLinkImgDefColor), UI.LeftLinkImgSelBaseColor, UI.LeftLinkImgSelColor)
                                Case Else
                                    ' The image is looked up by the control's own name, so each
                                    ' button needs a resource of the same name. The inner
                                    ' RecolorImg maps the default base color to the default tint,
                                    ' and the outer one maps the selected base color to the
                                    ' selected tint.
                                    .Image = UI.RecolorImg(UI.RecolorImg(My.Resources.ResourceManager.GetObject(.Name), UI.LeftLinkImgDefBaseColor, UI.LeftLinkImgDefColor), UI.LeftLinkImgSelBaseColor, UI.LeftLinkImgSelColor)
                            End Select
                        Else
                            .Image = UI.RecolorImg(UI.RecolorImg(My.Resources.ResourceManager.GetObject(.Name), UI.LeftLinkImgDefBaseColor, UI.LeftLinkImgDefColor), UI.LeftLinkImgSelBaseColor, UI.LeftLinkImgSelColor)
                        End If
                    End With
                Else
                    With CType(ctl, LinkLabelEx)
                        .LinkBehavior = LinkBehavior.NeverUnderline
                        .LinkColor = UI.LeftLinkDefFontColor
                        .ForeColor = UI.LeftLinkDefFontColor
                        .LinkColor = UI.LeftLinkDefFontColor
                        .ActiveLinkColor = UI.LeftLinkDefFontColor
                        .VisitedLinkColor = UI.LeftLinkDefFontColor
                        ' A new Font with Regular style clears any bold left over from a previous
                        ' selection.
                        .Font = New System.Drawing.Font(.Font, FontStyle.Regular)
                        If UI.SetColorTheme = 1 Then
                            Select Case .Name.ToLower
                                Case "linklabel20"
                                    .Image = UI.RecolorImg(My.Resources.LinkLabel20b, UI.LeftLinkImgDefBaseColor, UI.LeftLinkImgDefColor)
                                Case Else
                                    .Image = UI.RecolorImg(My.Resources.ResourceManager.GetObject(.Name), UI.LeftLinkImgDefBaseColor, UI.LeftLinkImgDefColor)
                            End Select
                            ' Continue For skips the fixed-tint table below, so under theme 1
                            ' unselected images take UI.LeftLinkImgDefColor.
                            Continue For
                        End If
                        Select Case .Name.ToLower
                            ' In other themes the seven known buttons get fixed grey tints.
                            ' LinkLabel20 uses 138,139,144, slightly lighter than the 118,119,124
                            ' used by the others.
                            Case "linklabel19" : .Image = UI.RecolorImg(My.Resources.LinkLabel19, UI.LeftLinkImgDefBaseColor, Color.FromArgb(255, 118, 119, 124))
                            Case "linklabel20" : .Image = UI.RecolorImg(My.Resources.LinkLabel20, UI.LeftLinkImgDefBaseColor, Color.FromArgb(255, 138, 139, 144))
                            Case "linklabel22" : .Image = UI.RecolorImg(My.Resources.LinkLabel22, UI.LeftLinkImgDefBaseColor, Color.FromArgb(255, 118, 119, 124))
                            Case "linklabel24" : .Image = UI.RecolorImg(My.Resources.LinkLabel24, UI.LeftLinkImgDefBaseColor, Color.FromArgb(255, 118, 119, 124))
                            Case "linklabel40" : .Image = UI.RecolorImg(My.Resources.LinkLabel40, UI.LeftLinkImgDefBaseColor, Color.FromArgb(255, 118, 119, 124))
                            Case "linklabel5" : .Image = UI.RecolorImg(My.Resources.LinkLabel5, UI.LeftLinkImgDefBaseColor, Color.FromArgb(255, 118, 119, 124))
                            Case "linklabel3" : .Image = UI.RecolorImg(My.Resources.LinkLabel3, UI.LeftLinkImgDefBaseColor, Color.FromArgb(255, 118, 119, 124))
                            Case Else
                                ' Buttons not in the table fall back to the name-based resource
                                ' tinted with UI.LeftLinkImgDefColor.
                                .Image = UI.RecolorImg(My.Resources.ResourceManager.GetObject(.Name), UI.LeftLinkImgDefBaseColor, UI.LeftLinkImgDefColor)
                        End Select
                    End With
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Section 1 loads its settings before showing GroupBox5, and ResizeFrm runs last, after the
    ''' panel and buttons are final.
    ''' </summary>
    Sub LinkLabel20_Click(sender As System.Object, e As System.EventArgs) Handles LinkLabel20.Click
        CurSellSett = 1
        GetSetting(1)
        GroupBox5.Visible = True
        GroupBox2.Visible = False
        GroupBox6.Visible = False
        GroupBox7.Visible = False
        GroupBox11.Visible = False
        GroupBox1.Visible = False
        SetLeftBTN("LinkLabel20")
        LinkLabel19.isSelectedItem = False
        LinkLabel20.isSelectedItem = True
        LinkLabel22.isSelectedItem = False
        LinkLabel24.isSelectedItem = False
        LinkLabel40.isSelectedItem = False
        LinkLabel5.isSelectedItem = False
        LinkLabel3.isSelectedItem = False
        ResizeFrm()
    End Sub

    Sub LinkLabel22_Click(sender As System.Object, e As System.EventArgs) Handles LinkLabel22.Click
        CurSellSett = 2
        GetSetting(2)
        GroupBox6.Visible = True
        GroupBox5.Visible = False
        GroupBox2.Visible = False
        GroupBox7.Visible = False
        GroupBox11.Visible = False
        GroupBox1.Visible = False
        SetLeftBTN("LinkLabel22")
        LinkLabel19.isSelectedItem = False
        LinkLabel20.isSelectedItem = False
        LinkLabel22.isSelectedItem = True
        LinkLabel24.isSelectedItem = False
        LinkLabel40.isSelectedItem = False
        LinkLabel5.isSelectedItem = False
        LinkLabel3.isSelectedItem = False
        ResizeFrm()
    End Sub

    ''' <summary>
    ''' Here the flags are set before SetLeftBTN is called; either order gives the same result
    ''' because SetLeftBTN is called without RefreshOnly.
    ''' </summary>
    Sub LinkLabel24_Click(sender As System.Object, e As System.EventArgs) Handles LinkLabel24.Click
        CurSellSett = 3
        GetSetting(3)
        GroupBox7.Visible = True
        GroupBox5.Visible = False
        GroupBox6.Visible = False
        GroupBox2.Visible = False
        GroupBox11.Visible = False
        GroupBox1.Visible = False
        LinkLabel19.isSelectedItem = False
        LinkLabel20.isSelectedItem = False
        LinkLabel22.isSelectedItem = False
        LinkLabel24.isSelectedItem = True
        LinkLabel40.isSelectedItem = False
        LinkLabel5.isSelectedItem = False
        LinkLabel3.isSelectedItem = False
        SetLeftBTN("LinkLabel24")
        ResizeFrm()
    End Sub

    ''' <summary>
    ''' Section 4 hands the panel switch and the button styling to ShowOneClickMenu(0); the flags
    ''' are updated after it returns, and ResizeFrm is not called.
    ''' </summary>
    Private Sub LinkLabel40_Click(sender As System.Object, e As System.EventArgs) Handles LinkLabel40.Click
        CurSellSett = 4
        ShowOneClickMenu(0)
        LinkLabel19.isSelectedItem = False
        LinkLabel20.isSelectedItem = False
        LinkLabel22.isSelectedItem = False
        LinkLabel24.isSelectedItem = False
        LinkLabel40.isSelectedItem = True
        LinkLabel5.isSelectedItem = False
        LinkLabel3.isSelectedItem = False
    End Sub

    ''' <summary>
    ''' Fills the shared GroupBox11 panel in one of two modes. Param 0 reads SettingAPP 28 to 34 and
    ''' the OneClick SearchType INI key, and param 1 reads SettingAPP 56 to 64, shows the radio
    ''' buttons and adds a status suffix to the title. Any other param only switches panels. On
    ''' Error Resume Next skips any failing statement, such as an out-of-range NumericUpDown value,
    ''' and carries on, so LoadCopleteV is still reset to 1 at the end.
    ''' </summary>
    Private Sub ShowOneClickMenu(ByVal param As Integer)
        On Error Resume Next
        ' While this is 0, handlers that test LoadCopleteV, such as CheckBox31's, return at once,
        ' so assigning check states here does not write them back to settings.
        LoadCopleteV = 0
        GroupBox11.Visible = True
        GroupBox5.Visible = False
        GroupBox6.Visible = False
        GroupBox7.Visible = False
        GroupBox2.Visible = False
        GroupBox1.Visible = False
        Select Case param
            Case 0
                Form1.GetSet9()
                PictureBox1.Visible = True
                Label9.Visible = False
                LinkLabel6.Visible = False
                ComboBox3.Visible = True
                RadioButton1.Visible = False
                RadioButton2.Visible = False
                RadioButton3.Visible = False
                PictureBox1.Visible = False
                ComboBox3.Items.Clear()
                ComboBox3.Items.Add(LanguageBD(222))
                ComboBox3.Items.Add(LanguageBD(224))
                ' Val returns 0 for text that does not start with a number, so a missing or
                ' garbled key yields 0.
                Dim tmp As Integer = Val(sGetINI(AppPath() + ConfPatch, "OneClick", "SearchType", "0"))
                ' With two items, only 1 passes both tests. For example, "1" selects index 1,
                ' while "0", "5" or "-1" select index 0.
                If tmp > 0 And tmp < 2 Then
                    ComboBox3.SelectedIndex = tmp
                Else
                    ComboBox3.SelectedIndex = 0
                End If


                SetLeftBTN("LinkLabel40")
                Me.GroupBox11.Text = LanguageBD(228)
                ' Only the exact string "1" checks a box; any other value, including an empty
                ' string, clears it.
                If SettingAPP(28) = "1" Then
                    CheckBox33.CheckState = 1
                Else
                    CheckBox33.CheckState = 0
                End If
                If SettingAPP(29) = "1" Then
                    CheckBox34.CheckState = 1
                Else
                    CheckBox34.CheckState = 0
                End If
                If SettingAPP(30) = "1" Then
                    CheckBox35.CheckState = 1
                Else
                    CheckBox35.CheckState = 0
                End If
                ' SettingAPP(31) decides whether NumericUpDown1, CheckBox36 and NumericUpDown2 can
                ' be used.
                If SettingAPP(31) = "1" Then
                    CheckBox32.CheckState = 1
                    NumericUpDown1.Enabled = True
                    CheckBox36.Enabled = True
                    NumericUpDown2.Enabled = True
                    Label59.Enabled = True
                Else
                    CheckBox32.CheckState = 0
                    NumericUpDown1.Enabled = False
                    CheckBox36.Enabled = False
                    NumericUpDown2.Enabled = False
                    Label62.Enabled = False
                End If
                ' This block runs after the SettingAPP(31) block, so it can disable what that
                ' block enabled. For example, 31 = "1" and 32 = "0" leave NumericUpDown2 disabled,
                ' so it is enabled only when both flags are "1".
                If SettingAPP(32) = "1" Then
                    CheckBox36.CheckState = 1
                    If SettingAPP(31) = "1" Then
                        NumericUpDown2.Enabled = True
                        Label62.Enabled = True
                    End If
                Else
                    CheckBox36.CheckState = 0
                    NumericUpDown2.Enabled = False
                    Label62.Enabled = False
                End If

                ' Val of an empty entry gives 0. A value outside the control's Minimum to Maximum
                ' range raises an error that is skipped, leaving the previous value.
                NumericUpDown1.Value = Val(SettingAPP(33))
                NumericUpDown2.Value = Val(SettingAPP(34))

            Case 1
                Form1.GetSet10()
                PictureBox1.Visible = True
                Label9.Visible = True
                RadioButton1.Visible = True
                RadioButton2.Visible = True
                RadioButton3.Visible = True
                LinkLabel6.Visible = True
                PictureBox1.Visible = True
                Me.GroupBox11.Text = LanguageBD(441)
                ' The run mode highlights the LinkLabel5 button, even though GroupBox11 is shown
                ' for both modes.
                SetLeftBTN("LinkLabel5")

                ComboBox3.Visible = True
                ComboBox3.Items.Clear()
                ComboBox3.Items.Add(LanguageBD(222))
                ComboBox3.Items.Add(LanguageBD(224))
                ComboBox3.Enabled = True
                If SettingAPP(56) = "1" Then
                    CheckBox33.CheckState = 1
                Else
                    CheckBox33.CheckState = 0
                End If
                If SettingAPP(57) = "1" Then
                    CheckBox34.CheckState = 1
                Else
                    CheckBox34.CheckState = 0
                End If
                If SettingAPP(58) = "1" Then
                    CheckBox35.CheckState = 1
                Else
                    CheckBox35.CheckState = 0
                End If
                ' Same pattern as SettingAPP(31) in mode 0, but this flag also enables or disables
                ' RadioButton3.
                If SettingAPP(59) = "1" Then
                    CheckBox32.CheckState = 1
                    NumericUpDown1.Enabled = True
                    CheckBox36.Enabled = True
                    NumericUpDown2.Enabled = True
                    Label59.Enabled = True
                    RadioButton3.Enabled = True
                Else
                    CheckBox32.CheckState = 0
                    NumericUpDown1.Enabled = False
                    CheckBox36.Enabled = False
                    NumericUpDown2.Enabled = False
                    Label62.Enabled = False
                    RadioButton3.Enabled = False
                End If
                If SettingAPP(60) = "1" Then
                    CheckBox36.CheckState = 1
                    If SettingAPP(59) = "1" Then
                        NumericUpDown2.Enabled = True
                        Label62.Enabled = True
                    End If
                Else
                    CheckBox36.CheckState = 0
                    NumericUpDown2.Enabled = False
                    Label62.Enabled = False
                End If
                NumericUpDown1.Value = Val(SettingAPP(61))
                NumericUpDown2.Value = Val(SettingAPP(62))
                ' The combo was just cleared, so its index is -1. An entry outside 0 to 1 raises
                ' an error that is skipped, leaving the combo with no selection.
                ComboBox3.SelectedIndex = Val(SettingAPP(63))
                ' "0" selects RadioButton2 and "1" selects RadioButton1. "2" selects RadioButton3
                ' only when SettingAPP(59) is "1", because RadioButton3 is disabled otherwise, and
                ' then falls back to RadioButton1. Any other value also selects RadioButton1.
                Select Case SettingAPP(64)
                    Case "0"
                        RadioButton2.Checked = True
                    Case "1"
                        RadioButton1.Checked = True
                    Case "2"
                        If SettingAPP(59) = "1" Then
                            RadioButton3.Checked = True
                        Else
                            RadioButton1.Checked = True
                        End If
                    Case Else
                        RadioButton1.Checked = True
                End Select
                ' The boolean from InitTask for this task name picks LngBD(0) or LngBD(1) as the
                ' bracketed suffix of the panel title.
                If InitTask("JCleaner_schedule", "\") Then
                    Me.GroupBox11.Text = LanguageBD(441) & " [" & LngBD(0) & "]"
                Else
                    Me.GroupBox11.Text = LanguageBD(441) & " [" & LngBD(1) & "]"
                End If
        End Select

        ' Switches the change handlers back on once every control has its loaded value.
        LoadCopleteV = 1
    End Sub

    Private Sub LinkLabel2_Click(sender As System.Object, e As System.EventArgs) Handles LinkLabel2b.Click
        For i = 0 To 11
            ListView1.Items(i).Checked = False
        Next
    End Sub
    ''' <summary>
    ''' CurentIgnoreType is set before Form7 opens modally, owned by GroupBox5's parent. Disposing
    ''' the default instance afterwards means the next reference to Form7 creates a new one.
    ''' </summary>
    Private Sub LinkLabel21_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel21.LinkClicked
        CurentIgnoreType = 0
        Form7.ShowDialog(GroupBox5.Parent)
        Form7.Dispose()
    End Sub
    ''' <summary>
    ''' The checkbox state updates the setting array, the IgnRemDrvs global and the INI key
    ''' together, so all three stay in step.
    ''' </summary>
    Private Sub CheckBox31_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox31.CheckedChanged
        If LoadCopleteV = 0 Then Exit Sub
        If CheckBox31.CheckState = 1 Then
            SettingAPP(18) = "1"
            IgnRemDrvs = 1
            writeINI(AppPath() + ConfPatch, "ScanRegSetting", "IgnoredRemovableDrives", "1", False)
        Else
            SettingAPP(18) = "0"
            IgnRemDrvs = 0
            writeINI(AppPath() + ConfPatch, "ScanRegSetting", "IgnoredRemovableDrives", "0", False)
        End If
    End Sub

    ''' <summary>
    ''' Runs only once the app has fully loaded (AppLoadComplete = 7) and this form's panels are
    ''' filled. If InitFileEX succeeds for the chosen name, CurLang gains the ".lng" suffix;
    ''' otherwise it falls back to the default name. AppLoadComplete is held at 0 while Form1, this
    ''' form and PremApp re-apply text, so handlers that test for 7, such as ComboBox7's INI write,
    ''' skip their work during the switch.
    ''' </summary>
    Private Sub ComboBox6_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox6.SelectedIndexChanged
        If AppLoadComplete = 7 Then
            If LoadCopleteV = 1 Then

                CurLang = ComboBox6.Items.Item(ComboBox6.SelectedIndex).ToString()
                If InitFileEX(LangPath & "\" & CurLang & ".lng") Then
                    CurLang = CurLang & ".lng"
                Else
                    CurLang = "English [Default]"
                End If
                AppLoadComplete = 0

                Form1.SetLanguage()
                Form1.SetLanguageAPP()
                Me.SetLanguage()
                Call PremApp()

                ' When SettingAPP(51) is "1", Form1's six links are re-chained left to right with
                ' 30-pixel gaps, because translated text changes their widths. Each position uses
                ' the one just updated: if LinkLabelEx1 sits at 10 and is 80 wide, LinkLabelEx2
                ' moves to 120.
                If SettingAPP(51) = "1" Then
                    Form1.LinkLabelEx2.Left = Form1.LinkLabelEx1.Left + Form1.LinkLabelEx1.Width + 30
                    Form1.LinkLabelEx3.Left = Form1.LinkLabelEx2.Left + Form1.LinkLabelEx2.Width + 30
                    Form1.LinkLabelEx4.Left = Form1.LinkLabelEx3.Left + Form1.LinkLabelEx3.Width + 30
                    Form1.LinkLabelEx5.Left = Form1.LinkLabelEx4.Left + Form1.LinkLabelEx4.Width + 30
                    Form1.LinkLabelEx6.Left = Form1.LinkLabelEx5.Left + Form1.LinkLabelEx5.Width + 30
                    Form1.LinkLabelEx7.Left = Form1.LinkLabelEx6.Left + Form1.LinkLabelEx6.Width + 30
                End If

                ' Only forms that are currently visible are re-translated here.
                If Form15.Visible Then Form15.SetLanguage()
                If Form6.Visible Then Form6.SetLanguage()



                AppLoadComplete = 7
                ' The INI key and SettingAPP(0) store the item text without ".lng", even when
                ' CurLang carries that suffix.
                writeINI(AppPath() + ConfPatch, "Language", "Name", ComboBox6.Items.Item(ComboBox6.SelectedIndex).ToString, False)
                SettingAPP(0) = ComboBox6.Items.Item(ComboBox6.SelectedIndex).ToString()
                RefreshListAfrerUPD = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unchecking here also forces CheckBox16 off. Because LoadCopleteV is 1, that fires
    ''' CheckBox16's handler, which writes NewFile = 0, so the file check can never stay on without
    ''' the version check.
    ''' </summary>
    Private Sub CheckBox29_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox29.CheckedChanged
        If LoadCopleteV = 0 Then Exit Sub
        If CheckBox29.CheckState = 1 Then
            CheckAutoUPDLastVer = 1
            SettingAPP(2) = "1"
            CheckBox16.Enabled = True
            writeINI(AppPath() & ConfPatch, "CheckUPD", "Ver", "1", False)
        Else
            CheckAutoUPDLastVer = 0
            SettingAPP(2) = "0"
            CheckBox16.Checked = False
            CheckBox16.Enabled = False
            writeINI(AppPath() & ConfPatch, "CheckUPD", "Ver", "0", False)
        End If
    End Sub


    Private Sub CheckBox16_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox16.CheckedChanged
        If LoadCopleteV = 0 Then Exit Sub
        If CheckBox16.CheckState = 1 Then
            CheckAutoUPDLastFile = 1
            SettingAPP(3) = "1"
            writeINI(AppPath() & ConfPatch, "CheckUPD", "NewFile", "1", False)
        Else
            CheckAutoUPDLastFile = 0
            SettingAPP(3) = "0"
            writeINI(AppPath() & ConfPatch, "CheckUPD", "NewFile", "0", False)
        End If
    End Sub

    ''' <summary>
    ''' The INI write needs AppLoadComplete = 7, but CountCore and SettingAPP(20) update in every
    ''' case. CountCore is the index plus one: index 3 gives 4, and no selection (-1) gives 0.
    ''' </summary>
    Private Sub ComboBox7_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox7.SelectedIndexChanged
        If LoadCopleteV = 0 Then Exit Sub
        If AppLoadComplete = 7 Then writeINI(AppPath() & ConfPatch, "ScanRegSetting", "Thread", ComboBox7.SelectedIndex.ToString(), False)

        CountCore = ComboBox7.SelectedIndex + 1
        ' Any value outside 0 to 8 is reset to 0.
        If CountCore < 0 Or CountCore > 8 Then CountCore = 0
        SettingAPP(20) = ComboBox7.SelectedIndex.ToString()
    End Sub

    ''' <summary>
    ''' Elements picks the target: 0 for ListView1, 8 for ListView8 and 10 for TreeView1; any other
    ''' value does nothing. State True applies a theme whose name depends on UI.SetColorTheme, where
    ''' 0 gives "Explorer" and any other value gives "DarkMode_Explorer". State False reapplies the
    ''' default style from ListLVDefStyle14, indexed by the same Elements number.
    ''' </summary>
    Function SetWinStyleS(ByVal Elements As Integer, ByVal State As Boolean) As Integer
        Dim Style As Integer
        Dim ThemeName As String
        If UI.SetColorTheme = 0 Then
            ThemeName = "Explorer"
        Else
            ThemeName = "DarkMode_Explorer"
        End If
        ' Val parses the leading number of the version string, and Convert.ToInt32 rounds it, so
        ' "6.1" gives 6 and passes, while "5.1" gives 5 and leaves the controls untouched.
        If Convert.ToInt32(Val(GetOSv())) >= 6 Then

            Select Case Elements
                Case 0
                    Select Case State
                        Case False
                            SetWindowTheme(ListView1.Handle, "", Nothing)
                            Style = Me.ListLVDefStyle14(0)
                        Case True
                            ' With State True and an empty list, Style falls back to the default
                            ' style, because the message below replaces all extended styles, a
                            ' mask of 0 applying to every style bit.
                            If ListView1.Items.Count > 0 Then
                                SetWindowTheme(ListView1.Handle, ThemeName, Nothing)
                                ' ListView1 adds full-row select and double buffering to its
                                ' default style, whereas ListView8 below adds only double
                                ' buffering.
                                Style = Me.ListLVDefStyle14(0) Or LVS_EX_FULLROWSELECT Or LVS_EX_DOUBLEBUFFER
                                SendMessage(ListView1.Handle, &H127, MakeLong(1, 1), 0)
                            Else
                                Style = Me.ListLVDefStyle14(0)
                            End If
                    End Select
                    ' The style computed in either branch is sent here, so State False also
                    ' restores the default extended style.
                    SendMessage(ListView1.Handle, LVM_SETEXTENDEDLISTVIEWSTYLE, 0, Style)
                Case 8
                    Select Case State
                        Case False
                            SetWindowTheme(ListView8.Handle, "", Nothing)
                            Style = Me.ListLVDefStyle14(8)
                        Case True
                            If ListView8.Items.Count > 0 Then
                                SetWindowTheme(ListView8.Handle, ThemeName, Nothing)
                                Style = Me.ListLVDefStyle14(8) Or LVS_EX_DOUBLEBUFFER
                                SendMessage(ListView8.Handle, &H127, MakeLong(1, 1), 0)
                            Else
                                Style = Me.ListLVDefStyle14(8)
                            End If
                    End Select
                    SendMessage(ListView8.Handle, LVM_SETEXTENDEDLISTVIEWSTYLE, 0, Style)
                Case 10
                    Select Case State
                        Case False
                            ' The tree view only has its theme switched; no style message is sent
                            ' to it.
                            SetWindowTheme(TreeView1.Handle, "", Nothing)
                        Case True
                            SetWindowTheme(TreeView1.Handle, ThemeName, Nothing)
                    End Select
            End Select

        End If

    End Function

    ''' <summary>
    ''' On systems where OStype is above 5, draws a 1-pixel line in UI.LineColor across the full
    ''' width of GroupBox5, just under each borderless ListView. For example, a list at Y = 40 and
    ''' 200 high gets a line at y = 240. Bordered lists get no line. Only the pen is disposed, since
    ''' e.Graphics belongs to the paint event.
    ''' </summary>
    Private Sub GroupBox5_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles GroupBox5.Paint
        If OStype > 5 Then
            Dim g As Graphics = e.Graphics
            Dim myPen As New Pen(UI.LineColor, 1)
            For Each ctl As Control In GroupBox5.Controls
                If TypeOf (ctl) Is ListView Then
                    If CType(ctl, ListView).BorderStyle = BorderStyle.None Then g.DrawLine(myPen, 0, ctl.Location.Y + ctl.Size.Height, GroupBox5.Width, ctl.Location.Y + ctl.Size.Height)
                End If
            Next
            myPen.Dispose()
        End If
    End Sub

End Class
