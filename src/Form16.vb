' Lists the backups saved in the application's Backup folder and lets the user filter them by
' kind, preview them in Form5, restore them and delete them. GetBackups reads every file into the
' shared array VListRCenter as entries separated by "‡;|‡", and GetBackupStartUPItem turns the
' single startup backup file into one entry per saved item. The combo-box handler then rebuilds
' ListView2 from that array, not from disk. Each list item keeps either a file name or, for
' startup items, packed "‡¦‡" fields in its Tag. Its Name is set only for startup and task
' entries, and the preview, restore and delete paths branch on that Name. Load must fill the array
' before it selects combo index 0.
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
''' <summary>
''' Shares program-wide state with the rest of the program: VListRCenter holds the parsed backup
''' entries and LastF16LV2Column the column the list was last sorted by.
''' </summary>
Public Class Form16
    ''' <summary>
    ''' The list's extended style as read at load, before anything changes it; SetWinStyle ORs extra
    ''' bits onto it when the list has items and puts it back unchanged when the list is empty.
    ''' </summary>
    Dim LVDefStyle As Integer
    ''' <summary>
    ''' Hosts that let the combo box, the picture box and the progress bar sit inside ToolStrip1 and
    ''' StatusStrip1.
    ''' </summary>
    Dim CTRLname1 As ToolStripControlHost
    Dim CTRLname2 As ToolStripControlHost
    Dim CTRLname4 As ToolStripControlHost
    Dim CTRLname5 As ToolStripControlHost
    Dim CTRLname6 As ToolStripControlHost
    ''' <summary>
    ''' While True, ListView2_ItemChecked returns at once, so bulk check changes and list rebuilds
    ''' don't recompute the toolbar buttons for every item; each place that sets it resets it to
    ''' False afterwards.
    ''' </summary>
    Dim LV_Lock As Boolean = False
    ''' <summary>
    ''' True while a mouse button is down over the list; ListView2_ItemCheck then cancels any check
    ''' change, so mouse clicks and double clicks don't toggle check boxes.
    ''' </summary>
    Dim LvAutoCheck As Boolean

    'combobox select
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim vItmp() As String
        If AppLoadComplete = 7 Then
            ' The lock and the disabled combo box keep check events and a second selection from
            ' acting on a half-built list while DoEvents runs inside the loop.
            LV_Lock = True
            ComboBox1.SuspendLayout()
            ComboBox1.BeginUpdate()
            ComboBox1.Enabled = False
            ListView2.Items.Clear()
            ListView2.SuspendLayout()
            ListView2.BeginUpdate()
            ListView2.Sorting = SortOrder.None

            ' Each entry splits on "‡;|‡" into kind, tag, detail, date and user, and the kind is
            ' lowercased so matching ignores case. For example, "Registry
            ' Cleaner‡;|‡a.backup‡;|‡12 Errors‡;|‡d, t‡;|‡u" becomes an item labelled
            ' LanguageBD(202), with Tag a.backup and the columns "12 Errors", "d, t" and "u".
            For cLine = 0 To UBound(VListRCenter)
                ' Empty slots, meaning slot 0 and entries blanked by a delete, split into a single
                ' field that matches no case. An entry with fewer than five fields throws on
                ' indexing, and the empty Catch skips it.
                Try
                    vItmp = Split(VListRCenter(cLine), "‡;|‡")
                    vItmp(0) = vItmp(0).ToLower
                    ' Lets the window repaint and handle input between entries while a long list
                    ' is built.
                    System.Windows.Forms.Application.DoEvents()
                    Select Case ComboBox1.SelectedIndex
                        Case 0
                            Select Case vItmp(0)
                                Case "registry cleaner"
                                    ListView2.Items.Add(LanguageBD(202), 17)
                                    ListView2.Items(ListView2.Items.Count - 1).Tag = vItmp(1)
                                    ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(1).Text = vItmp(2)
                                    ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(2).Text = vItmp(3)
                                    ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(3).Text = vItmp(4)
                                Case "history list"
                                    ListView2.Items.Add(LanguageBD(204), 14)
                                    ListView2.Items(ListView2.Items.Count - 1).Tag = vItmp(1)
                                    ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(1).Text = vItmp(2)
                                    ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(2).Text = vItmp(3)
                                    ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(3).Text = vItmp(4)
                                Case "software keys"
                                    ListView2.Items.Add(LanguageBD(206), 1)
                                    ListView2.Items(ListView2.Items.Count - 1).Tag = vItmp(1)
                                    ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(1).Text = vItmp(2)
                                    ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(2).Text = vItmp(3)
                                    ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(3).Text = vItmp(4)
                                Case "search in registry"
                                    ListView2.Items.Add(LanguageBD(83), 13)
                                    ListView2.Items(ListView2.Items.Count - 1).Tag = vItmp(1)
                                    ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(1).Text = vItmp(2)
                                    ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(2).Text = vItmp(3)
                                    ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(3).Text = vItmp(4)
                                ' Only startup and task entries use the three-argument Add, which
                                ' sets the item Name to the lowercased kind. Every other kind
                                ' keeps an empty Name and takes the file-based default path in
                                ' PrevBackup and in the restore and delete handlers.
                                Case "startup manager", "task scheduler"
                                    ListView2.Items.Add(vItmp(0).ToLower, LanguageBD(207), 5)
                                    ListView2.Items(ListView2.Items.Count - 1).Tag = vItmp(1)
                                    ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(1).Text = vItmp(2)
                                    ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(2).Text = vItmp(3)
                                    ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(3).Text = vItmp(4)
                                Case "uninstall manager"
                                    ListView2.Items.Add(LanguageBD(208), 7)
                                    ListView2.Items(ListView2.Items.Count - 1).Tag = vItmp(1)
                                    ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(1).Text = vItmp(2)
                                    ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(2).Text = vItmp(3)
                                    ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(3).Text = vItmp(4)
                            End Select
                        Case 1
                            If vItmp(0) = "registry cleaner" Then
                                ListView2.Items.Add(LanguageBD(202), 17)
                                ListView2.Items(ListView2.Items.Count - 1).Tag = vItmp(1)
                                ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(1).Text = vItmp(2)
                                ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(2).Text = vItmp(3)
                                ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(3).Text = vItmp(4)
                            End If
                        Case 2
                            If vItmp(0) = "history list" Then
                                ListView2.Items.Add(LanguageBD(204), 14)
                                ListView2.Items(ListView2.Items.Count - 1).Tag = vItmp(1)
                                ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(1).Text = vItmp(2)
                                ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(2).Text = vItmp(3)
                                ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(3).Text = vItmp(4)
                            End If
                        Case 3
                            If vItmp(0) = "software keys" Then
                                ListView2.Items.Add(LanguageBD(206), 1)
                                ListView2.Items(ListView2.Items.Count - 1).Tag = vItmp(1)
                                ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(1).Text = vItmp(2)
                                ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(2).Text = vItmp(3)
                                ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(3).Text = vItmp(4)
                            End If
                        Case 4
                            If vItmp(0) = "search in registry" Then
                                ListView2.Items.Add(LanguageBD(83), 13)
                                ListView2.Items(ListView2.Items.Count - 1).Tag = vItmp(1)
                                ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(1).Text = vItmp(2)
                                ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(2).Text = vItmp(3)
                                ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(3).Text = vItmp(4)
                            End If
                        Case 5
                            Select Case vItmp(0)
                                Case "startup manager", "task scheduler"
                                    ListView2.Items.Add(vItmp(0).ToLower, LanguageBD(207), 5)
                                    ListView2.Items(ListView2.Items.Count - 1).Tag = vItmp(1)
                                    ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(1).Text = vItmp(2)
                                    ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(2).Text = vItmp(3)
                                    ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(3).Text = vItmp(4)
                            End Select
                        Case 6
                            If vItmp(0) = "uninstall manager" Then
                                ListView2.Items.Add(LanguageBD(208), 7)
                                ListView2.Items(ListView2.Items.Count - 1).Tag = vItmp(1)
                                ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(1).Text = vItmp(2)
                                ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(2).Text = vItmp(3)
                                ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(3).Text = vItmp(4)
                            End If
                    End Select
                Catch ex As Exception
                End Try
            Next

            ' Sorts by the Date column and records it in LastF16LV2Column, so the next click on
            ' that column counts as a repeat click.
            LVSorts(ListView2, ListView2.Columns(2), 2, False, False)
            LastF16LV2Column = 2
            ' Unlocks check handling, then SetWinStyle(0) switches the theme according to whether
            ' the rebuilt list has any items.
            LV_Lock = False
            SetWinStyle(0)
            ListView2.EndUpdate()
            ListView2.ResumeLayout()
            ToolStripLabel1.Text = LanguageBD(164) & " " & ListView2.Items.Count
            ComboBox1.EndUpdate()
            ComboBox1.ResumeLayout()
            ComboBox1.Enabled = True
            ' A fresh list has nothing checked, so delete, restore and uncheck-all start disabled.
            ToolStripButton1.Enabled = False
            ToolStripButton3.Enabled = False
            ToolStripButton5.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' A second click on the same column passes True as LVSorts' fourth argument, while a click on
    ''' a different column passes True as its fifth. LastF16LV2Column remembers the column for the
    ''' next click.
    ''' </summary>
    Private Sub ListView2_ColumnClick(sender As Object, e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView2.ColumnClick
        If LastF16LV2Column = e.Column Then
            LVSorts(ListView2, ListView2.Columns(e.Column), e.Column, True, False)
        Else
            LVSorts(ListView2, ListView2.Columns(e.Column), e.Column, False, True)
        End If
        LastF16LV2Column = e.Column
    End Sub

    ''' <summary>
    ''' Fills Form5 with the contents of one backup. A startup item arrives as its tag plus
    ''' "\StartUp Manager" and is read from that string. A task file (IsTask) shows its XML text in
    ''' TextBox1. A registry file is listed line by line in ListView1. On Error Resume Next lets any
    ''' failing statement be skipped without stopping the preview.
    ''' </summary>
    Public Function GetBackupForPreview(ByVal path As String, Optional ByVal IsTask As Boolean = False) As Integer
        On Error Resume Next
        ProgressBar8.Value = 0
        ProgressBar8.Maximum = 1
        ' The suffix that PrevBackup appends is what selects this branch; no file is opened, and
        ' every value comes from the tag packed into path.
        If LCase(GetLastKeyInPath(path)).Trim = LCase("StartUp Manager").Trim Then
            Form5.ListView1.Visible = True
            Form5.TextBox1.Visible = False
            Dim vItms() As String
            ' The tag fields are 0 name, 1 command, 2 location and 3 to 5 date, time and user,
            ' with the suffix stuck onto the last one. For example,
            ' "App‡¦‡C:\a.exe‡¦‡HKCU\Run‡¦‡d‡¦‡t‡¦‡u\StartUp Manager" gives vItms(2) = "HKCU\Run".
            vItms = Split(path, "‡¦‡")
            Dim RegKeys As String = ""
            Dim dblFound As String = LCase(Trim(vItms(2)))
            ' A location may begin with a leftover line feed (code 10) or a character with code 63
            ' from how the backup lines were split; each is removed once, in that order.
            If AscW(Mid(dblFound, 1, 1)) = 10 Then dblFound = Strings.Right(dblFound, Len(dblFound) - 1)
            If AscW(Mid(dblFound, 1, 1)) = 63 Then dblFound = Strings.Right(dblFound, Len(dblFound) - 1)

            ' Maps the short location label to the full key path shown in the first column. The
            ' "*32 bit" and "(x86)" labels go to Wow6432Node, "(arm)" goes to WowAA32Node, and the
            ' folder labels stay as "All User" or "Current User".
            Select Case Trim(dblFound.ToLower)
                Case Trim(LCase("HKLM\Run"))
                    RegKeys = "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Run"
                Case Trim(LCase("HKLM\Run*32 bit")), Trim(LCase("HKLM\Run*32 bit (x86)"))
                    RegKeys = "HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\Run"
                Case Trim(LCase("HKLM\Run*32 bit (arm)"))
                    RegKeys = "HKEY_LOCAL_MACHINE\SOFTWARE\WowAA32Node\Microsoft\Windows\CurrentVersion\Run"
                Case Trim(LCase("HKLM\RunOnce"))
                    RegKeys = "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce"
                Case Trim(LCase("HKLM\RunOnce*32 bit")), Trim(LCase("HKLM\RunOnce*32 bit (x86)"))
                    RegKeys = "HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\RunOnce"
                Case Trim(LCase("HKLM\RunOnce*32 bit (arm)"))
                    RegKeys = "HKEY_LOCAL_MACHINE\SOFTWARE\WowAA32Node\Microsoft\Windows\CurrentVersion\RunOnce"
                Case Trim(LCase("HKCU\Run"))
                    RegKeys = "HKEY_CURRENT_USER\SOFTWARE\Microsoft\Windows\CurrentVersion\Run"
                Case Trim(LCase("HKCU\RunOnce"))
                    RegKeys = "HKEY_CURRENT_USER\SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce"
                Case Trim(LCase("All User"))
                    RegKeys = "All User"
                Case Trim(LCase("Current User"))
                    RegKeys = "Current User"
                Case Else
                    ' A file path stands for a startup-folder shortcut. Its parent folder is
                    ' compared with the common and per-user startup folders, and any other folder
                    ' shows the full path.
                    If InStr(dblFound, ":\") <> 0 Then
                        Select Case LCase(My.Computer.FileSystem.GetParentPath(dblFound))
                            Case LCase(GetSpecialFolderPath(Folder.CSIDL_COMMON_STARTUP))
                                RegKeys = "All User"
                            Case LCase(GetSpecialFolderPath(Folder.CSIDL_STARTUP))
                                RegKeys = "Current User"
                            Case Else
                                RegKeys = dblFound
                        End Select
                    End If
            End Select

            If RegKeys <> "" Then
                ' A row is added only for a six-field tag (UBound 5), and its type column always
                ' reads "String".
                If UBound(vItms) = 5 Then
                    Form5.ListView1.Items.Add(RegKeys, 17)
                    Form5.ListView1.Items(Form5.ListView1.Items.Count - 1).SubItems.Add(1).Text = vItms(0)
                    Form5.ListView1.Items(Form5.ListView1.Items.Count - 1).SubItems.Add(2).Text = vItms(1)
                    Form5.ListView1.Items(Form5.ListView1.Items.Count - 1).SubItems.Add(3).Text = "String"
                    Form5.ListView1.Items(Form5.ListView1.Items.Count - 1).IndentCount = 1
                End If
            End If
            ProgressBar8.Value = ProgressBar8.Maximum
            ProgressBar8.PerformStep()
            ProgressBar8.Refresh()
        Else
            ' The file-based branches share this reader, which is closed at the end of the Else.
            Dim sr As New StreamReader(path)

            If IsTask Then
                Form5.ListView1.Visible = False
                Form5.TextBox1.Visible = True
                ' A task backup keeps its task XML after the "[DataXML]" marker; if fewer than 10
                ' characters remain after trimming, nothing is shown.
                Dim stream() = Split(sr.ReadToEnd, "[DataXML]")
                If stream(1) = Nothing Or stream(1).Trim.Length < 10 Then
                Else
                    ' Calls RestoreTask with True as its last argument, the same call
                    ' RestoreBackup makes before the real restore. On True the XML is shown and
                    ' the count reads 1; otherwise the count reads 0.
                    If RestoreTask(sGetINI(path, "Inf", "1", "").Trim,
                                   sGetINI(path, "Inf", "0", "").Trim,
                                   stream(1).Trim, True) = True Then
                        Form5.TextBox1.Text = vbCrLf & stream(1).Trim
                        Form5.Label39.Text = LanguageBD(164) & " " & "1"
                    Else
                        Form5.Label39.Text = LanguageBD(164) & " " & "0"
                    End If
                End If
            Else
                Form5.ListView1.Visible = True
                Form5.TextBox1.Visible = False
                Dim cline As Integer
                Dim vItms() As String
                ' A registry backup has one entry per line, "key‡¦‡value name‡¦‡data‡¦‡type". The
                ' loop stops at UBound - 1, so the piece after the last line break is not read,
                ' and the progress maximum matches that.
                Dim stream() = sr.ReadToEnd.Split(vbCrLf)
                ProgressBar8.Maximum = UBound(stream) - 1
                For cLine = 0 To UBound(stream) - 1
                    If Trim(stream(cLine)) <> "" Then
                        vItms = Split(stream(cLine), "‡¦‡")
                        ' Lines that don't have exactly four fields are skipped.
                        If UBound(vItms) = 3 Then
                            If AscW(Mid(vItms(0), 1, 1)) = 10 Then vItms(0) = Strings.Right(vItms(0), Len(vItms(0)) - 1)
                            If AscW(Mid(vItms(0), 1, 1)) = 63 Then vItms(0) = Strings.Right(vItms(0), Len(vItms(0)) - 1)
                            Dim DataValue As String
                            ' MultiString data stores its strings separated by "‡|‡" and is shown
                            ' joined with commas, so "a‡|‡b‡|‡c" becomes "a, b, c".
                            If LCase(vItms(3)) = LCase("MultiString") Then
                                DataValue = ""
                                Dim RegValue() As String = Split(vItms(2), "‡|‡")
                                For fLine = 0 To RegValue.Length - 1
                                    If fLine = 0 Then DataValue = RegValue(fLine) Else DataValue &= ", " & RegValue(fLine)
                                Next
                            Else
                                DataValue = vItms(2)
                            End If
                            ' The key path becomes the item text, and the value name, data and
                            ' type fill the three subitems.
                            Form5.ListView1.Items.Add(vItms(0), 17)
                            Form5.ListView1.Items(Form5.ListView1.Items.Count - 1).SubItems.Add(1).Text = vItms(1)
                            Form5.ListView1.Items(Form5.ListView1.Items.Count - 1).SubItems.Add(2).Text = DataValue
                            Form5.ListView1.Items(Form5.ListView1.Items.Count - 1).SubItems.Add(3).Text = vItms(3)
                            Form5.ListView1.Items(Form5.ListView1.Items.Count - 1).IndentCount = 1
                        End If
                    End If
                    ProgressBar8.Value = cLine
                    ProgressBar8.PerformStep()
                Next
            End If

            sr.Close()
        End If
        ' For registry and startup previews the count label shows the number of rows in
        ' Form5.ListView1; task previews already set it above.
        If Not IsTask Then Form5.Label39.Text = LanguageBD(164) & " " & Form5.ListView1.Items.Count
    End Function

    ''' <summary>
    ''' Writes a backup back to the system. It uses the same three shapes and the same path
    ''' convention as GetBackupForPreview, and errors are skipped under On Error Resume Next.
    ''' </summary>
    Public Function RestoreBackup(ByVal path As String, Optional ByVal IsTask As Boolean = False) As Integer
        On Error Resume Next
        ProgressBar8.Value = 0
        ' Unlike the preview, this comparison doesn't trim, so the suffix must match exactly apart
        ' from case.
        If LCase(GetLastKeyInPath(path)) = "startup manager" Then
            ProgressBar8.Maximum = 1
            Dim vItms() As String
            vItms = Split(path, "‡¦‡")
            Dim RegKeys As String = ""
            Dim RegKeysSub As String = ""
            Dim dblFound As String = LCase(Trim(vItms(2)))
            If AscW(Mid(dblFound, 1, 1)) = 10 Then dblFound = Strings.Right(dblFound, Len(dblFound) - 1)
            If AscW(Mid(dblFound, 1, 1)) = 63 Then dblFound = Strings.Right(dblFound, Len(dblFound) - 1)
            ' rKey is set only for registry locations. Folder locations leave it unset and then
            ' take the shortcut branch below.
            Dim rKey As RegistryHive
            Select Case dblFound
                Case LCase("HKLM\Run")
                    RegKeys = "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Run"
                    RegKeysSub = "SOFTWARE\Microsoft\Windows\CurrentVersion\Run"
                    rKey = RegistryHive.LocalMachine
                Case LCase("HKLM\Run*32 bit"), LCase("HKLM\Run*32 bit (x86)")
                    RegKeys = "HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\Run"
                    RegKeysSub = "SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\Run"
                    rKey = RegistryHive.LocalMachine
                Case LCase("HKLM\Run*32 bit (arm)")
                    RegKeys = "HKEY_LOCAL_MACHINE\SOFTWARE\WowAA32Node\Microsoft\Windows\CurrentVersion\Run"
                    RegKeysSub = "SOFTWARE\WowAA32Node\Microsoft\Windows\CurrentVersion\Run"
                    rKey = RegistryHive.LocalMachine
                Case LCase("HKLM\RunOnce")
                    RegKeys = "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce"
                    RegKeysSub = "SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce"
                    rKey = RegistryHive.LocalMachine
                Case LCase("HKLM\RunOnce*32 bit"), LCase("HKLM\RunOnce*32 bit (x86)")
                    RegKeys = "HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\RunOnce"
                    RegKeysSub = "SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\RunOnce"
                    rKey = RegistryHive.LocalMachine
                Case LCase("HKLM\RunOnce*32 bit (arm)")
                    RegKeys = "HKEY_LOCAL_MACHINE\SOFTWARE\WowAA32Node\Microsoft\Windows\CurrentVersion\RunOnce"
                    RegKeysSub = "SOFTWARE\WowAA32Node\Microsoft\Windows\CurrentVersion\RunOnce"
                    rKey = RegistryHive.LocalMachine
                Case LCase("HKCU\Run")
                    RegKeys = "HKEY_CURRENT_USER\SOFTWARE\Microsoft\Windows\CurrentVersion\Run"
                    RegKeysSub = "SOFTWARE\Microsoft\Windows\CurrentVersion\Run"
                    rKey = RegistryHive.CurrentUser
                Case LCase("HKCU\RunOnce")
                    RegKeys = "HKEY_CURRENT_USER\SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce"
                    RegKeysSub = "SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce"
                    rKey = RegistryHive.CurrentUser
                Case LCase("All User")
                    RegKeys = GetSpecialFolderPath(Folder.CSIDL_COMMON_STARTUP)
                Case LCase("Current User")
                    RegKeys = GetSpecialFolderPath(Folder.CSIDL_STARTUP)
                Case Else
                    ' For a file path, the parent folder becomes the target, with line feeds
                    ' removed first.
                    If InStr(dblFound, ":\") <> 0 Then
                        RegKeys = My.Computer.FileSystem.GetParentPath(Replace(dblFound, Chr(10), ""))
                    End If
            End Select

            Dim cline As Integer
            ' A folder target, meaning one containing ":\" or starting with "/", gets a .lnk
            ' shortcut named after the item; any other target is written as a registry value.
            If InStr(RegKeys, ":\") <> 0 Or InStr(RegKeys, "/") = 1 Then
                Dim vItmsFile(1) As String
                ' A quoted command's target runs up to the next quote, and the arguments start two
                ' characters after it, skipping the quote and a space. For "C:\a b\x.exe" /min the
                ' closing quote is at 14, so the target is Mid(s, 2, 12) = C:\a b\x.exe and the
                ' arguments are Mid(s, 16) = /min. A command without quotes is the target as a whole.
                cline = InStr(2, vItms(1), Chr(34))
                If cline > 0 Then
                    vItmsFile(0) = Mid(vItms(1), 2, cline - 2)
                    vItmsFile(1) = Mid(vItms(1), cline + 2)
                Else
                    vItmsFile(0) = vItms(1)
                    vItmsFile(1) = ""
                End If
                ' When the arguments are all blank, the shortcut gets an empty argument string.
                If Trim(vItmsFile(1)) = "" Then
                    CreateLink(RegKeys, vItms(0) & ".lnk", vItmsFile(0), "", 1)
                Else
                    CreateLink(RegKeys, vItms(0) & ".lnk", vItmsFile(0), vItmsFile(1), 1)
                End If

            Else
                If RegKeys <> "" Then
                    ' Writes the item name as the value name and the command as String data under
                    ' the mapped subkey, and does so only for six-field tags.
                    If UBound(vItms) = 5 Then
                        SetRegValue(rKey, RegKeysSub, vItms(0), vItms(1), RegistryValueKind.String)
                    End If
                End If
            End If
            ProgressBar8.Value = ProgressBar8.Value + 1
            ProgressBar8.PerformStep()
            ProgressBar8.Refresh()
        Else
            Dim sr As New StreamReader(path)
            If IsTask Then
                ' Task restore calls RestoreTask first with True. Only when that returns True is
                ' it called again with False, so XML that fails the first call is never applied.
                Dim stream() = Split(sr.ReadToEnd, "[DataXML]")
                If stream(1) = Nothing Or stream(1).Trim.Length < 10 Then
                Else
                    If RestoreTask(sGetINI(path, "Inf", "1", "").Trim,
                                   sGetINI(path, "Inf", "0", "").Trim,
                                   stream(1).Trim, True) = True Then
                        RestoreTask(sGetINI(path, "Inf", "1", "").Trim,
                                   sGetINI(path, "Inf", "0", "").Trim,
                                   stream(1).Trim, False)
                    End If
                End If
            Else
                Dim cline As Integer
                Dim vItms() As String
                Dim stream() = sr.ReadToEnd.Split(vbCrLf)
                ProgressBar8.Maximum = UBound(stream) - 1
                For cLine = 0 To UBound(stream) - 1
                    If Trim(stream(cLine)) <> "" Then
                        ' Leading stray characters are removed before splitting so that the key
                        ' path starts with the hive name.
                        If AscW(Mid(stream(cLine), 1, 1)) = 10 Then stream(cLine) = Strings.Right(stream(cLine), Len(stream(cLine)) - 1)
                        If AscW(Mid(stream(cLine), 1, 1)) = 63 Then stream(cLine) = Strings.Right(stream(cLine), Len(stream(cLine)) - 1)
                        vItms = Split(stream(cLine), "‡¦‡")
                        If UBound(vItms) = 3 Then
                            ' The hive name is the first "\" segment and the rest is the subkey.
                            ' For "HKEY_CURRENT_USER\Software\X" (length 28), keySub = Right(s, 28
                            ' - 17 - 1) = "Software\X".
                            Dim vTmps() As String = Split(vItms(0), "\")
                            Dim keyRoot As String = vTmps(0)
                            Dim keySub As String = Strings.Right(vItms(0), Len(vItms(0)) - Len(vTmps(0)) - 1)
                            Dim rKey As RegistryHive
                            ' A root that isn't listed leaves rKey at its default value.
                            Select Case UCase(keyRoot)
                                Case "HKEY_CLASSES_ROOT"
                                    rKey = RegistryHive.ClassesRoot
                                Case "HKEY_LOCAL_MACHINE"
                                    rKey = RegistryHive.LocalMachine
                                Case "HKEY_CURRENT_USER"
                                    rKey = RegistryHive.CurrentUser
                                Case "HKEY_USERS"
                                    rKey = RegistryHive.Users
                                Case "HKEY_CURRENT_CONFIG"
                                    rKey = RegistryHive.CurrentConfig
                            End Select
                            ' The type column chooses the RegistryValueKind. "Key" lines create
                            ' the key from the full path through CreateKeyParser, and lines with
                            ' any other type are skipped.
                            Select Case LCase(vItms(3))
                                Case LCase("Key")
                                    CreateKeyParser(vItms(0))
                                Case LCase("String")
                                    SetRegValue(rKey, keySub, vItms(1), vItms(2), RegistryValueKind.String)
                                Case LCase("Binary")
                                    SetRegValue(rKey, keySub, vItms(1), vItms(2), RegistryValueKind.Binary)
                                Case LCase("DWord")
                                    SetRegValue(rKey, keySub, vItms(1), vItms(2), RegistryValueKind.DWord)
                                Case LCase("QWord")
                                    SetRegValue(rKey, keySub, vItms(1), vItms(2), RegistryValueKind.QWord)
                                Case LCase("MultiString")
                                    Dim DataValue As String = ""
                                    ' MultiString data is written as an array split on "‡|‡".
                                    Dim RegValue() As String = Split(vItms(2), "‡|‡")
                                    SetRegValue(rKey, keySub, vItms(1), RegValue, RegistryValueKind.MultiString)
                                Case LCase("ExpandString")
                                    SetRegValue(rKey, keySub, vItms(1), vItms(2), RegistryValueKind.ExpandString)
                            End Select
                        End If
                    End If
                    ProgressBar8.Value = cLine
                    ProgressBar8.PerformStep()
                Next
            End If
            sr.Close()
        End If
    End Function

    ''' <summary>
    ''' Puts the language text on the window, the columns, the combo entries and the tagged
    ''' controls. The combo entries must stay in the order the SelectedIndexChanged cases 0 to 6
    ''' expect.
    ''' </summary>
    Public Sub SetLanguage()
        On Error Resume Next
        Text = LanguageBD(229)
        ListView2.Columns(0).Text = LanguageBD(92)
        ListView2.Columns(1).Text = LanguageBD(93)
        ListView2.Columns(2).Text = LanguageBD(94)
        ListView2.Columns(3).Text = LanguageBD(307)
        ComboBox1.Items.Clear()
        ComboBox1.Items.Add(LanguageBD(183))
        ComboBox1.Items.Add(LanguageBD(202))
        ComboBox1.Items.Add(LanguageBD(204))
        ComboBox1.Items.Add(LanguageBD(206))
        ComboBox1.Items.Add(LanguageBD(83))
        ComboBox1.Items.Add(LanguageBD(207))
        ComboBox1.Items.Add(LanguageBD(208))
        Dim vText As String
        ' A control's Tag holds its LanguageBD index; a blank lookup leaves the existing text in
        ' place.
        For Each ctrl As Control In EnumerateAllControlsOnAForm(Me)
            If ctrl.Tag <> "" Then
                vText = LanguageBD(ctrl.Tag)
                If Trim(vText) <> "" Then ctrl.Text = vText
            End If
        Next
        ' ToolStrip items are not Controls, so the enumeration above never reaches them, and they
        ' get the same Tag lookup here.
        For fLine = 0 To ToolStrip1.Items.Count - 1
            If ToolStrip1.Items(fLine).Tag <> "" Then
                vText = LanguageBD(ToolStrip1.Items(fLine).Tag)
                If Trim(vText) <> "" Then ToolStrip1.Items(fLine).Text = vText
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets the window up in this order: toolbar, columns, reading the backups into VListRCenter,
    ''' language, and finally selecting combo index 0, which fills the list.
    ''' </summary>
    Private Sub Form16_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        Icon = Form1.Icon

        ' Captures the base style before SetWinStyle first changes it.
        LVDefStyle = SendMessage(ListView2.Handle, 4151, 0, IntPtr.Zero)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(System.Windows.Forms.ControlStyles.AllPaintingInWmPaint, True)
        ToolStripManager.Renderer = New MyToolStripRenderer

        ' The picture box and the combo box join the toolbar, and the progress bar joins the
        ' status strip, through control hosts.
        CTRLname2 = New ToolStripControlHost(PictureBox35)
        PictureBox35.Size = New Size(34, 34)
        CTRLname2.Margin = New Padding(0, 1, 1, 2)
        ToolStrip1.Items.Add(CTRLname2)
        CTRLname1 = New ToolStripControlHost(ComboBox1)
        CTRLname1.Margin = New Padding(0, 1, 15, 2)
        ToolStrip1.Items.Add(CTRLname1)

        CTRLname4 = New ToolStripControlHost(ProgressBar8)
        CTRLname4.Margin = New Padding(3, 9, 15, 9)
        CTRLname4.AutoSize = False
        StatusStrip1.Items.Add(CTRLname4)

        ' The inserts fix the toolbar's left-to-right order: check all, uncheck all, delete,
        ' restore, then the picture, the combo box and the count label, with separators between
        ' the groups.
        ToolStrip1.Items.Insert(0, ToolStripButton4)
        ToolStrip1.Items.Insert(1, ToolStripButton5)
        ToolStrip1.Items.Insert(2, ToolStripSeparator2)
        ToolStrip1.Items.Insert(3, ToolStripButton1)
        ToolStrip1.Items.Insert(4, ToolStripSeparator3)
        ToolStrip1.Items.Insert(5, ToolStripButton3)
        ToolStrip1.Items.Insert(6, ToolStripSeparator1)
        ToolStrip1.Items.Insert(7, CTRLname2)
        ToolStrip1.Items.Insert(8, CTRLname1)
        ToolStrip1.Items.Insert(9, ToolStripSeparator5)
        ToolStrip1.Items.Insert(10, ToolStripLabel1)

        StatusStrip1.Items.Insert(0, CTRLname4)

        ' LV_Lock stays True through the first fill and is cleared after the combo selection
        ' below.
        LastF16LV2Column = 2
        LV_Lock = True
        ListView2.Columns.Clear()
        ' The Date column, index 2, is the default sort column used by the combo handler.
        ListView2.Columns.Add(New ColHeader("Name", 210, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
        ListView2.Columns.Add(New ColHeader("err", 50, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
        ListView2.Columns.Add(New ColHeader("Date", 165, HorizontalAlignment.Left, False, ColHeader.TypeItms.jDate, False, -1, -1))
        ListView2.Columns.Add(New ColHeader("User", 160, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))

        ListView2.SmallImageList = Form1.ImageList2
        ' With OStype 5 the list is enlarged by XPsize and XPsizeH.
        If OStype = 5 Then
            ListView2.Width += XPsize
            ListView2.Height += XPsizeH
        End If
        ToolStripLabel1.Text = LanguageBD(164) & " 0"
        ProgressBar8.Visible = False

        Dim AutoSort As Boolean = False
        Dim AutoSave As Boolean = True
        AutoSort = False
        AutoSave = True
        ListView2.Items.Clear()
        ListView2.SuspendLayout()
        ListView2.BeginUpdate()
        ComboBox1.Enabled = False
        ' GetBackups only fills VListRCenter; the list itself is filled when the combo selection
        ' is set below.
        GetBackups(AppPath(False) & "Backup")
        ComboBox1.Enabled = True
        AutoSort = True

        ListView2.EndUpdate()
        ListView2.ResumeLayout()


        GetSetting()
        ' SetLanguage clears and refills the combo items, so it has to run before SelectedIndex is
        ' set.
        SetLanguage()

        ListView2.SuspendLayout()
        ListView2.BeginUpdate()
        ' Setting index 0 raises SelectedIndexChanged, which fills ListView2 with every kind once
        ' AppLoadComplete is 7.
        ComboBox1.SelectedIndex = 0
        LV_Lock = False
        ListView2.EndUpdate()
        ListView2.ResumeLayout()

        ' Column 1 takes the width left over. For a list 700 wide: 700 - 210 - 165 - 160 - 30 =
        ' 135.
        ListView2.Columns(1).Width = ListView2.Width - ListView2.Columns(0).Width - ListView2.Columns(2).Width - ListView2.Columns(3).Width - 30

        ' Applies the theme, the progress colour and the fonts taken from SettingAPP entries 71
        ' and 84.
        SetTheme(Me, CurTypeTheme, False)
        ProgressBar8.ForeColor = Form1.ProgressBar2.ForeColor
        SetFont(16,
                Val(SettingAPP(71)),
                Val(SettingAPP(84)))
        '\\\\\\\\\\\SET APPLICATION FONT
    End Sub

    ''' <summary>
    ''' Resets the count label. Below OS version 6, the selection stays visible when the list loses
    ''' focus.
    ''' </summary>
    Public Sub GetSetting()
        ToolStripLabel1.Text = LanguageBD(164) & " " & "0"
        If Convert.ToInt32(Val(GetOSv)) < 6 Then
            ListView2.HideSelection = False
        Else
        End If
    End Sub

    ''' <summary>
    ''' When OStype is above 5, draws a 2-pixel LineColor frame on the form around each borderless
    ''' ListView that sits directly in Me.Controls.
    ''' </summary>
    Private Sub Form16_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        If OStype > 5 Then
            Dim g As Graphics = e.Graphics
            Dim p As New Pen(LineColor, 2)
            For Each c As Control In Me.Controls
                If TypeOf c Is ListView Then
                    If CType(c, ListView).BorderStyle = System.Windows.Forms.BorderStyle.None Then
                        g.DrawRectangle(p, New Rectangle(c.Location, c.Size))
                    End If
                End If
            Next
            p.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Recomputes column 1 the same way Load does, so the four columns keep filling the list width.
    ''' </summary>
    Private Sub Form16_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ListView2.Columns(1).Width = ListView2.Width - ListView2.Columns(0).Width - ListView2.Columns(2).Width - ListView2.Columns(3).Width - 30
    End Sub

    ''' <summary>
    ''' Rebuilds VListRCenter from the files in path. ReDim (0) leaves slot 0 empty, and each entry
    ''' is appended with ReDim Preserve. The exact file name "startup manager.backup" marks the
    ''' startup file; the other kinds are found by a phrase anywhere in the lowercased full path,
    ''' where InStr &gt; 1 means not at its very start.
    ''' </summary>
    Public Function GetBackups(ByVal path As String) As Integer
        On Error Resume Next
        Dim posslash As Integer = 0
        ReDim VListRCenter(0)
        For Each foundFile As String In My.Computer.FileSystem.GetFiles(path)
            System.Windows.Forms.Application.DoEvents()
            ' posslash is the 0-based index of the last separator, so Right takes the file name.
            ' For "C:\B\x.backup" (length 13) it is 4, and Right(13 - 4 - 1) = "x.backup".
            posslash = foundFile.LastIndexOfAny({"\"c, "/"c})
            Select Case LCase(Strings.Right(foundFile, Len(foundFile) - posslash - 1))
                Case "startup manager.backup"
                    ' The startup file expands into many entries, and GoTo pass1 skips the phrase
                    ' checks for it.
                    GetBackupStartUPItem(foundFile)
                    GoTo pass1
            End Select
            ' These checks don't exclude one another, so a path containing two of the phrases adds
            ' two entries.
            If InStr(LCase(foundFile), "registry cleaner") > 1 Then
                ReDim Preserve VListRCenter(UBound(VListRCenter) + 1)
                ' Entry fields are kind, file name, a detail from the [Data] section (the Errors
                ' value plus " Errors", or Software, or Count), "Date, Time", and User.
                VListRCenter(UBound(VListRCenter)) = "Registry Cleaner‡;|‡" & Strings.Right(foundFile, Len(foundFile) - posslash - 1) _
                                                    & "‡;|‡" & sGetINI(foundFile, "Data", "Errors", "") & " Errors‡;|‡" & sGetINI(foundFile, "Data", "Date", "") _
                                                    & ", " & sGetINI(foundFile, "Data", "Time", "") & "‡;|‡" & sGetINI(foundFile, "Data", "User", "")
            End If
            If InStr(LCase(foundFile), "uninstall manager") > 1 Then
                ReDim Preserve VListRCenter(UBound(VListRCenter) + 1)
                VListRCenter(UBound(VListRCenter)) = "Uninstall Manager‡;|‡" & Strings.Right(foundFile, Len(foundFile) - posslash - 1) _
                                                    & "‡;|‡" & sGetINI(foundFile, "Data", "Software", "") & "‡;|‡" & sGetINI(foundFile, "Data", "Date", "") _
                                                    & ", " & sGetINI(foundFile, "Data", "Time", "") & "‡;|‡" & sGetINI(foundFile, "Data", "User", "")
            End If
            If InStr(LCase(foundFile), "software keys") > 1 Then
                ReDim Preserve VListRCenter(UBound(VListRCenter) + 1)
                VListRCenter(UBound(VListRCenter)) = "Software Keys‡;|‡" & Strings.Right(foundFile, Len(foundFile) - posslash - 1) _
                                                    & "‡;|‡" & sGetINI(foundFile, "Data", "Software", "") & "‡;|‡" & sGetINI(foundFile, "Data", "Date", "") _
                                                    & ", " & sGetINI(foundFile, "Data", "Time", "") & "‡;|‡" & sGetINI(foundFile, "Data", "User", "")
            End If
            If InStr(LCase(foundFile), "history list") > 1 Then
                ReDim Preserve VListRCenter(UBound(VListRCenter) + 1)
                VListRCenter(UBound(VListRCenter)) = "History List‡;|‡" & Strings.Right(foundFile, Len(foundFile) - posslash - 1) _
                                                    & "‡;|‡" & sGetINI(foundFile, "Data", "Count", "") & "‡;|‡" & sGetINI(foundFile, "Data", "Date", "") _
                                                    & ", " & sGetINI(foundFile, "Data", "Time", "") & "‡;|‡" & sGetINI(foundFile, "Data", "User", "")
            End If
            If InStr(LCase(foundFile), "search in registry") > 1 Then
                ReDim Preserve VListRCenter(UBound(VListRCenter) + 1)
                VListRCenter(UBound(VListRCenter)) = "Search In Registry‡;|‡" & Strings.Right(foundFile, Len(foundFile) - posslash - 1) _
                                                    & "‡;|‡" & sGetINI(foundFile, "Data", "Count", "") & "‡;|‡" & sGetINI(foundFile, "Data", "Date", "") _
                                                    & ", " & sGetINI(foundFile, "Data", "Time", "") & "‡;|‡" & sGetINI(foundFile, "Data", "User", "")
            End If
            ' Task files are read from the [Inf] section. Inf 1 and Inf 0 are joined with "\" and
            ' doubled backslashes are collapsed, so "\" and "T" give "\\T", then "\T", and the
            ' detail reads "Task Scheduler\T". Inf 2 and 3 form the date and Inf 4 the user.
            If InStr(LCase(foundFile), "task scheduler [") > 1 Then
                ReDim Preserve VListRCenter(UBound(VListRCenter) + 1)
                VListRCenter(UBound(VListRCenter)) = "Task Scheduler‡;|‡" & Strings.Right(foundFile, Len(foundFile) - posslash - 1) &
                                                    "‡;|‡Task Scheduler" & (sGetINI(foundFile, "Inf", "1", "") & "\" & sGetINI(foundFile, "Inf", "0", "")).Replace("\\", "\") &
                                                    "‡;|‡" & sGetINI(foundFile, "Inf", "2", "") & ", " & sGetINI(foundFile, "Inf", "3", "") &
                                                    "‡;|‡" & sGetINI(foundFile, "Inf", "4", "")
            End If
' The label shows the list's item count, not the size of the array.
pass1:      ToolStripLabel1.Text = LanguageBD(164) & " " & ListView2.Items.Count
        Next
    End Function

    ''' <summary>
    ''' Turns the startup backup file into one VListRCenter entry per line. Each line has four "‡¦‡"
    ''' fields, and its first field, "location|…|…|…|", is split again on "|".
    ''' </summary>
    Public Function GetBackupStartUPItem(ByVal path As String) As Integer
        On Error Resume Next
        Dim sr As New StreamReader(path)
        Dim stream() = sr.ReadToEnd.Split(vbCrLf)
        Dim cline As Integer
        Dim vItms() As String
        Dim vItmsSC() As String
        ' The last piece after the final line break is not read, the same as in the preview loop.
        For cLine = 0 To UBound(stream) - 1
            If Trim(stream(cLine)) <> "" Then
                vItms = Split(stream(cLine), "‡¦‡")
                If UBound(vItms) = 3 Then
                    vItmsSC = Split(vItms(0), "|")
                    ' A location that is a file inside the common or per-user startup folder is
                    ' relabelled "All User" or "Current User"; any other folder keeps its full
                    ' path.
                    If InStr(vItmsSC(0), ":\") <> 0 Then
                        Dim dirName As String = My.Computer.FileSystem.GetParentPath(Replace(vItmsSC(0), Chr(10), ""))
                        Select Case LCase(dirName)
                            Case LCase(GetSpecialFolderPath(Folder.CSIDL_COMMON_STARTUP))
                                vItmsSC(0) = "All User"
                            Case LCase(GetSpecialFolderPath(Folder.CSIDL_STARTUP))
                                vItmsSC(0) = "Current User"
                        End Select
                    End If
                    ' The slot is appended before the check, so a line with fewer than four "|"
                    ' parts leaves an empty slot, which the combo handler skips.
                    ReDim Preserve VListRCenter(UBound(VListRCenter) + 1)
                    If UBound(vItmsSC) > 2 Then
                        ' Padding to five elements makes any missing trailing parts read as empty.
                        ReDim Preserve vItmsSC(4)
                        ' The tag packs six "‡¦‡" fields: the line's fields 1 and 2, the location,
                        ' then the three "|" parts. The detail column shows field 1, the second
                        ' and third "|" parts joined with ", " fill the Date column, and the
                        ' fourth fills User.
                        VListRCenter(UBound(VListRCenter)) = "StartUP Manager‡;|‡" & vItms(1) & "‡¦‡" & vItms(2) & "‡¦‡" & vItmsSC(0) & "‡¦‡" & vItmsSC(1) _
                                                                   & "‡¦‡" & vItmsSC(2) & "‡¦‡" & vItmsSC(3) & "‡;|‡" & vItms(1) & "‡;|‡" & vItmsSC(1) _
                                                                   & ", " & vItmsSC(2) & "‡;|‡" & vItmsSC(3)
                    End If
                End If
            End If
        Next
        sr.Close()
    End Function
    ''' <summary>
    ''' Checks every item under LV_Lock, then enables delete, restore and uncheck-all only if the
    ''' list has any items.
    ''' </summary>
    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        On Error Resume Next
        LV_Lock = True
        For x As Integer = 0 To ListView2.Items.Count - 1
            ListView2.Items(x).Checked = True
        Next
        LV_Lock = False
        If ListView2.Items.Count > 0 Then
            ToolStripButton1.Enabled = True
            ToolStripButton3.Enabled = True
            ToolStripButton5.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Unchecks every item under LV_Lock, and with nothing checked all three action buttons are
    ''' disabled.
    ''' </summary>
    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        On Error Resume Next
        LV_Lock = True
        For x As Integer = 0 To ListView2.Items.Count - 1
            ListView2.Items(x).Checked = False
        Next
        LV_Lock = False
        ToolStripButton1.Enabled = False
        ToolStripButton3.Enabled = False
        ToolStripButton5.Enabled = False
    End Sub

    ''' <summary>
    ''' Previews only when exactly one item is selected, then shows Form5 modally and disposes it
    ''' once it closes.
    ''' </summary>
    Private Sub PrevBackup()
        On Error Resume Next
        If ListView2.SelectedItems.Count = 1 Then
            ProgressBar8.Value = 0
            ProgressBar8.Visible = True
            If ListView2.SelectedItems.Count = 1 Then
                Select Case LCase(ListView2.SelectedItems(0).Name)
                    Case LCase("StartUp Manager")
                        ' A startup item passes its tag plus the suffix that GetBackupForPreview
                        ' tests for; no file path is built.
                        GetBackupForPreview(ListView2.SelectedItems(0).Tag.ToString & "\StartUp Manager", False)
                    Case LCase("Task Scheduler")
                        ' Task and registry backups are files in the Backup folder named by the
                        ' item's Tag.
                        GetBackupForPreview(AppPath(False) & "Backup\" & ListView2.SelectedItems(0).Tag.ToString, True)
                    Case Else
                        GetBackupForPreview(AppPath(False) & "Backup\" & ListView2.SelectedItems(0).Tag.ToString, False)
                End Select
                Form5.Label1.Text = ListView2.SelectedItems(0).Text
            Else

            End If
            ProgressBar8.Visible = False
            ' ShowDialog blocks until Form5 closes; disposing it means the next preview gets a new
            ' default instance.
            Form5.ShowDialog(Me)
            Form5.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the checked backups. Each one's file is deleted and its array entry blanked; startup
    ''' items instead cause the whole startup file to be rewritten from what remains.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        On Error Resume Next
        If ListView2.CheckedItems.Count > 0 Then
            Dim tmp As Integer
            Dim strItm As Integer
            tmp = 0
            ProgressBar8.Visible = True
            ProgressBar8.Maximum = 1
            ProgressBar8.Value = 0
            ' The first pass sizes the progress bar: it starts at 1, gains 1 per checked item, and
            ' loses 1 if any startup item is checked. Two registry items and one startup item give
            ' 1 + 3 - 1 = 3.
            For cLine = ListView2.Items.Count - 1 To 0 Step -1
                If ListView2.Items(cLine).Checked Then
                    If LCase(ListView2.Items(cLine).Name) = "startup manager" Then
                        tmp = 1
                        ProgressBar8.Maximum += 1
                    Else
                        ProgressBar8.Maximum += 1
                    End If
                End If
            Next
            If tmp = 1 Then ProgressBar8.Maximum -= 1
            ' Walking backwards means Remove never shifts the index of an item not yet visited.
            For cLine = ListView2.Items.Count - 1 To 0 Step -1
                If ListView2.Items(cLine).Checked Then
                    If LCase(ListView2.Items(cLine).Name) = "startup manager" Then
                        tmp = 1
                    Else
                        ' Startup entries share a single file, which is handled after this loop.
                        My.Computer.FileSystem.DeleteFile(AppPath(False) & "Backup\" & ListView2.Items(cLine).Tag.ToString)
                    End If
                    ' Blanks the first array entry, searching from the end, that contains both the
                    ' detail text and the date text, so a later combo rebuild no longer shows the
                    ' deleted backup.
                    For x = UBound(VListRCenter) - 1 To 0 Step -1
                        If InStr(LCase(VListRCenter(x)), LCase(ListView2.Items(cLine).SubItems(1).Text)) <> 0 _
                            And InStr(LCase(VListRCenter(x)), LCase(ListView2.Items(cLine).SubItems(2).Text)) <> 0 Then
                            VListRCenter(x) = ""
                            Exit For
                        End If
                    Next
                    If LCase(ListView2.Items(cLine).Name) <> "startup manager" Then
                        ProgressBar8.Value += 1
                        ProgressBar8.PerformStep()
                        ProgressBar8.Refresh()
                    End If
                    ListView2.Items(cLine).Remove()
                End If
            Next
            SetWinStyle(0)

            ' The startup file is deleted and written again from the startup items still in the
            ' list, plus Form1.ListView4 items whose Tag is "7" (their data comes from
            ' SubItems(3).Tag).
            If tmp = 1 Then
                vBackUPpath = AppPath(False) & "Backup\StartUP Manager.Backup"
                My.Computer.FileSystem.DeleteFile(vBackUPpath)
                Dim cLineItms(0) As String
                For cLine = ListView2.Items.Count - 1 To 0 Step -1
                    If LCase(ListView2.Items(cLine).Name) = "startup manager" Then
                        ' Each append grows the array and then fills the second-to-last slot, so
                        ' the last slot stays empty; the loop below therefore starts at UBound -
                        ' 1.
                        ReDim Preserve cLineItms(UBound(cLineItms) + 1)
                        cLineItms(UBound(cLineItms) - 1) = ListView2.Items(cLine).Tag
                    End If
                Next
                For cLine = Form1.ListView4.Items.Count - 1 To 0 Step -1
                    Select Case LCase(Form1.ListView4.Items(cLine).Tag)
                        Case LCase("7")
                            ReDim Preserve cLineItms(UBound(cLineItms) + 1)
                            cLineItms(UBound(cLineItms) - 1) = Form1.ListView4.Items(cLine).SubItems(3).Tag
                    End Select
                Next
                Dim vItmss() As String
                Dim RegKeys As String = ""
                For cLine = UBound(cLineItms) - 1 To 0 Step -1
                    If Len(cLineItms(cLine).Trim) > 0 Then
                        vItmss = Split(cLineItms(cLine), "‡¦‡")
                        RegKeys = ""
                        ' Normalises the location. Registry labels stay as short labels. Folder
                        ' labels become the real folder path, and other file paths are kept as
                        ' they are; both of these set strItm to 1.
                        Dim dblFound As String = LCase(Trim(vItmss(2)))
                        If AscW(Mid(dblFound, 1, 1)) = 10 Then dblFound = Strings.Right(dblFound, Len(dblFound) - 1)
                        If AscW(Mid(dblFound, 1, 1)) = 63 Then dblFound = Strings.Right(dblFound, Len(dblFound) - 1)
                        strItm = 0
                        Select Case dblFound.ToLower.Trim
                            Case LCase("HKLM\Run")
                                RegKeys = "HKLM\Run"
                            Case LCase("HKLM\RunOnce")
                                RegKeys = "HKLM\RunOnce"
                            Case LCase("HKCU\Run")
                                RegKeys = "HKCU\Run"
                            Case LCase("HKCU\RunOnce")
                                RegKeys = "HKCU\RunOnce"
                            Case LCase("HKLM\Run*32 bit")
                                RegKeys = "HKLM\Run*32 bit"
                            Case LCase("HKLM\Run*32 bit (x86)")
                                RegKeys = "HKLM\Run*32 bit (x86)"
                            Case LCase("HKLM\Run*32 bit (arm)")
                                RegKeys = "HKLM\Run*32 bit (arm)"
                            Case LCase("HKLM\RunOnce*32 bit")
                                RegKeys = "HKLM\RunOnce*32 bit"
                            Case LCase("HKLM\RunOnce*32 bit (x86)")
                                RegKeys = "HKLM\RunOnce*32 bit (x86)"
                            Case LCase("HKLM\RunOnce*32 bit (arm)")
                                RegKeys = "HKLM\RunOnce*32 bit (arm)"
                            Case LCase("All User"), LCase("StartUP Folder\All User")
                                strItm = 1
                                RegKeys = GetSpecialFolderPath(Folder.CSIDL_COMMON_STARTUP)
                            Case LCase("Current User"), LCase("StartUP Folder\Current User")
                                strItm = 1
                                RegKeys = GetSpecialFolderPath(Folder.CSIDL_STARTUP)
                            Case Else
                                If InStr(dblFound, ":\") <> 0 Then
                                    strItm = 1
                                    RegKeys = dblFound
                                End If
                        End Select
                        If RegKeys <> "" Then
                            ' The location and fields 3 to 5 are joined with "|" plus a trailing
                            ' "|", the same shape GetBackupStartUPItem splits. Six-field tags pass
                            ' 0 as the last argument and seven-field tags pass 1, while strItm
                            ' chooses the Boolean.
                            Select Case UBound(vItmss)
                                Case 5
                                    If strItm = 1 Then
                                        SaveRegBackUP(vBackUPpath, RegKeys & "|" & vItmss(3) & "|" & vItmss(4) & "|" & vItmss(5) & "|", True, vItmss(0), vItmss(1), True, 0)
                                    Else
                                        SaveRegBackUP(vBackUPpath, RegKeys & "|" & vItmss(3) & "|" & vItmss(4) & "|" & vItmss(5) & "|", True, vItmss(0), vItmss(1), False, 0)
                                    End If
                                Case 6
                                    If strItm = 1 Then
                                        SaveRegBackUP(vBackUPpath, RegKeys & "|" & vItmss(3) & "|" & vItmss(4) & "|" & vItmss(5) & "|", True, vItmss(0), vItmss(1), True, 1)
                                    Else
                                        SaveRegBackUP(vBackUPpath, RegKeys & "|" & vItmss(3) & "|" & vItmss(4) & "|" & vItmss(5) & "|", True, vItmss(0), vItmss(1), False, 1)
                                    End If
                            End Select
                        End If
                    End If
                Next
                ' The whole startup rewrite counts as a single progress step.
                ProgressBar8.Value += 1
            End If
            ProgressBar8.Maximum = ProgressBar8.Maximum
            ProgressBar8.PerformStep()
            ProgressBar8.Visible = False
        End If
        ' Recomputes the toolbar from the items that are left.
        If ListView2.CheckedItems.Count > 0 Then
            ToolStripButton1.Enabled = True
            ToolStripButton3.Enabled = True
            ToolStripButton5.Enabled = True
        Else
            ToolStripButton1.Enabled = False
            ToolStripButton3.Enabled = False
            ToolStripButton5.Enabled = False
        End If
        If ListView2.Items.Count > 0 Then
            ToolStripButton4.Enabled = True
        Else
            ToolStripButton4.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Restores each checked backup whose user column matches GetUName(False), ignoring case, or is
    ''' empty. Other checked items are skipped, and the skip is noted for the final message.
    ''' </summary>
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        On Error Resume Next
        Dim isUserKey As Boolean = False
        If ListView2.CheckedItems.Count > 0 Then
            ProgressBar8.Visible = True
            For x As Integer = ListView2.Items.Count - 1 To 0 Step -1
                If ListView2.Items(x).Checked Then
                    If ListView2.Items(x).SubItems(3).Text.ToLower = GetUName(False).ToLower Or ListView2.Items(x).SubItems(3).Text = "" Then
                        Select Case LCase(ListView2.Items(x).Name)
                            Case LCase("StartUp Manager")
                                RestoreBackup(ListView2.Items(x).Tag.ToString & "\StartUp Manager", False)
                            Case LCase("Task Scheduler")
                                RestoreBackup(AppPath(False) & "Backup\" & ListView2.Items(x).Tag.ToString, True)
                            Case Else
                                RestoreBackup(AppPath(False) & "Backup\" & ListView2.Items(x).Tag.ToString, False)
                        End Select
                    Else
                        isUserKey = True
                    End If
                End If
            Next
            ' When StartUPSoftKeyFirst is 1, Form1's startup list is reloaded so that restored
            ' entries show up there.
            If StartUPSoftKeyFirst = 1 Then
                Form1.ListView4.SuspendLayout()
                Form1.ListView4.BeginUpdate()
                Form1.StartUPRunKeys()
                Form1.ListView4.EndUpdate()
                Form1.ListView4.ResumeLayout()
            End If
            ProgressBar8.Visible = False
            ' Message 397 is shown if any item was skipped for belonging to another user;
            ' otherwise message 331 is shown.
            If isUserKey Then
                MessageBoxEx.Show(LanguageBD(397), "JCleaner", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBoxEx.Show(LanguageBD(331), "JCleaner", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Recomputes the toolbar after a check change. Restore is enabled only if some checked item
    ''' belongs to the current user or has no user. Delete and uncheck-all depend on anything being
    ''' checked, and check-all on the list having any items.
    ''' </summary>
    Private Sub ListView2_ItemChecked(sender As Object, e As System.Windows.Forms.ItemCheckedEventArgs) Handles ListView2.ItemChecked
        On Error Resume Next
        Dim x As Integer
        Dim Ar As Boolean = False
        If LV_Lock Then Exit Sub
        If ListView2.CheckedItems.Count > 0 Then
            For x = 0 To ListView2.Items.Count - 1
                If ListView2.Items(x).SubItems(3).Text.ToLower = GetUName(False).ToLower Or ListView2.Items(x).SubItems(3).Text = "" Then
                    If ListView2.Items(x).Checked Then
                        ToolStripButton3.Enabled = True
                        Ar = True
                        Exit For
                    End If
                End If
            Next
            If Ar = False Then ToolStripButton3.Enabled = False
            ToolStripButton1.Enabled = True
            ToolStripButton5.Enabled = True
        Else
            ToolStripButton1.Enabled = False
            ToolStripButton3.Enabled = False
            ToolStripButton5.Enabled = False
            If ListView2.Items.Count > 0 Then
                ToolStripButton4.Enabled = True
            Else
                ToolStripButton4.Enabled = False
            End If
        End If
    End Sub
    Private Sub ListView2_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ListView2.MouseDoubleClick
        ' Opens the preview for the selection; LvAutoCheck keeps the double click from also
        ' toggling a check box.
        PrevBackup()
    End Sub

    Private Sub ListView2_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ListView2.MouseDown
        LvAutoCheck = True
    End Sub
    Private Sub ListView2_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ListView2.MouseUp
        LvAutoCheck = False
    End Sub
    Private Sub ListView2_ItemCheck(sender As Object, e As System.Windows.Forms.ItemCheckEventArgs) Handles ListView2.ItemCheck
        ' Putting the current value back cancels the change while the mouse is held down.
        If LvAutoCheck Then e.NewValue = e.CurrentValue
    End Sub

    ''' <summary>
    ''' With HowShowTooltip 0, the tip appears near the mouse, in form client coordinates; the two
    ''' TextSize.Width \ 2 terms cancel, so X = mouse X - ToolStrip1.Left - 5. Otherwise it is
    ''' centred under the button. For a button at X 10, 40 wide, and text 60 wide: 10 + 20 - 30 - 4
    ''' = -4, at 3 pixels below the button. It lasts 3000 ms.
    ''' </summary>
    Private Sub ToolStripButton3_MouseHover(sender As Object, e As EventArgs) Handles ToolStripButton3.MouseHover
        Dim tipText As String = ToolStripButton3.Text
        Dim pos = ToolStripButton3.Bounds
        Dim TextSize As Size = TextRenderer.MeasureText(tipText, ToolTipEx1.CustomeFont)
        If HowShowTooltip = 0 Then
            Dim ep As New Point(Me.PointToClient(MousePosition).X, Me.PointToClient(MousePosition).Y)
            ToolTipEx1.Show(tipText, ToolStrip1,
                            ep.X + TextSize.Width \ 2 - TextSize.Width \ 2 - ToolStrip1.Left - 5, ep.Y - TextSize.Height - pos.Height + 23, 3000)
        Else
            ToolTipEx1.Show(tipText, ToolStrip1,
                            pos.X + pos.Width \ 2 - TextSize.Width \ 2 - 4, pos.Y + pos.Height + 3, 3000)
        End If
    End Sub
    Private Sub ToolStripButton3_MouseLeave(sender As Object, e As EventArgs) Handles ToolStripButton3.MouseLeave
        ToolTipEx1.Hide(ToolStrip1)
    End Sub
    ''' <summary>
    ''' Same placement rules as ToolStripButton3_MouseHover.
    ''' </summary>
    Private Sub ToolStripButton4_MouseHover(sender As Object, e As EventArgs) Handles ToolStripButton4.MouseHover
        Dim tipText As String = ToolStripButton4.Text
        Dim pos = ToolStripButton4.Bounds
        Dim TextSize As Size = TextRenderer.MeasureText(tipText, ToolTipEx1.CustomeFont)
        If HowShowTooltip = 0 Then
            Dim ep As New Point(Me.PointToClient(MousePosition).X, Me.PointToClient(MousePosition).Y)
            ToolTipEx1.Show(tipText, ToolStrip1,
                            ep.X + TextSize.Width \ 2 - TextSize.Width \ 2 - ToolStrip1.Left - 5, ep.Y - TextSize.Height - pos.Height + 23, 3000)
        Else
            ToolTipEx1.Show(tipText, ToolStrip1,
                            pos.X + pos.Width \ 2 - TextSize.Width \ 2 - 4, pos.Y + pos.Height + 3, 3000)
        End If
    End Sub
    Private Sub ToolStripButton4_MouseLeave(sender As Object, e As EventArgs) Handles ToolStripButton4.MouseLeave
        ToolTipEx1.Hide(ToolStrip1)
    End Sub
    ''' <summary>
    ''' Same placement rules as ToolStripButton3_MouseHover.
    ''' </summary>
    Private Sub ToolStripButton5_MouseHover(sender As Object, e As EventArgs) Handles ToolStripButton5.MouseHover
        Dim tipText As String = ToolStripButton5.Text
        Dim pos = ToolStripButton5.Bounds
        Dim TextSize As Size = TextRenderer.MeasureText(tipText, ToolTipEx1.CustomeFont)
        If HowShowTooltip = 0 Then
            Dim ep As New Point(Me.PointToClient(MousePosition).X, Me.PointToClient(MousePosition).Y)
            ToolTipEx1.Show(tipText, ToolStrip1,
                            ep.X + TextSize.Width \ 2 - TextSize.Width \ 2 - ToolStrip1.Left - 5, ep.Y - TextSize.Height - pos.Height + 23, 3000)
        Else
            ToolTipEx1.Show(tipText, ToolStrip1,
                            pos.X + pos.Width \ 2 - TextSize.Width \ 2 - 4, pos.Y + pos.Height + 3, 3000)
        End If
    End Sub
    Private Sub ToolStripButton5_MouseLeave(sender As Object, e As EventArgs) Handles ToolStripButton5.MouseLeave
        ToolTipEx1.Hide(ToolStrip1)
    End Sub
    ''' <summary>
    ''' Same placement rules as ToolStripButton3_MouseHover.
    ''' </summary>
    Private Sub ToolStripButton1_MouseHover(sender As Object, e As EventArgs) Handles ToolStripButton1.MouseHover
        Dim tipText As String = ToolStripButton1.Text
        Dim pos = ToolStripButton1.Bounds
        Dim TextSize As Size = TextRenderer.MeasureText(tipText, ToolTipEx1.CustomeFont)
        If HowShowTooltip = 0 Then
            Dim ep As New Point(Me.PointToClient(MousePosition).X, Me.PointToClient(MousePosition).Y)
            ToolTipEx1.Show(tipText, ToolStrip1,
                            ep.X + TextSize.Width \ 2 - TextSize.Width \ 2 - ToolStrip1.Left - 5, ep.Y - TextSize.Height - pos.Height + 23, 3000)
        Else
            ToolTipEx1.Show(tipText, ToolStrip1,
                            pos.X + pos.Width \ 2 - TextSize.Width \ 2 - 4, pos.Y + pos.Height + 3, 3000)
        End If
    End Sub
    Private Sub ToolStripButton1_MouseLeave(sender As Object, e As EventArgs) Handles ToolStripButton1.MouseLeave
        ToolTipEx1.Hide(ToolStrip1)
    End Sub

    ''' <summary>
    ''' Themes ListView2 and its header to suit the colour mode and whether the list has items. Only
    ''' Elements 0 is handled, and below OS version 6 nothing changes.
    ''' </summary>
    Public Function SetWinStyle(ByVal Elements As Integer) As Integer
        Dim CurListView As IntPtr
        Dim NewStyle As Integer
        Dim ThemeName As String
        ' SetHeaderLvStyle is program-wide, and the header theme below reads it.
        If SetColorTheme = 0 Then
            ThemeName = "Explorer"
            SetHeaderLvStyle = "Explorer"
        Else
            ThemeName = "DarkMode_Explorer"
            SetHeaderLvStyle = "DarkMode_ItemsView"
        End If
        If Convert.ToInt32(Val(GetOSv)) < 6 Then
        Else
            Select Case Elements
                Case 0
                    ' With items, the list gets the theme and extra style bits on top of
                    ' LVDefStyle. When empty, the theme is removed and the base style is restored.
                    If ListView2.Items.Count > 0 Then
                        ListView2.ShowHScrol = True
                        SetWindowTheme(ListView2.Handle, ThemeName, Nothing)
                        NewStyle = LVDefStyle Or 32 Or 65536
                        SendMessage(ListView2.Handle, 295, MakeLong(1, 1), IntPtr.Zero)
                    Else
                        ListView2.ShowHScrol = False
                        SetWindowTheme(ListView2.Handle, "", Nothing)
                        NewStyle = LVDefStyle
                    End If
                    ' Gets the header's handle through a message and gives it its own theme, then
                    ' applies the new style to the list.
                    CurListView = SendMessage(ListView2.Handle, 4127, IntPtr.Zero, IntPtr.Zero)
                    SetWindowTheme(CurListView, SetHeaderLvStyle, Nothing)
                    SendMessage(ListView2.Handle, 4150, 0, NewStyle)
            End Select
        End If
    End Function


End Class
