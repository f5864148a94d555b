Imports Microsoft.Win32

''' <summary>One-click scan and clean (Form6), the schedule set in Form19 and the scheduled run.</summary>
Public Class OneClickScheduleTests
    Implements IDisposable

    Private Const TaskName As String = "JCleaner_schedule"
    Private Const RunKey As String = "Software\Microsoft\Windows\CurrentVersion\Run"
    Private Const RunMRU As String = "Software\Microsoft\Windows\CurrentVersion\Explorer\RunMRU"
    ' Special folders and %TEMP% point into a scratch folder, so the disk part finds only what is planted there.
    Private ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "alnotor-oneclick-" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' Junk sits under the scratch folder's WINDOWS/Temp; Has later looks for that path with
    ''' forward slashes.
    ''' </summary>
    Private ReadOnly Junk As String = Root & "/WINDOWS/Temp/oneclick.tmp"
    ''' <summary>
    ''' The environment variables and the settings file are captured when the fields are created,
    ''' before the constructor changes them, so Dispose can put each one back.
    ''' </summary>
    Private ReadOnly OldFolders As String = Environment.GetEnvironmentVariable("ALNOTOR_FOLDERS")
    Private ReadOnly OldTemp As String = Environment.GetEnvironmentVariable("TEMP")
    Private ReadOnly OldDrives As String = Environment.GetEnvironmentVariable("ALNOTOR_DRIVES")
    Private ReadOnly Conf As String = AppPath() & ConfPatch
    ''' <summary>
    ''' Nothing when no settings file existed; Dispose then deletes the file instead of rewriting
    ''' it.
    ''' </summary>
    Private ReadOnly ConfSaved As Byte() = If(File.Exists(AppPath() & ConfPatch), File.ReadAllBytes(AppPath() & ConfPatch), Nothing)

    Public Sub New()
        ' The main window has started once, as before every test: the program's Data and Backup folders exist.
        TestApp.Start()
        Environment.SetEnvironmentVariable("ALNOTOR_FOLDERS", Root)
        Environment.SetEnvironmentVariable("TEMP", Root & "/usertemp")
        ' Drive C: is the scratch folder's "c", with junk and one program that exists.
        Environment.SetEnvironmentVariable("ALNOTOR_DRIVES", "C=" & Root & "/c")
        Directory.CreateDirectory(Path.GetDirectoryName(Junk))
        ' 100 zero bytes, since New Byte(99) spans indices 0 to 99; drive.tmp gets 10.
        File.WriteAllBytes(Junk, New Byte(99) {})
        Directory.CreateDirectory(Root & "/c/OneClickTest")
        File.WriteAllBytes(Root & "/c/OneClickTest/drive.tmp", New Byte(9) {})
        File.WriteAllText(Root & "/c/OneClickTest/ok.exe", "")
        ' Flushed, so a program started from here sees them too.
        Using k As RegistryKey = Registry.CurrentUser.CreateSubKey(RunKey)
            ' gone.exe does not exist under the mapped drive, so this entry is broken. ok.exe maps
            ' to Root/c/OneClickTest/ok.exe, created above, so that entry is expected to stay.
            k.SetValue("OneClickTest", "C:\OneClickTest\gone.exe /min")
            k.SetValue("OneClickTestOk", "C:\OneClickTest\ok.exe") : k.Flush()
        End Using
        Using k As RegistryKey = Registry.CurrentUser.CreateSubKey(RunMRU)
            ' The history part is expected to find this value and the run to remove it.
            k.SetValue("oc", "oneclicktest.exe\1") : k.Flush()
        End Using
        ' Settings as the settings window writes them (Form6 reloads them): registry, the startup
        ' category only, paths on removable drives ignored as by default; disk, the applications' folders and drive C:; history, the Run list.
        For Each k As String In {"ActiveX/Com", "FileType", "AppPath", "StartUP", "SharedDll", "Uninstall", "HistoryList", "StartMenu", "Font", "Help", "Sound", "DeepScan", "IgnoredRemovableDrives"}
            writeINI(Conf, "ScanRegSetting", k, If(k = "StartUP" Or k = "IgnoredRemovableDrives", "1", "0"), False)
        Next
        For Each k As String In {"soft", "drives", "C:"}
            writeINI(Conf, "DiskCleaner", k, "1", False)
        Next
        For i As Integer = 0 To 16
            writeINI(Conf, "History", i.ToString, If(i = 1, "1", "0"), False)
        Next
    End Sub

    ''' <summary>
    ''' Removes the planted values; DeleteValue with False does not throw if a run already deleted
    ''' them. It then restores or deletes the settings file and calls the window's GetSet methods.
    ''' Only after that are the environment variables restored and the scratch folder deleted.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Registry.CurrentUser.CreateSubKey(RunKey).DeleteValue("OneClickTest", False)
        Registry.CurrentUser.CreateSubKey(RunKey).DeleteValue("OneClickTestOk", False)
        Registry.CurrentUser.CreateSubKey(RunMRU).DeleteValue("oc", False)
        If ConfSaved Is Nothing Then File.Delete(Conf) Else File.WriteAllBytes(Conf, ConfSaved)
        Dim f As Form1 = TestApp.Start()
        f.GetSet2() : f.GetSet3() : f.GetSet4() : f.GetSet9() : f.GetSet10()
        Environment.SetEnvironmentVariable("ALNOTOR_FOLDERS", OldFolders)
        Environment.SetEnvironmentVariable("TEMP", OldTemp)
        Environment.SetEnvironmentVariable("ALNOTOR_DRIVES", OldDrives)
        Directory.Delete(Root, True)
    End Sub

    ''' <summary>The seven options from slot First on: all three parts, auto delete after 1 s, no rescan.</summary>
    Private Shared Sub AutoDelete(ByVal First As Integer)
        ' Called with 28, this fills SettingAPP(28) to SettingAPP(34) with 1, 1, 1, 1, 0, 1, 0.
        Dim v() As String = {"1", "1", "1", "1", "0", "1", "0"}
        For i As Integer = 0 To 6
            SettingAPP(First + i) = v(i)
        Next
    End Sub

    ''' <summary>
    ''' Searches every sub-item of every row. Both sides are lower-cased and the row's backslashes
    ''' become slashes, so "C:/OneClickTest/drive.tmp" matches a row showing
    ''' C:\OneClickTest\drive.tmp.
    ''' </summary>
    Private Shared Function Has(ByVal l As ListView, ByVal Text As String) As Boolean
        Return l.Items.Cast(Of ListViewItem).Any(Function(r) r.SubItems.Cast(Of ListViewItem.ListViewSubItem).Any(Function(c) LCase(c.Text).Replace("\", "/").Contains(LCase(Text))))
    End Function

    ''' <summary>Pumps messages until Form6's run is over (CurAutoOperation 3), at most 30 s.</summary>
    Private Shared Sub WaitForRun()
        ' The 30 s deadline keeps a stuck run from hanging the test; the caller's assertion on
        ' CurAutoOperation then reports the failure.
        Dim t As Date = Now.AddSeconds(30)
        Do While CurAutoOperation <> 3 And Now < t
            ' DoEvents lets Form6's timers and the window run on this same thread while the loop
            ' waits.
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    <Fact>
    Public Sub OneClickFindsAllThreeKindsAndDeletesThemAfterTheCountdown()
        Dim f As Form1 = TestApp.Start()
        ' Slots 28 to 34 select all three parts, automatic delete after 1 s and no rescan.
        AutoDelete(28)
        ' The one-click button stays reachable when a registry scan has hidden the start panel.
        f.TabControl1.SelectedIndex = 0
        f.Panel1.Visible = False
        f.Button15.PerformClick()
        ' The default instance that the button click opened.
        Dim f6 As Form6 = Global.ALNOTOR.My.MyProject.Forms.Form6
        Try
            ' The countdown timer and its label show that the automatic delete is pending.
            Assert.True(f6.Timer2.Enabled)
            Assert.True(f6.Label3.Visible)
            Assert.True(Has(f.ListView1, "oneclicktest/gone.exe"))
            ' ok.exe exists on the mapped drive, so its Run value must not be listed.
            Assert.False(Has(f.ListView1, "oneclicktest/ok.exe"))
            Assert.True(Has(f.ListView9, "WINDOWS/Temp/oneclick.tmp"))
            Assert.True(Has(f.ListView9, "C:/OneClickTest/drive.tmp"))
            Assert.True(Has(f.ListView7, "oneclicktest.exe"))
            WaitForRun()
            Assert.Equal(3, CurAutoOperation)
            Assert.Null(Registry.CurrentUser.OpenSubKey(RunKey).GetValue("OneClickTest"))
            Assert.NotNull(Registry.CurrentUser.OpenSubKey(RunKey).GetValue("OneClickTestOk"))
            Assert.Null(Registry.CurrentUser.OpenSubKey(RunMRU).GetValue("oc"))
            Assert.False(File.Exists(Junk) Or File.Exists(Root & "/c/OneClickTest/drive.tmp"))
            ' The one-click backup records the deleted Run value.
            Assert.Contains("OneClickTest", File.ReadAllText(PathForOneBackF))
            File.Delete(PathForOneBackF)
        Finally
            ' Closed in Finally so a failed assertion does not leave Form6 open for the next test.
            f6.Close()
        End Try
        ' Once Form6 is closed, the main window is expected back at full opacity and in normal
        ' state.
        Assert.Equal(1.0, f.Opacity)
        Assert.Equal(FormWindowState.Normal, f.WindowState)
    End Sub

    <Fact>
    Public Sub StartedWithScheduleTheProgramCleansHiddenAndEndsByItself()
        ' Schedule values are written as key=value pairs split at "="; the constructor's settings
        ' still decide what each part scans.
        For Each kv As String In {"JRC=1", "JDC=1", "JHC=1", "AutoDel=1", "AutoReScan=0", "SecToADel=1", "ShowWindow=2"}
            writeINI(Conf, "Schedule", Split(kv, "=")(0), Split(kv, "=")(1), False)
        Next
        Dim before = Directory.GetFiles(AppPath() & "Backup")
        ' Mono finds ALNOTOR.exe.config (dll map, redirects) only by the "/" path of the program.
        Dim exe As String = GetType(Form1).Assembly.Location
        ' The child process inherits this process's environment, so the scratch-folder variables
        ' set in the constructor apply to it too.
        Using p As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """ -schedule") With {.UseShellExecute = False})
            Dim Ended As Boolean = p.WaitForExit(60000)
            ' A process that overruns is killed, so none is left running, and the assertion below
            ' then reports the timeout.
            If Not Ended Then p.Kill()
            Assert.True(Ended)
        End Using
        ' The disk part removed the junk even though the program ran without the user.
        Assert.False(File.Exists(Junk))
        Dim made = Directory.GetFiles(AppPath() & "Backup").Except(before).ToList
        Try
            ' The registry part and the history part each wrote a backup holding the planted
            ' values. Every new backup is deleted in Finally, whether or not these checks pass.
            Assert.Contains(made, Function(b) Path.GetFileName(b).StartsWith("Registry Cleaner") AndAlso File.ReadAllText(b).Contains("OneClickTest"))
            Assert.Contains(made, Function(b) Path.GetFileName(b).StartsWith("History List") AndAlso File.ReadAllText(b).Contains("oneclicktest.exe"))
        Finally
            made.ForEach(Sub(b) File.Delete(b))
        End Try
    End Sub

    ''' <summary>Runs Click while a modal dialog of type T is up (the test thread waits in ShowDialog).</summary>
    Private Shared Function WhenShown(Of T As Form)(ByVal Click As Action(Of T)) As Timer
        ' A Windows Forms timer, so its ticks arrive through the message loop that ShowDialog
        ' runs. Click therefore runs on the UI thread while the dialog is up.
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                Dim d As T = Application.OpenForms.OfType(Of T).FirstOrDefault
                                If d Is Nothing OrElse Not d.Visible Then Exit Sub
                                ' Stopped before Click, so the action runs once even if the dialog
                                ' stays open for a while.
                                tm.Stop()
                                Click(d)
                            End Sub
        tm.Start()
        ' Returned so the caller's Using disposes it; if the dialog never appears, the timer keeps
        ' ticking until then.
        Return tm
    End Function

    Private Shared Sub Call_(ByVal o As Object, ByVal name As String, ParamArray args() As Object)
        ' Finds an instance method by name, public or not, and invokes it. If the name is not
        ' found, GetMethod returns Nothing and the call throws.
        o.GetType().GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).Invoke(o, args)
    End Sub

    <Fact>
    Public Sub ScheduleSetInForm19IsListedAndRemovable()
        Dim f As Form1 = TestApp.Start()
        Dim f14 As Form14 = Global.ALNOTOR.My.MyProject.Forms.Form14
        ' Removed first, so a task left from an earlier run cannot make the status read Works.
        DelTask(TaskName)
        Try
            f14.Show()
            TestApp.Pump()
            Call_(f14, "LinkLabel5_Click", f14, EventArgs.Empty)
            ' LinkLabel5_Click refreshes the status shown at the end of GroupBox11's text.
            Assert.EndsWith("[Stopped]", f14.GroupBox11.Text)
            Using tm As Timer = WhenShown(Of Form19)(Sub(d)
                                                         d.ComboBox1.SelectedIndex = 1
                                                         d.ComboBox2.SelectedIndex = 2
                                                         d.DateTimePicker1.Value = New Date(2020, 1, 1, 21, 30, 0)
                                                         d.Button1.PerformClick()
                                                     End Sub)
                ' OnLinkClicked is protected on LinkLabel, hence the reflection call. It raises
                ' the click that shows Form19 modally, and the timer above fills in the dialog and
                ' confirms it.
                Call_(f14.LinkLabel6, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(f14.LinkLabel6.Links(0)))
            End Using
            Dim xml As String = File.ReadAllText(Path.Combine(ScheduleService.Root(), TaskName & ".xml"))
            ' Only the time of day in StartBoundary is checked.
            Assert.Contains("T21:30:00</StartBoundary>", xml)
            Assert.Contains("<Arguments>-schedule</Arguments>", xml)
            ' InitTask is expected to find the task in the root folder once Form19 has saved it.
            Assert.True(InitTask(TaskName, "\"))
            Call_(f14, "LinkLabel5_Click", f14, EventArgs.Empty)
            Assert.EndsWith("[Works]", f14.GroupBox11.Text)
            ' Removing: the startup manager lists the task and deletes it (with a backup).
            f.TabControl1.SelectedIndex = 4
            f.StartUPRunKeys()
            Assert.Contains(f.ListView4.Items.Cast(Of ListViewItem), Function(r) r.Text = TaskName)
            For Each r As ListViewItem In f.ListView4.Items
                ' The startup manager's delete acts on the selected row, so only the task's row is
                ' selected.
                r.Selected = r.Text = TaskName
            Next
            Dim before = Directory.GetFiles(AppPath() & "Backup")
            f.ToolStripMenuItem14.PerformClick()
            ' The backups written by the delete are removed straight away.
            For Each b As String In Directory.GetFiles(AppPath() & "Backup").Except(before)
                File.Delete(b)
            Next
            Assert.False(InitTask(TaskName, "\"))
            Call_(f14, "LinkLabel5_Click", f14, EventArgs.Empty)
            Assert.EndsWith("[Stopped]", f14.GroupBox11.Text)
        Finally
            f14.Close()
            ' Deleted again in Finally, so a failure part way through leaves no task registered.
            DelTask(TaskName)
        End Try
    End Sub

End Class
