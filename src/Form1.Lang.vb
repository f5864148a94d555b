''' <summary>
''' Form1: language. LanguageBD holds the texts by index, LanguageAPP the names of the disk
''' cleaner's application database. "English [Default]" is built in (EnglishBD). Another language is
''' an INI file Data\Language\&lt;Name&gt;.lng (UTF-16 with BOM for non-Latin text), read with sGetINI:
'''   [Language]     "83"=..., ..., "450"=...   LanguageBD by index; a missing or blank key keeps English
'''   [LanguageAPP]  "0"=..., "1"=...           LanguageAPP by index (first field of iLngA/iLng)
'''   [Schedule]     "5"=works, "6"=stopped     the schedule state words Form14 shows
''' </summary>
Partial Class Form1

    ''' <summary>
    ''' Remembers the first text each column header had, before any translation. After the first
    ''' language switch, c.Text holds translated text that is no longer in the English table, so
    ''' later lookups must use this cached English text.
    ''' </summary>
    Private ReadOnly EnglishHeader As New Dictionary(Of ColumnHeader, String)

    ''' <summary>Fills LanguageBD for CurLang and puts the texts on Form1.</summary>
    Public Sub SetLanguage()
        ' Loading always starts from the full English table. Any index that the language file
        ' leaves out or leaves blank keeps its English text.
        Dim English() As String = EnglishBD()
        ' Works on a clone so that English stays unchanged. The column-header lookup further down
        ' searches English by text, and overrides written into LanguageBD must not disturb it.
        LanguageBD = CType(English.Clone, String())
        Dim Lng As String = LangPath & "\" & CurLang
        ' Overrides are read only for a language other than "english [default]" (compared in lower
        ' case) and only when InitFileEX(Lng) returns True.
        If LCase(CurLang) <> "english [default]" AndAlso InitFileEX(Lng) Then
            For Each k As String In sGetINIAllKeyInSection(Lng, "Language")
                Dim n As Integer
                ' The key is trimmed and must parse to 0–9999. For example, " 205 " becomes 205,
                ' while "abc" and "-1" are skipped.
                If Integer.TryParse(Trim(k), n) AndAlso n >= 0 AndAlso n < 10000 Then
                    Dim v As String = sGetINI(Lng, "Language", k, "")
                    ' Grows the array for indices past the English table. A key of 500 makes 501
                    ' entries, and slots 451–499 stay Nothing.
                    If n > UBound(LanguageBD) Then ReDim Preserve LanguageBD(n)
                    ' A blank or whitespace-only value does not overwrite the English text already
                    ' in that slot.
                    If Trim(v) <> "" Then LanguageBD(n) = v
                End If
            Next
        End If

        ' Each control from EnumerateAllControlsOnAForm whose Tag is a numeric string gets
        ' LanguageBD at that index. The lambda captures ctl so that SetTagText can stay generic.
        For Each ctl As Control In EnumerateAllControlsOnAForm(Me)
            SetTagText(ctl.Tag, Sub(s) ctl.Text = s)
        Next
        ' ToolStrip items are not controls, so these strips are walked separately. StatusStrip and
        ' ContextMenuStrip both derive from ToolStrip, so all six can share one array.
        For Each Strip As ToolStrip In {ToolStrip1, StatusStrip1, ContextMenuStrip1, ContextMenuStrip2, ContextMenuStrip3, ContextMenuStrip4}
            SetItemTexts(Strip.Items)
        Next
        ' Label4 through Label15 take consecutive entries 105–116. For example, Label4 gets entry
        ' 105 ("ActiveX/COM") and Label15 gets entry 116 ("Deep scan"). Each text is prefixed with
        ' seven spaces.
        Dim Labels() As Label = {Label4, Label5, Label6, Label7, Label8, Label9, Label10, Label11, Label12, Label13, Label14, Label15}
        For i As Integer = 0 To 11
            Labels(i).Text = "       " & LanguageBD(105 + i)
        Next
        ' These assignments run after the Tag pass, so they win over any numeric Tag on the same
        ' items.
        ToolStripButton7.Text = LanguageBD(230)
        ToolStripMenuItem5.Text = LanguageBD(230)
        Button4.Text = LanguageBD(83)
        Button1.Text = LanguageBD(229)
        ' With SetColorTheme = 1 the tooltip shows entry 179 ("Light theme"); any other value
        ' shows entry 180 ("Dark theme").
        ToolTip1.SetToolTip(Button12, LanguageBD(If(SetColorTheme = 1, 179, 180)))
        ToolTip1.SetToolTip(Button8, LanguageBD(387))
        ' Tab captions are written only while the tab headers are shown.
        If TabControl1.ShowTabHeader Then
            Dim Pages() As TabPage = {TabPage1, TabPage2, TabPage3, TabPage12, TabPage7, TabPage8, TabPage10}
            ' Capt is parallel to Pages. For example, TabPage12 gets entry 206 and TabPage7 gets
            ' entry 207. When SetColorTheme = 1, a trailing space is added to each caption.
            Dim Capt() As Integer = {202, 203, 204, 206, 207, 208, 209}
            For i As Integer = 0 To 6
                Pages(i).Text = LanguageBD(Capt(i)) & If(SetColorTheme = 1, " ", "")
            Next
        End If
        ' Column headers whose English text is in the table follow the language.
        For Each lv As ListView In ListViews()
            ' Each ListView header keeps its English text as the key. Array.IndexOf returns the
            ' lowest matching index, or -1 when the text is not in the table. Only a match above 0
            ' is translated, so unknown headers keep their text.
            For Each c As ColumnHeader In lv.Columns
                If Not EnglishHeader.ContainsKey(c) Then EnglishHeader(c) = c.Text
                Dim n As Integer = Array.IndexOf(English, EnglishHeader(c))
                ' Duplicate English texts resolve to the first index. For example, a header "Key"
                ' uses entry 86, never entry 158.
                If n > 0 Then c.Text = LanguageBD(n)
            Next
        Next
        ' These routines are called only after LanguageBD is filled, so anything they take from it
        ' is already in the new language.
        UpdateRegCount()
        UpdateDCInfo()
        ShowListCount()
        ' Widths follow the texts.
        If SettingAPP(51) = "1" Then
            ' With SettingAPP(51) = "1", the seven links are laid out in a row using their current
            ' widths. Each link starts 30 pixels after the right edge of the previous one. For
            ' example, a first link at Left 10 with Width 80 puts the second at 120.
            Dim Links() As LinkLabelEx = {LinkLabelEx1, LinkLabelEx2, LinkLabelEx3, LinkLabelEx4, LinkLabelEx5, LinkLabelEx6, LinkLabelEx7}
            For i As Integer = 1 To 6
                Links(i).Left = Links(i - 1).Left + Links(i - 1).Width + 30
            Next
        End If
        ' These calls are made last, after every text on the form has been set.
        SetCTRL(TabControl1.SelectedIndex)
        SetBtnPos()
    End Sub

    ''' <summary>Fills LanguageAPP from [LanguageAPP] of the language file; English leaves it one blank entry.</summary>
    Public Sub SetLanguageAPP()
        ' Resets the array to a single blank entry. For English, or when InitFileEX fails, that
        ' one "" is all the array holds.
        ReDim LanguageAPP(0)
        LanguageAPP(0) = ""
        Dim Lng As String = LangPath & "\" & CurLang
        If LCase(CurLang) = "english [default]" OrElse Not InitFileEX(Lng) Then Exit Sub
        For Each k As String In sGetINIAllKeyInSection(Lng, "LanguageAPP")
            Dim n As Integer
            ' Keys are trimmed and must parse to 0–99999. Keys that fail this check are skipped.
            If Integer.TryParse(Trim(k), n) AndAlso n >= 0 AndAlso n < 100000 Then
                If n > UBound(LanguageAPP) Then ReDim Preserve LanguageAPP(n)
                ' Unlike LanguageBD, there is no English fallback here: a blank value is stored as
                ' it is.
                LanguageAPP(n) = sGetINI(Lng, "LanguageAPP", k, "")
            End If
        Next
        ' Fills the gaps left by sparse keys so no entry is Nothing. For example, keys 0 and 3
        ' alone leave indices 1 and 2 as "".
        For i As Integer = 0 To UBound(LanguageAPP)
            If LanguageAPP(i) Is Nothing Then LanguageAPP(i) = ""
        Next
    End Sub

    ''' <summary>A numeric Tag names a LanguageBD entry; a blank entry keeps the current text.</summary>
    Private Sub SetTagText(ByVal Tag As Object, ByVal Apply As Action(Of String))
        ' Takes an Apply callback so that the same index check serves both Controls and
        ' ToolStripItems.
        Dim n As Integer
        ' Only a String Tag counts. An Integer Tag, a non-numeric string, or an index past
        ' UBound(LanguageBD) leaves the text unchanged.
        If TypeOf Tag Is String AndAlso Integer.TryParse(CStr(Tag), n) AndAlso n >= 0 AndAlso n <= UBound(LanguageBD) Then
            ' The & "" makes Nothing slots, such as those created by ReDim Preserve, count as
            ' blank.
            If Trim(LanguageBD(n) & "") <> "" Then Apply(LanguageBD(n))
        End If
    End Sub

    ''' <summary>
    ''' Walks items depth-first, recursing into the DropDownItems of each menu or drop-down item, so
    ''' nested submenu entries are translated too. Items without a numeric Tag are left as they are.
    ''' </summary>
    Private Sub SetItemTexts(ByVal Items As ToolStripItemCollection)
        For Each it As ToolStripItem In Items
            SetTagText(it.Tag, Sub(s) it.Text = s)
            If TypeOf it Is ToolStripDropDownItem Then SetItemTexts(CType(it, ToolStripDropDownItem).DropDownItems)
        Next
    End Sub

    ''' <summary>
    ''' The built-in English texts, by the index the code and the forms' Tags use. Each text is what
    ''' is shown at that place (window titles, labels, list columns, messages, status words).
    ''' </summary>
    Friend Shared Function EnglishBD() As String()
        ' The table has 451 slots, indices 0–450, and most are left Nothing. SetTagText treats
        ' those as blank, and the column-header lookup skips index 0.
        Dim t(450) As String
        t(80) = "Search options"
        t(83) = "Search in registry"
        t(84) = "Name"
        t(85) = "Value"
        t(86) = "Key"
        t(89) = "Entry"
        t(92) = "Type"
        t(93) = "Information"
        t(94) = "Date & time"
        t(100) = "General"
        t(101) = "Select all"
        t(102) = "Deselect all"
        t(103) = "Ignored list"
        t(105) = "ActiveX/COM"
        t(106) = "File types"
        t(107) = "Application paths"
        t(108) = "Startup"
        t(109) = "Shared DLLs"
        t(110) = "Uninstall"
        t(111) = "History lists"
        t(112) = "Start menu"
        t(113) = "Fonts"
        t(114) = "Help files"
        t(115) = "Sounds"
        t(116) = "Deep scan"
        t(117) = "Thread count:"
        t(118) = "Backups:"
        t(120) = "Restore"
        t(121) = "Delete"
        t(122) = "Backup preview"
        t(123) = "Create backups before deleting"
        t(127) = "Add"
        t(129) = "Start Scan"
        t(133) = "Key name"
        t(134) = "Value name"
        t(135) = "Search whole words*"
        t(136) = "Search in value data:"
        t(137) = "String"
        t(138) = "DWord"
        t(139) = "QWord"
        t(140) = "ExpandString"
        t(141) = "MultiString"
        t(142) = "Binary"
        t(149) = "Press ""Go"" to delete the selected errors"
        t(150) = "Go"
        t(151) = "Yes"
        t(152) = "No"
        t(154) = "Path:"
        t(155) = "Name:"
        t(156) = "Scan is running"
        t(158) = "Key"
        t(159) = "Value name"
        t(160) = "Value data"
        t(161) = "Found:"
        t(162) = "Selected:"
        t(163) = "Do not delete keys that contain other keys (recommended)"
        ' Entry 164 repeats the text of entry 161, so a column header reading "Found:" maps to
        ' 161.
        t(164) = "Found:"
        t(166) = "sec."
        t(167) = "min."
        t(169) = "Ignore removable drives"
        t(171) = "* Premium version only"
        t(176) = "Theme"
        t(177) = "Window color"
        t(178) = "Border color"
        t(179) = "Light theme"
        t(180) = "Dark theme"
        t(183) = "All"
        t(185) = "Stop Scan"
        t(187) = "Scan stopped"
        t(189) = "Time to auto delete:"
        t(192) = "Deleting"
        t(193) = "Cancel"
        t(194) = "Clean Now"
        t(196) = "errors"
        t(197) = "items"
        t(200) = "All roots"
        t(201) = "Deselect all"
        t(202) = "Registry Cleaner"
        t(203) = "Disk Cleaner"
        t(204) = "History Cleaner"
        t(206) = "Software Keys"
        t(207) = "Startup Manager"
        t(208) = "Uninstall Manager"
        t(209) = "Advanced"
        t(214) = "Automatic delete:"
        t(215) = "Delete automatically after the scan"
        t(216) = "Delay in seconds before the delete starts"
        t(217) = "Rescan some categories of the Registry Cleaner if needed"
        t(218) = "Maximum rescans"
        t(222) = "Quick scan"
        t(224) = "Full scan"
        t(226) = "delay"
        t(228) = "One Click Scan"
        t(229) = "Restore Center"
        t(230) = "Settings"
        t(235) = "Enabled"
        t(236) = "Disabled"
        t(241) = "Scan complete"
        t(242) = "Cleaning complete"
        t(243) = "Deleting"
        t(244) = "Creating a backup"
        t(245) = "User name:"
        t(246) = "Product key:"
        t(247) = "Register"
        t(249) = "Buy now!"
        t(251) = "The name or the product key is not valid."
        t(252) = "Thank you! The program is registered."
        t(254) = "Enter your name and product key to register the program."
        t(256) = "Please enter your name and product key."
        t(263) = "Links to the deleted keys may remain. A new scan of some registry keys may be needed to remove them all."
        t(264) = "Start a new scan"
        t(267) = "Forgot your key?"
        t(285) = "Not enough free space on the system drive (at least 310 MB is needed)."
        t(295) = "Folder"
        t(296) = "File types"
        t(297) = "Path"
        t(299) = "Applications"
        t(300) = "Drives"
        t(301) = "Default"
        t(304) = "Backup"
        t(305) = "Type"
        t(306) = "Date"
        t(307) = "User"
        t(308) = "Restore"
        t(309) = "Create backup"
        t(310) = "Select to restore"
        t(311) = "Registry hive"
        t(312) = "Status"
        t(313) = "Registry key"
        t(314) = "Restore"
        t(315) = "Backup type:"
        t(316) = "Save as hives"
        t(317) = "Save as "".reg"" files"
        t(319) = "Compress backup"
        t(320) = "Restore now"
        t(321) = "Next step"
        t(322) = "Choose the type of backup"
        t(324) = "The registry hives are saved whole. Restoring them needs a restart of the computer."
        t(325) = "The chosen keys are exported to .reg files. They can be restored without a restart."
        t(326) = "Save Backup"
        t(327) = "Done."
        t(328) = "Saved backups"
        t(329) = "Choose what to restore"
        t(330) = "Choose what to back up"
        t(331) = "The registry has been restored."
        t(332) = "Please wait, this may take a few minutes"
        t(333) = "Saving"
        t(334) = "Restoring the registry. Do not switch off the computer."
        t(335) = "Saved"
        t(336) = "Restoring"
        t(337) = "The chosen hives will be replaced by the backup. The computer restarts to finish the restore."
        t(338) = "Save your work and close all programs, then press the button again."
        t(339) = "Saving the previous registry as the RollBack backup..."
        t(340) = "The previous registry was saved as the RollBack backup."
        t(341) = "Keep the current registry as a RollBack backup"
        t(343) = "All registry"
        t(344) = "Or only some keys"
        t(345) = "Users"
        t(348) = "Creating a registry backup"
        t(350) = "Confirm the restore"
        t(352) = "Restoring the registry"
        t(353) = "Not enough free space on the program's drive."
        t(356) = "Checking for updates. Please wait..."
        t(357) = "A new version is available."
        t(358) = "New content is available."
        t(359) = "You have the latest version."
        t(361) = "Connection lost. Please try again later."
        t(362) = "Your current version:"
        t(363) = "Latest version:"
        t(364) = "What's new"
        t(365) = "New content for the cleaner database is available. Press ""Update now"" to download it."
        t(366) = "Files"
        t(367) = "File"
        t(368) = "Description"
        t(369) = "Update now"
        ' Entry 370 repeats entry 369. The column-header lookup can only reach 369, but Tags may
        ' still name 370 directly.
        t(370) = "Update now"
        t(371) = "Download the installer (Setup EXE file)"
        t(372) = "Download the portable version (ZIP archive)"
        t(373) = "Visit the website and download the latest version with a web browser"
        t(374) = "Update"
        t(375) = "The update has been downloaded. The program restarts to install it."
        t(376) = "Downloaded"
        t(377) = "of"
        t(378) = "All files"
        t(379) = "Save as"
        t(380) = "Error. Unable to connect. Check your Internet connection!"
        t(381) = "unknown"
        t(382) = "checking..."
        t(383) = "Download complete."
        t(384) = "Check for updates:"
        t(385) = "Check for updates automatically"
        t(386) = "Do not check for new content if the latest version is installed"
        t(387) = "Check for updates"
        t(388) = "Downloading. Please wait..."
        t(390) = "File type"
        t(394) = "*word1* *word2*"
        t(396) = "Administrator rights are needed to update the program."
        t(397) = "Some backups belong to another user and were not restored."
        t(400) = "Remember window size"
        t(410) = "bytes"
        t(411) = "KB"
        t(412) = "MB"
        t(413) = "GB"
        t(415) = "Clear history"
        t(416) = "Activate on this computer"
        t(417) = "Activate on a removable USB drive (use the program on other computers)"
        t(418) = "How many activations are available?"
        t(419) = "Activate"
        t(420) = "Manual activation"
        t(421) = "This device is already activated."
        t(422) = "No removable USB drive was found."
        t(423) = "Connecting to the activation server. Please wait..."
        t(424) = "Step 1: Visit www.alnotor.example/activation and paste the code below into the web form:"
        t(425) = "Step 2: Paste the hardware key you got on the website (or saved earlier):"
        t(426) = "Activating hardware that was activated before restores its hardware key."
        t(427) = "Interface"
        t(428) = "Header picture:"
        t(429) = "Online activation"
        t(430) = "Enter one or more types separated by "";"", e.g. .abc or name.ext"
        t(431) = "Activation completed successfully. Please restart the program."
        t(432) = "The hardware key is not valid."
        t(433) = "A file type cannot contain these characters: \ / : < > * | ? """
        t(434) = "System and document file types cannot be added."
        t(435) = "Enter a file type with an extension, e.g. .abc or name.ext"
        t(436) = "Activation Center"
        t(437) = "Expand all"
        t(438) = "Collapse all"
        t(439) = "Show at the end of work"
        t(440) = "Ignore paths of log files"
        t(441) = "Scheduled scan"
        t(442) = "Set schedule"
        t(443) = "Progress window:"
        t(444) = "Ignore files and folders without a full path in the ActiveX/COM and File types categories"
        t(445) = "Show during the work"
        t(446) = "Others"
        t(447) = "Disable auto-stretch of list columns"
        t(448) = "Do not show"
        t(449) = "Font:"
        t(450) = "Progress bar color:"
        ' Returns a new array on each call, so a caller may change it freely, as SetLanguage does
        ' with its clone.
        Return t
    End Function

End Class
