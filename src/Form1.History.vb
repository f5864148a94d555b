Imports System.IO
Imports Microsoft.Win32

''' <summary>Form1: history cleaner (tab 2), software keys (tab 3) and uninstall manager (tab 5).</summary>
Partial Class Form1

    ''' <summary>
    ''' Button40 sets StopHistoryScan during a scan, and ScanHistory checks it before each source.
    ''' The other flags stop ScanHistory from re-entering and let tabs 3 and 5 load on their first
    ''' selection.
    ''' </summary>
    Public StopHistoryScan As Boolean
    Private HistoryScanRuns As Boolean, SoftKeysLoaded As Boolean, UninstallLoaded As Boolean
    Private Const ExplorerKey As String = "Software\Microsoft\Windows\CurrentVersion\Explorer\"
    ''' <summary>
    ''' Registry roots of installed programs: machine-wide in both views, and per user. LoadSoftKeys
    ''' reads names from them, and LoadUninstallList reads rows.
    ''' </summary>
    Private ReadOnly UninstallKeys() As String = {"HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall",
                                                  "HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\Uninstall",
                                                  "HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Uninstall"}
    ' Vendor keys of the system itself, never offered as leftovers.
    Private ReadOnly SoftSystemKeys() As String = {"microsoft", "classes", "clients", "policies", "registeredapplications", "wow6432node",
                                                   "wowaa32node", "odbc", "intel", "windows", "description", "setup", "appdatalow",
                                                   "defaultuserenvironment", "partner", "oem", "khronos"}

    '******************** History (tab 2) ********************

    ''' <summary>Source, item, location (key, file or URL), extra (data, date or size).</summary>
    Public Sub InitColumnsHistory()
        ' The column order matches the cells AddHistoryRow creates: source caption, item,
        ' location, extra.
        ListView7.Columns.Clear()
        ListView7.Columns.Add(New ColHeader("Source", 190, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
        ListView7.Columns.Add(New ColHeader("Item", 260, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
        ListView7.Columns.Add(New ColHeader("Location", 330, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
        ListView7.Columns.Add(New ColHeader("Data", 220, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
    End Sub

    ''' <summary>
    ''' Lists the traces of the sources switched on in ScanHistoryCheck. Row Tag: "V" registry value
    ''' (SubItems(1).Tag the value name), "F" file, "U" URL history entry; SubItems(2) the location.
    ''' </summary>
    Public Sub ScanHistory()
        ' The scan runs on the UI thread and calls DoEvents. A click that arrives mid-scan must
        ' therefore not start a second scan on top of it.
        If HistoryScanRuns Then Exit Sub
        HistoryScanRuns = True
        StopHistoryScan = False
        ' With the flag at 0, the ItemChecked handler skips recounting while rows are added
        ' already checked.
        ListNotChangeIfLoad7 = 0
        ListView7.Items.Clear()
        ' Indexes 0 to 15 map one to one onto the cases of ScanHistorySource and the entries of
        ' ScanHistoryCheck and ScanHistoryList.
        For i As Integer = 0 To 15
            ' Lets a stop click through between sources. Here the click only takes effect before
            ' the next source starts.
            Application.DoEvents()
            If StopHistoryScan Then Exit For
            If ScanHistoryCheck(i) = "1" Then ScanHistorySource(i)
        Next
        ListNotChangeIfLoad7 = 1
        HistoryScanRuns = False
        ShowListCount()
        SetWinStyle(EnWin.Monitoring)
    End Sub

    Private Sub ScanHistorySource(ByVal i As Integer)
        Select Case i
            ' True as the third argument walks every subkey of RecentDocs as well as the key
            ' itself.
            Case 0 : HistoryValues(i, ExplorerKey & "RecentDocs", True)
            Case 1 : HistoryValues(i, ExplorerKey & "RunMRU")
            Case 2 : HistoryValues(i, ExplorerKey & "TypedPaths")
            Case 3 : HistoryValues(i, "Software\Microsoft\Internet Explorer\TypedURLs")
            Case 4
                HistoryValues(i, ExplorerKey & "ComDlg32\OpenSavePidlMRU", True)
                HistoryValues(i, ExplorerKey & "ComDlg32\OpenSaveMRU", True)
            Case 5
                HistoryValues(i, ExplorerKey & "ComDlg32\LastVisitedPidlMRU")
                HistoryValues(i, ExplorerKey & "ComDlg32\LastVisitedMRU")
            Case 6
                Dim Guids() As String = {}
                ' UserAssist holds one subkey per GUID. The value names under each GUID's Count
                ' subkey are ROT13-coded, so they are decoded for display.
                GetRegData(RegistryHive.CurrentUser, ExplorerKey & "UserAssist", Guids)
                For Each g As String In Guids
                    HistoryValues(i, ExplorerKey & "UserAssist\" & g & "\Count", False, True)
                Next
            ' Type 83 lists the history entries of the URL cache. Case 15 lists type 81, the
            ' temporary files.
            Case 7 : HistoryUrls(i, "83")
            Case 8
                HistoryValues(i, "Software\Microsoft\MediaPlayer\Player\RecentFileList")
                HistoryValues(i, "Software\Microsoft\MediaPlayer\Player\RecentURLList")
            Case 9 : HistoryValues(i, "Software\Microsoft\Windows\CurrentVersion\Applets\Paint\Recent File List")
            Case 10 : HistoryValues(i, "Software\Microsoft\Windows\CurrentVersion\Applets\Wordpad\Recent File List")
            Case 11 : HistoryValues(i, ExplorerKey & "WordWheelQuery", True)
            Case 12 : HistoryValues(i, ExplorerKey & "Map Network Drive MRU")
            Case 13
                ' Each file of the Recent folder except desktop.ini becomes an "F" row. Its
                ' last-write time is shown as the extra.
                Dim Rf As String = GetSpecialFolderPath(Folder.CSIDL_RECENT)
                If Rf <> "" AndAlso Directory.Exists(Rf) Then
                    For Each f As String In Directory.GetFiles(Rf)
                        If LCase(Path.GetFileName(f)) <> "desktop.ini" Then AddHistoryRow(i, Path.GetFileName(f), f, File.GetLastWriteTime(f).ToString("dd.MM.yyyy, H:mm:ss"), "F", f)
                    Next
                End If
            Case 14 : HistoryValues(i, ExplorerKey & "StreamMRU")
            Case 15 : HistoryUrls(i, "81")
        End Select
    End Sub

    ''' <summary>
    ''' URL cache entries through IEmod ("83" history, "81" temporary files). IEmod puts the size in
    ''' the third column; it moves to the extra one, and AllSizeF (the disk total) is kept.
    ''' </summary>
    Private Sub HistoryUrls(ByVal i As Integer, ByVal Type As String)
        ' n marks where this call's rows begin. AllSizeF is saved and put back, so listing the
        ' cache here leaves the disk tab's total as it was.
        Dim n As Integer = ListView7.Items.Count, s As Long = AllSizeF
        StopIEsEARCH = 0
        Try
            ' A failure is swallowed, so one unreadable cache does not stop the remaining sources.
            GetURLCache(ListView7, Type, 14, ScanHistoryList(i))
        Catch ex As Exception
        End Try
        AllSizeF = s
        ' Only the rows this call added are reshaped. The size text moves into a new fourth cell,
        ' and the URL from the second cell is copied into the location cell, where
        ' DeleteHistorySearch looks for it.
        For Each Itm As ListViewItem In ListView7.Items.Cast(Of ListViewItem).Skip(n).ToArray
            Itm.SubItems.Add(Itm.SubItems(2).Text)
            Itm.SubItems(2).Text = Itm.SubItems(1).Text
            Itm.Tag = "U"
        Next
    End Sub

    ''' <summary>Adds the named values of an HKCU key (and of its subkeys when asked). UserAssist names are ROT13.</summary>
    Private Sub HistoryValues(ByVal i As Integer, ByVal Key As String, Optional ByVal SubKeys As Boolean = False, Optional ByVal Rot13 As Boolean = False)
        ' Using closes the key on every exit path. A key that does not exist gives no rows.
        Using k As RegistryKey = Registry.CurrentUser.OpenSubKey(Key)
            If k Is Nothing Then Exit Sub
            For Each n As String In k.GetValueNames
                ' A blank name is the key's default value, which is not listed.
                If n <> "" Then
                    ' DoNotExpandEnvironmentNames keeps %VAR% text as stored, which is the same
                    ' form the backup writes.
                    Dim v As Object = k.GetValue(n, "", RegistryValueOptions.DoNotExpandEnvironmentNames)
                    Dim Show As String
                    If TypeOf v Is Byte() Then
                        ' MRU data starts with the item's name in UTF-16.
                        Show = Split(System.Text.Encoding.Unicode.GetString(v), vbNullChar)(0)
                    Else
                        ' Other types go through RegText. Multi-strings are then shown
                        ' comma-separated instead of with the backup separator.
                        Show = Replace(RegText(v), "‡|‡", ", ")
                    End If
                    ' Raw keeps the real value name, still ROT13-coded for UserAssist, so deletion
                    ' and backup address the stored value. Only the shown item text is decoded.
                    AddHistoryRow(i, If(Rot13, DecodeUserAsist(n), n), "HKEY_CURRENT_USER\" & Key, Show, "V", n)
                End If
            Next
            If SubKeys Then
                For Each s As String In k.GetSubKeyNames
                    ' Each nested call passes True, so the whole subtree is walked, and the ROT13
                    ' choice is carried down.
                    HistoryValues(i, Key & "\" & s, True, Rot13)
                Next
            End If
        End Using
    End Sub

    Private Sub AddHistoryRow(ByVal i As Integer, ByVal Item As String, ByVal Location As String, ByVal Extra As String, ByVal Kind As String, ByVal Raw As String)
        ' Every history row uses image 14. Rows start checked, so Clean removes everything found
        ' unless the user unchecks rows.
        Dim Itm As New ListViewItem(ScanHistoryList(i), 14)
        Itm.SubItems.Add(Item)
        Itm.SubItems.Add(Location)
        Itm.SubItems.Add(Extra)
        ' SubItems(1).Tag holds the value name for "V" rows and the file path for "F" rows.
        ' DeleteHistorySearch and the backup use it to address the item.
        Itm.SubItems(1).Tag = Raw
        Itm.Tag = Kind
        Itm.Checked = True
        ListView7.Items.Add(Itm)
    End Sub

    ''' <summary>Value data as backups keep it (VReg's form): numbers in decimal, binary as hex pairs, multi-strings joined by "‡|‡".</summary>
    Private Function RegText(ByVal v As Object) As String
        ' Bytes become hex pairs joined by commas. For example, bytes 1 and 171 give "01,AB".
        If TypeOf v Is Byte() Then Return BitConverter.ToString(v).Replace("-", ",")
        If TypeOf v Is String() Then Return Join(v, "‡|‡")
        ' A DWORD comes back as a signed Integer. Reading the same bits as unsigned keeps high
        ' values positive: -1 becomes 4294967295.
        If TypeOf v Is Integer Then Return BitConverter.ToUInt32(BitConverter.GetBytes(CInt(v)), 0).ToString
        ' Strings and any other type give their ToString. Nothing gives an empty string.
        Return If(v, "").ToString
    End Function

    ''' <summary>
    ''' Backs up the checked registry rows of ListView7 into the first free "History List N.Backup"
    ''' of the folder vBackUPpath names; vBackUPpath then names the file (deleted when nothing was saved).
    ''' </summary>
    Public Sub CreateBackupHistoryV()
        ' With Resume Next, a statement that fails, such as reading a value that has gone, is
        ' skipped and the loop carries on.
        On Error Resume Next
        ' vBackUPpath enters as the folder and leaves as the new file's path. Count starts at 0
        ' and is rewritten once all values are saved.
        vBackUPpath = NewBackupFile(vBackUPpath, "History List", "Count", "0")
        Dim Counts As Integer = 0
        For Each Itm As ListViewItem In ListView7.CheckedItems
            ' Only registry rows are backed up. File and URL rows are deleted without a copy.
            If Itm.Tag = "V" Then
                Dim v As Object = Nothing
                Using k As RegistryKey = OpenRegKey(Itm.SubItems(2).Text)
                    ' The value is read again from the registry instead of taken from the row. For
                    ' binary MRU data the row shows only the decoded name, not the stored bytes.
                    v = k.GetValue(Itm.SubItems(1).Tag, "", RegistryValueOptions.DoNotExpandEnvironmentNames)
                End Using
                SaveRegBackUP(vBackUPpath, Itm.SubItems(2).Text, True, Itm.SubItems(1).Tag, RegText(v))
                Counts += 1
            End If
        Next
        writeINI(vBackUPpath, "Data", "Count", Counts.ToString, False)
        ' A backup that saved nothing is removed, so no empty backup is left behind.
        If Counts = 0 Then My.Computer.FileSystem.DeleteFile(vBackUPpath)
    End Sub

    ''' <summary>Removes the checked traces and their rows; ProgressBar5 steps once a row and stays shown for the caller.</summary>
    Public Sub DeleteHistorySearch()
        ' An error on one row, such as a locked file or a missing value, is skipped, and that row
        ' is still removed from the list.
        On Error Resume Next
        ProgressBar5.Minimum = 0
        ' The maximum is at least 1, so the bar gets a valid range even with no checked rows.
        ProgressBar5.Maximum = Math.Max(1, ListView7.CheckedItems.Count)
        ProgressBar5.Value = 0
        ProgressBar5.Step = 1
        ProgressBar5.Visible = True
        ListNotChangeIfLoad7 = 0
        ' Walking from the last index down keeps the indexes of rows not yet visited valid while
        ' rows are removed.
        For x As Integer = ListView7.Items.Count - 1 To 0 Step -1
            Dim Itm As ListViewItem = ListView7.Items(x)
            If Itm.Checked Then
                Select Case Itm.Tag
                    Case "V" : DelRegValue(Itm.SubItems(2).Text, Itm.SubItems(1).Tag)
                    Case "F" : File.Delete(Itm.SubItems(2).Text)
                    Case "U" : delurlcache(Itm.SubItems(2).Text)
                End Select
                Itm.Remove()
                ProgressBar5.PerformStep()
                ' DoEvents runs only on checked rows whose index is a multiple of 20. This keeps
                ' the window painting without slowing long lists much.
                If x Mod 20 = 0 Then Application.DoEvents()
            End If
        Next
        ListNotChangeIfLoad7 = 1
        ShowListCount()
        SetWinStyle(EnWin.Monitoring)
    End Sub

    Private Sub CleanHistory()
        If ListView7.CheckedItems.Count = 0 Then Exit Sub
        ' vBackUPpath is reset to the folder on each clean, because CreateBackupHistoryV replaces
        ' it with a file path.
        vBackUPpath = AppPath(False) & "Backup"
        ' When setting 23 is "1", the backup is written before anything is deleted.
        If SettingAPP(23) = "1" Then CreateBackupHistoryV()
        DeleteHistorySearch()
        ProgressBar5.Visible = False
    End Sub

    Private Sub Button40_Click(sender As Object, e As EventArgs) Handles Button40.Click
        If HistoryScanRuns Then
            StopHistoryScan = True
            ' The same flag is cleared when HistoryUrls starts a cache listing.
            StopIEsEARCH = 1
        Else
            ScanHistory()
        End If
    End Sub

    Private Sub ListView7_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles ListView7.ItemChecked
        ' Skips the count during bulk changes. CheckAllRows and the scans count once when they
        ' finish.
        If ListNotChangeIfLoad7 = 0 Then Exit Sub
        ShowListCount()
    End Sub

    Private Sub ToolStripMenuItem8_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem8.Click, ToolStripMenuItem9.Click
        CheckAllRows(ListView7, sender Is ToolStripMenuItem8)
    End Sub

    '******************** Software keys (tab 3) ********************

    Public Sub InitColumnsSoft()
        ' Rows are checked for deletion; the stored style keeps the check boxes for SetWinStyle.
        ListView3.CheckBoxes = True
        ' Sets the check-box bit in the stored style of list 2, so SetWinStyle keeps the boxes
        ' when it restyles the list.
        If ListLVDefStyle IsNot Nothing AndAlso UBound(ListLVDefStyle) >= 2 Then ListLVDefStyle(2) = ListLVDefStyle(2) Or &H4 'LVS_EX_CHECKBOXES
        ListView3.Columns.Clear()
        ListView3.Columns.Add(New ColHeader("Name", 240, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
        ListView3.Columns.Add(New ColHeader("Key", 560, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
        ' The subkey count sorts as a number, so 10 comes after 9.
        ListView3.Columns.Add(New ColHeader("Subkeys", 90, HorizontalAlignment.Left, True, ColHeader.TypeItms.jNum, True, -1, -1))
    End Sub

    ''' <summary>
    ''' Lists the vendor keys under Software (HKCU, HKLM, HKLM Wow6432Node) whose name is part of no
    ''' installed program's DisplayName or Publisher and names no folder under Program Files or AppData.
    ''' </summary>
    Public Sub LoadSoftKeys()
        SoftKeysLoaded = True
        ' Known collects lowercase program names, publishers and folder names. A vendor key is
        ' listed only when no entry contains its name.
        Dim Known As New List(Of String)
        For Each u As String In UninstallKeys
            Using k As RegistryKey = OpenRegKey(u)
                If k Is Nothing Then Continue For
                For Each s As String In k.GetSubKeyNames
                    Using p As RegistryKey = k.OpenSubKey(s)
                        If p Is Nothing Then Continue For
                        ' An entry without a DisplayName or Publisher adds an empty string, which
                        ' contains no non-empty key name.
                        Known.Add(LCase(p.GetValue("DisplayName", "").ToString))
                        Known.Add(LCase(p.GetValue("Publisher", "").ToString))
                    End Using
                Next
            End Using
        Next
        For Each f As Folder In {Folder.CSIDL_PROGRAM_FILES, Folder.CSIDL_PROGRAM_FILESX86, Folder.CSIDL_APPDATA, Folder.CSIDL_LOCAL_APPDATA, Folder.CSIDL_COMMON_APPDATA}
            Dim d As String = GetSpecialFolderPath(f)
            If d <> "" AndAlso Directory.Exists(d) Then Known.AddRange(Directory.GetDirectories(d).Select(Function(x) LCase(Path.GetFileName(x))))
        Next
        ListView3.BeginUpdate()
        ListView3.Items.Clear()
        For Each Root As String In {"HKEY_CURRENT_USER\Software", "HKEY_LOCAL_MACHINE\SOFTWARE", "HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node"}
            Using k As RegistryKey = OpenRegKey(Root)
                If k Is Nothing Then Continue For
                For Each n As String In k.GetSubKeyNames
                    Dim ln As String = LCase(n)
                    ' This is a substring test. For example, key "foo" is hidden by a DisplayName
                    ' "foo viewer 2". Names in SoftSystemKeys are skipped before that test.
                    If Array.IndexOf(SoftSystemKeys, ln) >= 0 OrElse Known.Any(Function(x) x.Contains(ln)) Then Continue For
                    Dim Itm As New ListViewItem(n, 12)
                    Itm.SubItems.Add(Root & "\" & n)
                    Using c As RegistryKey = k.OpenSubKey(n)
                        ' The vendor key's direct subkey count, or 0 when the key cannot be
                        ' opened.
                        Itm.SubItems.Add(If(c Is Nothing, 0, c.SubKeyCount).ToString)
                    End Using
                    ListView3.Items.Add(Itm)
                Next
            End Using
        Next
        ListView3.EndUpdate()
        ShowListCount()
        SetWinStyle(EnWin.ArchCertif)
    End Sub

    ''' <summary>Each checked key goes into its own "Software Keys N.Backup", then is deleted with its subkeys.</summary>
    Private Sub DeleteSoftKeys()
        ' ToArray copies the checked rows first, because removing a row changes CheckedItems while
        ' the loop runs.
        For Each Itm As ListViewItem In ListView3.CheckedItems.Cast(Of ListViewItem).ToArray
            ' The backup is written before the delete, so each removed key has its own file to
            ' restore from.
            Dim f As String = NewBackupFile(AppPath(False) & "Backup", "Software Keys", "Software", Itm.Text)
            SaveRegBackUP(f, Itm.SubItems(1).Text)
            DelRegKeys(Itm.SubItems(1).Text, True)
            Itm.Remove()
        Next
        ShowListCount()
        SetWinStyle(EnWin.ArchCertif)
    End Sub

    '******************** Uninstall manager (tab 5) ********************

    Public Sub InitColumnsUninstall()
        ListView5.Columns.Clear()
        ListView5.Columns.Add(New ColHeader("Name", 300, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
        ListView5.Columns.Add(New ColHeader("Publisher", 200, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
        ListView5.Columns.Add(New ColHeader("Version", 110, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
        ListView5.Columns.Add(New ColHeader("Size", 90, HorizontalAlignment.Left, False, ColHeader.TypeItms.jSize, False, -1, -1))
        ListView5.Columns.Add(New ColHeader("Key", 330, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
    End Sub

    ''' <summary>Installed programs of the Uninstall keys (with a DisplayName, no SystemComponent); row Tag is the entry's key.</summary>
    Public Sub LoadUninstallList()
        UninstallLoaded = True
        ListView5.BeginUpdate()
        ListView5.Items.Clear()
        ' Both image lists are cleared and filled in step, so an icon index is valid in either
        ' list.
        ImageList5IconFile.Images.Clear()
        ImageList5IconFileB.Images.Clear()
        For Each u As String In UninstallKeys
            Using k As RegistryKey = OpenRegKey(u)
                If k Is Nothing Then Continue For
                For Each s As String In k.GetSubKeyNames
                    Using p As RegistryKey = k.OpenSubKey(s)
                        If p Is Nothing Then Continue For
                        Dim Name As String = Trim(p.GetValue("DisplayName", "").ToString)
                        ' Entries with no name, or with SystemComponent equal to 1, are not
                        ' listed.
                        If Name = "" Or Val(p.GetValue("SystemComponent", 0)) = 1 Then Continue For
                        Dim Img As Image = SystemIcons.Application.ToBitmap
                        ' DisplayIcon has the form "path,index". Only the path is used, with its
                        ' quotes stripped. The default icon stays when the file is missing or its
                        ' icon cannot be read.
                        Dim Ico As String = Trim(Split(p.GetValue("DisplayIcon", "").ToString, ",")(0)).Trim(""""c)
                        If Ico <> "" AndAlso initfile(Ico) Then
                            Try
                                Img = Icon.ExtractAssociatedIcon(Ico).ToBitmap
                            Catch ex As Exception
                            End Try
                        End If
                        ImageList5IconFile.Images.Add(Img)
                        ImageList5IconFileB.Images.Add(Img)
                        Dim Itm As New ListViewItem(Name, ImageList5IconFile.Images.Count - 1)
                        Itm.SubItems.Add(p.GetValue("Publisher", "").ToString)
                        Itm.SubItems.Add(p.GetValue("DisplayVersion", "").ToString)
                        ' EstimatedSize counts kilobytes, so 2048 becomes 2097152 bytes. The byte
                        ' count goes into the cell's Tag for jSize sorting, and 0 shows a blank
                        ' cell.
                        Dim Size As Long = CLng(Val(p.GetValue("EstimatedSize", 0))) * 1024
                        Itm.SubItems.Add(If(Size > 0, GetSize(Size), "")).Tag = Size.ToString
                        Itm.SubItems.Add(u & "\" & s)
                        ' The row Tag holds the full key path, which uninstall, backup and delete
                        ' open.
                        Itm.Tag = u & "\" & s
                        ListView5.Items.Add(Itm)
                    End Using
                Next
            End Using
        Next
        ListView5.EndUpdate()
        ShowListCount()
        SetWinStyle(EnWin.HelpProg)
    End Sub

    ''' <summary>Runs the selected entry's UninstallString; MSI entries as MsiExec.exe /X{product code}.</summary>
    Private Sub Button25_Click(sender As Object, e As EventArgs) Handles Button25.Click
        If ListView5.SelectedItems.Count = 0 Then Exit Sub
        Dim Cmd As String = "", Args As String = ""
        Using k As RegistryKey = OpenRegKey(ListView5.SelectedItems(0).Tag)
            If k IsNot Nothing Then Cmd = Trim(k.GetValue("UninstallString", "").ToString)
        End Using
        If Cmd = "" Then Exit Sub
        ' Any command mentioning msiexec becomes MsiExec.exe /X with a product code. The code
        ' comes from the command, or from the entry's key name when no code starting with "{" is
        ' found.
        If InStr(LCase(Cmd), "msiexec") > 0 Then
            Dim g As String = ReturnGuidFromSTR(Cmd)
            If Strings.Left(g, 1) <> "{" Then g = GetLastKeyInPath(ListView5.SelectedItems(0).Tag)
            Cmd = "MsiExec.exe"
            Args = "/X" & g
        ElseIf Strings.Left(Cmd, 1) = """" And InStr(2, Cmd, """") > 0 Then
            Args = Trim(Mid(Cmd, InStr(2, Cmd, """") + 1))
            Cmd = Mid(Cmd, 2, InStr(2, Cmd, """") - 2)
        ElseIf InStr(LCase(Cmd), ".exe ") > 0 Then
            Args = Trim(Mid(Cmd, InStr(LCase(Cmd), ".exe ") + 5))
            Cmd = Strings.Left(Cmd, InStr(LCase(Cmd), ".exe ") + 3)
        End If
        Try
            Process.Start(New ProcessStartInfo(Cmd, Args))
        Catch ex As Exception
            MessageBoxEx.Show(ex.Message, "JCleaner", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>Each selected entry goes into its own "Uninstall Manager N.Backup", then its key is deleted.</summary>
    Private Sub RemoveUninstallEntries()
        ' ToArray copies the selected rows first, because removing a row changes SelectedItems
        ' while the loop runs.
        For Each Itm As ListViewItem In ListView5.SelectedItems.Cast(Of ListViewItem).ToArray
            Dim f As String = NewBackupFile(AppPath(False) & "Backup", "Uninstall Manager", "Software", Itm.Text)
            SaveRegBackUP(f, Itm.Tag)
            DelRegKeys(Itm.Tag, True)
            Itm.Remove()
        Next
        ShowListCount()
        SetWinStyle(EnWin.HelpProg)
    End Sub

    '******************** Shared ********************

    ''' <summary>First free "Kind N.Backup" in Folder, with the [Data] header the Restore Center reads.</summary>
    Private Function NewBackupFile(ByVal Folder As String, ByVal Kind As String, ByVal Field As String, ByVal Info As String) As String
        ' Creates the backup folder when it does not yet exist.
        If InitFileEX(Folder) = False Then My.Computer.FileSystem.CreateDirectory(Folder)
        Dim n As Integer = 1
        ' Counts up from 1 to the first unused number. For example, with N 1 and N 2 present, the
        ' new file is N 3.
        Do While InitFileEX(Folder & "\" & Kind & " " & n & ".Backup")
            n += 1
        Loop
        Dim f As String = Folder & "\" & Kind & " " & n & ".Backup"
        writeINI(f, "Data", Field, Info, False)
        ' Date and time are written in the dd.MM.yyyy and H:mm:ss forms.
        writeINI(f, "Data", "Date", Format$(Now, "dd.MM.yyyy"), False)
        writeINI(f, "Data", "Time", Format$(Now, "H:mm:ss"), False)
        writeINI(f, "Data", "User", GetUName(), False)
        Return f
    End Function

    Private Function OpenRegKey(ByVal FullKey As String) As RegistryKey
        Dim r As String = "", k As String = ""
        ' Splits "HIVE\path" into hive and path. Any hive other than HKEY_LOCAL_MACHINE opens
        ' under HKEY_CURRENT_USER. Nothing comes back when the split fails or the key is missing.
        If Not RootAnadKeys(FullKey, r, k) Then Return Nothing
        Return If(UCase(r) = "HKEY_LOCAL_MACHINE", Registry.LocalMachine, Registry.CurrentUser).OpenSubKey(k)
    End Function

    Private Sub CheckAllRows(ByVal Lv As ListView, ByVal State As Boolean)
        ' Every row is set without a recount per row, then the count is shown once.
        ListNotChangeIfLoad7 = 0
        For Each Itm As ListViewItem In Lv.Items
            Itm.Checked = State
        Next
        ListNotChangeIfLoad7 = 1
        ShowListCount()
    End Sub

    ''' <summary>The count of the current tab's list in ToolStripLabel5 (SetCTRL shows it on tabs 2-5; tab 4's text is put back).</summary>
    Private Sub ShowListCount()
        Select Case TabControl1.SelectedIndex
            ' Tab 2 shows both the total and the checked count. The other tabs show only totals.
            Case 2 : ToolStripLabel5.Text = LanguageBD(164) & " " & ListView7.Items.Count & " | " & LanguageBD(162) & " " & ListView7.CheckedItems.Count
            Case 3 : ToolStripLabel5.Text = LanguageBD(164) & " " & ListView3.Items.Count
            Case 4 : ToolStripLabel5.Text = LanguageBD(164) & " " & ListView4.Items.Count
            Case 5 : ToolStripLabel5.Text = LanguageBD(164) & " " & ListView5.Items.Count
        End Select
    End Sub

    Private Sub TabControl1_SelectedIndexChanged_History(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Select Case TabControl1.SelectedIndex
            ' Tabs 3 and 5 load on their first visit. The refresh button reloads them afterwards.
            Case 3 : If Not SoftKeysLoaded Then LoadSoftKeys()
            Case 5 : If Not UninstallLoaded Then LoadUninstallList()
        End Select
        ShowListCount()
    End Sub

    Private Sub ToolStripButton1_Click_History(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Select Case TabControl1.SelectedIndex
            Case 2 : CleanHistory()
            Case 3 : DeleteSoftKeys()
            Case 5 : RemoveUninstallEntries()
        End Select
    End Sub

    Private Sub ToolStripButton3_Click_History(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        Select Case TabControl1.SelectedIndex
            Case 3 : LoadSoftKeys()
            Case 5 : LoadUninstallList()
        End Select
    End Sub

    Private Sub ToolStripButton5_Click_History(sender As Object, e As EventArgs) Handles ToolStripButton5.Click, ToolStripButton6.Click
        Select Case TabControl1.SelectedIndex
            Case 2 : CheckAllRows(ListView7, sender Is ToolStripButton5)
            Case 3 : CheckAllRows(ListView3, sender Is ToolStripButton5)
        End Select
    End Sub

    Private Sub ListView7_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListView7.ColumnClick
        ' The last-clicked column is kept, so LVSorts learns whether this click repeats the
        ' previous column or picks a new one.
        LVSorts(ListView7, ListView7.Columns(e.Column), e.Column, LastLV7Column = e.Column, LastLV7Column <> e.Column)
        LastLV7Column = e.Column
    End Sub

    Private Sub ListView3_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListView3.ColumnClick
        LVSorts(ListView3, ListView3.Columns(e.Column), e.Column, LastLV3Column = e.Column, LastLV3Column <> e.Column)
        LastLV3Column = e.Column
    End Sub

    Private Sub ListView5_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListView5.ColumnClick
        LVSorts(ListView5, ListView5.Columns(e.Column), e.Column, LastLV5Column = e.Column, LastLV5Column <> e.Column)
        LastLV5Column = e.Column
    End Sub

End Class
