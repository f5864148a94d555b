''' <summary>
''' Disk cleaner, tab 1 of the main window: scan the database folders and a drive, ignore, clean.
''' The database's special folders (%WINDOWS%, %INTERNET_CACHE%) resolve under ALNOTOR_FOLDERS and
''' %TEMP% is the environment variable, so both point into a scratch folder here. The scanned drive
''' is C:, which ALNOTOR_DRIVES maps to the folder's "drive".
''' </summary>
Public Class DiskCleanerTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets a fresh scratch tree. The constructor saves the environment variables, the
    ''' ignore file and the scan globals, then builds files of distinct sizes so each listed row's
    ''' size tag identifies it. The tests drive the main window through its buttons and menu items
    ''' and read ListView9 back through Rows and Row. Dispose puts every saved value back and
    ''' removes the tree.
    ''' </summary>
    Private ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "alnotor-disk-" & Guid.NewGuid.ToString("N"))
    Private ReadOnly IgnFile As String = AppPath() & "Data\FSIgnore.jc"
    ''' <summary>
    ''' Stays Nothing when no ignore file existed, and Dispose then deletes the file instead of
    ''' restoring it.
    ''' </summary>
    Private ReadOnly IgnSaved As Byte()
    Private ReadOnly OldFolders As String = Environment.GetEnvironmentVariable("ALNOTOR_FOLDERS")
    Private ReadOnly OldTemp As String = Environment.GetEnvironmentVariable("TEMP")
    Private ReadOnly OldDrives As String = Environment.GetEnvironmentVariable("ALNOTOR_DRIVES")
    ''' <summary>
    ''' ScanDiskList is only reassigned, because Start builds a new array, so keeping the reference
    ''' is enough. ScanFileTypeCheck is changed element by element, so it is cloned.
    ''' </summary>
    Private ReadOnly OldList() As String = ScanDiskList, OldChecks() As String = CType(ScanFileTypeCheck.Clone, String())

    Public Sub New()
        If File.Exists(IgnFile) Then IgnSaved = File.ReadAllBytes(IgnFile)
        ' Starts without ignore entries, so no path ignored earlier (as
        ' AnIgnoredPathIsLeftOutOfTheNextScan writes one) hides a fixture file.
        File.Delete(IgnFile)
        Environment.SetEnvironmentVariable("ALNOTOR_FOLDERS", Root)
        Environment.SetEnvironmentVariable("TEMP", Root & "/usertemp")
        Environment.SetEnvironmentVariable("ALNOTOR_DRIVES", "C=" & Root & "/drive")
        Put("WINDOWS/Temp/a.tmp", 100)
        ' An empty folder is expected to be listed as junk with size 0.
        Directory.CreateDirectory(Root & "/WINDOWS/Temp/sub/empty")
        Put("WINDOWS/Logs/x.log", 200)
        ' The keep.txt files match no data item or file type, so they must stay out of the rows;
        ' this is why the scan test expects exactly 8.
        Put("WINDOWS/Logs/keep.txt", 10)
        Put("INTERNET_CACHE/c.dat", 300)
        Put("usertemp/u.tmp", 50)
        Put("drive/old.bak", 400)
        Put("drive/sub/t.tmp", 150)
        Put("drive/keep.txt", 10)
        Directory.CreateDirectory(Root & "/STARTMENU/Programs")
        ' Only broken.lnk has a missing target. fine.lnk points at an existing file and must not
        ' be listed.
        CreateLink(Root & "/STARTMENU/Programs", "broken.lnk", "C:\ALNOTORTest\gone.exe")
        CreateLink(Root & "/STARTMENU/Programs", "fine.lnk", Root & "/drive/keep.txt")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("ALNOTOR_FOLDERS", OldFolders)
        Environment.SetEnvironmentVariable("TEMP", OldTemp)
        Environment.SetEnvironmentVariable("ALNOTOR_DRIVES", OldDrives)
        ScanDiskList = OldList : ScanFileTypeCheck = OldChecks
        ' Clears the WIN2 switch that ADataItemSwitchedOffInTheSettingsIsNotScanned sets, then
        ' reloads the database so later tests see it again.
        writeINI(AppPath() & ConfPatch, "DBapp", "WIN2", "", True)
        GetDB()
        If IgnSaved Is Nothing Then File.Delete(IgnFile) Else File.WriteAllBytes(IgnFile, IgnSaved)
        Directory.Delete(Root, True)
    End Sub

    Private Sub Put(ByVal name As String, ByVal size As Integer)
        Directory.CreateDirectory(Path.GetDirectoryName(Root & "/" & name))
        ' New Byte(size - 1) has indices 0 to size - 1, so it holds size zero bytes; for example,
        ' 100 gives a 100-byte file.
        File.WriteAllBytes(Root & "/" & name, New Byte(size - 1) {})
    End Sub

    ''' <summary>The main window on tab 1; applications, drives and drive C: switched on as Form14 does, every file type too.</summary>
    Private Function Start() As Form1
        Dim f As Form1 = TestApp.Start()
        f.TabControl1.SelectedIndex = 1
        f.GetSet3()
        ' Each entry whose text contains "|0|" gets "|1|", which switches on every listed drive.
        ScanDiskList = ScanDiskList.Select(Function(d) Replace(d, "|0|", "|1|")).ToArray
        For i As Integer = 0 To UBound(ScanFileTypeCheck)
            ScanFileTypeCheck(i) = "1"
        Next
        Return f
    End Function

    ''' <summary>Listed rows below Root as "category|path|size tag", the path relative and with "/" (drive C: as "drive").</summary>
    Private Function Rows(ByVal f As Form1) As List(Of String)
        ' Example: a row "C:\old.bak" with Tag 400 under ".Bak" becomes
        ' ".Bak|<Root>/drive/old.bak|400", then ".Bak|drive/old.bak|400". Rows outside Root are
        ' dropped, and the result is sorted so comparisons do not depend on scan order.
        Return f.ListView9.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "|" & i.SubItems(1).Text.Replace("C:\", Root & "/drive/").Replace("\", "/") & "|" & CStr(i.Tag)).
            Where(Function(s) s.Contains(Root)).Select(Function(s) s.Replace(Root & "/", "")).OrderBy(Function(s) s).ToList
    End Function

    Private Shared Function Row(ByVal f As Form1, ByVal name As String) As ListViewItem
        ' Matches on the path's ending, so short names such as "sub/empty" work. First throws when
        ' no row matches, which fails the test.
        Return f.ListView9.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(1).Text.Replace("\", "/").EndsWith(name))
    End Function

    <Fact>
    Public Sub ScanListsTheJunkOfTheDatabaseAndTheFileTypesWithSizes()
        Dim f = Start()
        f.Button39.PerformClick()
        Dim rs = Rows(f)
        Assert.Contains("Windows: Temporary files|WINDOWS/Temp/a.tmp|100", rs)
        Assert.Contains("Windows: Temporary files|WINDOWS/Temp/sub/empty|0", rs)
        Assert.Contains("Windows: Temporary files|usertemp/u.tmp|50", rs)
        Assert.Contains("Windows: Log files|WINDOWS/Logs/x.log|200", rs)
        Assert.Contains("Internet Explorer: Temporary Internet files|INTERNET_CACHE/c.dat|300", rs)
        Assert.Contains("Windows: Broken shortcuts|STARTMENU/Programs/broken.lnk|" & New FileInfo(Root & "/STARTMENU/Programs/broken.lnk").Length, rs)
        Assert.Contains(".Bak|drive/old.bak|400", rs)
        Assert.Contains("Unnecessary files|drive/sub/t.tmp|150", rs)
        Assert.Equal(8, rs.Count)
        ' The total the window keeps must equal the sum of the size tags of the listed rows, and
        ' the global AllSizeF must hold the same value.
        Assert.Equal(f.ListView9.Items.Cast(Of ListViewItem).Sum(Function(i) Val(i.Tag)), f.DiskClrAllsize)
        Assert.Equal(CLng(f.DiskClrAllsize), AllSizeF)
        Assert.Contains(" " & f.ListView9.Items.Count & " | ", f.ToolStripLabel2.Text)
    End Sub

    <Fact>
    Public Sub AFileThatEndsInTwoSwitchedOnTypesIsListedOnce()
        Dim f = Start()
        ' Adds a user file type that old.bak also matches, besides .bak. The Finally removes the
        ' entry even when the scan throws.
        writeINI(AppPath() & ConfPatch, "DCUserFileType", "old.bak", "1", False)
        Try
            f.ScanDisk()
        Finally
            writeINI(AppPath() & ConfPatch, "DCUserFileType", "old.bak", "", True)
        End Try
        ' Single fails if old.bak shows up once for each matching type.
        Assert.Single(Rows(f), Function(s) s.EndsWith("drive/old.bak|400"))
    End Sub

    <Fact>
    Public Sub AnIgnoredPathIsLeftOutOfTheNextScan()
        Dim f = Start()
        f.ScanDisk()
        Row(f, "WINDOWS/Temp/a.tmp").Selected = True
        f.ToolStripMenuItem6.PerformClick()
        Assert.Contains("a.tmp", File.ReadAllText(IgnFile))
        f.ScanDisk()
        Dim rs = Rows(f)
        Assert.DoesNotContain(rs, Function(s) s.Contains("a.tmp"))
        Assert.Contains("Windows: Log files|WINDOWS/Logs/x.log|200", rs)
    End Sub

    <Fact>
    Public Sub CleanDeletesTheCheckedAndKeepsTheUncheckedAndFilesInUse()
        Dim f = Start()
        f.ScanDisk()
        f.ToolStripButton6.PerformClick()
        ' c.dat and old.bak are left unchecked and must survive the clean.
        For Each n As String In {"a.tmp", "x.log", "sub/empty", "broken.lnk", "u.tmp", "sub/t.tmp"}
            Row(f, n).Checked = True
        Next
        ' Form3 is answered from a timer tick because the clean runs inside the PerformClick call
        ' below. The timer stops before clicking, so Form3's button is clicked only once.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim f3 As Form3 = Global.ALNOTOR.My.MyProject.Forms.Form3
                               If f3.Visible Then t.Stop() : f3.Button1.PerformClick()
                           End Sub
        ' FileShare.None locks u.tmp while the clean runs, so its deletion fails. The file must
        ' stay, and its row must stay checked.
        Using inUse As New FileStream(Root & "/usertemp/u.tmp", FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            t.Start()
            f.ToolStripButton1.PerformClick()
        End Using
        For Each n As String In {"WINDOWS/Temp/a.tmp", "WINDOWS/Logs/x.log", "STARTMENU/Programs/broken.lnk", "drive/sub/t.tmp"}
            Assert.False(File.Exists(Root & "/" & n), n)
        Next
        Assert.False(Directory.Exists(Root & "/WINDOWS/Temp/sub/empty"))
        Assert.True(File.Exists(Root & "/INTERNET_CACHE/c.dat") And File.Exists(Root & "/drive/old.bak"))
        Assert.True(File.Exists(Root & "/usertemp/u.tmp"))
        Assert.True(Row(f, "u.tmp").Checked)
        ' Only c.dat, old.bak and the locked u.tmp remain below Root.
        Assert.Equal(3, Rows(f).Count)
        Assert.Equal(f.ListView9.Items.Cast(Of ListViewItem).Sum(Function(i) Val(i.Tag)), f.DiskClrAllsize)
    End Sub

    <Fact>
    Public Sub ADataItemSwitchedOffInTheSettingsIsNotScanned()
        Dim f = Start()
        writeINI(AppPath() & ConfPatch, "DBapp", "WIN2", "0", False)
        GetDB()
        ' Setting WIN2 to "0" must switch off both "Log files" data items once GetDB reloads the
        ' database.
        Assert.Equal({"0", "0"}, theAPP.Where(Function(a) a.iDataName = "Log files").Select(Function(a) a.SelForFind).ToArray)
        f.ScanDisk()
        Dim rs = Rows(f)
        Assert.DoesNotContain(rs, Function(s) s.Contains("x.log"))
        Assert.Contains("Windows: Temporary files|WINDOWS/Temp/a.tmp|100", rs)
    End Sub

    <Fact>
    Public Sub SelectedOnlyShowsTheCheckedRowsAndShowAllBringsTheRestBack()
        Dim f = Start()
        f.ScanDisk()
        Dim all As Integer = f.ListView9.Items.Count
        Row(f, "c.dat").Checked = False
        f.ToolStripMenuItem18.PerformClick()
        ' Only the row for c.dat, the one that was unchecked, disappears.
        Assert.Equal(all - 1, f.ListView9.Items.Count)
        Assert.True(f.ListView9.Items.Cast(Of ListViewItem).All(Function(i) i.Checked))
        f.ToolStripMenuItem16.PerformClick()
        Assert.Equal(all, f.ListView9.Items.Count)
    End Sub

End Class
