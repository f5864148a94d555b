' Exercises the startup tab of the main window end to end, against the real registry, the startup
' folder and the task scheduler. Each test creates entries, then drives the list view through its
' toolbar and menu items and checks rows, tags and system state. Shown opens the shared window on
' the tab, Row and SelectOnly find and select rows by their text, and each Finally calls CleanUp
' so one test's entries do not leak into the next. The restore tests read back the backup records
' that disabling and deleting leave under the Backup folder.
Imports Microsoft.Win32

''' <summary>Startup manager (tab 4): list, add, disable/enable, delete and restore.</summary>
Public Class StartupManagerTests
    Private Const RunKey As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Run"
    ''' <summary>
    ''' The 32-bit registry view of the machine Run key; CleanUp does not touch it, so the test
    ''' using it removes it itself.
    ''' </summary>
    Private Const Wow32RunKey As String = "SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\Run"
    ''' <summary>
    ''' A logon-triggered task with a PT30S delay, which the list is expected to show as a delay of
    ''' "30".
    ''' </summary>
    Private Const TaskXmlText As String = "<Task version=""1.2"" xmlns=""http://schemas.microsoft.com/windows/2004/02/mit/task""><Triggers><LogonTrigger><Delay>PT30S</Delay></LogonTrigger></Triggers>" &
        "<Actions Context=""Author""><Exec><Command>/bin/true</Command><Arguments>-t</Arguments></Exec></Actions></Task>"

    ''' <summary>
    ''' TestApp.Start returns the same form on every call, so rows and selection can carry over
    ''' between tests; pumping lets the switch to tab index 4 settle before a test acts.
    ''' </summary>
    Private Shared Function Shown() As Form1
        Dim f As Form1 = TestApp.Start()
        f.TabControl1.SelectedIndex = 4
        TestApp.Pump()
        Return f
    End Function

    ''' <summary>
    ''' Returns Nothing when no row has that text, which the delete test relies on to prove a row is
    ''' gone.
    ''' </summary>
    Private Shared Function Row(ByVal f As Form1, ByVal name As String) As ListViewItem
        Return f.ListView4.Items.Cast(Of ListViewItem).FirstOrDefault(Function(i) i.Text = name)
    End Function

    ''' <summary>
    ''' Clears the selection of every other row, so a menu action touches only the named rows.
    ''' </summary>
    Private Shared Sub SelectOnly(ByVal f As Form1, ParamArray names() As String)
        For Each i As ListViewItem In f.ListView4.Items
            i.Selected = names.Contains(i.Text)
        Next
    End Sub

    Private Shared Function UserLnk(ByVal name As String) As String
        Return GetSpecialFolderPath(Folder.CSIDL_STARTUP) & "\" & name & ".lnk"
    End Function

    ''' <summary>
    ''' Removes the name from both Run hives, the user shortcut and the task, and deletes the main
    ''' backup file and the task backup files so each test starts without old records.
    ''' </summary>
    Private Shared Sub CleanUp(ByVal name As String)
        DelRegValue("HKEY_CURRENT_USER\" & RunKey, name)
        DelRegValue("HKEY_LOCAL_MACHINE\" & RunKey, name)
        File.Delete(UserLnk(name))
        DelTask(name)
        File.Delete(AppPath() & "Backup\StartUP Manager.Backup")
        For Each b As String In Directory.GetFiles(AppPath() & "Backup", "Task Scheduler [[]*")
            File.Delete(b)
        Next
    End Sub

    <Fact>
    Public Sub ListsRunValuesShortcutsAndTasks()
        Dim f As Form1 = Shown()
        Try
            SetRegValue(RegistryHive.CurrentUser, RunKey, "SUpTestCU", "/bin/true -c", RegistryValueKind.String)
            SetRegValue(RegistryHive.LocalMachine, RunKey, "SUpTestLM", "/bin/true -m", RegistryValueKind.String)
            CreateLink(GetSpecialFolderPath(Folder.CSIDL_STARTUP), "SUpTestLnk.lnk", "/bin/true", "-l")
            Assert.True(RestoreTask("\", "SUpTestTask", TaskXmlText))
            ' The assertions below expect this refresh to list all four new entries.
            f.ToolStripButton3.PerformClick()

            ' SubItems(3) holds the command and SubItems(4) the location; a shortcut's command is
            ' its quoted target followed by its arguments.
            Assert.Equal("HKCU\Run", Row(f, "SUpTestCU").SubItems(4).Text)
            Assert.Equal("/bin/true -m", Row(f, "SUpTestLM").SubItems(3).Text)
            Assert.Equal("""/bin/true"" -l", Row(f, "SUpTestLnk").SubItems(3).Text)
            Assert.Equal("StartUP Folder\Current User", Row(f, "SUpTestLnk").SubItems(4).Text)
            Assert.Equal("9", Row(f, "SUpTestTask").Tag)
            Assert.Equal("30", Row(f, "SUpTestTask").SubItems(2).Tag.ToString)
            ' Each row must have one image in both image lists, and the status label must end with
            ' the row count.
            Assert.Equal(f.ListView4.Items.Count, f.ImageList5ForSrartUp.Images.Count)
            Assert.Equal(f.ListView4.Items.Count, f.ImageList5ForSrartUpB.Images.Count)
            Assert.EndsWith(" " & f.ListView4.Items.Count, f.ToolStripLabel5.Text)
        Finally
            CleanUp("SUpTestCU") : CleanUp("SUpTestLM") : CleanUp("SUpTestLnk") : CleanUp("SUpTestTask")
        End Try
    End Sub

    <Fact>
    Public Sub AddThroughForm4Appears()
        Dim f As Form1 = Shown()
        ' The timer fills in Form4 while ToolStripButton4 has it open; it waits until the form is
        ' visible and stops itself so it acts only once.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim f4 As Form4 = Global.ALNOTOR.My.MyProject.Forms.Form4
                               If Not f4.Visible Then Exit Sub
                               t.Stop()
                               ' The assertions below expect index 5 to create a current-user
                               ' startup shortcut.
                               f4.ComboBox1.SelectedIndex = 5
                               f4.TextBox1.Text = "/bin/true"
                               f4.TextBox2.Text = "SUpTestAdd"
                               f4.Button1.PerformClick()
                           End Sub
        Try
            t.Start()
            f.ToolStripButton4.PerformClick()
            Assert.True(File.Exists(UserLnk("SUpTestAdd")))
            ' Separators are normalized before comparing, so only the path itself has to match.
            Assert.Equal(UserLnk("SUpTestAdd").Replace("\", "/"), Row(f, "SUpTestAdd").Tag.ToString.Replace("\", "/"))
        Finally
            t.Dispose()
            CleanUp("SUpTestAdd")
        End Try
    End Sub

    <Fact>
    Public Sub DisabledItemGreysAndComesBackWhenEnabled()
        Dim f As Form1 = Shown()
        Try
            SetRegValue(RegistryHive.CurrentUser, RunKey, "SUpTestDis", "/bin/true -d", RegistryValueKind.String)
            Assert.True(RestoreTask("\", "SUpTestTask", TaskXmlText))
            f.StartUPRunKeys()
            SelectOnly(f, "SUpTestDis", "SUpTestTask")
            ' Disabling removes the Run value, which GetRegValue then reports as
            ' "vErrorV64/32_NoName"; the row gets Tag "7" and dim grey text, and the task's
            ' SubItems(1).Tag becomes "0".
            f.ToolStripMenuItem13.PerformClick()
            Assert.Equal("vErrorV64/32_NoName", GetRegValue(RegistryHive.CurrentUser, RunKey, "SUpTestDis"))
            Assert.Equal("7", Row(f, "SUpTestDis").Tag)
            Assert.Equal(Color.DimGray, Row(f, "SUpTestDis").ForeColor)
            Assert.Equal("0", Row(f, "SUpTestTask").SubItems(1).Tag)

            SelectOnly(f, "SUpTestDis", "SUpTestTask")
            ' Enabling rewrites the original command, clears the row tag, sets the task's flag
            ' back to "1" and drops the item's record from the backup file.
            f.ToolStripMenuItem10.PerformClick()
            Assert.Equal("/bin/true -d", GetRegValue(RegistryHive.CurrentUser, RunKey, "SUpTestDis"))
            Assert.Null(Row(f, "SUpTestDis").Tag)
            Assert.Equal("1", Row(f, "SUpTestTask").SubItems(1).Tag)
            Assert.DoesNotContain("SUpTestDis", File.ReadAllText(AppPath() & "Backup\StartUP Manager.Backup"))
        Finally
            CleanUp("SUpTestDis") : CleanUp("SUpTestTask")
        End Try
    End Sub

    <Fact>
    Public Sub DeletedItemsAreGoneAndRestorableFromTheRestoreCenter()
        Dim f As Form1 = Shown()
        Try
            SetRegValue(RegistryHive.CurrentUser, RunKey, "SUpTestDel", "/bin/true -x", RegistryValueKind.String)
            CreateLink(GetSpecialFolderPath(Folder.CSIDL_STARTUP), "SUpTestLnk.lnk", "/bin/true", "-l")
            Assert.True(RestoreTask("\", "SUpTestTask", TaskXmlText))
            f.StartUPRunKeys()
            SelectOnly(f, "SUpTestDel", "SUpTestLnk", "SUpTestTask")
            ' Deleting removes the row, the Run value, the shortcut and the task.
            f.ToolStripMenuItem14.PerformClick()
            Assert.Null(Row(f, "SUpTestDel"))
            Assert.Equal("vErrorV64/32_NoName", GetRegValue(RegistryHive.CurrentUser, RunKey, "SUpTestDel"))
            Assert.False(File.Exists(UserLnk("SUpTestLnk")))
            Assert.False(InitTask("SUpTestTask"))

            ' GetBackups fills VListRCenter with records whose fields are split on "‡;|‡". Task
            ' records name a file in the Backup folder; any other record gives a path to which
            ' "\StartUp Manager" is appended.
            Global.ALNOTOR.My.MyProject.Forms.Form16.GetBackups(AppPath() & "Backup")
            For Each r As String In VListRCenter.Where(Function(v) InStr(v, "SUpTest") > 0)
                Dim p() As String = Split(r, "‡;|‡")
                If p(0) = "Task Scheduler" Then
                    Global.ALNOTOR.My.MyProject.Forms.Form16.RestoreBackup(AppPath() & "Backup\" & p(1), True)
                Else
                    Global.ALNOTOR.My.MyProject.Forms.Form16.RestoreBackup(p(1) & "\StartUp Manager", False)
                End If
            Next
            Assert.Equal("/bin/true -x", GetRegValue(RegistryHive.CurrentUser, RunKey, "SUpTestDel"))
            Assert.Equal("""/bin/true"" -l", GetTarget(UserLnk("SUpTestLnk")))
            Assert.True(InitTask("SUpTestTask"))
        Finally
            CleanUp("SUpTestDel") : CleanUp("SUpTestLnk") : CleanUp("SUpTestTask")
        End Try
    End Sub

    <Fact>
    Public Sub TheRestoreCenterRestoresAnUnquotedCommandAndKeepsThe32BitRecordsWhenAnotherIsDeleted()
        Dim f As Form1 = Shown()
        Dim rc As Form16 = Global.ALNOTOR.My.MyProject.Forms.Form16
        Try
            SetRegValue(RegistryHive.LocalMachine, Wow32RunKey, "SUpTest32", "/bin/true -w", RegistryValueKind.String)
            f.StartUPRunKeys()
            SelectOnly(f, "SUpTest32")
            ' Deleting the 32-bit value leaves a record for it in the backup file, which the end
            ' of the test checks survives.
            f.ToolStripMenuItem14.PerformClick()
            ' Writes a record whose command has no quotes or arguments; restoring it must still
            ' give a shortcut with a quoted target.
            SaveRegBackUP(AppPath() & "Backup\StartUP Manager.Backup", "Current User|01.01.2000|1:00:00|" & GetUName() & "|", True, "SUpTestBare", "/bin/true", True, 0)

            rc.Show()
            ' Single fails unless exactly one restore-center row carries this name in its Tag.
            Dim bare As ListViewItem = rc.ListView2.Items.Cast(Of ListViewItem).Single(Function(i) InStr(i.Tag.ToString, "SUpTestBare") > 0)
            rc.RestoreBackup(bare.Tag.ToString & "\StartUp Manager", False)
            Assert.Equal("""/bin/true""", GetTarget(UserLnk("SUpTestBare")))

            bare.Checked = True
            ' Deletes only the checked record; the backup file must still hold the others.
            rc.ToolStripButton1.PerformClick()
            Dim kept As String = File.ReadAllText(AppPath() & "Backup\StartUP Manager.Backup")
            Assert.DoesNotContain("SUpTestBare", kept)
            Assert.Contains("SUpTest32", kept)
        Finally
            rc.Close()
            DelRegValue("HKEY_LOCAL_MACHINE\" & Wow32RunKey, "SUpTest32")
            CleanUp("SUpTestBare")
        End Try
    End Sub

End Class
