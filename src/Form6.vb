''' <summary>
''' Runs a compact one-click cleaning window: it has Form1 run a full scan, shows what was found for
''' registry errors, disk items and history, and deletes them either all together or one category at
''' a time. Load localizes and lays out the controls, then calls StarScan, which runs
''' Form1.StartFullOneClik and checks every found item. OneClickAutoDelete, the Timer2 countdown and
''' Button3, Button4 and Button5 then hand the checked items to Form1's delete routines. Progress is
''' not computed here: Timer1 and Timer4 copy the values of Form1's and Form2's progress bars into
''' this form's bars, and Timer3 animates trailing dots on the status text kept in templbl. The
''' handlers check shared flags (NowIsScanProcess, CurAutoOperation, CurDeleteA, NoFoundAll and
''' Timer2.Enabled) before starting, so a deletion is not started while a scan, a countdown or
''' another deletion is shown as running.
''' </summary>
Public Class Form6
    ''' <summary>
    ''' True while StarScan's scan or Timer2's automatic rescan is running. It is also left True
    ''' after a scan if the Timer2 countdown was already enabled, and most click handlers refuse to
    ''' start work while it is set.
    ''' </summary>
    Private NowIsScanProcess As Boolean = False
    ''' <summary>
    ''' Step of the Timer3 dot animation, cycled through 0 to 3.
    ''' </summary>
    Private CurDot As Integer
    ''' <summary>
    ''' Base status text that Timer3 redraws with zero to three trailing dots. Each phase sets it
    ''' together with Label2.Text, so the animation keeps showing the current phase.
    ''' </summary>
    Private templbl As String = ""
    ''' <summary>
    ''' Picks the bar that Timer4 copies from: 1 is Form2.ProgressBar1, 2 is Form1.ProgressBar6, 3
    ''' is Form1.ProgressBar5 (all three into ProgressBar3), and 4 feeds the three per-category
    ''' bars. 0 copies nothing.
    ''' </summary>
    Private CurDeleteA As Integer
    ''' <summary>
    ''' Sent with HTCAPTION in the MouseDown handlers, so a press on Panel1, Label2 or Label3 acts
    ''' like a press on the title bar and drags the borderless window.
    ''' </summary>
    Private Const WM_NCLBUTTONDOWN As Integer = &HA1
    Private Const HTCAPTION As Integer = 2
    ''' <summary>
    ''' Totals for the scheduled-mode summary. AllDelErr adds the checked error count of every
    ''' countdown deletion, while AllDelHis and AllDelTmp keep the first pass's values. StarScan
    ''' resets all three.
    ''' </summary>
    Private AllDelErr As Integer = 0
    Private AllDelHis As Integer = 0
    Private AllDelTmp As String = ""

    ''' <summary>
    ''' Frees the mouse capture that the pressed control took on MouseDown, so the window move
    ''' started by SendMessage can take over.
    ''' </summary>
    Private Declare Sub ReleaseCapture Lib "User32" ()
    ''' <summary>
    ''' Uses the ANSI entry point; lParam is declared as Object, and the drag handlers only ever
    ''' pass 0.
    ''' </summary>
    Private Declare Function SendMessage Lib "User32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Object) As Integer


    ''' <summary>
    ''' One-click delete button. It deletes only after a finished scan that found checked items, and
    ''' only before any combined deletion has run in this window.
    ''' </summary>
    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        On Error Resume Next
        Button15.Focus()
        ' A visible per-category bar means Button3, Button4 or Button5 is still deleting, so the
        ' click is ignored.
        If (ProgressBar1.Visible Or ProgressBar2.Visible Or ProgressBar7.Visible) Then Return
        ' NoFoundAll is 0 only when StarScan found checked items. ProgressBar3 is left at its
        ' Maximum after a combined deletion, so a second run is blocked.
        If NoFoundAll = 0 Then
            If ProgressBar3.Value = 0 Then
                ' Values 0 and 2 are the states that Button10 treats as a running scan, so in
                ' those states the click does nothing.
                If CurAutoOperation = 2 Or CurAutoOperation = 0 Then

                Else
                    ' Not scanning: delete at once. Scanning with the countdown running: cancel
                    ' the countdown and delete now. Scanning without a countdown: nothing is
                    ' deleted.
                    If Not NowIsScanProcess Then
                        OneClickAutoDelete()
                    Else
                        If Timer2.Enabled = True Then
                            Timer2.Enabled = False
                            Button10.Visible = False
                            Label3.Visible = False
                            Label2.Text = LanguageBD(241)
                            NowIsScanProcess = False
                            OneClickAutoDelete()
                        End If
                    End If
                    ' Every path through this Else reaches here, so the button hides even when no
                    ' deletion ran. Category buttons whose list has nothing checked are then
                    ' disabled.
                    Button15.Visible = False
                    If Form1.AutoScanErrInitCheck.CheckedItems.Count <= 0 Then Button3.Enabled = False
                    If Form1.ListView9.CheckedItems.Count <= 0 Then Button4.Enabled = False
                    If Form1.ListView7.CheckedItems.Count <= 0 Then Button5.Enabled = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every way of closing the window, including Button1, passes a stop request to Form1's
    ''' automatic scan.
    ''' </summary>
    Private Sub Form6_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Form1.StopOneClickAutoScan()
    End Sub

    ''' <summary>
    ''' Loads settings, applies the theme, localized texts and layout, hides Form1, then starts the
    ''' scan. Scheduled runs handle their own visibility and return before the interactive start at
    ''' the end.
    ''' </summary>
    Private Sub Form6_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        Dim DelayAuto As Integer = 0
        Form1.GetSet2()
        Form1.GetSet3()
        Form1.GetSet4()
        Me.Icon = Form1.Icon
        ' Theme 0 recolors the black pixels of the three tab images to grays; any other theme goes
        ' through SetTheme.
        If SetColorTheme = 0 Then
            LinkLabel31.Image = RecolorImg(My.Resources.tab0a, Color.Black, Color.FromArgb(255, 138, 139, 144))
            LinkLabel32.Image = RecolorImg(My.Resources.tab1b, Color.Black, Color.FromArgb(255, 128, 129, 134))
            LinkLabel33.Image = RecolorImg(My.Resources.tab2b, Color.Black, Color.FromArgb(255, 103, 104, 119))
        Else
            SetTheme(Me, CurTypeTheme, False)
        End If
        ' Form1 is minimized and made fully transparent, so only this window is seen while it
        ' drives Form1's scan and lists.
        Form1.WindowState = FormWindowState.Minimized
        Form1.Opacity = 0R
        ' Opacity 0, unlike Hide, keeps the window open while its layout is built; ShowForm6 later
        ' makes it appear.
        HideForm6()
        Me.Refresh()
        ProgressBar1.ForeColor = Form1.ProgressBar2.ForeColor
        ProgressBar2.ForeColor = Form1.ProgressBar2.ForeColor
        ProgressBar3.ForeColor = Form1.ProgressBar2.ForeColor
        ProgressBar7.ForeColor = Form1.ProgressBar2.ForeColor
        ' Panel5 fills the form with a 2-pixel margin on every side, and Form6_Paint draws the
        ' border in that margin.
        Panel5.Top = 2
        Panel5.Left = 2
        Panel5.Width = Me.Width - 4
        Panel5.Height = Me.Height - 4
        ' With the flag and path cleared, the first deletion in this window creates a new registry
        ' backup file name, and later deletions reuse it.
        saveBackUpinOneF = 0
        PathForOneBackF = ""
        If ScheduleMode = True Then
            Me.Text = "JCleaner"
            Label2.Text = LanguageBD(441)
        Else
            Me.Text = LanguageBD(228)
            Label2.Text = LanguageBD(228)
        End If
        ' Cleared on every start. Button10 sets it to 1 when the user stops a scan, and StarScan
        ' reads it.
        AutoScanStopUser = 0
        Dim ctrlsFrm As Control
        ' A control whose Tag holds a LanguageBD index gets that entry as its text. A blank or
        ' whitespace-only entry leaves the designer text in place. For example, Tag "187" gives
        ' LanguageBD(187).
        For Each ctrlsFrm In EnumerateAllControlsOnAForm(Me)
            If ctrlsFrm.Tag <> "" Then
                If Trim(LanguageBD(Val(ctrlsFrm.Tag))) <> "" Then ctrlsFrm.Text = LanguageBD(Val(ctrlsFrm.Tag))
            End If
        Next
        ' On OStype 5 the three per-category bars are drawn 10 pixels high and one pixel higher.
        If OStype = 5 Then
            ProgressBar1.Height = 10
            ProgressBar2.Height = 10
            ProgressBar7.Height = 10
            ProgressBar1.Top = ProgressBar1.Top - 1
            ProgressBar2.Top = ProgressBar2.Top - 1
            ProgressBar7.Top = ProgressBar7.Top - 1
        End If
        NeedRescanReg = 0
        ' Each label holds the category name plus ": ", and the count or size is appended later.
        ' The LinkArea below starts at 0 and spans the name's length, so only the name is
        ' clickable. For example, a 6-character name links characters 0 to 5 and leaves ": 12 ..."
        ' plain.
        LinkLabel31.Text = LanguageBD(202) + ": "
        LinkLabel33.Text = LanguageBD(204) + ": "
        LinkLabel32.Text = LanguageBD(203) + ": "
        Dim regArea As New LinkArea

        regArea.Length = Len(LanguageBD(202))
        regArea.Start = 0
        LinkLabel31.LinkArea = regArea

        regArea.Length = Len(LanguageBD(204))
        regArea.Start = 0
        LinkLabel33.LinkArea = regArea

        regArea.Length = Len(LanguageBD(203))
        regArea.Start = 0
        LinkLabel32.LinkArea = regArea

        ' Each category button is placed 27 pixels from the form's right edge. The label widths
        ' are then taken from Button3.Left minus 12, so Button3 must be positioned first.
        Button3.Left = Me.Width - Button3.Width - 27
        Button5.Left = Me.Width - Button5.Width - 27
        Button4.Left = Me.Width - Button4.Width - 27
        LinkLabel31.Width = Button3.Left - 12
        LinkLabel32.Width = Button3.Left - 12
        LinkLabel33.Width = Button3.Left - 12
        Button10.Visible = True
        Button15.Visible = False
        ' Interactive runs read the OneClick/SearchType key from the INI file; scheduled runs use
        ' SettingAPP(63).
        If ScheduleMode = False Then
            DelayAuto = Val(sGetINI((AppPath(False) & ConfPatch), "OneClick", "SearchType", "0"))
        Else
            DelayAuto = Val(SettingAPP(63))
        End If
        ' The Val result is stored in an Integer, and only the value 1 passes, so SettingAPP(85)
        ' ends up "1" or "0". For example, "2", "-1" or "abc" all give "0".
        If DelayAuto > 0 And DelayAuto < 2 Then
            SettingAPP(85) = DelayAuto.ToString
        Else
            SettingAPP(85) = "0"
        End If
        ' Integer division centres both buttons horizontally.
        Button15.Left = (Me.Width \ 2) - (Button15.Width \ 2)
        Button10.Left = (Me.Width \ 2) - (Button10.Width \ 2)
        Me.Refresh()
        If ScheduleMode = True Then
            Label2.Text = LanguageBD(156)
            templbl = Label2.Text
            ' When SettingAPP(64) is "1" or "2", both windows stay invisible during the scan.
            ' Otherwise this window is shown, and TopMost is switched on and off to raise it above
            ' other windows without pinning it there.
            If SettingAPP(64) = "1" Or SettingAPP(64) = "2" Then
                HideForm6()
                Form1.Visible = False
            Else
                Me.Update()
                ShowForm6()
                Me.TopMost = True
                Me.TopMost = False
            End If
            ' StarScan does not return until Form1's scan has returned.
            StarScan()

            ' With SettingAPP(64) at "1", Form1 becomes visible again when SettingAPP(59) is "0",
            ' and this window appears with a taskbar button.
            If SettingAPP(64) = "1" And SettingAPP(59) = "0" Then
                Form1.Visible = True
            End If
            If ScheduleMode = True Then
                If SettingAPP(64) = 1 Then
                    ShowForm6()
                    ShowInTaskbar = True
                End If
            End If
            ' Returns so the interactive start below does not run a second scan.
            Return
        End If


        ' Interactive start: show, activate and raise the window, then scan.
        If ScheduleMode = False Then
            Label2.Text = LanguageBD(156)
            templbl = Label2.Text
            ShowForm6()
            Me.Activate()
            Me.Refresh()
            Me.TopMost = True
            Me.TopMost = False
            StarScan()
        End If
    End Sub
    ''' <summary>
    ''' Reapplies the localized texts, link areas and button positions after a language change. The
    ''' title always uses LanguageBD(228), as in interactive mode.
    ''' </summary>
    Public Sub SetLanguage()
        On Error Resume Next
        Dim regArea As New LinkArea
        Me.Text = LanguageBD(228)
        Label2.Text = LanguageBD(228)
        AutoScanStopUser = 0
        Dim ctrlsFrm As Control
        For Each ctrlsFrm In EnumerateAllControlsOnAForm(Me)
            If ctrlsFrm.Tag <> "" Then
                If Trim(LanguageBD(Val(ctrlsFrm.Tag))) <> "" Then ctrlsFrm.Text = LanguageBD(Val(ctrlsFrm.Tag))
            End If
        Next
        LinkLabel31.Text = LanguageBD(202) + ": "
        LinkLabel33.Text = LanguageBD(204) + ": "
        LinkLabel32.Text = LanguageBD(203) + ": "
        regArea.Length = Len(LanguageBD(202))
        regArea.Start = 0
        LinkLabel31.LinkArea = regArea
        regArea.Length = Len(LanguageBD(204))
        regArea.Start = 0
        LinkLabel33.LinkArea = regArea
        regArea.Length = Len(LanguageBD(203))
        regArea.Start = 0
        LinkLabel32.LinkArea = regArea
        Button3.Left = Me.Width - Button3.Width - 27
        Button5.Left = Me.Width - Button5.Width - 27
        Button4.Left = Me.Width - Button4.Width - 27
    End Sub
    ''' <summary>
    ''' Opens Form8 on Form1's tab 0 after refreshing Form1's status-strip texts. This happens only
    ''' when the list has items and no scan, countdown or registry deletion is running.
    ''' </summary>
    Private Sub LinkLabel31_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel31.LinkClicked
        If Form1.AutoScanErrInitCheck.Items.Count > 0 Then
            If Not NowIsScanProcess Then
                If Timer2.Enabled = False Then
                    ' A visible ProgressBar7 means Button3's registry deletion is in progress.
                    If ProgressBar7.Visible = False Then
                        Me.Focus()
                        Form1.ToolStripLabel1.Text = LanguageBD(WM_NCLBUTTONDOWN) + " " + Form1.ListView1.Items.Count.ToString + " |" + " " + LanguageBD(162) + " " + Form1.ListView1.CheckedItems.Count.ToString
                        Dim jj As Integer = 0
                        ' The disk total for Form1's status strip adds every ListView9 item's Tag
                        ' through Val, checked or not, and a non-numeric Tag adds 0. For example,
                        ' Tags "1024" and "2048" give 3072 for GetSize.
                        DiskClrAllSelSize = 0R
                        For jj = 0 To Form1.ListView9.Items.Count - 1
                            DiskClrAllSelSize = DiskClrAllSelSize + Val(Form1.ListView9.Items(jj).Tag)
                        Next
                        Form1.ToolStripLabel2.Text = LanguageBD(164) + " " + Form1.ListView9.Items.Count.ToString + " |" + " " + GetSize(DiskClrAllSelSize)
                        Form1.ListView1.Visible = True
                        ErrLShow = True
                        Form1.Panel1.Visible = False
                        Form1.TabControl1.SelectedIndex = 0
                        ' Each link resets the flag of its own list before Form8 opens: this one
                        ' for ListView1, the others for ListView9 and ListView7.
                        ListNotChangeIfLoad = 0
                        ' Form8 is shown modally and then disposed, so the Form8 default instance
                        ' is created fresh the next time it is used.
                        Form8.ShowDialog(Me)
                        Form8.Dispose()
                    End If
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Copies the scan progress from Form1's bars. Maximum is set before Value so the copied value
    ''' fits the new range.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If ProgressBar7.Visible = True Then
            ProgressBar7.Maximum = Form1.ProgressBar2.Maximum
            ProgressBar7.Value = Form1.ProgressBar2.Value
        End If
        ' ProgressBar1 follows Form1.ProgressBar6 only while ScanDRvOneC is True.
        If ScanDRvOneC = True Then
            If ProgressBar1.Visible = True Then
                ProgressBar1.Maximum = Form1.ProgressBar6.Maximum
                ProgressBar1.Value = Form1.ProgressBar6.Value
            End If
        End If
    End Sub

    ''' <summary>
    ''' Focus is passed on to Label2, so the button never keeps keyboard focus.
    ''' </summary>
    Private Sub Button15_GotFocus(sender As Object, e As EventArgs) Handles Button15.GotFocus
        Label2.Focus()
    End Sub

    Private Sub Button15_MouseDown(sender As Object, e As MouseEventArgs) Handles Button15.MouseDown
        Button15.BackgroundImage = BtnNormal
    End Sub
    ''' <summary>
    ''' Shows the hover image only when a click could delete: ProgressBar3 at 0, NoFoundAll at 0,
    ''' and either no scan or CurAutoOperation 1.
    ''' </summary>
    Private Sub Button15_MouseHover(sender As Object, e As EventArgs) Handles Button15.MouseHover
        If ProgressBar3.Value = 0 Then
            If NoFoundAll = 0 Then
                If Not NowIsScanProcess Then
                    Button15.BackgroundImage = BtnMove
                Else
                    If CurAutoOperation = 1 Then
                        Button15.BackgroundImage = BtnMove
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub Button15_MouseLeave(sender As Object, e As EventArgs) Handles Button15.MouseLeave
        Button15.BackgroundImage = BtnNormal
    End Sub



    ''' <summary>
    ''' Same conditions as the hover handler, but only with no mouse button held, so the pressed
    ''' image set on MouseDown stays while the button is pressed.
    ''' </summary>
    Private Sub Button15_MouseMove(sender As Object, e As MouseEventArgs) Handles Button15.MouseMove
        If ProgressBar3.Value = 0 Then
            If NoFoundAll = 0 Then
                If Not NowIsScanProcess Then
                    If Control.MouseButtons = MouseButtons.None Then
                        Button15.BackgroundImage = BtnMove
                    End If
                Else
                    If CurAutoOperation = 1 Then
                        If Control.MouseButtons = MouseButtons.None Then Button15.BackgroundImage = BtnMove
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recomputes both the checked size and the total size of ListView9 from the item Tags, then
    ''' opens Form8 on Form1's tab 1.
    ''' </summary>
    Private Sub LinkLabel32_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel32.LinkClicked
        If Form1.ListView9.Items.Count > 0 Then
            If Not NowIsScanProcess Then
                If Timer2.Enabled = False Then
                    If ProgressBar1.Visible = False Then
                        Me.Focus()
                        DiskClrAllSelSize = 0R
                        Form1.DiskClrAllsize = 0R
                        Dim j As Integer
                        For j = 0 To Form1.ListView9.Items.Count - 1
                            ' For example, three items tagged 100, 200 and 300 with only the first
                            ' checked give DiskClrAllSelSize 100 and DiskClrAllsize 600.
                            If Form1.ListView9.Items(j).Checked Then DiskClrAllSelSize = DiskClrAllSelSize + Val(Form1.ListView9.Items(j).Tag)
                            Form1.DiskClrAllsize = Form1.DiskClrAllsize + Val(Form1.ListView9.Items(j).Tag)
                        Next
                        Form1.ToolStripLabel2.Text = LanguageBD(164) + " " + Form1.ListView9.Items.Count.ToString + " |" + " " + GetSize(Form1.DiskClrAllsize)
                        Form1.ToolStripLabel1.Text = LanguageBD(WM_NCLBUTTONDOWN) + " " + Form1.ListView1.Items.Count.ToString + " |" + " " + LanguageBD(162) + " " + Form1.ListView1.CheckedItems.Count.ToString
                        Form1.ListView1.Visible = True
                        ErrLShow = True
                        Form1.Panel1.Visible = False
                        Form1.TabControl1.SelectedIndex = 1
                        ListNotChangeIfLoad9 = 0
                        Form8.ShowDialog(Me)
                        Form8.Dispose()
                    End If
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Opens Form8 on Form1's tab 2 when ListView7 has items and no scan, countdown or history
    ''' deletion is running.
    ''' </summary>
    Private Sub LinkLabel33_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel33.LinkClicked
        If Form1.ListView7.Items.Count > 0 Then
            If Not NowIsScanProcess Then
                If Timer2.Enabled = False Then
                    If ProgressBar2.Visible = False Then
                        Me.Focus()
                        Form1.ToolStripLabel1.Text = LanguageBD(WM_NCLBUTTONDOWN) + " " + Form1.ListView1.Items.Count.ToString + " |" + " " + LanguageBD(162) + " " + Form1.ListView1.CheckedItems.Count.ToString
                        DiskClrAllSelSize = 0R
                        Dim j As Integer
                        For j = 0 To Form1.ListView9.Items.Count - 1
                            DiskClrAllSelSize = DiskClrAllSelSize + Val(Form1.ListView9.Items(j).Tag)
                        Next
                        Form1.ToolStripLabel2.Text = LanguageBD(164) + " " + Form1.ListView9.Items.Count.ToString + " |" + " " + GetSize(DiskClrAllSelSize)
                        Form1.ListView1.Visible = True
                        ErrLShow = True
                        Form1.Panel1.Visible = False
                        Form1.TabControl1.SelectedIndex = 2
                        ListNotChangeIfLoad7 = 0
                        Form8.ShowDialog(Me)
                        Form8.Dispose()
                    End If
                End If
            End If

        End If

    End Sub
    ''' <summary>
    ''' Deletes registry errors, disk items and history in that fixed order, with ProgressBar3
    ''' following each phase through Timer4. Button15_Click and the Timer2 countdown call it.
    ''' </summary>
    Public Sub OneClickAutoDelete()

        ' The whole run needs at least one checked item in one of the three lists; otherwise only
        ' the status text changes.
        If Form1.ListView1.CheckedItems.Count > 0 Or Form1.ListView7.CheckedItems.Count > 0 Or Form1.ListView9.CheckedItems.Count > 0 Then
            Button10.Visible = False
            Label3.Visible = False
            ProgressBar3.Visible = True
            ProgressBar3.Refresh()
            ProgressBar3.Style = ProgressBarStyle.Marquee
            ProgressBar3.Minimum = 0
            ProgressBar3.Maximum = 100
            ProgressBar3.Value = 0
            templbl = LanguageBD(243)
            ' Timer3 and Timer4 tick on the UI thread, so the dots and copied progress move during
            ' the long calls below only if those calls let window messages be processed.
            Timer3.Enabled = True
            Label2.Text = LanguageBD(243)
            ProgressBar1.Value = 0
            CurDeleteA = 1
            ' Form2's bar gets two steps per checked error. For example, 5 checked errors give a
            ' Maximum of 10, which Timer4 copies into ProgressBar3 while CurDeleteA is 1.
            Form2.ProgressBar1.Maximum = Form1.AutoScanErrInitCheck.CheckedItems.Count * 2
            Form2.ProgressBar1.Minimum = 0
            Timer4.Enabled = True
            ' The first deletion builds the backup file name from the current date and time and
            ' stores it in PathForOneBackF, and saveBackUpinOneF 7 marks it as built. Later
            ' deletions restore the same file name, because vBackUPpath is overwritten with the
            ' Backup folder for history backups.
            If saveBackUpinOneF = 0 Then
                saveBackUpinOneF = 7
                vBackUPpath = AppPath(False) + "Backup\" + "Registry Cleaner [ID " + Format(Now(), "ddMMyyyy") + Format(Now(), "Hmmss") + "].Backup"
                PathForOneBackF = vBackUPpath
            Else
                vBackUPpath = PathForOneBackF
            End If
            templbl = LanguageBD(244)
            Timer3.Enabled = True
            Label2.Text = LanguageBD(244)
            ' The registry backup needs ListView1 items. NeedRescanReg is cleared just before
            ' DeleteErrors, so Timer2 only sees a value set from that call onward.
            If Form1.ListView1.Items.Count > 0 Then Form1.CreateBackupAutomatic()
            NeedRescanReg = 0
            templbl = LanguageBD(243)
            Timer3.Enabled = True
            Label2.Text = LanguageBD(243)
            Form1.DeleteErrors()
            ' Switches Timer4's source to Form1.ProgressBar6 for ClearDiskJ.
            Timer4.Enabled = False
            CurDeleteA = 2
            Timer4.Enabled = True
            templbl = LanguageBD(243)
            Timer3.Enabled = True
            Label2.Text = LanguageBD(243)
            Form1.ClearDiskJ()
            ' After ClearDiskJ, Form1's bar is forced to full and hidden.
            Form1.ProgressBar6.Value = Form1.ProgressBar6.Maximum
            Form1.ProgressBar6.PerformStep()
            Form1.ProgressBar6.Visible = False

            ' Switches Timer4's source to Form1.ProgressBar5 for the history phase.
            Timer4.Enabled = False
            CurDeleteA = 3
            Timer4.Enabled = True
            ' History is the only phase checked against its own list. Its backup runs only when
            ' SettingAPP(23) is "1" and goes to the Backup folder, so vBackUPpath now holds a
            ' folder, not the registry file.
            If Form1.ListView7.CheckedItems.Count > 0 Then
                vBackUPpath = AppPath(False) + "Backup"
                If SettingAPP(23) = "1" Then
                    templbl = LanguageBD(244)
                    Timer3.Enabled = True
                    Label2.Text = LanguageBD(244)
                    Form1.CreateBackupHistoryV()
                End If
                templbl = LanguageBD(243)
                Timer3.Enabled = True
                Label2.Text = LanguageBD(243)
                Form1.DeleteHistorySearch()
                Form1.ProgressBar5.Value = Form1.ProgressBar5.Maximum
                Form1.ProgressBar5.PerformStep()
                Form1.ProgressBar5.Visible = False
            End If
            Timer4.Enabled = False

            ' The run ends by stopping the dots, showing LanguageBD(242) and setting ProgressBar3
            ' to its Maximum before hiding it. The non-zero Value keeps Button15's click and hover
            ' from acting again.
            Timer3.Enabled = False
            Label2.Text = LanguageBD(242)
            ProgressBar3.Value = ProgressBar3.Maximum
            ProgressBar3.Style = ProgressBarStyle.Blocks
            ProgressBar3.Visible = False
        Else
            Timer3.Enabled = False
            Label2.Text = LanguageBD(241)
        End If
        ' Hidden whether or not anything was deleted.
        Button15.Visible = False
    End Sub
    ''' <summary>
    ''' Counts TimeToDel down once per tick and, at 0, checks everything, deletes it, and then
    ''' either rescans or shows the scheduled summary.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick

        Dim i As Integer
        Dim tmq As Integer = 0
        Timer3.Enabled = False
        CurAutoOperation = 1
        ' For example, with TimeToDel at 3 the first two ticks show 2 and 1, and the third reaches
        ' 0 and starts the deletion. Label3 sits 5 pixels inside Label2's right edge.
        TimeToDel = TimeToDel - 1
        Label2.Text = LanguageBD(189)
        Label3.Left = Label2.Left + Label2.Width - 5
        Label3.Text = TimeToDel
        If TimeToDel <= 0 Then
            Timer2.Enabled = False
            Button10.Visible = False
            Label3.Visible = False

            templbl = LanguageBD(243)
            Timer3.Enabled = True
            Label2.Text = LanguageBD(243)
            ListNotChangeIfLoad = 0
            ' Every item in all three lists is checked, with each list's flag at 0 during its loop
            ' and 1 afterwards. SellAllVirtualListReg runs after the loops.
            For i = 0 To Form1.ListView1.Items.Count - 1
                Form1.ListView1.Items(i).Checked = True
            Next
            ListNotChangeIfLoad = 1
            ListNotChangeIfLoad9 = 0
            For i = 0 To Form1.ListView9.Items.Count - 1
                Form1.ListView9.Items(i).Checked = True
            Next
            ListNotChangeIfLoad9 = 1
            ListNotChangeIfLoad7 = 0
            For i = 0 To Form1.ListView7.Items.Count - 1
                Form1.ListView7.Items(i).Checked = True
            Next
            ListNotChangeIfLoad7 = 1
            Form1.SellAllVirtualListReg()
            ' AllDelErr adds each pass's count, while AllDelHis and AllDelTmp treat 0 and "" as
            ' not yet set. For example, two completed countdowns with 10 and 3 checked errors give
            ' a summary of 13.
            AllDelErr = AllDelErr + Form1.ListView1.CheckedItems.Count
            If AllDelHis = 0 Then AllDelHis = Form1.ListView7.CheckedItems.Count
            If AllDelTmp = "" Then AllDelTmp = GetSize(DiskClrAllSelSize)
            OneClickAutoDelete()
            If Form1.AutoScanErrInitCheck.CheckedItems.Count <= 0 Then Button3.Enabled = False
            If Form1.ListView9.CheckedItems.Count <= 0 Then Button4.Enabled = False
            If Form1.ListView7.CheckedItems.Count <= 0 Then Button5.Enabled = False
            ' NeedRescanReg is 1 when it was set during the deletion. With retries left in
            ' NumRescan, one is used and Form1.OneClickAutoRescanReg runs with the same
            ' in-progress display as StarScan, then all found errors are checked. For example,
            ' NumRescan 1 allows one rescan, and a later pass falls to the Else.
            If NeedRescanReg = 1 Then
                CurAutoOperation = 2
                If NumRescan > 0 Then
                    NumRescan -= 1
                    ListNotChangeIfLoad = 0
                    LinkLabel31.Text = LanguageBD(202) + ": "
                    Button3.Visible = False
                    ProgressBar7.Value = 0
                    ProgressBar7.Visible = True
                    ' Lets ProgressBar7 paint before the blocking rescan call.
                    Application.DoEvents()
                    LinkLabel31.LinkBehavior = LinkBehavior.NeverUnderline
                    LinkLabel32.LinkBehavior = LinkBehavior.NeverUnderline
                    LinkLabel33.LinkBehavior = LinkBehavior.NeverUnderline
                    AutoScanOk = 0
                    NowIsScanProcess = True
                    Button10.Visible = False
                    Label3.Visible = False
                    Timer3.Enabled = True
                    Form1.OneClickAutoRescanReg()
                    ListNotChangeIfLoad = 1
                    Timer1.Enabled = False
                    Timer3.Enabled = False
                    AutoScanOk = 1
                    ProgressBar7.Visible = False
                    ProgressBar1.Visible = False
                    ProgressBar2.Visible = False
                    Button3.Visible = True
                    ListNotChangeIfLoad = 0
                    For i = 0 To Form1.ListView1.Items.Count - 1
                        Form1.ListView1.Items(i).Checked = True
                    Next
                    ListNotChangeIfLoad = 1
                    If ProgressBar7.Visible = False Then LinkLabel31.Text = LanguageBD(202) + ": " + Form1.ListView1.CheckedItems.Count.ToString + " " + LanguageBD(196)
                    NowIsScanProcess = False
                    If Form1.AutoScanErrInitCheck.CheckedItems.Count > 0 Then Button3.Enabled = True
                    If Form1.ListView9.CheckedItems.Count > 0 Then Button4.Enabled = True
                    If Form1.ListView7.CheckedItems.Count > 0 Then Button5.Enabled = True
                    LinkLabel31.LinkBehavior = LinkBehavior.HoverUnderline
                    LinkLabel32.LinkBehavior = LinkBehavior.HoverUnderline
                    LinkLabel33.LinkBehavior = LinkBehavior.HoverUnderline
                Else
                    ' With no retries left, scheduled modes "1" and "2" show the summary. Mode "2"
                    ' with SettingAPP(59) "1" ends the process instead.
                    If ScheduleMode = True Then
                        If SettingAPP(64) = "1" Or SettingAPP(64) = "2" Then
                            If SettingAPP(64) = "2" And SettingAPP(59) = "1" Then
                                ' Kill ends the process at once without closing the forms, so
                                ' FormClosing and its stop request do not run.
                                Process.GetCurrentProcess().Kill()
                                End
                            End If
                            ' The summary shows the accumulated totals, with the links inert and
                            ' the category buttons hidden.
                            LinkLabel31.Text = LanguageBD(202) & ": " & AllDelErr & " " & LanguageBD(196)
                            LinkLabel33.Text = LanguageBD(204) + ": " + AllDelHis.ToString + " " + LanguageBD(197)
                            LinkLabel32.Text = LanguageBD(203) + ": " + AllDelTmp
                            LinkLabel31.LinkBehavior = LinkBehavior.NeverUnderline
                            LinkLabel32.LinkBehavior = LinkBehavior.NeverUnderline
                            LinkLabel33.LinkBehavior = LinkBehavior.NeverUnderline
                            Button3.Visible = False
                            Button5.Visible = False
                            Button4.Visible = False
                            ShowForm6()
                        End If
                    End If

                End If
            Else
                ' The same scheduled summary or process end, taken when no rescan was requested.
                If ScheduleMode = True Then
                    If SettingAPP(64) = "1" Or SettingAPP(64) = "2" Then
                        If SettingAPP(64) = "2" And SettingAPP(59) = "1" Then
                            Process.GetCurrentProcess().Kill()
                            End
                        End If
                        LinkLabel31.Text = LanguageBD(202) & ": " & AllDelErr & " " & LanguageBD(196)
                        LinkLabel33.Text = LanguageBD(204) + ": " + AllDelHis.ToString + " " + LanguageBD(197)
                        LinkLabel32.Text = LanguageBD(203) + ": " + AllDelTmp
                        LinkLabel31.LinkBehavior = LinkBehavior.NeverUnderline
                        LinkLabel32.LinkBehavior = LinkBehavior.NeverUnderline
                        LinkLabel33.LinkBehavior = LinkBehavior.NeverUnderline
                        Button3.Visible = False
                        Button5.Visible = False
                        Button4.Visible = False
                        ShowForm6()
                    End If
                End If
            End If
            ' Set to 3 after every completed countdown, a value Button10 treats as having nothing
            ' to stop.
            CurAutoOperation = 3
        End If
    End Sub
    ''' <summary>
    ''' For example, templbl "Deleting" cycles through "Deleting", "Deleting.", "Deleting.." and
    ''' "Deleting..." and starts over, because CurDot wraps at 4.
    ''' </summary>
    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timer3.Tick
        If CurDot >= 4 Then CurDot = 0
        Select Case CurDot
            Case 0
                Label2.Text = templbl
            Case 1
                Label2.Text = templbl + "."
            Case 2
                Label2.Text = (templbl + "..")
            Case 3
                Label2.Text = (templbl + "...")
        End Select
        CurDot += 1
    End Sub
    ''' <summary>
    ''' Draws a 6-pixel dark gray outline on Panel5's bounds. The pen is centred on the outline, so
    ''' 3 pixels fall outside Panel5 and cover the 2-pixel margin set in Load. Only direct children
    ''' are searched, so Panel5 must sit directly on the form.
    ''' </summary>
    Private Sub Form6_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        Dim gfx = e.Graphics()
        Dim pen As System.Drawing.Pen = New System.Drawing.Pen(Color.FromArgb(255, 64, 64, 64), 6)

        Dim ctrlsFrm As Control
        For Each ctrlsFrm In Me.Controls
            If TypeOf ctrlsFrm Is Panel Then
                If CType(ctrlsFrm, Panel).Name = "Panel5" Then gfx.DrawRectangle(pen, New System.Drawing.Rectangle(ctrlsFrm.Location, ctrlsFrm.Size))
            End If
        Next

        pen.Dispose()
    End Sub
    ''' <summary>
    ''' Starts a window drag as if the title bar were pressed; Label2_MouseDown and Label3_MouseDown
    ''' do the same.
    ''' </summary>
    Private Sub Panel1_MouseDown(sender As Object, e As MouseEventArgs) Handles Panel1.MouseDown
        Dim a As Boolean = True
        Dim b As Integer
        ReleaseCapture()
        b = SendMessage(Me.Handle, WM_NCLBUTTONDOWN, HTCAPTION, 0L)
    End Sub
    Private Sub Label2_MouseDown(sender As Object, e As MouseEventArgs) Handles Label2.MouseDown
        Dim a As Boolean = True
        Dim b As Integer
        ReleaseCapture()
        b = SendMessage(Me.Handle, WM_NCLBUTTONDOWN, HTCAPTION, 0L)
    End Sub

    Private Sub Label3_MouseDown(sender As Object, e As MouseEventArgs) Handles Label3.MouseDown
        Dim a As Boolean = True
        Dim b As Integer
        ReleaseCapture()
        b = SendMessage(Me.Handle, WM_NCLBUTTONDOWN, HTCAPTION, 0L)
    End Sub

    ''' <summary>
    ''' In scheduled mode, End terminates the application at once without raising FormClosing.
    ''' Interactive mode first stops a running scan through Button10, then closes, and FormClosing
    ''' sends Form1 a further stop request.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        If ScheduleMode = True Then
            Me.Opacity = 0R
            End
        Else
            If NowIsScanProcess Then
                Me.Opacity = 0R
                Button10.PerformClick()
            End If
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Resets the per-run totals, then, only when the window is Visible, runs Form1's full scan,
    ''' checks all results and fills in the three category labels.
    ''' </summary>
    Private Sub StarScan()
        On Error Resume Next
        ProgressBar7.Visible = False
        ProgressBar1.Visible = False
        ProgressBar2.Visible = False
        Dim j As Integer
        Dim SelSize As Long = 0
        AllDelErr = 0
        AllDelHis = 0
        AllDelTmp = ""
        ' Opacity 0 from HideForm6 does not change Visible.
        If Me.Visible = True Then
            Me.Refresh()
            Me.Focus()
            LinkLabel31.LinkBehavior = LinkBehavior.NeverUnderline
            LinkLabel32.LinkBehavior = LinkBehavior.NeverUnderline
            LinkLabel33.LinkBehavior = LinkBehavior.NeverUnderline
            AutoScanOk = 0
            NowIsScanProcess = True
            DiskClrAllSelSize = 0R
            ListNotChangeIfLoad = 0

            ' StartFullOneClik runs while Timer3 animates; AutoScanOk is 0 during the call and 1
            ' after it.
            Timer3.Enabled = True
            Form1.StartFullOneClik()
            Timer3.Enabled = False
            AutoScanOk = 1
            ProgressBar7.Visible = False
            ProgressBar1.Visible = False
            ProgressBar2.Visible = False
            ListNotChangeIfLoad = 0
            For j = 0 To Form1.ListView1.Items.Count - 1
                Form1.ListView1.Items(j).Checked = True
            Next
            ListNotChangeIfLoad = 1
            ListNotChangeIfLoad9 = 0
            For j = 0 To Form1.ListView9.Items.Count - 1
                Form1.ListView9.Items(j).Checked = True
            Next
            ListNotChangeIfLoad9 = 1
            ListNotChangeIfLoad7 = 0
            For j = 0 To Form1.ListView7.Items.Count - 1
                Form1.ListView7.Items(j).Checked = True
            Next
            ListNotChangeIfLoad7 = 1
            Form1.SellAllVirtualListReg()
            ListNotChangeIfLoad = 1
            If ProgressBar7.Visible = False Then LinkLabel31.Text = LanguageBD(202) + ": " + Form1.ListView1.CheckedItems.Count.ToString + " " + LanguageBD(196)
            LinkLabel33.Text = LanguageBD(204) + ": " + Form1.ListView7.CheckedItems.Count.ToString + " " + LanguageBD(197)
            ' The size comes from the Tags through Val. For example, Tags "500" and "1500" give
            ' 2000 for GetSize and DiskClrAllSelSize.
            For j = 0 To Form1.ListView9.Items.Count - 1
                SelSize = SelSize + Val(Form1.ListView9.Items(j).Tag)
            Next
            DiskClrAllSelSize = SelSize
            LinkLabel32.Text = LanguageBD(203) + ": " + GetSize(SelSize)
            ' If Timer2 became enabled during the scan, NowIsScanProcess stays True, so
            ' Button15_Click takes its cancel-countdown-then-delete path.
            If Timer2.Enabled = True Then
            Else
                NowIsScanProcess = False
            End If
            LinkLabel31.LinkBehavior = LinkBehavior.HoverUnderline
            LinkLabel32.LinkBehavior = LinkBehavior.HoverUnderline
            LinkLabel33.LinkBehavior = LinkBehavior.HoverUnderline
            If CurAutoOperation <> 1 Then
            End If
            ' NoFoundAll is 0 when anything is checked and 7 otherwise; 7 hides Button15 and
            ' blocks its click and hover.
            If Form1.ListView1.CheckedItems.Count > 0 Or Form1.ListView7.CheckedItems.Count > 0 Or Form1.ListView9.CheckedItems.Count > 0 Then
                NoFoundAll = 0
            Else
                NoFoundAll = 7
                Button15.Visible = False
            End If
            Button3.Visible = True
            Button5.Visible = True
            Button4.Visible = True

            ' With SettingAPP(31) at "1", the category buttons are disabled unless the user
            ' stopped the scan with Button10. Otherwise each button whose list has checked items
            ' is enabled, and none is disabled.
            If SettingAPP(31) = "1" Then
                If Not AutoScanStopUser = 1 Then
                    Button3.Enabled = False
                    Button5.Enabled = False
                    Button4.Enabled = False
                End If
            Else
                If Form1.AutoScanErrInitCheck.CheckedItems.Count > 0 Then Button3.Enabled = True
                If Form1.ListView9.CheckedItems.Count > 0 Then Button4.Enabled = True
                If Form1.ListView7.CheckedItems.Count > 0 Then Button5.Enabled = True
            End If
        End If
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Stop button; what it stops depends on CurAutoOperation. Any value other than 0, 1 or 2 only
    ''' hides it and stops the dots.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        On Error Resume Next
        Button10.Focus()
        Timer3.Enabled = False
        Button10.Visible = False
        Select Case CurAutoOperation
            ' Stops Form1's scan and marks the stop as the user's for StarScan. Button15 is
            ' offered when any list has items, and each category button with checked items is
            ' enabled.
            Case 0, 2
                AutoScanOk = 1
                AutoScanStopUser = 1
                Timer2.Enabled = False
                Button10.Visible = False
                Label3.Visible = False
                Label2.Text = LanguageBD(187)
                Form1.StopOneClickAutoScan()
                CurAutoOperation = 3
                ProgressBar3.Visible = False
                If Form1.ListView1.Items.Count > 0 Or Form1.ListView7.Items.Count > 0 Or Form1.ListView9.Items.Count > 0 Then
                    Button15.Visible = True
                Else
                    Button15.Visible = False
                End If
                If Form1.AutoScanErrInitCheck.CheckedItems.Count > 0 Then Button3.Enabled = True
                If Form1.ListView9.CheckedItems.Count > 0 Then Button4.Enabled = True
                If Form1.ListView7.CheckedItems.Count > 0 Then Button5.Enabled = True
            ' Cancels the countdown without deleting and offers Button15. Each category button is
            ' enabled or disabled by its list's checked count.
            Case 1
                Timer2.Enabled = False
                Button10.Visible = False
                Label3.Visible = False
                Button15.Visible = True
                ProgressBar3.Visible = False
                Label2.Text = LanguageBD(241)
                NowIsScanProcess = False
                CurAutoOperation = 3
                If Form1.AutoScanErrInitCheck.CheckedItems.Count > 0 Then
                    Button3.Enabled = True
                Else
                    Button3.Enabled = False
                End If
                If Form1.ListView9.CheckedItems.Count > 0 Then
                    Button4.Enabled = True
                Else
                    Button4.Enabled = False
                End If
                If Form1.ListView7.CheckedItems.Count > 0 Then
                    Button5.Enabled = True
                Else
                    Button5.Enabled = False
                End If
        End Select
    End Sub

    Private Sub Button10_GotFocus(sender As Object, e As EventArgs) Handles Button10.GotFocus
        Label2.Focus()
    End Sub
    ''' <summary>
    ''' Restores the stop image only while no mouse button is held.
    ''' </summary>
    Private Sub Button10_MouseMove(sender As Object, e As MouseEventArgs) Handles Button10.MouseMove
        If Control.MouseButtons = MouseButtons.None Then Button10.Image = My.Resources.stop_34
    End Sub

    ''' <summary>
    ''' Theme 1 darkens close3 through RecolorImg, and other themes use close2. MouseLeave restores
    ''' close3 for every theme.
    ''' </summary>
    Private Sub Button1_MouseDown(sender As Object, e As MouseEventArgs) Handles Button1.MouseDown
        If SetColorTheme = 1 Then
            Button1.BackgroundImage = RecolorImg(My.Resources.close3, Color.Black, Color.FromArgb(255, 20, 20, 20))
        Else
            Button1.BackgroundImage = My.Resources.close2
        End If
    End Sub
    Private Sub Button1_MouseLeave(sender As Object, e As EventArgs) Handles Button1.MouseLeave
        Button1.BackgroundImage = My.Resources.close3
    End Sub

    Private Sub Button1_MouseMove(sender As Object, e As MouseEventArgs) Handles Button1.MouseMove
        If Control.MouseButtons = MouseButtons.None Then
            If SetColorTheme = 1 Then
                Button1.BackgroundImage = RecolorImg(My.Resources.close3, Color.Black, Color.FromArgb(255, 20, 20, 20))
            Else
                Button1.BackgroundImage = My.Resources.close2
            End If
        End If
    End Sub

    ''' <summary>
    ''' Showing and hiding through Opacity keeps the window open and its Visible value unchanged,
    ''' which StarScan relies on.
    ''' </summary>
    Public Sub ShowForm6()
        Me.Opacity = 1R
    End Sub
    Public Sub HideForm6()
        Me.Opacity = 0R
    End Sub

    ''' <summary>
    ''' Copies Maximum and then Value from the source bar chosen by CurDeleteA into this form's bar.
    ''' </summary>
    Private Sub Timer4_Tick(sender As Object, e As EventArgs) Handles Timer4.Tick
        Select Case CurDeleteA
            Case 1
                If ProgressBar3.Visible = True Then
                    ProgressBar3.Maximum = Form2.ProgressBar1.Maximum
                    ProgressBar3.Value = Form2.ProgressBar1.Value
                End If
            Case 2
                If ProgressBar3.Visible = True Then
                    ProgressBar3.Maximum = Form1.ProgressBar6.Maximum
                    ProgressBar3.Value = Form1.ProgressBar6.Value
                End If
            Case 3
                If ProgressBar3.Visible = True Then
                    ProgressBar3.Maximum = Form1.ProgressBar5.Maximum
                    ProgressBar3.Value = Form1.ProgressBar5.Value
                End If
            ' Case 4 serves Button3, Button4 and Button5. Only the visible bar of the three is
            ' updated, so the running category's bar follows its source.
            Case 4
                If ProgressBar7.Visible = True Then
                    ProgressBar7.Maximum = Form2.ProgressBar1.Maximum
                    ProgressBar7.Value = Form2.ProgressBar1.Value
                End If
                If ProgressBar1.Visible = True Then
                    ProgressBar1.Maximum = Form1.ProgressBar6.Maximum
                    ProgressBar1.Value = Form1.ProgressBar6.Value
                End If
                If ProgressBar2.Visible = True Then
                    ProgressBar2.Maximum = Form1.ProgressBar5.Maximum
                    ProgressBar2.Value = Form1.ProgressBar5.Value
                End If
        End Select

    End Sub


    ''' <summary>
    ''' Minimizes to a transparent window; Form6_Activated restores the Normal state and Opacity 1
    ''' when the window is activated again.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Opacity = 0R
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub Button2_MouseMove(sender As Object, e As MouseEventArgs) Handles Button2.MouseMove
        If Control.MouseButtons = MouseButtons.None Then
            If SetColorTheme = 1 Then
                Button2.BackgroundImage = RecolorImg(My.Resources.min, Color.Black, Color.FromArgb(255, 20, 20, 20))
            Else
                Button2.BackgroundImage = My.Resources.min2
            End If
        End If
    End Sub

    Private Sub Button2_MouseDown(sender As Object, e As MouseEventArgs) Handles Button2.MouseDown
        If SetColorTheme = 1 Then
            Button2.BackgroundImage = RecolorImg(My.Resources.min, Color.Black, Color.FromArgb(255, 20, 20, 20))
        Else
            Button2.BackgroundImage = My.Resources.min2
        End If
    End Sub

    Private Sub Button2_MouseLeave(sender As Object, e As EventArgs) Handles Button2.MouseLeave
        Button2.BackgroundImage = My.Resources.min
    End Sub

    Private Sub Form6_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
            Me.Opacity = 1R
        End If
    End Sub

    ''' <summary>
    ''' Deletes only the checked registry errors, after the same checks as the other category
    ''' buttons: no combined deletion, scan or countdown running, and CurAutoOperation not 1.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If Not ProgressBar3.Visible = True Then
            If Not NowIsScanProcess Then
                If Form1.AutoScanErrInitCheck.CheckedItems.Count > 0 Then
                    If Timer2.Enabled = False Then
                        If Not CurAutoOperation = 1 Then
                            ' Unlike OneClickAutoDelete, the backup is made without checking
                            ' ListView1. It shares the one-backup-file-per-window path logic.
                            If Form1.AutoScanErrInitCheck.CheckedItems.Count > 0 Then
                                LinkLabel31.Text = LanguageBD(202) + ": "
                                Button3.Visible = False
                                ProgressBar7.Visible = True
                                ProgressBar7.Refresh()
                                ProgressBar7.Style = ProgressBarStyle.Marquee
                                ProgressBar7.Minimum = 0
                                ProgressBar7.Maximum = 100
                                ProgressBar7.Value = 0
                                CurDeleteA = 4
                                Timer4.Enabled = True
                                templbl = LanguageBD(243)
                                Timer3.Enabled = True
                                Label2.Text = LanguageBD(243)
                                Form2.ProgressBar1.Maximum = Form1.AutoScanErrInitCheck.CheckedItems.Count * 2
                                Form2.ProgressBar1.Minimum = 0
                                If saveBackUpinOneF = 0 Then
                                    saveBackUpinOneF = 7
                                    vBackUPpath = AppPath(False) + "Backup\" + "Registry Cleaner [ID " + Format(Now(), "ddMMyyyy") + Format(Now(), "Hmmss") + "].Backup"
                                    PathForOneBackF = vBackUPpath
                                Else
                                    vBackUPpath = PathForOneBackF
                                End If
                                templbl = LanguageBD(244)
                                Timer3.Enabled = True
                                Label2.Text = LanguageBD(244)
                                Form1.CreateBackupAutomatic()
                                templbl = LanguageBD(243)
                                Timer3.Enabled = True
                                Label2.Text = LanguageBD(243)
                                Form1.DeleteErrors()
                                Timer3.Enabled = False
                                Label2.Text = LanguageBD(242)
                                ProgressBar7.Value = ProgressBar7.Maximum
                                ProgressBar7.Style = ProgressBarStyle.Blocks
                                ProgressBar7.Visible = False
                                Button3.Visible = True
                                Timer4.Enabled = False
                                CurDeleteA = 0
                                ' Button15 is hidden once all three lists are empty, and Button3
                                ' is disabled when nothing checked remains.
                                If Form1.AutoScanErrInitCheck.Items.Count = 0 And Form1.ListView7.Items.Count = 0 And Form1.ListView9.Items.Count = 0 Then
                                    Button15.Visible = False
                                End If
                                If Form1.AutoScanErrInitCheck.CheckedItems.Count <= 0 Then Button3.Enabled = False
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs only ClearDiskJ, with no backup. ProgressBar1 follows Form1.ProgressBar6 through
    ''' Timer4's case 4.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        If Not ProgressBar3.Visible = True Then
            If Not NowIsScanProcess Then
                If Form1.ListView9.CheckedItems.Count > 0 Then
                    If Timer2.Enabled = False Then
                        If Not CurAutoOperation = 1 Then
                            If Form1.ListView9.CheckedItems.Count > 0 Then
                                LinkLabel32.Text = LanguageBD(203) + ": "
                                Button4.Visible = False
                                ProgressBar1.Visible = True
                                ProgressBar1.Refresh()
                                ProgressBar1.Style = ProgressBarStyle.Marquee
                                ProgressBar1.Minimum = 0
                                ProgressBar1.Maximum = 100
                                ProgressBar1.Value = 0
                                CurDeleteA = 4
                                Timer4.Enabled = True
                                templbl = LanguageBD(243)
                                Timer3.Enabled = True
                                Label2.Text = LanguageBD(243)
                                Form1.ClearDiskJ()
                                Timer3.Enabled = False
                                Label2.Text = LanguageBD(242)
                                Form1.ProgressBar6.Value = Form1.ProgressBar6.Maximum
                                Form1.ProgressBar6.PerformStep()
                                Form1.ProgressBar6.Visible = False
                                ProgressBar1.Value = ProgressBar1.Maximum
                                ProgressBar1.Style = ProgressBarStyle.Blocks
                                ProgressBar1.Visible = False
                                Button4.Visible = True
                                Timer4.Enabled = False
                                CurDeleteA = 0
                                If Form1.ListView1.Items.Count = 0 And Form1.ListView7.Items.Count = 0 And Form1.ListView9.Items.Count = 0 Then
                                    Button15.Visible = False
                                End If
                                If Form1.ListView9.CheckedItems.Count <= 0 Then Button4.Enabled = False
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs the history deletion, with a backup when SettingAPP(23) is "1". DoEvents before each
    ''' long call lets Label2 and the bar repaint first.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        If Not ProgressBar3.Visible = True Then
            If Not NowIsScanProcess Then
                If Form1.ListView7.CheckedItems.Count > 0 Then
                    If Timer2.Enabled = False Then
                        If Not CurAutoOperation = 1 Then
                            If Form1.ListView7.CheckedItems.Count > 0 Then
                                LinkLabel33.Text = LanguageBD(204) + ": "
                                Button5.Visible = False
                                ProgressBar2.Visible = True
                                ProgressBar2.Refresh()
                                ProgressBar2.Style = ProgressBarStyle.Marquee
                                ProgressBar2.Minimum = 0
                                ProgressBar2.Maximum = 100
                                ProgressBar2.Value = 0
                                CurDeleteA = 4
                                Timer4.Enabled = True
                                ' Points the history backup at the Backup folder; later registry
                                ' deletions restore the file path from PathForOneBackF.
                                vBackUPpath = AppPath(False) + "Backup"
                                templbl = LanguageBD(243)
                                Timer3.Enabled = True
                                Label2.Text = LanguageBD(243)
                                If SettingAPP(23) = "1" Then
                                    templbl = LanguageBD(244)
                                    Timer3.Enabled = True
                                    Label2.Text = LanguageBD(244)
                                    Application.DoEvents()
                                    Form1.CreateBackupHistoryV()
                                End If
                                templbl = LanguageBD(243)
                                Timer3.Enabled = True
                                Label2.Text = LanguageBD(243)
                                Application.DoEvents()
                                Form1.DeleteHistorySearch()
                                Form1.ProgressBar5.Value = Form1.ProgressBar5.Maximum
                                Form1.ProgressBar5.PerformStep()
                                Form1.ProgressBar5.Visible = False
                                Button5.Visible = True
                                Timer4.Enabled = False
                                CurDeleteA = 0
                                Timer3.Enabled = False
                                Label2.Text = LanguageBD(242)
                                ProgressBar2.Value = ProgressBar2.Maximum
                                ProgressBar2.Style = ProgressBarStyle.Blocks
                                ProgressBar2.Visible = False
                                If Form1.ListView1.Items.Count = 0 And Form1.ListView7.Items.Count = 0 And Form1.ListView9.Items.Count = 0 Then
                                    Button15.Visible = False
                                End If
                                If Form1.ListView7.CheckedItems.Count <= 0 Then Button5.Enabled = False
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Sub


End Class
