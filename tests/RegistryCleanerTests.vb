Imports Microsoft.Win32

''' <summary>Registry cleaner, tab 0 of the main window: scan, ignore, fix with a backup.</summary>
Public Class RegistryCleanerTests
    Implements IDisposable

    Private Const CV As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\"
    ''' <summary>
    ''' CR, LM and CU name the three registry roots the entries are planted in.
    ''' </summary>
    Private ReadOnly CR As RegistryKey = Registry.ClassesRoot, LM As RegistryKey = Registry.LocalMachine, CU As RegistryKey = Registry.CurrentUser
    ''' <summary>
    ''' Each planted item as (root, key, value name); a value name of Nothing means Dispose removes
    ''' the whole key.
    ''' </summary>
    Private ReadOnly Made As New List(Of Tuple(Of RegistryKey, String, String))
    Private ReadOnly IgnFile As String = AppPath() & "Data\RegIgnore.jc"
    ''' <summary>
    ''' Set only when an ignore file already existed before the test.
    ''' </summary>
    Private ReadOnly IgnSaved As Byte()
    ' Drive C: is a scratch folder holding the one target that exists.
    Private ReadOnly DriveC As String = Path.Combine(Path.GetTempPath(), "alnotor-reg-" & Guid.NewGuid.ToString("N"))
    Private ReadOnly OldDrives As String = Environment.GetEnvironmentVariable("ALNOTOR_DRIVES")

    Public Sub New()
        If File.Exists(IgnFile) Then IgnSaved = File.ReadAllBytes(IgnFile)
        Directory.CreateDirectory(DriveC & "/RegCleanerTest")
        File.WriteAllText(DriveC & "/RegCleanerTest/ok.exe", "")
        ' Maps C: to the scratch folder. C:\RegCleanerTest\ok.exe then resolves to the file
        ' created above, and every other C:\RegCleanerTest path is missing.
        Environment.SetEnvironmentVariable("ALNOTOR_DRIVES", "C=" & DriveC)
    End Sub

    ''' <summary>Writes a value; Cleanup removes the value, or the key Own when given.</summary>
    Private Sub Put(root As RegistryKey, key As String, name As String, data As Object, Optional own As String = Nothing)
        Using k = root.CreateSubKey(key)
            k.SetValue(name, data)
        End Using
        ' When own is given, the record is (root, own, Nothing). For example, writing
        ' CLSID\{…C1}\InprocServer32 with own CLSID\{…C1} records the CLSID key, so cleanup drops
        ' the whole tree, not just the default value.
        Made.Add(Tuple.Create(root, If(own, key), If(own Is Nothing, name, Nothing)))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each m In Made
            If m.Item3 Is Nothing Then
                ' False means no exception when the key is already gone, as it is after a fix
                ' deletes it.
                m.Item1.DeleteSubKeyTree(m.Item2, False)
            Else
                Using k = m.Item1.OpenSubKey(m.Item2, True)
                    ' The key itself may have been deleted, so the value is removed only when the
                    ' key opened.
                    If k IsNot Nothing Then k.DeleteValue(m.Item3, False)
                End Using
            End If
        Next
        ' Puts the ignore list back as it was, or removes one the tests created.
        If IgnSaved Is Nothing Then File.Delete(IgnFile) Else File.WriteAllBytes(IgnFile, IgnSaved)
        Environment.SetEnvironmentVariable("ALNOTOR_DRIVES", OldDrives)
        Directory.Delete(DriveC, True)
    End Sub

    ''' <summary>The main window on tab 0 with every category switched on (the free edition keeps two off), the other options as their defaults.</summary>
    Private Shared Function Start() As Form1
        Dim f As Form1 = TestApp.Start()
        f.TabControl1.SelectedIndex = 0
        ' Twelve slots, 4 to 15, are switched on; CheckOk, checked in the first scan test, also
        ' has twelve entries.
        For i As Integer = 4 To 15
            SettingAPP(i) = "1"
        Next
        IgnRemDrvs = 1 : IgnWFullPath = 0 : IgnLogFPATH = 1
        Return f
    End Function

    ''' <summary>Listed rows whose texts hold Mark, as "image|key|value name|data" in lower case.</summary>
    Private Shared Function Rows(f As Form1, Optional mark As String = "regcleanertest") As List(Of String)
        ' Fields are image index, key (sub-item 2), value name (sub-item 1) and data (sub-item 3).
        ' Filtering by mark drops the machine's own broken entries, and sorting makes the result
        ' independent of scan order. The bad Run value, for example, gives
        ' "5|hkey_current_user\…\run|regcleanertestbad|c:\regcleanertest\gone.exe /min".
        Return f.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) LCase(i.ImageIndex & "|" & i.SubItems(2).Text & "|" & i.SubItems(1).Text & "|" & i.SubItems(3).Text)).Where(Function(s) s.Contains(LCase(mark))).OrderBy(Function(s) s).ToList
    End Function

    <Fact>
    Public Sub ScanListsExactlyTheBrokenEntriesUnderTheirCategories()
        Dim f = Start()
        ' Bad points to a missing file. Ok points to the file that exists on the mapped drive and
        ' is absent from the expected rows.
        Put(CU, CV & "Run", "RegCleanerTestBad", "C:\RegCleanerTest\gone.exe /min")
        Put(CU, CV & "Run", "RegCleanerTestOk", "C:\RegCleanerTest\ok.exe")
        Put(CR, "CLSID\{5E6F0001-0000-4000-8000-0000000000C1}\InprocServer32", "", "C:\RegCleanerTest\gone.dll", "CLSID\{5E6F0001-0000-4000-8000-0000000000C1}")
        Put(CR, "CLSID\{5E6F0001-0000-4000-8000-0000000000C2}\InprocServer32", "", "%SystemRoot%\regcleanertest.dll", "CLSID\{5E6F0001-0000-4000-8000-0000000000C2}")
        ' Missing names CLSID C3, which has no key, so it is listed. Present names C2, planted
        ' above, so it is not.
        Put(CR, "RegCleanerTest.Missing\CLSID", "", "{5E6F0001-0000-4000-8000-0000000000C3}", "RegCleanerTest.Missing")
        Put(CR, "RegCleanerTest.Present\CLSID", "", "{5E6F0001-0000-4000-8000-0000000000C2}", "RegCleanerTest.Present")
        ' For shared DLLs the value name is the path. The expected row shows that path in both the
        ' value-name and data columns, and the count 1 is not shown.
        Put(LM, CV & "SharedDLLs", "C:\RegCleanerTest\shared.dll", 1)
        Put(LM, CV & "App Paths\RegCleanerTest.exe", "", "C:\RegCleanerTest\app.exe", CV & "App Paths\RegCleanerTest.exe")
        Put(LM, "SOFTWARE\Microsoft\Windows NT\CurrentVersion\Fonts", "RegCleanerTest (TrueType)", "C:\RegCleanerTest\font.ttf")
        Put(CU, "AppEvents\Schemes\Apps\RegCleanerTest\Ev\.Current", "", "C:\RegCleanerTest\ding.wav", "AppEvents\Schemes\Apps\RegCleanerTest")
        ' File types and deep scan belong to the paid edition.
        Put(CR, ".regcleanertest", "", "RegCleanerTest.NoSuchType", ".regcleanertest")
        Put(CU, "Software\ALNOTORTest\RegistryCleaner", "Deep", "C:\RegCleanerTest\deep.txt", "Software\ALNOTORTest\RegistryCleaner")

        f.ScanRegistry()

        ' Neither the file-type entry nor the deep-scan entry is among the expected rows.
        Assert.Equal({
            "12|hkey_current_user\appevents\schemes\apps\regcleanertest\ev\.current||c:\regcleanertest\ding.wav",
            "2|hkey_classes_root\clsid\{5e6f0001-0000-4000-8000-0000000000c1}||c:\regcleanertest\gone.dll",
            "2|hkey_classes_root\regcleanertest.missing||{5e6f0001-0000-4000-8000-0000000000c3}",
            "4|hkey_local_machine\" & LCase(CV) & "app paths\regcleanertest.exe||c:\regcleanertest\app.exe",
            "5|hkey_current_user\" & LCase(CV) & "run|regcleanertestbad|c:\regcleanertest\gone.exe /min",
            "6|hkey_local_machine\" & LCase(CV) & "shareddlls|c:\regcleanertest\shared.dll|c:\regcleanertest\shared.dll",
            "10|hkey_local_machine\software\microsoft\windows nt\currentversion\fonts|regcleanertest (truetype)|c:\regcleanertest\font.ttf"
        }.OrderBy(Function(s) s), Rows(f))
        ' Two of the twelve flags stay 0 even though Start switched every slot on.
        Assert.Equal({1, 0, 1, 1, 1, 1, 1, 1, 1, 1, 1, 0}, CheckOk)
        Assert.True(f.ListView1.Visible And Not f.Panel1.Visible And ErrLShow)
        ' The status label ends with the row count, a localized word and the checked count.
        Assert.EndsWith(f.ListView1.Items.Count & " | " & LanguageBD(162) & " " & f.ListView1.CheckedItems.Count, f.ToolStripLabel1.Text)
    End Sub

    <Fact>
    Public Sub AnIgnoredEntryIsHiddenFromTheNextScan()
        Dim f = Start()
        Put(CU, CV & "Run", "RegCleanerTestIgnore", "C:\RegCleanerTest\ignored.exe")
        f.ScanRegistry()
        ' The row is found by value name and then selected alone.
        Dim row = f.ListView1.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "RegCleanerTestIgnore")
        f.ListView1.SelectedItems.Clear()
        row.Selected = True
        ' Ignoring removes the row at once, and the rescan must skip it too. The ignore file keeps
        ' the data path, followed by a separator and 3.
        f.ToolStripMenuItem1.PerformClick()
        Assert.Empty(Rows(f, "ignored.exe"))
        f.ScanRegistry()
        Assert.Empty(Rows(f, "ignored.exe"))
        Assert.Contains("C:\RegCleanerTest\ignored.exe‡¦‡3", File.ReadAllText(IgnFile))
    End Sub

    <Fact>
    Public Sub AnEntryAddedInTheIgnoreListKeepsItsTypeWhenAnotherIsRemovedThere()
        Dim f = Start()
        ' The ignore list starts empty except for the old entry added next.
        File.Delete(IgnFile)
        AddInIgnore(IgnFile, "HKEY_CURRENT_USER\Software\RegCleanerTestOld", "1", False, False, 0)
        Put(CU, CV & "Run", "RegCleanerTestAdded", "C:\RegCleanerTest\added.exe")
        CurentIgnoreType = 0
        Dim w As Form7 = Global.ALNOTOR.My.MyProject.Forms.Form7
        w.Show()
        Try
            w.TextBox1.Text = "C:\RegCleanerTest\added.exe"
            w.RadioButton3.Checked = True
            ' Adds the typed path with the option chosen by RadioButton3.
            w.ToolStripButton4.PerformClick()
            w.ListView1.Items.Cast(Of ListViewItem).Single(Function(i) i.Text.EndsWith("RegCleanerTestOld")).Checked = True
            ' Removes the checked old entry, which rewrites the list; the rescan then shows
            ' whether added.exe is still ignored.
            w.ToolStripButton1.PerformClick()
        Finally
            w.Close()
        End Try
        f.ScanRegistry()
        Assert.Empty(Rows(f, "added.exe"))
    End Sub

    <Fact>
    Public Sub FixRemovesTheCheckedEntriesAndItsBackupRestoresThem()
        Dim f = Start()
        Dim clsid As String = "CLSID\{5E6F0001-0000-4000-8000-0000000000F1}"
        Put(CU, CV & "Run", "RegCleanerTestFix", "C:\RegCleanerTest\fix.exe")
        ' The default value and ThreadingModel sit under the same CLSID, so restoring both needs
        ' the whole key in the backup.
        Put(CR, clsid & "\InprocServer32", "", "C:\RegCleanerTest\fix.dll", clsid)
        Put(CR, clsid & "\InprocServer32", "ThreadingModel", "Both", clsid)
        Put(CU, CV & "Run", "RegCleanerTestKeep", "C:\RegCleanerTest\keep.exe")
        f.ScanRegistry()
        f.ToolStripMenuItem12.PerformClick()
        For Each i As ListViewItem In f.ListView1.Items
            ' Only the fix.exe and fix.dll rows are checked; keep.exe must survive.
            i.Checked = i.SubItems(3).Text.Contains("fix.")
        Next
        SettingAPP(19) = "1"
        Dim dlg As Form2 = Global.ALNOTOR.My.MyProject.Forms.Form2
        ' Answers Form2 as soon as it shows, so the fix button completes without user input.
        AddHandler dlg.Shown, Sub()
                                  dlg.GoButton.PerformClick()
                                  dlg.Close()
                              End Sub
        f.ToolStripButton1.PerformClick()

        Assert.Equal({"5|hkey_current_user\" & LCase(CV) & "run|regcleanertestkeep|c:\regcleanertest\keep.exe"}, Rows(f))
        Assert.Null(CU.OpenSubKey(CV & "Run").GetValue("RegCleanerTestFix"))
        Assert.Null(CR.OpenSubKey(clsid))
        Assert.Equal(1, NeedRescanReg)
        ' vBackUPpath now names the backup file the fix wrote.
        Dim bk As String = vBackUPpath
        Try
            ' Two checked entries give two recorded errors.
            Assert.Equal("2", sGetINI(bk, "Data", "Errors", ""))
            Global.ALNOTOR.My.MyProject.Forms.Form16.RestoreBackup(bk)
            Assert.Equal("C:\RegCleanerTest\fix.exe", CU.OpenSubKey(CV & "Run").GetValue("RegCleanerTestFix"))
            Assert.Equal("C:\RegCleanerTest\fix.dll", CR.OpenSubKey(clsid & "\InprocServer32").GetValue(""))
            ' The sibling value under the deleted key comes back as well.
            Assert.Equal("Both", CR.OpenSubKey(clsid & "\InprocServer32").GetValue("ThreadingModel"))
            Global.ALNOTOR.My.MyProject.Forms.Form16.GetBackups(AppPath() & "Backup")
            ' The restore-list line holds the kind, the backup's file name (the text after the
            ' last backslash) and the error count, and it ends with the user name.
            Assert.Contains(VListRCenter, Function(s) s IsNot Nothing AndAlso s.StartsWith("Registry Cleaner‡;|‡" & Mid(bk, InStrRev(bk, "\") + 1) & "‡;|‡2 Errors‡;|‡") AndAlso s.EndsWith("‡;|‡" & GetUName(False)))
        Finally
            File.Delete(bk)
        End Try
    End Sub

    <Fact>
    Public Sub AnUninstallEntryOfAnInstallerProductThatIsGoneIsListed()
        Dim f = Start()
        Dim gone As String = "{A1B2C3D4-1111-4222-8333-444455556601}", kept As String = "{A1B2C3D4-1111-4222-8333-444455556602}"
        For Each g In {gone, kept}
            ' Both products get an uninstall entry that runs MsiExec with their own code.
            Put(LM, CV & "Uninstall\" & g, "UninstallString", "MsiExec.exe /X" & g, CV & "Uninstall\" & g)
        Next
        ' The installer keeps its products under the packed code: {A1B2C3D4-1111-...} -> 4D3C2B1A1111...
        Put(CR, "Installer\Products\4D3C2B1A111122243833444455556620", "ProductName", "kept", "Installer\Products\4D3C2B1A111122243833444455556620")
        f.ScanRegistry()
        ' In the packed code the last group is taken byte by byte with each pair swapped, so …6602
        ' ends in …6620. Only kept has an installer product, so only gone is listed.
        Assert.Equal({"7|hkey_local_machine\" & LCase(CV) & "uninstall\" & LCase(gone) & "||msiexec.exe /x" & LCase(gone)}, Rows(f, "a1b2c3d4"))
    End Sub

    <Fact>
    Public Sub HelpFilesAreLookedForInTheirFolderAndIgnoredDrivesCountAsPresent()
        Dim f = Start()
        ' The value holds a folder, and the expected data column joins it with the value name:
        ' C:\RegCleanerTest\ plus RegCleanerTest.hlp, a file that does not exist.
        Put(LM, "SOFTWARE\Microsoft\Windows\Help", "RegCleanerTest.hlp", "C:\RegCleanerTest\")
        ' With IgnRemDrvs = 1 from Start, this Q: path is not listed; after it is set to 0, the
        ' rescan lists it.
        Put(CU, CV & "Run", "RegCleanerTestDrive", "Q:\RegCleanerTest\removable.exe")
        f.ScanRegistry()
        Assert.Equal({"11|hkey_local_machine\software\microsoft\windows\help|regcleanertest.hlp|c:\regcleanertest\regcleanertest.hlp"}, Rows(f))
        IgnRemDrvs = 0
        f.ScanRegistry()
        Assert.Equal({"11|hkey_local_machine\software\microsoft\windows\help|regcleanertest.hlp|c:\regcleanertest\regcleanertest.hlp",
                      "5|hkey_current_user\" & LCase(CV) & "run|regcleanertestdrive|q:\regcleanertest\removable.exe"}, Rows(f))
    End Sub

    <Fact>
    Public Sub ACategoryFilterShowsItsRowsAndShowAllBringsBackTheOthersAsTheyWere()
        Dim f = Start()
        Put(CU, CV & "Run", "RegCleanerTestRun", "C:\RegCleanerTest\run.exe")
        Put(LM, CV & "SharedDLLs", "C:\RegCleanerTest\filter.dll", 1)
        f.ScanRegistry()
        Dim run = f.ListView1.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "RegCleanerTestRun")
        ' Unchecked before filtering so the test can see that the check state survives the round
        ' trip.
        run.Checked = False
        ' Items: Show all, Selected only, then the twelve categories; shared DLLs are the fifth.
        f.ToolStripDropDownButton1.DropDownItems(2 + 4).PerformClick()
        ' The filter keeps only rows with image 6, the shared-DLL image.
        Assert.True(f.ListView1.Items.Cast(Of ListViewItem).All(Function(i) i.ImageIndex = 6))
        Assert.Single(Rows(f))
        Assert.False(f.ToolStripMenuItem17.Checked)
        f.ToolStripMenuItem17.PerformClick()
        Assert.True(f.ToolStripMenuItem17.Checked)
        Assert.Equal(2, Rows(f).Count)
        Assert.False(run.Checked)
        ' The row that comes back is the same object, again in ListView1 with its check state
        ' kept.
        Assert.Same(f.ListView1, run.ListView)
    End Sub

    <Fact>
    Public Sub ASecondFixFromTheOneClickWindowStartsForm2sBarAgain()
        Dim f = Start()
        Dim bar = Global.ALNOTOR.My.MyProject.Forms.Form2.ProgressBar1
        ' A fixed backup path, so both passes write to the same file, which is removed in Finally.
        vBackUPpath = AppPath() & "Backup\Registry Cleaner [ID RegCleanerTestTwice].Backup"
        Try
            For Each n In {"One", "Two"}
                Put(CU, CV & "Run", "RegCleanerTest" & n, "C:\RegCleanerTest\" & n & ".exe")
                f.ScanRegistry()
                f.ToolStripMenuItem12.PerformClick()
                For Each i As ListViewItem In f.ListView1.Items
                    ' Each pass checks the planted Run values that its own scan found.
                    i.Checked = i.SubItems(1).Text.StartsWith("RegCleanerTest")
                Next
                ' What Form6 does: maximum = checked x 2, the value left as it was; the backup is the first half.
                bar.Maximum = f.AutoScanErrInitCheck.CheckedItems.Count * 2
                f.CreateBackupAutomatic()
                ' With n checked rows, the maximum is 2n and the backup must bring the value to n.
                ' On the second pass this shows the bar started again rather than carrying on from
                ' the first run.
                Assert.Equal(bar.Maximum \ 2, bar.Value)
                f.DeleteErrors()
            Next
        Finally
            File.Delete(vBackUPpath)
        End Try
    End Sub

End Class
