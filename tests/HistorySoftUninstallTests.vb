Imports Microsoft.Win32

Public Class HistorySoftUninstallTests

    Private Const RunMRU As String = "Software\Microsoft\Windows\CurrentVersion\Explorer\RunMRU"
    Private Const Uninst As String = "Software\Microsoft\Windows\CurrentVersion\Uninstall\"

    ''' <summary>Restore Center lists the file under its kind; restoring it writes the registry back.</summary>
    Private Sub AssertListedAndRestore(ByVal Kind As String, ByVal BackupFile As String)
        ' Rebuilds the restore list from the Backup folder and expects an entry whose first field
        ' is Kind, followed by the field separator, and which names the backup file. It then
        ' restores that file; the caller checks the registry afterwards.
        Global.ALNOTOR.My.MyProject.Forms.Form16.GetBackups(AppPath() & "Backup")
        ' VListRCenter can hold Nothing slots, so each entry is null-checked before StartsWith.
        Assert.Contains(VListRCenter, Function(s) s IsNot Nothing AndAlso s.StartsWith(Kind & "‡;|‡") AndAlso s.Contains(Path.GetFileName(BackupFile)))
        Global.ALNOTOR.My.MyProject.Forms.Form16.RestoreBackup(BackupFile)
    End Sub

    <Fact>
    Public Sub HistoryScanCleansTheCheckedTracesAfterABackup()
        Dim f As Form1 = TestApp.Start()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "alnotor-history")
        ' Saved so the environment variable and the shared scan switches can be put back at the
        ' end. Clone copies the array, so later writes to ScanHistoryCheck leave the saved values
        ' unchanged.
        Dim oldDir As String = Environment.GetEnvironmentVariable("ALNOTOR_FOLDERS"), oldCheck() As String = ScanHistoryCheck.Clone
        Environment.SetEnvironmentVariable("ALNOTOR_FOLDERS", dir)
        ' A recent-items shortcut and a RunMRU value named zq give the scan two traces the test
        ' can pick out from the machine's real ones.
        Dim lnk As String = Path.Combine(GetSpecialFolderPath(Folder.CSIDL_RECENT), "zq doc.txt.lnk")
        File.WriteAllText(lnk, "x")
        Registry.CurrentUser.CreateSubKey(RunMRU).SetValue("zq", "notepad zq.txt\1")
        For i As Integer = 0 To 15
            ' Only slots 1 and 13 of the sixteen switches are on, which keeps the scan narrow; the
            ' test then expects exactly its two planted rows.
            ScanHistoryCheck(i) = If(i = 1 Or i = 13, "1", "0")
        Next
        f.TabControl1.SelectedIndex = 2
        f.ScanHistory()
        Dim mine = f.ListView7.Items.Cast(Of ListViewItem).Where(Function(r) r.SubItems(1).Text = "zq" Or r.SubItems(2).Text = lnk).ToList
        Assert.Equal(2, mine.Count)
        For Each r As ListViewItem In f.ListView7.Items
            ' Only the planted rows are checked, so the delete leaves the machine's real history
            ' alone.
            r.Checked = mine.Contains(r)
        Next
        ' Set to the folder here, but later read, restored and deleted as a file. The test
        ' therefore expects CreateBackupHistoryV to leave the new backup's path in vBackUPpath.
        vBackUPpath = AppPath() & "Backup"
        f.CreateBackupHistoryV()
        f.DeleteHistorySearch()
        Assert.Null(Registry.CurrentUser.OpenSubKey(RunMRU).GetValue("zq"))
        Assert.False(File.Exists(lnk))
        ' After the delete, no row stays checked.
        Assert.Equal(0, f.ListView7.CheckedItems.Count)
        Assert.Equal("1", sGetINI(vBackUPpath, "Data", "Count", ""))
        AssertListedAndRestore("History List", vBackUPpath)
        Assert.Equal("notepad zq.txt\1", Registry.CurrentUser.OpenSubKey(RunMRU).GetValue("zq"))
        ' Cleanup removes the restored value and the backup, then puts back the environment
        ' variable and the saved switches.
        Registry.CurrentUser.OpenSubKey(RunMRU, True).DeleteValue("zq")
        File.Delete(vBackUPpath)
        Environment.SetEnvironmentVariable("ALNOTOR_FOLDERS", oldDir)
        ScanHistoryCheck = oldCheck
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub SoftwareKeysListsOnlyLeftoversAndDeletesThemAfterABackup()
        Dim f As Form1 = TestApp.Start()
        ' GoneVendor has no uninstall entry. KeptVendor is named in the Publisher of an Uninstall
        ' key, which the test expects to keep it off the leftover list.
        Registry.CurrentUser.CreateSubKey("Software\ZzqGoneVendor\App").SetValue("Path", "C:\Gone")
        Registry.CurrentUser.CreateSubKey("Software\ZzqKeptVendor\App").SetValue("Path", "C:\Kept")
        Registry.CurrentUser.CreateSubKey(Uninst & "ZzqKept").SetValue("Publisher", "ZzqKeptVendor Ltd")
        f.TabControl1.SelectedIndex = 3
        f.LoadSoftKeys()
        ' Names are compared in lower case, so the case of the listed key name does not matter.
        Dim names = f.ListView3.Items.Cast(Of ListViewItem).Select(Function(r) LCase(r.Text)).ToList
        Assert.Contains("zzqgonevendor", names)
        Assert.DoesNotContain("zzqkeptvendor", names)
        For Each r As ListViewItem In f.ListView3.Items
            r.Checked = LCase(r.Text) = "zzqgonevendor"
        Next
        Dim before = Directory.GetFiles(AppPath() & "Backup")
        ' The toolbar delete acts on the checked rows; comparing the folder listing before and
        ' after isolates the one backup it writes.
        f.ToolStripButton1.PerformClick()
        Assert.Null(Registry.CurrentUser.OpenSubKey("Software\ZzqGoneVendor"))
        Dim bak As String = Directory.GetFiles(AppPath() & "Backup").Except(before).Single
        Assert.StartsWith("Software Keys ", Path.GetFileName(bak))
        ' The backup records the deleted vendor under Data/Software.
        Assert.Equal("zzqgonevendor", LCase(sGetINI(bak, "Data", "Software", "")))
        AssertListedAndRestore("Software Keys", bak)
        Assert.Equal("C:\Gone", Registry.CurrentUser.OpenSubKey("Software\ZzqGoneVendor\App").GetValue("Path"))
        Registry.CurrentUser.DeleteSubKeyTree("Software\ZzqGoneVendor")
        Registry.CurrentUser.DeleteSubKeyTree("Software\ZzqKeptVendor")
        Registry.CurrentUser.DeleteSubKeyTree(Uninst & "ZzqKept")
        File.Delete(bak)
    End Sub

    <Fact>
    Public Sub UninstallManagerListsProgramsAndRemovesAnEntryAfterABackup()
        Dim f As Form1 = TestApp.Start()
        Using k = Registry.CurrentUser.CreateSubKey(Uninst & "ZzqApp")
            k.SetValue("DisplayName", "Zzq App")
            k.SetValue("Publisher", "Zzq Soft")
            k.SetValue("DisplayVersion", "1.2")
            ' 2048 is stored as a DWord, and the row's size tag is expected as 2097152, that is
            ' 2048 × 1024.
            k.SetValue("EstimatedSize", 2048, RegistryValueKind.DWord)
            ' The icon path points nowhere, yet the image count check expects one image per row. A
            ' missing icon file must therefore still give its row an image.
            k.SetValue("DisplayIcon", "C:\Nowhere\zzq.exe,0")
        End Using
        f.TabControl1.SelectedIndex = 5
        f.LoadUninstallList()
        Dim row As ListViewItem = f.ListView5.Items.Cast(Of ListViewItem).Single(Function(r) r.Text = "Zzq App")
        Assert.Equal("Zzq Soft", row.SubItems(1).Text)
        Assert.Equal("1.2", row.SubItems(2).Text)
        Assert.Equal("2097152", row.SubItems(3).Tag)
        Assert.Equal(f.ListView5.Items.Count, f.ImageList5IconFile.Images.Count)
        ' Here the delete acts on the selected row, not on checked ones.
        row.Selected = True
        Dim before = Directory.GetFiles(AppPath() & "Backup")
        f.ToolStripButton1.PerformClick()
        Assert.Null(Registry.CurrentUser.OpenSubKey(Uninst & "ZzqApp"))
        ' The same ListViewItem object must be gone from the list, not just its registry key.
        Assert.DoesNotContain(row, f.ListView5.Items.Cast(Of ListViewItem))
        Dim bak As String = Directory.GetFiles(AppPath() & "Backup").Except(before).Single
        Assert.StartsWith("Uninstall Manager ", Path.GetFileName(bak))
        Assert.Equal("Zzq App", sGetINI(bak, "Data", "Software", ""))
        AssertListedAndRestore("Uninstall Manager", bak)
        Assert.Equal("Zzq App", Registry.CurrentUser.OpenSubKey(Uninst & "ZzqApp").GetValue("DisplayName"))
        Registry.CurrentUser.DeleteSubKeyTree(Uninst & "ZzqApp")
        File.Delete(bak)
    End Sub

End Class
