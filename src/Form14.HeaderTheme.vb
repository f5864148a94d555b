' Event handlers for a settings form that copy each user choice into the shared SettingAPP string
' array, persist it with writeINI to the file at AppPath() & ConfPatch, and push visible changes
' to Form1. Most handlers do nothing while LoadCopleteV is 0, so filling the controls during load
' writes nothing back. Header and progress-bar choices keep two parallel sets of slots and INI
' keys, picked by UI.SetColorTheme being 1 or not. The three TrackBar handlers and ComboBox1 call
' into each other, using IsSlideCng to keep slider values from being reset mid-drag. TreeView1
' holds checkable items that are written back to theAPP entries or ScanDiskList rows.
Partial Public Class Form14
    Inherits System.Windows.Forms.Form


    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' With On Error Resume Next, any failing statement, such as a TrackBar value out of range,
        ' is skipped and the rest of the handler still runs.
        On Error Resume Next
        If LoadCopleteV = 0 Then
            Exit Sub
        End If

        ' Theme 1 uses slots 88–94 and the INI keys ending in B. Any other theme uses slot 50,
        ' slots 68–70 and 75–77, and the keys without B.
        If UI.SetColorTheme = 1 Then
            SettingAPP(88) = ComboBox1.SelectedIndex.ToString
            Call writeINI(AppPath() & ConfPatch, "UI", "ImageHB", ComboBox1.SelectedIndex.ToString)


            ' When the previous selection was index 4, the current slider values are saved as that
            ' entry's own values before the selection moves away.
            If PrevSelItem1 = 4 Then
                SettingAPP(92) = TrackBar1.Value.ToString
                SettingAPP(93) = TrackBar2.Value.ToString
                SettingAPP(94) = TrackBar3.Value.ToString
                Call writeINI(AppPath() & ConfPatch, "UI", "HHB", TrackBar1.Value.ToString)
                Call writeINI(AppPath() & ConfPatch, "UI", "HSB", TrackBar2.Value.ToString)
                Call writeINI(AppPath() & ConfPatch, "UI", "HLB", TrackBar3.Value.ToString)
            End If

            ' The index is remembered here so that the next change can tell whether it is leaving
            ' index 4.
            PrevSelItem1 = ComboBox1.SelectedIndex
            ' When a slider scroll changed the index, IsSlideCng is 1, so the handler stops after
            ' saving. Otherwise the sliders would be reloaded from SettingAPP under the user's
            ' drag.
            If IsSlideCng = 1 Then Exit Sub
            ' SetHeaders runs before the sliders are refilled from slots 89–91, so they show the
            ' values present after it returns.
            Form1.SetHeaders(ComboBox1.SelectedIndex.ToString)
            TrackBar1.Value = Val(SettingAPP(89))
            TrackBar2.Value = Val(SettingAPP(90))
            TrackBar3.Value = Val(SettingAPP(91))

            Label5.Text = "H: " & TrackBar1.Value.ToString & ";  S: " & TrackBar2.Value.ToString & ";  L: " & TrackBar3.Value.ToString & ";"

            Select Case ComboBox1.SelectedIndex
                Case 0
                    TrackBar1.Visible = False
                    TrackBar2.Visible = False
                    TrackBar3.Visible = False
                    Label5.Visible = False

                    Form1.PictureBox1.BackColor = Color.FromArgb(255, 32, 32, 32)
                    Form1.PictureBox1.BackgroundImage = Nothing
                Case Else
                    TrackBar1.Visible = True
                    TrackBar2.Visible = True
                    TrackBar3.Visible = True
                    Label5.Visible = True
                    Form1.PictureBox1.BackgroundImage = My.Resources.MatteBlue
                    Form1.SetHeaders(SettingAPP(88))
            End Select
        Else
            SettingAPP(50) = ComboBox1.SelectedIndex.ToString
            Call writeINI(AppPath() & ConfPatch, "UI", "ImageH", ComboBox1.SelectedIndex.ToString)

            If PrevSelItem = 4 Then
                SettingAPP(75) = TrackBar1.Value.ToString
                SettingAPP(76) = TrackBar2.Value.ToString
                SettingAPP(77) = TrackBar3.Value.ToString
                Call writeINI(AppPath() & ConfPatch, "UI", "HH", TrackBar1.Value.ToString)
                Call writeINI(AppPath() & ConfPatch, "UI", "HS", TrackBar2.Value.ToString)
                Call writeINI(AppPath() & ConfPatch, "UI", "HL", TrackBar3.Value.ToString)
            End If
            PrevSelItem = ComboBox1.SelectedIndex
            If IsSlideCng = 1 Then Exit Sub
            Form1.SetHeaders(ComboBox1.SelectedIndex.ToString)
            TrackBar1.Value = Val(SettingAPP(68))
            TrackBar2.Value = Val(SettingAPP(69))
            TrackBar3.Value = Val(SettingAPP(70))

            Label5.Text = "H: " & TrackBar1.Value.ToString & ";  S: " & TrackBar2.Value.ToString & ";  L: " & TrackBar3.Value.ToString & ";"

            ' In this branch the plain case is index 1, with a flat 243,243,243 background. Other
            ' indices behave as in the theme-1 branch, but read slot 50.
            Select Case ComboBox1.SelectedIndex
                Case 1
                    TrackBar1.Visible = False
                    TrackBar2.Visible = False
                    TrackBar3.Visible = False
                    Label5.Visible = False
                    Form1.PictureBox1.BackColor = Color.FromArgb(255, 243, 243, 243)
                    Form1.PictureBox1.BackgroundImage = Nothing
                Case Else
                    TrackBar1.Visible = True
                    TrackBar2.Visible = True
                    TrackBar3.Visible = True
                    Label5.Visible = True
                    Form1.PictureBox1.BackgroundImage = My.Resources.MatteBlue
                    Form1.SetHeaders(SettingAPP(50))
            End Select
        End If

        ' Setting positions are recalculated only while GroupBox4 is hosted on Form1. The button,
        ' control and form layout on Form1 is redone every time.
        If GroupBox4.Parent Is Form1 Then
            Form1.SetSettingPos()
        End If
        Form1.SetBtnPos()
        Form1.SetCTRL(Form1.TabControl1.SelectedIndex)
        Form1.ResizedForm()
    End Sub

    ''' <summary>
    ''' The value is mirrored in three places: slot 55, the global IgnLogFPATH and the INI key
    ''' IgnoredLogPathDS.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        If LoadCopleteV = 0 Then Exit Sub

        If CheckBox3.CheckState = CheckState.Checked Then
            SettingAPP(55) = "1"
            IgnLogFPATH = 1
            Call writeINI(AppPath() & ConfPatch, "ScanRegSetting", "IgnoredLogPathDS", "1")
        Else
            SettingAPP(55) = "0"
            IgnLogFPATH = 0
            Call writeINI(AppPath() & ConfPatch, "ScanRegSetting", "IgnoredLogPathDS", "0")
        End If


    End Sub

    ''' <summary>
    ''' CurSellSett is set to 5 and the one-click menu is shown. Of the seven link labels listed
    ''' here, only LinkLabel5 is marked selected.
    ''' </summary>
    Private Sub LinkLabel5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel5.Click
        CurSellSett = 5
        ShowOneClickMenu(1)
        LinkLabel19.isSelectedItem = False
        LinkLabel20.isSelectedItem = False
        LinkLabel22.isSelectedItem = False
        LinkLabel24.isSelectedItem = False
        LinkLabel40.isSelectedItem = False
        LinkLabel5.isSelectedItem = True
        LinkLabel3.isSelectedItem = False
    End Sub


    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        ' The value is written only when both load flags are set, with AppLoadComplete being 7.
        ' LinkLabel6's visibility decides whether the index is stored as the schedule scan mode
        ' (slot 63) or the one-click search type (slot 85).
        If LoadCopleteV = 1 Then
            Select Case AppLoadComplete
                Case 7
                    If LinkLabel6.Visible = True Then
                        SettingAPP(63) = ComboBox3.SelectedIndex.ToString
                        Call writeINI(AppPath() & ConfPatch, "Schedule", "ScanMode", ComboBox3.SelectedIndex.ToString)
                    Else
                        SettingAPP(85) = ComboBox3.SelectedIndex.ToString
                        Call writeINI(AppPath() & ConfPatch, "OneClick", "SearchType", ComboBox3.SelectedIndex.ToString)

                    End If
            End Select
        End If
    End Sub

    Private Sub LinkLabel6_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel6.LinkClicked
        On Error Resume Next
        ' The dialog is owned by GroupBox11's current parent. The form's default instance is
        ' disposed after it closes, so the next show creates a new one.
        Form19.ShowDialog(GroupBox11.Parent)
        Form19.Dispose()
    End Sub

    ''' <summary>
    ''' The value is mirrored in slot 65, the global IgnWFullPath and the INI key IgnoredWFullPath.
    ''' </summary>
    Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        If LoadCopleteV = 0 Then Exit Sub
        If CheckBox5.CheckState = CheckState.Checked Then
            SettingAPP(65) = "1"
            IgnWFullPath = 1
            Call writeINI(AppPath() & ConfPatch, "ScanRegSetting", "IgnoredWFullPath", "1")
        Else
            SettingAPP(65) = "0"
            IgnWFullPath = 0
            Call writeINI(AppPath() & ConfPatch, "ScanRegSetting", "IgnoredWFullPath", "0")
        End If
    End Sub

    Private Sub CheckBox6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox6.CheckedChanged
        If LoadCopleteV = 0 Then Exit Sub
        ' Checking the box switches Form1 to its fixed column widths. Unchecking it calls
        ' ResizedForm so the columns are laid out again by resizing.
        If CheckBox6.CheckState = CheckState.Checked Then
            SettingAPP(66) = "1"
            Call writeINI(AppPath() & ConfPatch, "UI", "DisableAStretchCol", "1")
            Form1.SetDefColumNoAuto()
        Else
            SettingAPP(66) = "0"
            Call writeINI(AppPath() & ConfPatch, "UI", "DisableAStretchCol", "0")
            Form1.ResizedForm()
        End If
    End Sub

    Private Sub Form14_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ResizeFrm()
    End Sub

    ''' <summary>
    ''' Column 0 is set to twice the list's width, so it always overruns the visible area.
    ''' </summary>
    Sub ResizeFrm()
        ListView8.Columns(0).Width = ListView8.Width * 2
    End Sub

    ''' <summary>
    ''' The label is refreshed from all three sliders. Only this slider's slot is updated (89 for
    ''' theme 1, 68 otherwise). ComboBox1 is then set to 0 when all three sliders are 0, else to 4.
    ''' IsSlideCng is raised around that change so ComboBox1's handler saves the index but keeps the
    ''' sliders. For example, H=10, S=0, L=0 selects 4; if 4 was already selected, no change event
    ''' fires. SetHeaderColor then applies the colour.
    ''' </summary>
    Private Sub TrackBar1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        If LoadCopleteV = 0 Then
            Exit Sub
        End If

        Label5.Text = "H: " & TrackBar1.Value.ToString & ";  S: " & TrackBar2.Value.ToString & ";  L: " & TrackBar3.Value.ToString & ";"
        If UI.SetColorTheme = 1 Then
            SettingAPP(89) = TrackBar1.Value.ToString
            IsSlideCng = 1
            If TrackBar1.Value = 0 And TrackBar2.Value = 0 And TrackBar3.Value = 0 Then ComboBox1.SelectedIndex = 0 Else ComboBox1.SelectedIndex = 4
            IsSlideCng = 0
        Else
            SettingAPP(68) = TrackBar1.Value.ToString
            IsSlideCng = 1
            If TrackBar1.Value = 0 And TrackBar2.Value = 0 And TrackBar3.Value = 0 Then ComboBox1.SelectedIndex = 0 Else ComboBox1.SelectedIndex = 4
            IsSlideCng = 0
        End If
        SetHeaderColor()
    End Sub

    ''' <summary>
    ''' Same flow as TrackBar1_Scroll, but for the second slider, stored in slot 90 or 69.
    ''' </summary>
    Private Sub TrackBar2_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar2.Scroll
        If LoadCopleteV = 0 Then
            Exit Sub
        End If

        Label5.Text = "H: " & TrackBar1.Value.ToString & ";  S: " & TrackBar2.Value.ToString & ";  L: " & TrackBar3.Value.ToString & ";"
        If UI.SetColorTheme = 1 Then
            SettingAPP(90) = TrackBar2.Value.ToString
            IsSlideCng = 1
            If TrackBar1.Value = 0 And TrackBar2.Value = 0 And TrackBar3.Value = 0 Then ComboBox1.SelectedIndex = 0 Else ComboBox1.SelectedIndex = 4
            IsSlideCng = 0
        Else
            SettingAPP(69) = TrackBar2.Value.ToString
            IsSlideCng = 1
            If TrackBar1.Value = 0 And TrackBar2.Value = 0 And TrackBar3.Value = 0 Then ComboBox1.SelectedIndex = 0 Else ComboBox1.SelectedIndex = 4
            IsSlideCng = 0
        End If
        SetHeaderColor()
    End Sub

    ''' <summary>
    ''' Same flow as TrackBar1_Scroll, but for the third slider, stored in slot 91 or 70.
    ''' </summary>
    Private Sub TrackBar3_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar3.Scroll
        If LoadCopleteV = 0 Then
            Exit Sub
        End If

        Label5.Text = "H: " & TrackBar1.Value.ToString & ";  S: " & TrackBar2.Value.ToString & ";  L: " & TrackBar3.Value.ToString & ";"
        If UI.SetColorTheme = 1 Then
            SettingAPP(91) = TrackBar3.Value.ToString
            IsSlideCng = 1
            If TrackBar1.Value = 0 And TrackBar2.Value = 0 And TrackBar3.Value = 0 Then ComboBox1.SelectedIndex = 0 Else ComboBox1.SelectedIndex = 4
            IsSlideCng = 0
        Else
            SettingAPP(70) = TrackBar3.Value.ToString
            IsSlideCng = 1
            If TrackBar1.Value = 0 And TrackBar2.Value = 0 And TrackBar3.Value = 0 Then ComboBox1.SelectedIndex = 0 Else ComboBox1.SelectedIndex = 4
            IsSlideCng = 0
        End If
        SetHeaderColor()
    End Sub
    ''' <summary>
    ''' Slider values are saved only when settings page 7 has been loaded and ComboBox1 is on index
    ''' 4. They go both to the current slots, which are written to the INI, and to the saved-custom
    ''' slots (92–94 or 75–77), which are kept in memory only.
    ''' </summary>
    Sub SaveSet()
        If LoadCopleteV = 0 Then
            Exit Sub
        End If

        If PageSetIsLoad(7) = 1 Then


            If ComboBox1.SelectedIndex = 4 Then
                If UI.SetColorTheme = 1 Then
                    SettingAPP(89) = TrackBar1.Value.ToString
                    Call writeINI(AppPath() & ConfPatch, "UI", "HHB", TrackBar1.Value.ToString)
                    SettingAPP(90) = TrackBar2.Value.ToString
                    Call writeINI(AppPath() & ConfPatch, "UI", "HSB", TrackBar2.Value.ToString)
                    SettingAPP(91) = TrackBar3.Value.ToString
                    Call writeINI(AppPath() & ConfPatch, "UI", "HLB", TrackBar3.Value.ToString)
                    SettingAPP(92) = TrackBar1.Value.ToString
                    SettingAPP(93) = TrackBar2.Value.ToString
                    SettingAPP(94) = TrackBar3.Value.ToString
                Else
                    SettingAPP(68) = TrackBar1.Value.ToString
                    Call writeINI(AppPath() & ConfPatch, "UI", "HH", TrackBar1.Value.ToString)
                    SettingAPP(69) = TrackBar2.Value.ToString
                    Call writeINI(AppPath() & ConfPatch, "UI", "HS", TrackBar2.Value.ToString)
                    SettingAPP(70) = TrackBar3.Value.ToString
                    Call writeINI(AppPath() & ConfPatch, "UI", "HL", TrackBar3.Value.ToString)
                    SettingAPP(75) = TrackBar1.Value.ToString
                    SettingAPP(76) = TrackBar2.Value.ToString
                    SettingAPP(77) = TrackBar3.Value.ToString

                End If


            End If
        End If
    End Sub

    ''' <summary>
    ''' Settings are saved before slot 100 is reset to "0". The Disposed handler resets the same
    ''' slot, so it is cleared either way the form goes away.
    ''' </summary>
    Private Sub Form14_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SaveSet()


        SettingAPP(100) = "0"

    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error Resume Next
        GroupBox1.Focus()
        ' The dialog is seeded from the stored colour, an ARGB integer kept as text in slot 96 or
        ' 83. Val turns it back into a number for Color.FromArgb.
        Dim ccl As New ColorDlg
        If UI.SetColorTheme = 1 Then
            ccl.Color = Color.FromArgb(Val(SettingAPP(96)))
        Else
            ccl.Color = Color.FromArgb(Val(SettingAPP(83)))
        End If
        ' The dialog is owned by Form21 when that form is visible, and by Form1 otherwise.
        If Form21.Visible Then
            ccl.ShowDialog(Form21)
        Else
            ccl.ShowDialog(Form1)
        End If

        ' Only OK stores the colour, as ToArgb text. For example, opaque red is stored as
        ' "-65536", in slot 96 with key PBBc or slot 83 with key PBc.
        If ccl.DialogResult = Windows.Forms.DialogResult.OK Then
            If UI.SetColorTheme = 1 Then
                SettingAPP(96) = ccl.Color.ToArgb
                Call writeINI(AppPath() & ConfPatch, "UI", "PBBc", SettingAPP(96))
            Else
                SettingAPP(83) = ccl.Color.ToArgb
                Call writeINI(AppPath() & ConfPatch, "UI", "PBc", SettingAPP(83))
            End If
        End If

        ' The progress-bar style is re-applied and the preview PBar1 copies its colour whether or
        ' not the dialog was accepted.
        Form1.SetPB(ComboBox4.SelectedIndex.ToString)
        PBar1.ForeColor = Form1.ProgressBar2.ForeColor

        ccl.Dispose()
    End Sub

    Private Sub ComboBox4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox4.SelectedIndexChanged
        On Error Resume Next
        If LoadCopleteV = 0 Then
            Exit Sub
        End If

        ' The index goes to slot 95 and key PBB for theme 1, otherwise to slot 82 and key PB.
        ' Index 4 is the only one that shows Button1, the colour picker.
        If UI.SetColorTheme = 1 Then
            SettingAPP(95) = ComboBox4.SelectedIndex.ToString
            Call writeINI(AppPath() & ConfPatch, "UI", "PBB", ComboBox4.SelectedIndex.ToString)
            If ComboBox4.SelectedIndex = 4 Then
                Button1.Visible = True
            Else
                Button1.Visible = False
            End If

            Form1.SetPB(ComboBox4.SelectedIndex.ToString)
        Else
            SettingAPP(82) = ComboBox4.SelectedIndex.ToString
            Call writeINI(AppPath() & ConfPatch, "UI", "PB", ComboBox4.SelectedIndex.ToString)
            If ComboBox4.SelectedIndex = 4 Then
                Button1.Visible = True
            Else
                Button1.Visible = False
            End If

            Form1.SetPB(ComboBox4.SelectedIndex.ToString)
        End If

        ' PBar1 copies Form1.ProgressBar2's colour so it previews the style SetPB just applied.
        PBar1.ForeColor = Form1.ProgressBar2.ForeColor

    End Sub


    Private Sub Form14_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        SettingAPP(100) = "0"
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If LoadCopleteV = 0 Then Exit Sub
        If CheckBox1.CheckState = CheckState.Checked Then
            SettingAPP(46) = "1"
        Else
            SettingAPP(46) = "0"
        End If
        Call writeINI(AppPath() & ConfPatch, "UI", "SaveWinS", SettingAPP(46))
    End Sub

    Private Sub CheckBox13_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox13.CheckedChanged
        If LoadCopleteV = 0 Then Exit Sub
        ' One checkbox drives six slots (19 and 23–27) together. Only the single INI key
        ' CreateBackup is written for them.
        If CheckBox13.CheckState = CheckState.Checked Then
            SettingAPP(19) = "1"
            SettingAPP(23) = "1"
            SettingAPP(24) = "1"
            SettingAPP(25) = "1"
            SettingAPP(26) = "1"
            SettingAPP(27) = "1"
            Call writeINI(AppPath() & ConfPatch, "Backup", "CreateBackup", "1")
        Else
            SettingAPP(19) = "0"
            SettingAPP(23) = "0"
            SettingAPP(24) = "0"
            SettingAPP(25) = "0"
            SettingAPP(26) = "0"
            SettingAPP(27) = "0"
            Call writeINI(AppPath() & ConfPatch, "Backup", "CreateBackup", "0")
        End If
    End Sub

    Private Sub SettingToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SettingToolStripMenuItem.Click
        ' CurentIgnoreType is set to 2 before Form7 opens modally. The form is disposed afterwards
        ' so it is rebuilt on the next open.
        CurentIgnoreType = 2

        Form7.ShowDialog(GroupBox6.Parent)
        Form7.Dispose()

    End Sub


    Private Sub TreeView1_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterCheck
        ' Checks are stored only after full load, when AppLoadComplete is 7 and LoadCopleteV is 1.
        ' Changes made while the tree is filled are therefore not written.
        If AppLoadComplete = 7 Then

            If LoadCopleteV = 1 Then
                ' Nodes whose Name contains "FromDB" are matched to theAPP entries by Tag. Any
                ' other node's Tag is "key|index" into ScanDiskList.
                If InStr(e.Node.Name, "FromDB") Then
                    Dim d As String = ""
                    Dim d1 As String = ""

                    ' For entries with iShowChildData "true", the first entry whose App_id &
                    ' iDataID equals the Tag records its iDataName in d and its iDataID in d1.
                    ' Following entries with the same iDataName are also updated while App_id & d1
                    ' still equals the Tag. The first one that does not match ends the loop. Other
                    ' entries match on App_id alone.
                    For Each anAPP As AppSearchDB.AppDB In theAPP
                        With anAPP

                            If (.iShowChildData.ToLower = "true") Then

                                If d = .iDataName Then
                                    If .App_id & d1 = e.Node.Tag Then
                                        ' SelForFind holds the checked state as "1" or "0".
                                        .SelForFind = Convert.ToInt32(e.Node.Checked).ToString
                                        d = .iDataName
                                    Else
                                        Exit For
                                    End If

                                Else
                                    If .App_id & .iDataID = e.Node.Tag Then
                                        .SelForFind = Convert.ToInt32(e.Node.Checked).ToString
                                        d = .iDataName
                                        d1 = .iDataID
                                    End If
                                End If

                            Else

                                If .App_id = e.Node.Tag Then .SelForFind = Convert.ToInt32(e.Node.Checked).ToString
                            End If
                        End With
                    Next
                    ' The checked state is written under section DBapp, using the node's Tag as
                    ' the key.
                    Call writeINI(AppPath() & ConfPatch, "DBapp", e.Node.Tag, Convert.ToInt32(e.Node.Checked))

                Else
                    ' For example, Tag "abc|3" addresses ScanDiskList(3). Checking "x|0|y" makes
                    ' it "x|1|y" on the first Replace, and the second Replace leaves it unchanged.
                    ' Unchecking "x|1|y" is handled by the second Replace. Together the two calls
                    ' cover either prior state and replace every such marker in the row.
                    Dim nLine() As String = Split(e.Node.Tag, "|")
                    ScanDiskList(Val(nLine(1))) = Replace(ScanDiskList(Val(nLine(1))), "|0|", "|" & Convert.ToInt32(e.Node.Checked).ToString & "|")
                    ScanDiskList(Val(nLine(1))) = Replace(ScanDiskList(Val(nLine(1))), "|1|", "|" & Convert.ToInt32(e.Node.Checked).ToString & "|")
                    Call writeINI(AppPath() & ConfPatch, "DiskCleaner", nLine(0), Convert.ToInt32(e.Node.Checked))
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Nodes tagged "1", "3" or "4" cannot be collapsed. Any other Tag collapses normally.
    ''' </summary>
    Private Sub TreeView1_BeforeCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeView1.BeforeCollapse
        Select Case e.Node.Tag
            Case "1"
                e.Cancel = True
            Case "3"
                e.Cancel = True
            Case "4"
                e.Cancel = True
        End Select
    End Sub

    ''' <summary>
    ''' All optional menu items are hidden first, then shown by node Name: "soft" shows expand and
    ''' collapse all, while "drive" and "hdrive" show the settings item. ToolStripMenuItem11 shows
    ''' the parent's text plus ":" for "drive" and level-2 nodes, and the node's own text otherwise.
    ''' Clicking empty space leaves SelectedNode Nothing. The resulting exception is caught, with
    ''' the items already hidden.
    ''' </summary>
    Private Sub TreeView1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseDown
        Try
            Dim tNode As TreeNode = TreeView1.GetNodeAt(e.X, e.Y)
            TreeView1.SelectedNode = tNode

            ToolStripSeparator5.Visible = False
            SettingToolStripMenuItem.Visible = False
            ExpandAllToolStripMenuItem.Visible = False
            CollapsAllToolStripMenuItem.Visible = False
            ToolStripSeparator2.Visible = False


            If TreeView1.SelectedNode.Name = "soft" Then
                ExpandAllToolStripMenuItem.Visible = True
                CollapsAllToolStripMenuItem.Visible = True
                ToolStripSeparator2.Visible = True
            End If

            If TreeView1.SelectedNode.Name = "drive" Then
                ToolStripMenuItem11.Text = TreeView1.SelectedNode.Parent.Text & ":"
                ToolStripSeparator5.Visible = True
                SettingToolStripMenuItem.Visible = True
            Else
                If TreeView1.SelectedNode.Name = "hdrive" Then
                    ToolStripSeparator5.Visible = True
                    SettingToolStripMenuItem.Visible = True
                End If
                If TreeView1.SelectedNode.Level = 2 Then
                    ToolStripMenuItem11.Text = TreeView1.SelectedNode.Parent.Text & ":"
                Else
                    ToolStripMenuItem11.Text = TreeView1.SelectedNode.Text & ":"
                End If
            End If



        Catch ex As Exception

        End Try

    End Sub

    Private Sub TreeView1_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterExpand
        On Error Resume Next
        ' The concatenated text equals "01" only when Index is 0 and Level is 1, the first child
        ' of a root node. Its expanded state is saved as WinExp.
        If e.Node.Index.ToString & e.Node.Level.ToString = "01" Then

            Call writeINI(AppPath() & ConfPatch, "DiskCleaner", "WinExp", "1")
        End If

    End Sub

    Private Sub TreeView1_AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterCollapse
        On Error Resume Next
        If e.Node.Index.ToString & e.Node.Level.ToString = "01" Then
            Call writeINI(AppPath() & ConfPatch, "DiskCleaner", "WinExp", "0")
        End If

    End Sub

    Private Sub ExpandAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExpandAllToolStripMenuItem.Click
        On Error Resume Next
        ' For theme 1 the tree is hidden and owner drawing is turned off while nodes expand, then
        ' restored afterwards.
        If UI.SetColorTheme = 1 Then
            TreeView1.Visible = False
            TreeView1.DrawMode = TreeViewDrawMode.Normal
        End If


        TreeView1.SuspendLayout()
        TreeView1.BeginUpdate()

        ' Everything under the first root node is expanded, then the selected node is scrolled
        ' into view. If there is no selection, that call fails and is skipped by On Error Resume
        ' Next.
        TreeView1.Nodes(0).ExpandAll()
        TreeView1.SelectedNode.EnsureVisible()

        TreeView1.EndUpdate()
        TreeView1.PerformLayout()
        If UI.SetColorTheme = 1 Then
            TreeView1.DrawMode = TreeViewDrawMode.OwnerDrawAll
            TreeView1.Visible = True
        End If


    End Sub

    Private Sub CollapsAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CollapsAllToolStripMenuItem.Click
        On Error Resume Next
        ' Nothing happens when the first root is already collapsed. Its children are collapsed
        ' from the last to the first, and the root itself stays expanded.
        If TreeView1.Nodes(0).IsExpanded = False Then Exit Sub
        If UI.SetColorTheme = 1 Then
            TreeView1.Visible = False
            TreeView1.DrawMode = TreeViewDrawMode.Normal
        End If
        TreeView1.SuspendLayout()
        TreeView1.BeginUpdate()
        For i = TreeView1.Nodes(0).Nodes.Count - 1 To 0 Step -1
            TreeView1.Nodes(0).Nodes(i).Collapse()
        Next

        TreeView1.SelectedNode.EnsureVisible()
        TreeView1.EndUpdate()
        TreeView1.PerformLayout()
        If UI.SetColorTheme = 1 Then
            TreeView1.DrawMode = TreeViewDrawMode.OwnerDrawAll
            TreeView1.Visible = True
        End If
    End Sub


End Class
