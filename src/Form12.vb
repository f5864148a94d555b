' Backs up and restores the Windows registry in two forms: raw hive files, which are saved and
' then swapped in by ReplaceKey, and .reg exports, which are imported directly. The form lists the
' live hives from the hivelist key, writes each backup into a numbered Reg_Backup_N folder
' described by a Backup.inf INI file, and lists the existing backups so one can be restored. Long
' jobs run on one of three background threads. These threads update the UI through Invoke-based
' helpers, and each helper's target control is picked by assigning a shared field just before the
' call. Two timers animate trailing dots on the status texts while a job runs. CurOperationForBTN
' records which job the shared Button10 will start, and the NowIsRestore and NowIsWorkCreate flags
' pin the tab control while work is in progress.
Imports System.IO
Imports System.Threading
Public Class Form12
    ''' <summary>
    ''' Set to 7 while a restore runs, or while the post-reboot result screen is shown. SetTabViews
    ''' then keeps tab 1 selected. It is 0 otherwise.
    ''' </summary>
    Dim NowIsRestore As Integer = 0
    ''' <summary>
    ''' Set to 7 while a backup is being created. Button10 clicks are ignored and SetTabViews keeps
    ''' tab 0 selected.
    ''' </summary>
    Dim NowIsWorkCreate As Integer = 0
    Dim IsCurTab As Integer = 0
    ''' <summary>
    ''' One flag per .reg export target. A value of 1 makes anallizing2 export that branch. Button10
    ''' Case 2 sets all six from the checkboxes just before it starts the worker thread.
    ''' </summary>
    Dim SaveHKLM As Integer = 0
    Dim SaveSoftware As Integer = 0
    Dim SaveClasses As Integer = 0
    Dim SaveSystem As Integer = 0
    Dim SaveAllUser As Integer = 0
    Dim SaveCurUser As Integer = 0
    ''' <summary>
    ''' Extended list-view style read from ListView1 in Load, before any theming. SetWinStyle falls
    ''' back to it for an empty list and adds flags to it otherwise.
    ''' </summary>
    Dim LVDefStyle As Integer
    ''' <summary>
    ''' Follows CheckBox7. When it is 1, both backup routines gzip each saved file into a .jbackup
    ''' copy.
    ''' </summary>
    Dim NeedCompress As Integer = 0
    ''' <summary>
    ''' Set to 7 around code that changes CheckBox1, so the CheckBox1 handler returns at once
    ''' instead of checking or unchecking every other option.
    ''' </summary>
    Public stateSelCheck1 As Integer = 0
    ''' <summary>
    ''' Folder of the backup picked in LinkLabel1. An empty value means no backup is chosen, and the
    ''' restore cases of Button10 return without doing anything.
    ''' </summary>
    Dim CurSelBacupPath As String
    ''' <summary>
    ''' Target folder for new backups. It starts as the Backup root and is replaced by a freshly
    ''' created Reg_Backup_N folder before each backup thread starts.
    ''' </summary>
    Dim FullBackUpPath As String
    Dim AnalizCoplete As Integer = 0
    ''' <summary>
    ''' Sum of the GetRegSize results of the hives listed by the last GetRegHives call. Button10
    ''' multiplies it by 2 or 3 to estimate the free space needed. It is an Integer, so it is
    ''' widened with CLng before the multiply.
    ''' </summary>
    Dim AllCurSize As Integer = 0
    Dim AllAfterSize As Integer = 0
    ''' <summary>
    ''' Each background job keeps its own Thread field. The thread sets the field back to Nothing as
    ''' its last step, and Button10 starts a job only while the field is Nothing, so repeated clicks
    ''' cannot run the same job twice.
    ''' </summary>
    Dim T As Thread = Nothing
    Dim sc As SynchronizationContext
    Dim T1 As Thread = Nothing
    Dim sc1 As SynchronizationContext
    Dim T2 As Thread = Nothing
    Dim sc2 As SynchronizationContext
    ''' <summary>
    ''' Phase counters (0 to 3) for the dot animation, CurDot for Timer2 and CurDot1 for Timer1.
    ''' </summary>
    Dim CurDot As Integer
    Dim CurDot1 As Integer
    ''' <summary>
    ''' Name key of the ListView2 row that Timer2 animates. An empty string stops the row animation.
    ''' </summary>
    Dim curTagName As String
    ''' <summary>
    ''' While 0, the timers animate. At 1, each timer disables itself on its next tick.
    ''' </summary>
    Dim TimersState As Integer
    ''' <summary>
    ''' Base texts animated with dots: templbl1 on Label4 by Timer1, templbl2 on the current row by
    ''' Timer2.
    ''' </summary>
    Dim templbl1 As String
    Dim templbl2 As String
    ''' <summary>
    ''' Targets of the cross-thread helpers AddText, AddItem, AddItem1, AddValue, VisibleElement,
    ''' SelectTabV, FormCancelButton and MyProgressBar. Each helper acts on whatever the field
    ''' holds, so the field must be assigned immediately before every call.
    ''' </summary>
    Dim LabelsName As Label
    Dim ListViewName As ListView
    Dim ListViewName1 As ListView
    Dim ProgBarName As ProgressBar
    Dim ElementsName As Object
    Dim FormName As Form
    Dim JProgBarName As PBar
    Dim TabName As TabControl
    ''' <summary>
    ''' Parallel arrays with one slot per ListView2 row, filled by Button10 Case 0 before the hive
    ''' backup thread starts. Unchecked rows hold empty strings and fall into Case Else in
    ''' anallizing. The worker reads these arrays instead of the list view's check state.
    ''' </summary>
    Dim MassHives() As String
    Dim MassPath() As String
    Dim MassRoots() As String
    ''' <summary>
    ''' Job for Button10: -1 none, 0 hive backup, 1 hive restore, 2 .reg export, 3 .reg import.
    ''' </summary>
    Dim CurOperationForBTN As Integer = 0
    Dim AllcountHiveInlist As Integer = 0
    ''' <summary>
    ''' Predefined registry root key handle values from the Win32 API, passed to SaveKey and
    ''' ReplaceKey.
    ''' </summary>
    Const HKEY_LOCAL_MACHINE As Integer = &H80000002
    Const HKEY_CURRENT_USER As Integer = &H80000001
    Const HKEY_CURRENT_CONFIG As Integer = &H80000005
    Const HKEY_USERS As Integer = &H80000003
    ''' <summary>
    ''' Drive prefix put in front of the hive paths from hivelist after their device part is
    ''' removed. It is also the drive checked for free space before a backup.
    ''' </summary>
    Dim Sysdrives As String = "C:\"
    Private Sub Form12_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        Icon = Form1.Icon
        Visible = False
        ' The default extended style must be read before SetWinStyle changes the list, because
        ' SetWinStyle builds on LVDefStyle.
        LVDefStyle = SendMessage(ListView1.Handle, LVM_GETEXTENDEDLISTVIEWSTYLE, 0, 0)
        ' RBcopleate values 1 and 2 switch the form to the post-reboot result screen. Label4.Tag
        ' is set here, before the translation loop below, so that loop applies the matching text.
        Select Case RBcopleate
            Case 1
                Label3.Text = LanguageBD(331)
                Label4.Tag = 327
            Case 2
                Label3.Text = LanguageBD(331) & vbCrLf & vbCrLf & LanguageBD(339)
                Label4.Tag = 331
        End Select
        ' Each control's Tag holds a LanguageBD index. A control's text is replaced only when that
        ' entry is not blank, so a missing translation keeps the designer text.
        For Each ctl As Control In EnumerateAllControlsOnAForm(Me)
            If ctl.Tag <> "" Then
                If Trim(LanguageBD(Val(ctl.Tag))) <> "" Then ctl.Text = LanguageBD(Val(ctl.Tag))
            End If
        Next
        ' LinkLabel3 is placed 160 pixels past LinkLabel1's right edge.
        LinkLabel3.Left = LinkLabel1.Left + LinkLabel1.Width + 160
        ListView1.Columns.Clear()
        ' ListView1 shows one backup per row: folder name, type, time and user. GetAllBackups
        ' fills SubItems 1 to 3 in that order, and ListView1_ItemCheck and LinkLabel1 read them by
        ' those indices.
        ListView1.Columns.Add(New ColHeader("Key", 360, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))

        ListView1.Columns.Add(New ColHeader("Name", 85, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
        ListView1.Columns.Add(New ColHeader("Data", 165, HorizontalAlignment.Left, False, ColHeader.TypeItms.jDate, False, -1, -1))
        ListView1.Columns.Add(New ColHeader("Type", 165, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))

        ListView2.Columns.Clear()
        ' ListView2 shows a key or hive name and a status column. AddItem and Timer2 write the
        ' status column through SubItems(1).
        ListView2.Columns.Add(New ColHeader("Key", 665, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
        ListView2.Columns.Add(New ColHeader("Name", 110, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
        ListView1.Columns(0).Text = "    " & LanguageBD(304)
        ListView1.Columns(1).Text = LanguageBD(305)
        ListView1.Columns(2).Text = LanguageBD(306)
        ListView1.Columns(3).Text = LanguageBD(307)
        ListView2.Columns(0).Text = "    " & LanguageBD(313)
        ListView2.Columns(1).Text = LanguageBD(312)
        ListView1.SmallImageList = Form1.ImageList2
        ListView2.SmallImageList = Form1.ImageList2
        TabControl1.ImageList = Form1.ImageListTab
        TabControl1.TabPages(0).ImageIndex = 7
        TabControl1.TabPages(1).ImageIndex = 8
        TabControl1.TabPages(0).Text = LanguageBD(309)
        TabControl1.TabPages(1).Text = LanguageBD(308)
        ' The Backup root must exist before GetAllBackups enumerates its subfolders.
        If InitFileEX(AppPath(False) & "Backup") = False Then My.Computer.FileSystem.CreateDirectory(AppPath(False) & "Backup")

        FullBackUpPath = AppPath(False) & "Backup"
        ' Panels 3 and 4 share Panel2's position. The code shows at most one of the three at a
        ' time.
        Panel3.Location = Panel2.Location
        Panel4.Location = Panel2.Location
        GetAllBackups(AppPath(False) & "Backup")
        Button10.Visible = False

        CurOperationForBTN = -1
        ' Post-reboot branch. Everything except Label3 is hidden and the close box is disabled
        ' until processing ends.
        If (RBcopleate = 1) Or (RBcopleate = 2) Then
            TabControl1.SelectedIndex = 1
            NowIsRestore = 7
            Panel2.Parent = TabPage1
            Panel2.Visible = True
            Panel3.Visible = False
            Panel4.Visible = False
            ListView1.Visible = False
            ListView2.Visible = False
            Button10.Visible = False
            CheckBox8.Visible = False
            Label3.Visible = True
            LinkLabel1.Visible = False
            LinkLabel3.Visible = False
            ControlBox = False
            ' ListView2 must be filled here, because the checks below find each hive's folder
            ' through SubItems(0).Tag.
            GetRegHives()
            ' Rollback mode needs at least one leftover <hive>.old beside a live hive file. If
            ' none is found, d stays 0 and the form closes without doing anything else.
            If RBcopleate = 2 Then
                Dim d As Integer = 0
                For i = 0 To ListView2.Items.Count - 1
                    If InitFileEX(GetOnlyPathFolder(ListView2.Items(i).SubItems(0).Tag) & "\" & ListView2.Items(i).Text & ".old") = True Then
                        d = d + 1
                    End If
                Next
                If d = 0 Then
                    Close()
                    Exit Sub
                End If
            End If
            ' Removes the startup shortcut created by the hive restore in Button10 Case 1, so the
            ' program is not started again at the next logon.
            My.Computer.FileSystem.DeleteFile(GetSpecialFolderPath(Module2API.Folder.CSIDL_STARTUP) & "\JC_RegBackup.lnk")
            If RBcopleate = 1 Then
                Label3.Text = LanguageBD(331)
                Label4.Text = LanguageBD(327)

            End If
            If RBcopleate = 2 Then
                Dim d As Integer = 0
                ' When RollBacupNoView is True, the form stays hidden, does the archiving below
                ' and then closes.
                If RollBacupNoView = False Then Visible = True
                Label3.Text = LanguageBD(331) & vbCrLf & vbCrLf & LanguageBD(339)
                Label4.Text = LanguageBD(331)

                If InitFileEX(AppPath(False) & "Backup") = False Then My.Computer.FileSystem.CreateDirectory(AppPath(False) & "Backup")
                ' The previous RollBack folder is removed with all its contents, so only one
                ' rollback set is kept.
                If InitFileEX(AppPath(False) & "Backup\RollBack") = True Then My.Computer.FileSystem.DeleteDirectory(AppPath(False) & "Backup\RollBack", FileIO.DeleteDirectoryOption.DeleteAllContents)

                If InitFileEX(AppPath(False) & "Backup\RollBack") = False Then My.Computer.FileSystem.CreateDirectory(AppPath(False) & "Backup\RollBack")


                ' The header is written with blank Count and Time first, and both are filled after
                ' the loop. anallizing uses the same pattern.
                writeINI(AppPath(False) & "Backup\RollBack\Backup.inf", "Inf", "Count", " ", False)
                writeINI(AppPath(False) & "Backup\RollBack\Backup.inf", "Inf", "Type", "Hives", False)
                writeINI(AppPath(False) & "Backup\RollBack\Backup.inf", "Inf", "Time", " ", False)
                writeINI(AppPath(False) & "Backup\RollBack\Backup.inf", "Inf", "User", GetUName(False), False)
                ' For each hive with an .old file, the file is gzipped into
                ' RollBack\<hive>.jbackup and recorded in INI section d with Hive, Type (0 for
                ' MACHINE, 1 for USER) and the full hive path. The .old file is deleted only if
                ' compression succeeded, while the .Backup and log files are deleted either way. d
                ' advances only on success. For example, if SYSTEM packs as section "0" and the
                ' next hive fails, that hive's keys written to "1" are overwritten by the next
                ' hive that packs.
                For i = 0 To ListView2.Items.Count - 1
                    If InitFileEX(GetOnlyPathFolder(ListView2.Items(i).SubItems(0).Tag) & "\" & ListView2.Items(i).Text & ".old") = True Then
                        Dim packed As Boolean = False
                        Select Case LCase(ListView2.Items(i).Tag)
                            Case LCase("MACHINE")
                                packed = GZIP.CompressFile(GetOnlyPathFolder(ListView2.Items(i).SubItems(0).Tag) & "\" & ListView2.Items(i).Text & ".old", AppPath(False) & "Backup\RollBack\" & ListView2.Items(i).Text & ".jbackup")
                                writeINI(AppPath(False) & "Backup\RollBack\Backup.inf", d.ToString, "Hive", Trim(ListView2.Items(i).Text), False)
                                writeINI(AppPath(False) & "Backup\RollBack\Backup.inf", d.ToString, "Type", "0", False)
                                writeINI(AppPath(False) & "Backup\RollBack\Backup.inf", d.ToString, "Path", ListView2.Items(i).SubItems(0).Tag, False)
                            Case LCase("USER")
                                packed = GZIP.CompressFile(GetOnlyPathFolder(ListView2.Items(i).SubItems(0).Tag) & "\" & ListView2.Items(i).Text & ".old", AppPath(False) & "Backup\RollBack\" & ListView2.Items(i).Text & ".jbackup")
                                writeINI(AppPath(False) & "Backup\RollBack\Backup.inf", d.ToString, "Hive", Trim(ListView2.Items(i).Text), False)
                                writeINI(AppPath(False) & "Backup\RollBack\Backup.inf", d.ToString, "Type", "1", False)
                                writeINI(AppPath(False) & "Backup\RollBack\Backup.inf", d.ToString, "Path", ListView2.Items(i).SubItems(0).Tag, False)
                        End Select
                        If packed Then File.Delete(GetOnlyPathFolder(ListView2.Items(i).SubItems(0).Tag) & "\" & ListView2.Items(i).Text & ".old")
                        File.Delete(GetOnlyPathFolder(ListView2.Items(i).SubItems(0).Tag) & "\" & ListView2.Items(i).Text & ".Backup")
                        File.Delete(GetOnlyPathFolder(ListView2.Items(i).SubItems(0).Tag) & "\" & ListView2.Items(i).Text & ".Backup.log1")
                        File.Delete(GetOnlyPathFolder(ListView2.Items(i).SubItems(0).Tag) & "\" & ListView2.Items(i).Text & ".Backup.log2")
                        If packed Then d = d + 1
                    End If
                Next
                ' The time is written as "yyyy.MM.dd, HH:mm:ss". GetAllBackups replaces any "/" in
                ' it with ", " for display.
                Dim tyme As String = Format(Now, "yyyy.MM.dd") & ", " & Format(Now, "HH:mm:ss")
                writeINI(AppPath(False) & "Backup\RollBack\Backup.inf", "Inf", "Count", d.ToString, False)
                writeINI(AppPath(False) & "Backup\RollBack\Backup.inf", "Inf", "Time", tyme, False)

                ' Removes the Backup\Restore staging folder that Button10 Case 1 creates before a
                ' hive restore.
                If InitFileEX(AppPath(False) & "Backup\Restore") = True Then My.Computer.FileSystem.DeleteDirectory(AppPath(False) & "Backup\Restore", FileIO.DeleteDirectoryOption.DeleteAllContents)
                If RollBacupNoView = True Then
                    Close()
                    Exit Sub
                Else
                    Label3.Text = LanguageBD(331) & vbCrLf & vbCrLf & LanguageBD(340)
                    Label4.Text = LanguageBD(327)
                End If
            End If
        End If
        ' In every mode the hive list is rebuilt, and any leftover .Backup, .Backup.log1 and
        ' .Backup.log2 files beside the live hive files are removed.
        GetRegHives()
        For i = 0 To ListView2.Items.Count - 1
            If InitFileEX(GetOnlyPathFolder(ListView2.Items(i).SubItems(0).Tag) & "\" & ListView2.Items(i).Text & ".Backup") = True Then File.Delete(GetOnlyPathFolder(ListView2.Items(i).SubItems(0).Tag) & "\" & ListView2.Items(i).Text & ".Backup")
            If InitFileEX(GetOnlyPathFolder(ListView2.Items(i).SubItems(0).Tag) & "\" & ListView2.Items(i).Text & ".Backup.log1") = True Then File.Delete(GetOnlyPathFolder(ListView2.Items(i).SubItems(0).Tag) & "\" & ListView2.Items(i).Text & ".Backup.log1")
            If InitFileEX(GetOnlyPathFolder(ListView2.Items(i).SubItems(0).Tag) & "\" & ListView2.Items(i).Text & ".Backup.log2") = True Then File.Delete(GetOnlyPathFolder(ListView2.Items(i).SubItems(0).Tag) & "\" & ListView2.Items(i).Text & ".Backup.log2")

        Next
        ' Re-enables the close box that the post-reboot branch turned off, then opens the creation
        ' tab through SetTabViews.
        ControlBox = True
        SetTabViews(0)
        Panel2.Visible = True
        Panel2.Visible = False
        SetTheme(Me, CurTypeTheme, False)
        SetFont(12, Val(SettingAPP(71)), Val(SettingAPP(84)))
        ' Centres both checkboxes under Button41, shifted 8 pixels to the left.
        CheckBox7.Left = Button41.Left + (Button41.Width \ 2) - (CheckBox7.Width \ 2) - 8
        CheckBox8.Left = Button41.Left + (Button41.Width \ 2) - (CheckBox8.Width \ 2) - 8
    End Sub
    ''' <summary>
    ''' Clears ListView2 and AllCurSize, then runs a non-recursive VReg search of the hivelist key
    ''' that reports values. Rows are added by GetHives_SearchFound. Load and Button41 read
    ''' ListView2 right after this returns, so they rely on the rows being added while DoSearch
    ''' runs.
    ''' </summary>
    Public Sub GetRegHives()
        ListView2.Items.Clear()
        AllCurSize = 0
        ' A new VReg is created on every call. Because the field is declared WithEvents, assigning
        ' it reattaches the SearchFound handler.
        GetHives = Nothing
        GetHives = New VReg
        GetHives.RootKey = VReg.ROOT_KEYS.HKEY_LOCAL_MACHINE
        GetHives.SearchFlags = VReg.SEARCH_FLAGS.VALUE_VALUE
        GetHives.SubKey = "SYSTEM\CurrentControlSet\Control\hivelist"
        GetHives.SearchString = ""
        GetHives.RecurseSearch = False
        GetHives.SearchWithoutKeys = True
        GetHives.SearchWithoutValue = False
        GetHives.SearchThreadCount = 0
        GetHives.DoSearch()
    End Sub
    Dim WithEvents GetHives As VReg
    ''' <summary>
    ''' Adds one ListView2 row per hive found in hivelist. The value name gives the hive name and
    ''' its root, and the value data gives the file path on disk.
    ''' </summary>
    Private Sub GetHives_SearchFound(ByVal sRootKey As String, _
                                     ByVal sKey As String, _
                                     ByVal sValueName As String, _
                                     ByVal sValue As Object, _
                                     ByVal lFound As VReg.FOUND_WHERE, _
                                     ByVal vType As String, _
                                     ByVal TrN As Integer) Handles GetHives.SearchFound
        Dim s As String
        Dim ch As String
        Dim opss As Integer
        ' s is the text after the last backslash, the hive name. Mid is 1-based, so +2 skips the
        ' backslash. For "\REGISTRY\MACHINE\SYSTEM", opss is 17 and s is "SYSTEM".
        opss = sValueName.LastIndexOf("\")
        s = Mid(sValueName, opss + 2)
        ' ch is the segment before it, the root. In the same example untra is 9, and Mid from 11
        ' for 7 characters gives "MACHINE".
        Dim untra As Integer = sValueName.LastIndexOf("\", opss - 1)
        ch = Mid(sValueName, untra + 2, opss - untra - 1)
        Select Case LCase(ch)
            Case LCase("MACHINE")
                ' The schema hive under MACHINE is never listed. USER hives are all kept.
                If LCase(s) = "schema" Then Exit Sub
            Case LCase("USER")
        End Select
        Dim i As Integer = 0
        Dim sys As String = sValue
        ' Drops the device part of the path. For
        ' "\Device\HarddiskVolume2\Windows\System32\config\SYSTEM", the first InStr finds 8, the
        ' second finds 24, and sys becomes "Windows\System32\config\SYSTEM", which is then
        ' prefixed with Sysdrives.
        i = InStr(3, sys, "\")
        i = InStr(i + 1, sys, "\")
        sys = Strings.Right(sys, Len(sys) - i)
        Dim Rsize As Integer = 0

        ' Only hives whose file size is reported above zero are listed. Only their sizes are added
        ' to AllCurSize.
        If GetRegSize(Sysdrives & sys) > 0 Then
            Rsize = GetRegSize(Sysdrives & sys)
            ' Row layout used across the form: Text is the hive name, SubItems(0).Tag is the full
            ' file path, Tag is the root ("MACHINE" or "USER"), and Name is the hive name, which
            ' AddItem and Timer2 look up with IndexOfKey.
            ListView2.Items.Add(Trim(s), 17)
            ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(1).Text = ""
            ListView2.Items(ListView2.Items.Count - 1).SubItems(0).Tag = TrimNullV(Sysdrives & sys)
            ListView2.Items(ListView2.Items.Count - 1).Tag = ch
            ListView2.Items(ListView2.Items.Count - 1).Name = Trim(s)
            ListView2.Items(ListView2.Items.Count - 1).IndentCount = 1
            AllCurSize += Rsize
        End If
    End Sub
    ''' <summary>
    ''' Writes a status text into column 1 of the ListViewName row whose Name equals ItemName. When
    ''' called from a worker thread, it calls itself again on the UI thread through Invoke. On Error
    ''' Resume Next makes an unknown key a silent no-op.
    ''' </summary>
    Public Sub AddItem(ByVal text As String, ByVal ItemName As String, ByVal indexx As Integer)
        On Error Resume Next
        If Me.ListViewName.InvokeRequired Then
            Dim d As New writeLV(AddressOf AddItem)
            Me.ListViewName.Invoke(d, New Object() {text, ItemName, indexx})
        Else
            ListViewName.Items(ListViewName.Items.IndexOfKey(ItemName)).SubItems(1).Text = text
        End If
    End Sub
    ''' <summary>
    ''' Adds a backup row to ListViewName1, on the UI thread. Two ItemsData values are commands
    ''' rather than data: "lv_clearJ" empties the list and "lv_onesort" sorts it by column 2. Any
    ''' other value becomes the new row's Tag.
    ''' </summary>
    Public Sub AddItem1(ByVal text As String, ByVal text1 As String, ByVal text2 As String, ByVal text3 As String, ByVal ItemsData As String)
        If Me.ListViewName1.InvokeRequired Then
            Dim d As New writeLV1(AddressOf AddItem1)
            Me.ListViewName1.Invoke(d, New Object() {text, text1, text2, text3, ItemsData})
        Else
            If ItemsData = "lv_clearJ" Or ItemsData = "lv_onesort" Then
                If ItemsData = "lv_clearJ" Then ListViewName1.Items.Clear() Else LVSorts(ListViewName1, ListViewName1.Columns(2), 2, False, False)
            Else
                ListViewName1.Items.Add(text, 17)
                ListViewName1.Items(ListViewName1.Items.Count - 1).SubItems.Add(1).Text = text1
                ListViewName1.Items(ListViewName1.Items.Count - 1).SubItems.Add(2).Text = text2
                ListViewName1.Items(ListViewName1.Items.Count - 1).SubItems.Add(3).Text = text3
                ListViewName1.Items(ListViewName1.Items.Count - 1).Tag = ItemsData
                ListViewName1.Items(ListViewName1.Items.Count - 1).IndentCount = 1
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets LabelsName.Text, marshalled to the UI thread when needed.
    ''' </summary>
    Public Sub AddText(ByVal text As String)
        If Me.LabelsName.InvokeRequired Then
            Dim d As New writetext(AddressOf AddText)
            Me.LabelsName.Invoke(d, New Object() {text})
        Else
            LabelsName.Text = text
        End If
    End Sub
    ''' <summary>
    ''' Adds Value to the progress bar instead of setting it. From a value of 40, AddValue(10) gives
    ''' 50.
    ''' </summary>
    Public Sub AddValue(ByVal Value As Integer)
        If Me.ProgBarName.InvokeRequired Then
            Dim d As New writevalue(AddressOf AddValue)
            ProgBarName.Invoke(d, New Object() {Value})
        Else
            ProgBarName.Value += Value
        End If
    End Sub
    ''' <summary>
    ''' ElementsName is typed Object, so InvokeRequired, Invoke and Visible are late-bound. It must
    ''' hold a Control when this is called.
    ''' </summary>
    Public Sub VisibleElement(ByVal state As Boolean)
        If ElementsName.InvokeRequired() Then
            Dim d As New VisibleElements(AddressOf VisibleElement)
            ElementsName.Invoke(d, state)
        Else
            ElementsName.Visible = state
        End If
    End Sub
    ''' <summary>
    ''' Selects a tab on TabName, marshalled to the UI thread. The selection raises
    ''' TabControl1.Selected, which runs SetTabViews.
    ''' </summary>
    Public Sub SelectTabV(ByVal index As Integer)
        If TabName.InvokeRequired Then
            Dim d As New SelectTabs(AddressOf SelectTabV)
            TabName.Invoke(d, New Object() {index})
        Else
            TabName.SelectedIndex = index
        End If
    End Sub
    ''' <summary>
    ''' Sets the maximum before the value, so a value above the old maximum is accepted.
    ''' </summary>
    Public Sub MyProgressBar(ByVal max As Integer, ByVal cur As Integer)
        If JProgBarName.InvokeRequired Then
            Dim d As New MyProgressBars(AddressOf MyProgressBar)
            JProgBarName.Invoke(d, New Object() {max, cur})
        Else
            JProgBarName.Maximum = max
            JProgBarName.Value = cur
        End If
    End Sub
    ''' <summary>
    ''' Worker thread for the hive backup. It runs anallizing, stops the timers, reloads the backup
    ''' list, hides the action controls, moves to the backups tab and re-enables the close box.
    ''' NowIsWorkCreate is cleared before SelectTabV(1), because SetTabViews would otherwise force
    ''' tab 0 back. T is cleared last so Button10 can start another run.
    ''' </summary>
    Private Sub vThreads1(stateInfo As Object)
        NowIsWorkCreate = 7
        TimersState = 0
        anallizing()
        ' Setting TimersState to 1 before writing the final texts stops the timers from
        ' overwriting them.
        TimersState = 1
        templbl1 = LanguageBD(330)
        GetAllBackupsT(AppPath(False) & "Backup")
        AnalizCoplete = 1
        ElementsName = Button10
        VisibleElement(False)
        NowIsWorkCreate = 0
        TabName = TabControl1
        SelectTabV(1)

        ElementsName = Panel2
        VisibleElement(False)
        ElementsName = Panel3
        VisibleElement(False)
        ElementsName = Panel4
        VisibleElement(False)

        FormName = Me
        FormCancelButton(True)

        LabelsName = Label4
        AddText(LanguageBD(328))
        CurOperationForBTN = -1
        T = Nothing
    End Sub
    ''' <summary>
    ''' Worker thread for the .reg export, with the same order of steps as vThreads1 but running
    ''' anallizing2 and clearing T1.
    ''' </summary>
    Private Sub vThreads2(stateInfo As Object)
        NowIsWorkCreate = 7
        TimersState = 0
        anallizing2()
        TimersState = 1
        templbl1 = LanguageBD(330)
        GetAllBackupsT(AppPath(False) & "Backup")
        AnalizCoplete = 1
        ElementsName = Button10
        VisibleElement(False)
        NowIsWorkCreate = 0
        TabName = TabControl1
        SelectTabV(1)
        ElementsName = Panel2
        VisibleElement(False)
        ElementsName = Panel3
        VisibleElement(False)
        ElementsName = Panel4
        VisibleElement(False)


        FormName = Me
        FormCancelButton(True)

        LabelsName = Label4
        AddText(LanguageBD(328))
        CurOperationForBTN = -1
        T1 = Nothing
    End Sub
    ''' <summary>
    ''' Worker thread for the .reg import. NowIsRestore stays 7 while RestoreRegs runs, which keeps
    ''' tab 1 in place. Afterwards it hides the list, shows the result text in Label3, hides
    ''' Button10 and CheckBox8, and clears T2.
    ''' </summary>
    Private Sub vThreads3(stateInfo As Object)
        NowIsRestore = 7
        TimersState = 0
        RestoreRegs()
        TimersState = 1

        ElementsName = ListView2
        VisibleElement(False)

        FormName = Me
        FormCancelButton(True)

        LabelsName = Label4
        AddText(LanguageBD(327))
        LabelsName = Label3
        AddText(LanguageBD(331))
        ElementsName = Label3
        VisibleElement(True)

        ElementsName = Button10
        VisibleElement(False)

        ElementsName = CheckBox8
        VisibleElement(False)

        CurOperationForBTN = -1
        NowIsRestore = 0
        T2 = Nothing
    End Sub
    ''' <summary>
    ''' Saves each checked hive from the MassHives snapshot into FullBackUpPath as
    ''' &lt;hive&gt;.backup, optionally gzipped, and records it in Backup.inf. The counter c grows
    ''' only for MACHINE and USER entries, so the INI sections are numbered 0 to Count-1 with no
    ''' gaps. For example, with three rows and the second unchecked, the sections are "0" and "1"
    ''' and Count is 2.
    ''' </summary>
    Public Sub anallizing()
        On Error Resume Next
        Dim i As Integer
        Dim c As Integer = 0
        writeINI(FullBackUpPath & "\Backup.inf", "Inf", "Count", " ", False)
        writeINI(FullBackUpPath & "\Backup.inf", "Inf", "Type", "Hives", False)
        writeINI(FullBackUpPath & "\Backup.inf", "Inf", "Time", " ", False)
        writeINI(FullBackUpPath & "\Backup.inf", "Inf", "User", GetUName(False), False)
        For i = 0 To UBound(MassHives)
            ' The status text is set only for slots that hold a root name, that is, for checked
            ' rows.
            If Len(Trim(MassRoots(i))) > 1 Then
                templbl1 = LanguageBD(348)
                LabelsName = Label4
                AddText(LanguageBD(348))
            End If
            Select Case LCase(MassRoots(i))
                Case LCase("MACHINE")
                    templbl2 = LanguageBD(333)
                    ListViewName = ListView2

                    ' Setting curTagName makes Timer2 animate this row while SaveKey runs.
                    curTagName = MassHives(i)
                    AddItem(LanguageBD(333), MassHives(i), 0)


                    ' Saves the named hive under HKEY_LOCAL_MACHINE to <hive>.backup in the backup
                    ' folder.
                    SaveKey(MassHives(i), FullBackUpPath & "\" & MassHives(i) & ".backup", HKEY_LOCAL_MACHINE)

                    If NeedCompress = 1 Then
                        ' When compressing, only the .jbackup copy is kept. The raw .backup is
                        ' deleted once it is found and the compression succeeded.
                        If GZIP.CompressFile(FullBackUpPath & "\" & MassHives(i) & ".backup", FullBackUpPath & "\" & MassHives(i) & ".jbackup") AndAlso InitFileEX(FullBackUpPath & "\" & MassHives(i) & ".backup") = True Then My.Computer.FileSystem.DeleteFile(FullBackUpPath & "\" & MassHives(i) & ".backup")
                    End If
                    ' INI section c records the hive name, Type "0" for a machine hive and the
                    ' full file path. LinkLabel1 reads these back to set up a restore.
                    writeINI(FullBackUpPath & "\Backup.inf", c.ToString, "Hive", MassHives(i), False)
                    writeINI(FullBackUpPath & "\Backup.inf", c.ToString, "Type", "0", False)
                    writeINI(FullBackUpPath & "\Backup.inf", c.ToString, "Path", MassPath(i), False)
                    c = c + 1
                    ' curTagName is cleared before the final status is written, so the timer does
                    ' not overwrite it.
                    curTagName = ""
                    ListViewName = ListView2
                    AddItem(LanguageBD(335), MassHives(i), 0)
                Case LCase("USER")
                    templbl2 = LanguageBD(333)
                    ListViewName = ListView2
                    curTagName = MassHives(i)
                    AddItem(LanguageBD(333), MassHives(i), 0)

                    ' User hives are saved under HKEY_USERS and recorded with Type "1".
                    SaveKey(MassHives(i), FullBackUpPath & "\" & MassHives(i) & ".backup", HKEY_USERS)
                    If NeedCompress = 1 Then
                        If GZIP.CompressFile(FullBackUpPath & "\" & Trim(MassHives(i)) & ".backup", FullBackUpPath & "\" & MassHives(i) & ".jbackup") AndAlso InitFileEX(FullBackUpPath & "\" & MassHives(i) & ".backup") = True Then My.Computer.FileSystem.DeleteFile(FullBackUpPath & "\" & MassHives(i) & ".backup")
                    End If
                    writeINI(FullBackUpPath & "\Backup.inf", c.ToString, "Hive", MassHives(i), False)
                    writeINI(FullBackUpPath & "\Backup.inf", c.ToString, "Type", "1", False)
                    writeINI(FullBackUpPath & "\Backup.inf", c.ToString, "Path", MassPath(i), False)
                    c = c + 1
                    curTagName = ""
                    ListViewName = ListView2
                    AddItem(LanguageBD(335), MassHives(i), 0)
                Case Else
                    curTagName = ""
            End Select
        Next
        ' The real Count and Time overwrite the blank placeholders written at the start.
        Dim tyme As String = Format(Now, "yyyy.MM.dd") & ", " & Format(Now, "HH:mm:ss")
        writeINI(FullBackUpPath & "\Backup.inf", "Inf", "Count", c.ToString, False)
        writeINI(FullBackUpPath & "\Backup.inf", "Inf", "Time", tyme, False)
    End Sub
    ''' <summary>
    ''' Exports the selected registry branches as .reg files into FullBackUpPath, optionally
    ''' gzipped, and marks the backup as Type "Reg". Each INI section holds only a "Reg" key with
    ''' the short name (HKLM, Software, Classes, SYSTEM, HKUS, HKCU). That short name is also the
    ''' file base name that RestoreRegs looks for, and NormalizeKey turns it back into the full key
    ''' path.
    ''' </summary>
    Public Sub anallizing2()
        On Error Resume Next
        Dim c As Integer = 0
        writeINI(FullBackUpPath & "\Backup.inf", "Inf", "Count", " ", False)
        writeINI(FullBackUpPath & "\Backup.inf", "Inf", "Type", "Reg", False)
        writeINI(FullBackUpPath & "\Backup.inf", "Inf", "Time", " ", False)
        writeINI(FullBackUpPath & "\Backup.inf", "Inf", "User", GetUName(False), False)
        templbl1 = LanguageBD(348)
        LabelsName = Label4
        AddText(LanguageBD(348))
        ' SaveHKLM excludes the separate SOFTWARE, Classes and SYSTEM exports. Button10 Case 2
        ' zeroes those flags when CheckBox2 is checked.
        If SaveHKLM = 1 Then
            templbl2 = LanguageBD(333)
            ListViewName = ListView2
            curTagName = "HKLM"
            AddItem(LanguageBD(333), "HKLM", 0)
            ' Exports all of HKEY_LOCAL_MACHINE to HKLM.reg. KillRE is called after each export in
            ' this routine.
            ReditSave.ExportRegistryNT(FullBackUpPath & "\HKLM.reg", "HKEY_LOCAL_MACHINE")
            KillRE()

            If NeedCompress = 1 Then
                If GZIP.CompressFile(FullBackUpPath & "\HKLM.reg", FullBackUpPath & "\HKLM.jbackup") AndAlso InitFileEX(FullBackUpPath & "\HKLM.reg") = True Then My.Computer.FileSystem.DeleteFile(FullBackUpPath & "\HKLM.reg")
            End If
            writeINI(FullBackUpPath & "\Backup.inf", c.ToString, "Reg", "HKLM", False)
            c = c + 1
            curTagName = ""
            ListViewName = ListView2
            AddItem(LanguageBD(335), "HKLM", 0)
        End If

        ' Software, Classes and SYSTEM follow the same steps as HKLM, each with its own file name
        ' and INI short name.
        If SaveSoftware = 1 Then
            templbl2 = LanguageBD(333)
            ListViewName = ListView2
            curTagName = "Software"
            AddItem(LanguageBD(333), "Software", 0)
            ReditSave.ExportRegistryNT(FullBackUpPath & "\Software.reg", "HKEY_LOCAL_MACHINE\SOFTWARE")
            KillRE()
            If NeedCompress = 1 Then
                If GZIP.CompressFile(FullBackUpPath & "\Software.reg", FullBackUpPath & "\Software.jbackup") AndAlso InitFileEX(FullBackUpPath & "\Software.reg") = True Then My.Computer.FileSystem.DeleteFile(FullBackUpPath & "\Software.reg")
            End If
            writeINI(FullBackUpPath & "\Backup.inf", c.ToString, "Reg", "Software", False)
            c = c + 1
            curTagName = ""
            ListViewName = ListView2
            AddItem(LanguageBD(335), "Software", 0)
        End If
        If SaveClasses = 1 Then
            templbl2 = LanguageBD(333)
            ListViewName = ListView2
            curTagName = "Classes"
            AddItem(LanguageBD(333), "Classes", 0)
            ReditSave.ExportRegistryNT(FullBackUpPath & "\Classes.reg", "HKEY_LOCAL_MACHINE\SOFTWARE\Classes")
            KillRE()
            If NeedCompress = 1 Then
                If GZIP.CompressFile(FullBackUpPath & "\Classes.reg", FullBackUpPath & "\Classes.jbackup") AndAlso InitFileEX(FullBackUpPath & "\Classes.reg") = True Then My.Computer.FileSystem.DeleteFile(FullBackUpPath & "\Classes.reg")
            End If
            writeINI(FullBackUpPath & "\Backup.inf", c.ToString, "Reg", "Classes", False)
            c = c + 1
            curTagName = ""
            ListViewName = ListView2
            AddItem(LanguageBD(335), "Classes", 0)
        End If
        If SaveSystem = 1 Then
            templbl2 = LanguageBD(333)
            ListViewName = ListView2
            curTagName = "SYSTEM"
            AddItem(LanguageBD(333), "SYSTEM", 0)
            ReditSave.ExportRegistryNT(FullBackUpPath & "\SYSTEM.reg", "HKEY_LOCAL_MACHINE\SYSTEM")
            KillRE()
            If NeedCompress = 1 Then
                If GZIP.CompressFile(FullBackUpPath & "\SYSTEM.reg", FullBackUpPath & "\SYSTEM.jbackup") AndAlso InitFileEX(FullBackUpPath & "\SYSTEM.reg") = True Then My.Computer.FileSystem.DeleteFile(FullBackUpPath & "\SYSTEM.reg")
            End If
            writeINI(FullBackUpPath & "\Backup.inf", c.ToString, "Reg", "SYSTEM", False)
            c = c + 1
            curTagName = ""
            ListViewName = ListView2
            AddItem(LanguageBD(335), "SYSTEM", 0)
        End If
        ' HKEY_USERS and HKEY_CURRENT_USER are exported last, under the short names HKUS and HKCU.
        If SaveAllUser = 1 Then
            templbl2 = LanguageBD(333)
            ListViewName = ListView2
            curTagName = "HKUS"
            AddItem(LanguageBD(333), "HKUS", 0)
            ReditSave.ExportRegistryNT(FullBackUpPath & "\HKUS.reg", "HKEY_USERS")
            KillRE()
            If NeedCompress = 1 Then
                If GZIP.CompressFile(FullBackUpPath & "\HKUS.reg", FullBackUpPath & "\HKUS.jbackup") AndAlso InitFileEX(FullBackUpPath & "\HKUS.reg") = True Then My.Computer.FileSystem.DeleteFile(FullBackUpPath & "\HKUS.reg")
            End If
            writeINI(FullBackUpPath & "\Backup.inf", c.ToString, "Reg", "HKUS", False)
            c = c + 1
            curTagName = ""
            ListViewName = ListView2
            AddItem(LanguageBD(335), "HKUS", 0)
        End If
        If SaveCurUser = 1 Then
            templbl2 = LanguageBD(333)
            ListViewName = ListView2
            curTagName = "HKCU"
            AddItem(LanguageBD(333), "HKCU", 0)
            ReditSave.ExportRegistryNT(FullBackUpPath & "\HKCU.reg", "HKEY_CURRENT_USER")
            KillRE()
            If NeedCompress = 1 Then
                If GZIP.CompressFile(FullBackUpPath & "\HKCU.reg", FullBackUpPath & "\HKCU.jbackup") AndAlso InitFileEX(FullBackUpPath & "\HKCU.reg") = True Then My.Computer.FileSystem.DeleteFile(FullBackUpPath & "\HKCU.reg")
            End If
            writeINI(FullBackUpPath & "\Backup.inf", c.ToString, "Reg", "HKCU", False)
            c = c + 1
            curTagName = ""
            ListViewName = ListView2
            AddItem(LanguageBD(335), "HKCU", 0)
        End If
        Dim tyme As String = Format(Now, "yyyy.MM.dd") & ", " & Format(Now, "HH:mm:ss")
        writeINI(FullBackUpPath & "\Backup.inf", "Inf", "Count", c.ToString, False)
        writeINI(FullBackUpPath & "\Backup.inf", "Inf", "Time", tyme, False)
    End Sub
    ''' <summary>
    ''' Ends the first running process named regedit. Exit For means at most one process is ended
    ''' per call.
    ''' </summary>
    Public Sub KillRE()
        Dim procs() As Process
        procs = Process.GetProcessesByName("regedit")
        For Each pr In procs
            If LCase(pr.ProcessName) = LCase("regedit") Then
                pr.Kill()
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Starts the mode picked by the radio buttons. RadioButton1 lists all live hives, checks them
    ''' all and sets Button10 to the hive backup (0). RadioButton2 shows the export options and sets
    ''' Button10 to the .reg export (2).
    ''' </summary>
    Private Sub Button41_Click(sender As Object, e As EventArgs) Handles Button41.Click
        Label4.Focus()
        If RadioButton1.Checked = True Then
            ListView2.Columns(0).Text = "    " & LanguageBD(311)
            ListView2.Visible = True
            Label3.Visible = False
            CheckBox8.Visible = False
            GetRegHives()
            Dim i As Integer
            For i = 0 To ListView2.Items.Count - 1
                ListView2.Items(i).Checked = True
            Next
            CurOperationForBTN = 0
            Button10.Parent = TabPage2
            Button10.BringToFront()
            Button10.Visible = True
            Panel2.Visible = True
            Panel3.Visible = False
            Panel4.Visible = False
            Label4.Text = LanguageBD(330)
            IsCurTab = 1
        End If
        If RadioButton2.Checked = True Then
            If IsAdm() = True Then
                ' Checking CheckBox1 runs its handler, which selects every export option.
                CheckBox1.Checked = True

            Else
                ' Without admin rights, only HKEY_CURRENT_USER can be exported. The other options
                ' are checked or unchecked to match and then locked.
                CheckBox1.Checked = False
                CheckBox6.Checked = True
                RadioButton4.Checked = True
                CheckBox1.Enabled = False
                CheckBox2.Enabled = False
                CheckBox3.Enabled = False
                CheckBox4.Enabled = False
                CheckBox5.Enabled = False
                CheckBox6.Enabled = False
                RadioButton3.Enabled = False
                Label2.Enabled = False
            End If
            ListView2.Columns(0).Text = "    " & LanguageBD(313)

            CurOperationForBTN = 2
            Button10.Parent = TabPage2
            Button10.BringToFront()
            Button10.Visible = True
            Panel4.Visible = True
            Panel3.Visible = False
            Panel2.Visible = False
            Label4.Text = LanguageBD(330)
            IsCurTab = 1
        End If

    End Sub
    ''' <summary>
    ''' Runs the job recorded in CurOperationForBTN. Clicks are ignored while a backup is being
    ''' created.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Dim i As Integer = 0
        Label4.Focus()
        If NowIsWorkCreate = 7 Then Exit Sub
        Select Case CurOperationForBTN
            Case 1
                ' Hive restore. It needs a chosen backup, at least one checked row, and 325058560
                ' bytes (310 MiB) free on both the application drive and the system drive.
                If Trim(CurSelBacupPath) = "" Then Exit Sub
                If ListView2.CheckedIndices.Count <= 0 Then
                Else
                    If GetFreeDiskSize(Mid(AppPath(False), 1, 1)) < 325058560 Then
                        MsgBox(LanguageBD(353), 48)
                    ElseIf GetFreeDiskSize(Mid(System.Environment.SystemDirectory, 1, 1)) < 325058560 Then
                        MsgBox(LanguageBD(285), 48)
                    Else
                        ' The first click hides the list and shows a confirmation text with
                        ' CheckBox8. The second click, with the list now hidden, does the restore.
                        If ListView2.Visible = True Then
                            ListView2.Visible = False
                            Button10.Text = LanguageBD(320)
                            CheckBox8.Visible = True
                            Label3.Text = LanguageBD(337) & vbCrLf & vbCrLf & LanguageBD(338)
                            Label3.Visible = True
                            Label4.Text = LanguageBD(350)
                        Else
                            ' Both lock flags are set for the restore and are not cleared on this
                            ' path.
                            NowIsWorkCreate = 7
                            NowIsRestore = 7
                            Label3.Text = LanguageBD(334)
                            Me.Refresh()
                            If InitFileEX(AppPath(False) & "Backup") = False Then My.Computer.FileSystem.CreateDirectory(AppPath(False) & "Backup")
                            ' The Backup\Restore staging folder is recreated empty.
                            If InitFileEX(AppPath(False) & "Backup\Restore") = True Then My.Computer.FileSystem.DeleteDirectory(AppPath(False) & "Backup\Restore", FileIO.DeleteDirectoryOption.DeleteAllContents)
                            If InitFileEX(AppPath(False) & "Backup\Restore") = False Then My.Computer.FileSystem.CreateDirectory(AppPath(False) & "Backup\Restore")
                            If InitFileEX(Trim(ListView2.Items(i).SubItems(0).Tag)) = False Then My.Computer.FileSystem.CreateDirectory(Trim(ListView2.Items(i).SubItems(0).Tag))
                            Dim d As Integer = 0
                            ' For each checked hive with a backup file over 32 bytes,
                            ' <hive>.Backup is placed beside the live hive file, decompressed from
                            ' .jBackup when that exists and copied otherwise. ReplaceKey then gets
                            ' the backup as the new file and <hive>.Old as the saved copy. The Tag
                            ' "0" selects HKEY_LOCAL_MACHINE and "1" selects HKEY_USERS. Load in
                            ' rollback mode later archives these .Old files.
                            For i = 0 To ListView2.Items.Count - 1
                                If ListView2.Items(i).Checked = True Then
                                    If InitFileEX(CurSelBacupPath & "\" & ListView2.Items(i).Text & ".Backup") = True Or _
                                        InitFileEX(CurSelBacupPath & "\" & ListView2.Items(i).Text & ".jBackup") = True Then
                                        If GetRegSize2(CurSelBacupPath & "\" & ListView2.Items(i).Text & ".Backup") > 32 Or _
                                           GetRegSize2(CurSelBacupPath & "\" & ListView2.Items(i).Text & ".jBackup") > 32 Then
                                            Select Case LCase(ListView2.Items(i).Tag)
                                                Case LCase("0")
                                                    d = 0
                                                    If InitFileEX(Trim(CurSelBacupPath & "\" & ListView2.Items(i).Text & ".jBackup")) = True Then
                                                        ' Deletes any existing .Backup at the destination
                                                        ' first, so the decompressed file is written fresh.
                                                        If InitFileEX(Trim(ListView2.Items(i).SubItems(0).Tag & "\" & ListView2.Items(i).Text & ".Backup")) = True Then My.Computer.FileSystem.DeleteFile(Trim(ListView2.Items(i).SubItems(0).Tag & "\" & ListView2.Items(i).Text & ".Backup"))
                                                        GZIP.DeCompressFile(Trim(CurSelBacupPath & "\" & ListView2.Items(i).Text & ".jBackup"), ListView2.Items(i).SubItems(0).Tag & "\" & ListView2.Items(i).Text & ".Backup")
                                                        d = 1
                                                    End If

                                                    If d = 1 Then
                                                        ReplaceKey(Trim(ListView2.Items(i).Text), Trim(ListView2.Items(i).SubItems(0).Tag & "\" & ListView2.Items(i).Text & ".Backup"), Trim(ListView2.Items(i).SubItems(0).Tag & "\" & ListView2.Items(i).Text & ".Old"), HKEY_LOCAL_MACHINE)
                                                    Else
                                                        File.Copy(Trim(CurSelBacupPath & "\" & ListView2.Items(i).Text & ".Backup"), Trim(ListView2.Items(i).SubItems(0).Tag & "\" & ListView2.Items(i).Text & ".Backup"))
                                                        ReplaceKey(Trim(ListView2.Items(i).Text), Trim(ListView2.Items(i).SubItems(0).Tag & "\" & ListView2.Items(i).Text & ".Backup"), Trim(ListView2.Items(i).SubItems(0).Tag & "\" & ListView2.Items(i).Text & ".Old"), HKEY_LOCAL_MACHINE)

                                                    End If
                                                Case LCase("1")
                                                    d = 0
                                                    If InitFileEX(Trim(CurSelBacupPath & "\" & ListView2.Items(i).Text & ".jBackup")) = True Then
                                                        If InitFileEX(Trim(ListView2.Items(i).SubItems(0).Tag & "\" & ListView2.Items(i).Text & ".Backup")) = True Then My.Computer.FileSystem.DeleteFile(Trim(ListView2.Items(i).SubItems(0).Tag & "\" & ListView2.Items(i).Text & ".Backup"))
                                                        GZIP.DeCompressFile(Trim(CurSelBacupPath & "\" & ListView2.Items(i).Text & ".jBackup"), ListView2.Items(i).SubItems(0).Tag & "\" & ListView2.Items(i).Text & ".Backup")
                                                        d = 1
                                                    End If

                                                    If d = 1 Then
                                                        ReplaceKey(Trim(ListView2.Items(i).Text), ListView2.Items(i).SubItems(0).Tag & "\" & ListView2.Items(i).Text & ".Backup", ListView2.Items(i).SubItems(0).Tag & "\" & ListView2.Items(i).Text & ".Old", HKEY_USERS)
                                                    Else
                                                        File.Copy(Trim(CurSelBacupPath & "\" & ListView2.Items(i).Text & ".Backup"), Trim(ListView2.Items(i).SubItems(0).Tag & "\" & ListView2.Items(i).Text & ".Backup"))
                                                        ReplaceKey(Trim(ListView2.Items(i).Text), ListView2.Items(i).SubItems(0).Tag & "\" & ListView2.Items(i).Text & ".Backup", ListView2.Items(i).SubItems(0).Tag & "\" & ListView2.Items(i).Text & ".Old", HKEY_USERS)

                                                    End If

                                            End Select
                                        End If
                                    End If
                                End If
                            Next
                            ' Puts a startup shortcut in place that reports the result on the next
                            ' start. CheckBox8 selects the "-result-crb" argument instead of
                            ' "-result". Val reads only the leading number of OSVersion:
                            ' "6.1.7601" gives 6.1, which links the executable directly, while
                            ' "6.2.9200" gives 6.2, which goes through the script made by
                            ' CreateSCVB.
                            If CheckBox8.Checked = True Then
                                If Val(My.Computer.Info.OSVersion) > 6.1 Then
                                    CreateSCVB("-result-crb")
                                    CreateLink(GetSpecialFolderPath(Module2API.Folder.CSIDL_STARTUP), "JC_RegBackup.lnk", AppPath(False) & "Data\JCleaner.vbs", "", 1)
                                Else
                                    CreateLink(GetSpecialFolderPath(Module2API.Folder.CSIDL_STARTUP), "JC_RegBackup.lnk", Application.ExecutablePath, "-result-crb", 1)
                                End If
                            Else
                                If Val(My.Computer.Info.OSVersion) > 6.1 Then
                                    CreateSCVB("-result")
                                    CreateLink(GetSpecialFolderPath(Module2API.Folder.CSIDL_STARTUP), "JC_RegBackup.lnk", AppPath(False) & "Data\JCleaner.vbs", "", 1)
                                Else
                                    CreateLink(GetSpecialFolderPath(Module2API.Folder.CSIDL_STARTUP), "JC_RegBackup.lnk", Application.ExecutablePath, "-result", 1)
                                End If
                            End If
                            ' ShutDown is called only while the list is hidden, which is the state
                            ' the confirmation step leaves it in.
                            If ListView2.Visible = False Then
                                ShutDown()
                            End If

                        End If
                    End If
                End If
            ' .reg import. The space needed is estimated as 12 times each .jBackup size, or the
            ' plain size of a .reg file, plus 5 MiB. For example, a 10 MiB .jBackup needs 120 + 5
            ' = 125 MiB free on the application drive. The system drive must also have 310 MiB
            ' free.
            Case 3
                If ListView2.CheckedIndices.Count <= 0 Then
                Else
                    If Trim(CurSelBacupPath) = "" Then Exit Sub
                    Dim CheckFreeSpace As Long = 0
                    For i = 0 To ListView2.Items.Count - 1
                        If InitFileEX(CurSelBacupPath & "\" & ListView2.Items(i).Tag & ".jBackup") = True Then
                            CheckFreeSpace += CLng(GetRegSize2(CurSelBacupPath & "\" & ListView2.Items(i).Tag & ".jBackup")) * 12
                        ElseIf InitFileEX(CurSelBacupPath & "\" & ListView2.Items(i).Tag & ".reg") = True Then
                            CheckFreeSpace += CLng(GetRegSize2(CurSelBacupPath & "\" & ListView2.Items(i).Tag & ".reg"))
                        End If
                    Next
                    CheckFreeSpace = CheckFreeSpace + (5 * 1024 * 1024)
                    If GetFreeDiskSize(Mid(AppPath(False), 1, 1)) < CheckFreeSpace Then
                        MsgBox(LanguageBD(353), 48)
                    ElseIf GetFreeDiskSize(Mid(System.Environment.SystemDirectory, 1, 1)) < 325058560 Then
                        MsgBox(LanguageBD(285), 48)
                    Else
                        ' ListViewName is set before the thread starts, because Timer2 and AddItem
                        ' use it to find the rows.
                        ListViewName = ListView2
                        Label4.Text = LanguageBD(332)
                        Timer1.Enabled = True
                        Timer2.Enabled = True
                        sc2 = SynchronizationContext.Current
                        Button10.Visible = False
                        If IsNothing(T2) Then
                            T2 = New Thread(AddressOf vThreads3)
                            T2.IsBackground = True
                            T2.Start()
                        End If
                    End If
                End If
            ' Hive backup. It creates the first missing Reg_Backup_N folder, with N from 0 to
            ' 1000, and makes it FullBackUpPath. If all 1001 folders exist, FullBackUpPath keeps
            ' its previous value.
            Case 0
                If ListView2.CheckedIndices.Count <= 0 Then
                Else
                    If InitFileEX(AppPath(False) & "Backup") = False Then My.Computer.FileSystem.CreateDirectory(AppPath(False) & "Backup")
                    For i = 0 To 1000
                        If InitFileEX(AppPath(False) & "Backup\Reg_Backup_" & i.ToString) = False Then
                            My.Computer.FileSystem.CreateDirectory(AppPath(False) & "Backup\Reg_Backup_" & i.ToString)
                            FullBackUpPath = AppPath(False) & "Backup\Reg_Backup_" & i.ToString
                            Exit For
                        End If
                    Next
                    ControlBox = False
                    ' Needs twice AllCurSize free on the Sysdrives drive. For example, 400 MB of
                    ' hives needs 800 MB. When space is short, the close box comes back and the
                    ' method returns without a message.
                    If GetFreeDiskSize(Mid(Sysdrives, 1, 2)) < (CLng(AllCurSize) * 2) Then
                        CurOperationForBTN = -1
                        ControlBox = True
                        Exit Sub
                    End If
                    ' Snapshots the checked rows into the Mass arrays, so the worker does not read
                    ' the check state from the list view.
                    ReDim MassHives(ListView2.Items.Count - 1)
                    ReDim MassPath(ListView2.Items.Count - 1)
                    ReDim MassRoots(ListView2.Items.Count - 1)
                    For i = 0 To ListView2.Items.Count - 1
                        If ListView2.Items(i).Checked = True Then
                            MassHives(i) = Trim(ListView2.Items(i).Text)
                            MassPath(i) = ListView2.Items(i).SubItems(0).Tag
                            MassRoots(i) = Trim(ListView2.Items(i).Tag)
                        Else
                            MassHives(i) = ""
                            MassPath(i) = ""
                            MassRoots(i) = ""
                        End If
                    Next
                    ListViewName = ListView2
                    Label4.Text = LanguageBD(332)
                    Timer1.Enabled = True

                    Timer2.Enabled = True
                    Button10.Visible = False
                    sc = SynchronizationContext.Current

                    AnalizCoplete = 0
                    If IsNothing(T) Then
                        T = New Thread(AddressOf vThreads1)
                        T.IsBackground = True
                        T.Start()
                    End If

                End If
            ' .reg export. At least one option must be checked. The backup folder is picked as in
            ' Case 0, and three times AllCurSize must be free.
            Case 2
                If CheckBox1.Checked = False And CheckBox2.Checked = False And CheckBox3.Checked = False And CheckBox4.Checked = False And CheckBox5.Checked = False And CheckBox6.Checked = False And RadioButton3.Checked = False And RadioButton4.Checked = False Then
                Else
                    If InitFileEX(AppPath(False) & "Backup") = False Then My.Computer.FileSystem.CreateDirectory(AppPath(False) & "Backup")
                    For i = 0 To 1000
                        If InitFileEX(AppPath(False) & "Backup\Reg_Backup_" & i.ToString) = False Then
                            My.Computer.FileSystem.CreateDirectory(AppPath(False) & "Backup\Reg_Backup_" & i.ToString)
                            FullBackUpPath = AppPath(False) & "Backup\Reg_Backup_" & i.ToString
                            Exit For
                        End If
                    Next
                    ControlBox = False

                    If GetFreeDiskSize(Mid(Sysdrives, 1, 2)) < (CLng(AllCurSize) * 3) Then
                        ControlBox = True
                        CurOperationForBTN = -1
                        Exit Sub
                    End If

                    Panel2.Visible = True
                    Panel4.Visible = False
                    Button10.Visible = False
                    ' ListView2 is rebuilt with one row per selected branch. The row Names match
                    ' the keys anallizing2 passes to AddItem (HKLM, Software, Classes, SYSTEM,
                    ' HKUS, HKCU).
                    ListView2.Items.Clear()
                    ' Choosing the whole of HKLM clears the three separate HKLM exports, so that
                    ' data is not exported twice.
                    If CheckBox2.Checked = True Then
                        SaveHKLM = 1
                        SaveSoftware = 0
                        SaveClasses = 0
                        SaveSystem = 0
                        ListView2.Items.Add("HKEY_LOCAL_MACHINE", 17)
                        ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(1).Text = ""
                        ListView2.Items(ListView2.Items.Count - 1).Name = "HKLM"
                        ListView2.Items(ListView2.Items.Count - 1).IndentCount = 1
                    Else
                        SaveHKLM = 0
                        If CheckBox3.Checked = True Then
                            SaveSoftware = 1
                            ListView2.Items.Add("HKEY_LOCAL_MACHINE\SOFTWARE", 17)
                            ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(1).Text = ""
                            ListView2.Items(ListView2.Items.Count - 1).Name = "Software"
                            ListView2.Items(ListView2.Items.Count - 1).IndentCount = 1
                        Else
                            SaveSoftware = 0
                        End If
                        If CheckBox4.Checked = True Then
                            SaveClasses = 1
                            ListView2.Items.Add("HKEY_LOCAL_MACHINE\SOFTWARE\Classes", 17)
                            ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(1).Text = ""
                            ListView2.Items(ListView2.Items.Count - 1).Name = "Classes"
                            ListView2.Items(ListView2.Items.Count - 1).IndentCount = 1
                        Else
                            SaveClasses = 0
                        End If
                        If CheckBox5.Checked = True Then
                            SaveSystem = 1
                            ListView2.Items.Add("HKEY_LOCAL_MACHINE\SYSTEM", 17)
                            ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(1).Text = ""
                            ListView2.Items(ListView2.Items.Count - 1).Name = "SYSTEM"
                            ListView2.Items(ListView2.Items.Count - 1).IndentCount = 1
                        Else
                            SaveSystem = 0
                        End If
                    End If
                    If RadioButton3.Checked = True Then
                        SaveAllUser = 1
                        ListView2.Items.Add("HKEY_USERS", 17)
                        ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(1).Text = ""
                        ListView2.Items(ListView2.Items.Count - 1).Name = "HKUS"
                        ListView2.Items(ListView2.Items.Count - 1).IndentCount = 1
                    Else
                        SaveAllUser = 0
                    End If
                    If RadioButton4.Checked = True Then
                        SaveCurUser = 1
                        ListView2.Items.Add("HKEY_CURRENT_USER", 17)
                        ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(1).Text = ""
                        ListView2.Items(ListView2.Items.Count - 1).Name = "HKCU"
                        ListView2.Items(ListView2.Items.Count - 1).IndentCount = 1
                    Else
                        SaveCurUser = 0
                    End If
                    ListViewName = ListView2
                    Label4.Text = LanguageBD(332)
                    Timer1.Enabled = True

                    Timer2.Enabled = True
                    sc1 = SynchronizationContext.Current
                    AnalizCoplete = 0

                    If IsNothing(T1) Then
                        T1 = New Thread(AddressOf vThreads2)
                        T1.IsBackground = True
                        T1.Start()

                    End If
                End If
        End Select
    End Sub
    Public Delegate Sub FormCancelButtons(ByVal state As Boolean)
    ''' <summary>
    ''' Shows or hides the close box of FormName, marshalled to the UI thread.
    ''' </summary>
    Public Sub FormCancelButton(ByVal state As Boolean)
        If FormName.InvokeRequired Then
            Dim d As New FormCancelButtons(AddressOf FormCancelButton)
            FormName.Invoke(d, New Object() {state})
        Else
            FormName.ControlBox = state
        End If
    End Sub
    ''' <summary>
    ''' Master "everything" box. Checking it selects all HKLM parts and HKEY_USERS and locks the
    ''' sub-boxes that whole-HKLM covers. Unchecking it clears everything and disables both user
    ''' radio buttons. Other handlers set it with stateSelCheck1 = 7 so none of this runs.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If stateSelCheck1 = 7 Then Exit Sub
        If CheckBox1.Checked = True Then
            CheckBox2.Checked = True
            CheckBox3.Checked = True
            CheckBox4.Checked = True
            CheckBox5.Checked = True
            CheckBox6.Checked = True
            RadioButton3.Checked = True
            CheckBox3.Enabled = False
            CheckBox4.Enabled = False
            CheckBox5.Enabled = False
            RadioButton3.Enabled = True
            RadioButton4.Enabled = True
        Else
            CheckBox2.Checked = False
            CheckBox3.Checked = False
            CheckBox4.Checked = False
            CheckBox5.Checked = False
            CheckBox6.Checked = False
            RadioButton3.Checked = False
            CheckBox3.Enabled = True
            CheckBox4.Enabled = True
            CheckBox5.Enabled = True
            RadioButton3.Enabled = False
            RadioButton4.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' User part toggle. When on, it enables the user radio buttons and defaults to HKEY_USERS. It
    ''' marks "everything" only if whole-HKLM is also checked. When off, it clears and disables both
    ''' user choices and unmarks "everything".
    ''' </summary>
    Private Sub CheckBox6_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox6.CheckedChanged
        If CheckBox6.Checked = True Then
            If CheckBox2.Checked = True Then
                stateSelCheck1 = 7
                CheckBox1.Checked = True
                stateSelCheck1 = 0
            End If
            RadioButton3.Checked = True
            RadioButton3.Enabled = True
            RadioButton4.Enabled = True
        Else
            stateSelCheck1 = 7
            CheckBox1.Checked = False
            stateSelCheck1 = 0
            RadioButton3.Checked = False
            RadioButton4.Checked = False
            RadioButton3.Enabled = False
            RadioButton4.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Whole-HKLM toggle. It checks and locks Software, Classes and SYSTEM, and marks "everything"
    ''' when HKEY_USERS is also chosen. When off, it unlocks and clears them.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked = True Then
            If RadioButton3.Checked = True Then
                stateSelCheck1 = 7
                CheckBox1.Checked = True
                stateSelCheck1 = 0
            End If
            ' Enabled is set to False before Checked is set, so the CheckBox3 and CheckBox4
            ' handlers return early and do not uncheck each other.
            CheckBox3.Enabled = False
            CheckBox4.Enabled = False
            CheckBox5.Enabled = False
            CheckBox3.Checked = True
            CheckBox4.Checked = True
            CheckBox5.Checked = True
        Else
            stateSelCheck1 = 7
            CheckBox1.Checked = False
            stateSelCheck1 = 0
            CheckBox3.Enabled = True
            CheckBox4.Enabled = True
            CheckBox5.Enabled = True
            CheckBox3.Checked = False
            CheckBox4.Checked = False
            CheckBox5.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' While editable, Software and Classes exclude each other, because the Classes export path
    ''' lies inside SOFTWARE (see NormalizeKey).
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Enabled = False Then Exit Sub
        If CheckBox3.Checked = True Then
            CheckBox4.Checked = False
        End If
    End Sub
    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged
        If CheckBox4.Enabled = False Then Exit Sub
        If CheckBox4.Checked = True Then
            CheckBox3.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Choosing only the current user means the selection is no longer "everything", so CheckBox1
    ''' is cleared without its cascade.
    ''' </summary>
    Private Sub RadioButton4_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton4.CheckedChanged
        If CheckBox2.Checked = True And RadioButton4.Checked = True Then
            stateSelCheck1 = 7
            CheckBox1.Checked = False
            stateSelCheck1 = 0
        End If
    End Sub
    ''' <summary>
    ''' Whole-HKLM plus HKEY_USERS counts as "everything", so CheckBox1 is set without its cascade.
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton3.CheckedChanged
        If CheckBox6.Checked = True And CheckBox2.Checked = True And RadioButton3.Checked = True Then
            stateSelCheck1 = 7
            CheckBox1.Checked = True
            stateSelCheck1 = 0
        End If
    End Sub
    ''' <summary>
    ''' Fills ListView1 on the UI thread with each Backup subfolder that has a Backup.inf and whose
    ''' path contains "\Reg_Backup_" or "\RollBack". Rows are then sorted by column 2, the time.
    ''' </summary>
    Private Function GetAllBackups(path As String) As Integer
        On Error Resume Next
        ' Records column 2 as the current sort column, so the next click on it in
        ' ListView1_ColumnClick takes the same-column branch.
        LastF12LV1Column = 2
        For Each direct As String In My.Computer.FileSystem.GetDirectories(path).Select(Function(d) d.Replace("/", "\"))
            Application.DoEvents()
            ' Any path containing "restore" in any letter case is skipped, including through
            ' parent folder names.
            If InStr(LCase(direct), LCase("Restore")) = 0 Then
                ' InStr returns positions. Or on two non-negative integers is nonzero when either
                ' one matched.
                If InStr(LCase(direct), LCase("\Reg_Backup_")) Or InStr(LCase(direct), LCase("\RollBack")) Then
                    If InitFileEX(direct & "\Backup.inf") = True Then
                        ListView1.Items.Add(GetLastKeyInPath(direct), 17)
                        ListView1.Items(ListView1.Items.Count - 1).Tag = direct
                        ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(1).Text = sGetINI(direct & "\Backup.inf", "Inf", "Type", "")
                        ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(2).Text = sGetINI(direct & "\Backup.inf", "Inf", "Time", "").Replace("/", ", ")
                        ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(3).Text = sGetINI(direct & "\Backup.inf", "Inf", "User", "")
                        ListView1.Items(ListView1.Items.Count - 1).IndentCount = 1
                    End If
                End If
            End If
        Next
        LVSorts(ListView1, ListView1.Columns(2), 2, False, False)
    End Function
    ''' <summary>
    ''' Same scan as GetAllBackups, but for the worker threads. Each row goes through AddItem1,
    ''' between a clear command at the start and a sort command at the end.
    ''' </summary>
    Public Function GetAllBackupsT(path As String) As Integer
        LastF12LV1Column = 2
        ListViewName1 = ListView1
        AddItem1("", "", "", "", "lv_clearJ")
        For Each direct As String In My.Computer.FileSystem.GetDirectories(path).Select(Function(d) d.Replace("/", "\"))
            Application.DoEvents()
            If InStr(LCase(direct), LCase("Restore")) = 0 Then
                If InStr(LCase(direct), LCase("\Reg_Backup_")) Or InStr(LCase(direct), LCase("\RollBack")) Then
                    If InitFileEX(direct & "\Backup.inf") = True Then
                        ListViewName1 = ListView1
                        AddItem1(GetLastKeyInPath(direct), sGetINI(direct & "\Backup.inf", "Inf", "Type", ""), sGetINI(direct & "\Backup.inf", "Inf", "Time", "").Replace("/", ", "), sGetINI(direct & "\Backup.inf", "Inf", "User", ""), direct)
                    End If
                End If
            End If
        Next
        ListViewName1 = ListView1
        AddItem1("", "", "", "", "lv_onesort")
    End Function
    ''' <summary>
    ''' NeedCompress follows the checkbox, so later backup runs use the state at the time they
    ''' start.
    ''' </summary>
    Private Sub CheckBox7_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox7.CheckedChanged
        If CheckBox7.Checked = True Then
            NeedCompress = 1
        Else
            NeedCompress = 0
        End If
    End Sub
    ''' <summary>
    ''' Imports every checked .reg backup, animating its row. The file base name is the row Tag (the
    ''' short name). A row is processed only when its .Reg or .jBackup file is larger than 2096
    ''' bytes.
    ''' </summary>
    Public Sub RestoreRegs()
        templbl1 = LanguageBD(352)
        LabelsName = Label4
        AddText(LanguageBD(352))
        Dim i As Integer
        For i = 0 To ListView2.Items.Count - 1
            If ListView2.Items(i).Checked = True Then
                If InitFileEX(CurSelBacupPath & "\" & ListView2.Items(i).Tag & ".Reg") = True Or _
                    InitFileEX(CurSelBacupPath & "\" & ListView2.Items(i).Tag & ".jBackup") = True Then
                    If GetRegSize2(CurSelBacupPath & "\" & ListView2.Items(i).Tag & ".Reg") > 2096 Or _
                       GetRegSize2(CurSelBacupPath & "\" & ListView2.Items(i).Tag & ".jBackup") > 2096 Then
                        templbl2 = LanguageBD(336)
                        ListViewName = ListView2
                        curTagName = ListView2.Items(i).Name
                        AddItem(LanguageBD(336), ListView2.Items(i).Name, 0)
                        ' When a compressed copy exists, any stale .Reg is deleted and the
                        ' .jBackup is decompressed into it before the import.
                        If InitFileEX(CurSelBacupPath & "\" & Trim(ListView2.Items(i).Tag & ".jBackup")) = True Then
                            If InitFileEX(CurSelBacupPath & "\" & Trim(ListView2.Items(i).Tag & ".Reg")) = True Then _
                                My.Computer.FileSystem.DeleteFile(CurSelBacupPath & "\" & Trim(ListView2.Items(i).Tag & ".Reg"))
                            GZIP.DeCompressFile(CurSelBacupPath & "\" & Trim(ListView2.Items(i).Tag & ".jBackup"), CurSelBacupPath & "\" & Trim(ListView2.Items(i).Tag & ".Reg"))
                        End If

                        ReditSave.ImportRegistry(CurSelBacupPath & "\" & Trim(ListView2.Items(i).Tag & ".Reg"))
                        ' After the import, the temporary .Reg is removed whenever the .jBackup
                        ' exists, so compressed backups stay compressed only.
                        If InitFileEX(CurSelBacupPath & "\" & Trim(ListView2.Items(i).Tag & ".jBackup")) = True Then
                            If InitFileEX(CurSelBacupPath & "\" & Trim(ListView2.Items(i).Tag & ".Reg")) = True Then _
                                My.Computer.FileSystem.DeleteFile(CurSelBacupPath & "\" & Trim(ListView2.Items(i).Tag & ".Reg"))
                        End If
                        curTagName = ""
                        ListViewName = ListView2
                        AddItem(LanguageBD(335), ListView2.Items(i).Name, 0)
                    End If
                End If
            End If
        Next
    End Sub
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked = True Then Label6.Text = LanguageBD(324)
    End Sub
    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked = True Then Label6.Text = LanguageBD(325)
    End Sub

    Private Sub ListView2_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListView2.ColumnClick
        LVSorts(ListView2, ListView2.Columns(e.Column), e.Column, True, False)
    End Sub
    ''' <summary>
    ''' Cycles Label4 through templbl1 with 0 to 3 trailing dots ("X", "X.", "X..", "X...", then "X"
    ''' again). It turns itself off once TimersState is 1.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        On Error Resume Next
        If TimersState = 1 Then
            Timer1.Enabled = False
            Exit Sub
        End If
        If CurDot1 >= 4 Then CurDot1 = 0
        Select Case CurDot1
            Case 0
                Label4.Text = templbl1
            Case 1
                Label4.Text = templbl1 & "."
            Case 2
                Label4.Text = templbl1 & ".."
            Case 3
                Label4.Text = templbl1 & "..."

        End Select
        CurDot1 += 1
    End Sub
    ''' <summary>
    ''' Same cycle as Timer1 with templbl2, written into the status column of the ListViewName row
    ''' keyed by curTagName. It skips the write while curTagName is empty.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        On Error Resume Next
        If TimersState = 1 Then
            Timer2.Enabled = False
            Exit Sub
        End If
        If CurDot >= 4 Then CurDot = 0
        Select Case CurDot
            Case 0
                If Len(curTagName) > 0 Then
                    ListViewName.Items(ListViewName.Items.IndexOfKey(curTagName)).SubItems(1).Text = templbl2
                End If
            Case 1
                If Len(curTagName) > 0 Then
                    ListViewName.Items(ListViewName.Items.IndexOfKey(curTagName)).SubItems(1).Text = templbl2 & "."
                End If
            Case 2
                If Len(curTagName) > 0 Then
                    ListViewName.Items(ListViewName.Items.IndexOfKey(curTagName)).SubItems(1).Text = templbl2 & ".."
                End If
            Case 3
                If Len(curTagName) > 0 Then
                    ListViewName.Items(ListViewName.Items.IndexOfKey(curTagName)).SubItems(1).Text = templbl2 & "..."
                End If
        End Select
        CurDot += 1
    End Sub
    ''' <summary>
    ''' Maps the short names stored in .reg backups to full key paths, ignoring letter case. Any
    ''' other string is returned unchanged, so "HKCU" becomes "HKEY_CURRENT_USER" and "Foo" stays
    ''' "Foo".
    ''' </summary>
    Public Function NormalizeKey(str As String) As String
        On Error Resume Next
        Select Case UCase(str)
            Case UCase("HKLM")
                Return "HKEY_LOCAL_MACHINE"
            Case UCase("Software")
                Return "HKEY_LOCAL_MACHINE\SOFTWARE"
            Case UCase("Classes")
                Return "HKEY_LOCAL_MACHINE\SOFTWARE\Classes"
            Case UCase("SYSTEM")
                Return "HKEY_LOCAL_MACHINE\SYSTEM"
            Case UCase("HKUS")
                Return "HKEY_USERS"
            Case UCase("HKCU")
                Return "HKEY_CURRENT_USER"
        End Select
        Return str
    End Function
    Private Sub Panel2_Paint(sender As Object, e As PaintEventArgs) Handles Panel2.Paint

    End Sub
    Private Sub TabControl1_Click(sender As Object, e As EventArgs) Handles TabControl1.Click
        SetTabViews(TabControl1.SelectedIndex)
    End Sub
    ''' <summary>
    ''' Shows the controls for tab i. While a restore runs it forces tab 1, and while a backup is
    ''' being created it forces tab 0. Setting SelectedIndex raises Selected again, but the flag
    ''' check then picks the same tab.
    ''' </summary>
    Private Function SetTabViews(i As Integer) As Integer
        Select Case i
            Case 1
                If NowIsRestore = 7 Then
                    TabControl1.SelectedIndex = 1
                    Exit Select
                End If
                If NowIsWorkCreate = 7 Then
                    TabControl1.SelectedIndex = 0
                    Exit Select
                End If
                ListView1.Visible = True
                LinkLabel1.Visible = True
                LinkLabel3.Visible = True
                Button10.Visible = False
                Label4.Text = LanguageBD(328)
            Case 0
                If NowIsRestore = 7 Then
                    TabControl1.SelectedIndex = 1
                    Exit Select
                End If
                If NowIsWorkCreate = 7 Then
                    TabControl1.SelectedIndex = 0
                    Exit Select
                End If
                Button10.Parent = TabPage2
                Panel2.Parent = TabPage2

                ' Panel3 hidden means the selection screen is not shown yet. The mode radios are
                ' reset by admin rights (non-admins get the .reg mode only) and compression is
                ' turned on by default.
                If Panel3.Visible = False Then
                    If Module1.IsAdm() = True Then
                        RadioButton1.Checked = True
                        RadioButton2.Checked = False
                    Else
                        RadioButton1.Checked = False
                        RadioButton2.Checked = True
                        RadioButton1.Enabled = False
                    End If
                    CheckBox7.Checked = True

                End If
                Button10.Visible = False
                Panel3.Visible = True
                Panel2.Visible = False
                Panel4.Visible = False
                Label4.Text = LanguageBD(322)
                Button10.Text = LanguageBD(326)
                IsCurTab = 0

        End Select
    End Function

    ''' <summary>
    ''' Opens a restore for the first checked backup. The type column chooses the hive ("Hives", 0)
    ''' or .reg ("Reg", 1) layout. ListView2 is rebuilt from INI sections 0 to Count-1, and Button10
    ''' is armed for job 1 or 3. If neither type matches, s stays -1 and no list is built.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked_1(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim i As Integer
        Dim s As Integer = -1
        Dim dvv As Integer
        ListView2.Visible = True
        Label3.Visible = False
        CheckBox8.Visible = False
        CurSelBacupPath = ""
        Dim ic As Integer = 0
        For i = 0 To ListView1.Items.Count - 1
            If ListView1.Items(i).Checked = True Then
                If ListView1.Items(i).SubItems(1).Text = "Hives" Then
                    s = 0
                Else
                    If ListView1.Items(i).SubItems(1).Text = "Reg" Then s = 1
                End If
                dvv = Val(sGetINI(ListView1.Items(i).Tag & "\Backup.inf", "Inf", "Count", "0"))
                ic = i
                CurSelBacupPath = ListView1.Items(i).Tag
                Exit For
            End If
        Next
        If Trim(CurSelBacupPath) = "" Then Exit Sub
        Select Case s

            Case 0
                ListView2.Columns(0).Text = "    " & LanguageBD(311)
                ListView2.Items.Clear()
                For i = 0 To dvv - 1

                    ListView2.Items.Add(sGetINI(ListView1.Items(ic).Tag & "\Backup.inf", i.ToString, "Hive", ""), 17)
                    ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(1).Text = ""
                    ' For hives, SubItems(0).Tag holds the folder of the recorded path and Tag
                    ' holds the recorded Type "0" or "1". Button10 Case 1 relies on both.
                    ListView2.Items(ListView2.Items.Count - 1).SubItems(0).Tag = GetOnlyPathFolder(sGetINI(ListView1.Items(ic).Tag & "\Backup.inf", i.ToString, "Path", ""))
                    ListView2.Items(ListView2.Items.Count - 1).Tag = sGetINI(ListView1.Items(ic).Tag & "\Backup.inf", i.ToString, "Type", "")
                    ListView2.Items(ListView2.Items.Count - 1).IndentCount = 1
                Next
                CurOperationForBTN = 1
                LinkLabel1.Visible = False
                LinkLabel3.Visible = False
                Button10.Visible = True
                Panel2.Visible = True
                Button10.Parent = TabPage1
                Button10.BringToFront()
                Panel2.Parent = TabPage1


                ListView1.Visible = False
                Panel3.Visible = False
                Panel4.Visible = False


                Label4.Text = LanguageBD(329)
                For i = 0 To ListView2.Items.Count - 1
                    ListView2.Items(i).Checked = True
                Next
                Button10.Text = LanguageBD(314)
            Case 1
                ListView2.Columns(0).Text = "    " & LanguageBD(313)
                Button10.Visible = True
                ListView2.Items.Clear()
                For i = 0 To dvv - 1
                    ' For .reg backups, Text is the full key name from NormalizeKey, while Tag and
                    ' Name keep the short name. RestoreRegs uses it as the file base and AddItem
                    ' as the lookup key.
                    ListView2.Items.Add(NormalizeKey(sGetINI(ListView1.Items(ic).Tag & "\Backup.inf", i.ToString, "Reg", "")), 17)
                    ListView2.Items(ListView2.Items.Count - 1).SubItems.Add(1).Text = ""
                    ListView2.Items(ListView2.Items.Count - 1).Tag = sGetINI(ListView1.Items(ic).Tag & "\Backup.inf", i.ToString, "Reg", "")
                    ListView2.Items(ListView2.Items.Count - 1).Name = sGetINI(ListView1.Items(ic).Tag & "\Backup.inf", i.ToString, "Reg", "")
                    ListView2.Items(ListView2.Items.Count - 1).IndentCount = 1
                Next

                CurOperationForBTN = 3
                LinkLabel1.Visible = False
                LinkLabel3.Visible = False
                Button10.Visible = True
                Panel2.Visible = True
                Button10.Parent = TabPage1
                Button10.BringToFront()
                Panel2.Parent = TabPage1


                ListView1.Visible = False
                Panel3.Visible = False
                Panel4.Visible = False


                Label4.Text = LanguageBD(329)
                For i = 0 To ListView2.Items.Count - 1
                    ListView2.Items(i).Checked = True
                Next
                Button10.Text = LanguageBD(314)
        End Select
    End Sub
    Private Sub TabPage1_Paint(sender As Object, e As PaintEventArgs) Handles TabPage1.Paint

    End Sub
    Private Sub LinkLabel3_Click1(sender As Object, e As EventArgs) Handles LinkLabel3.Click
    End Sub
    ''' <summary>
    ''' A click on the current sort column and a click on a new column pass different flags to
    ''' LVSorts. The clicked column is then remembered.
    ''' </summary>
    Private Sub ListView1_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListView1.ColumnClick
        If LastF12LV1Column = e.Column Then
            LVSorts(ListView1, ListView1.Columns(e.Column), e.Column, True, False)
        Else
            LVSorts(ListView1, ListView1.Columns(e.Column), e.Column, False, True)
        End If
        LastF12LV1Column = e.Column

    End Sub
    ''' <summary>
    ''' A backup can be checked only if it was made by the current user. Non-admins cannot check
    ''' hive backups. Checking or unchecking a row unchecks every other row, so at most one stays
    ''' checked.
    ''' </summary>
    Private Sub ListView1_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles ListView1.ItemCheck
        If ListView1.Items(e.Index).SubItems(3).Text.ToLower <> GetUName(False).ToLower Then
            e.NewValue = CheckState.Unchecked
        End If
        If Not IsAdm() Then
            If ListView1.Items(e.Index).SubItems(1).Text.ToLower = "hives" Then
                e.NewValue = CheckState.Unchecked
            End If
        End If
        For i As Integer = 0 To ListView1.Items.Count - 1
            If e.Index <> i Then
                ListView1.Items(i).Checked = False
            End If
        Next
    End Sub
    ''' <summary>
    ''' Deletes the checked backup folder with all its contents, only if its path contains
    ''' "\Reg_Backup" or "\RollBack", and removes its row. SetWinStyle then restyles the list, which
    ''' may now be empty.
    ''' </summary>
    Private Sub LinkLabel3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        Dim i As Integer
        For i = 0 To ListView1.Items.Count - 1
            If ListView1.Items(i).Checked = True Then
                If InStr(LCase(ListView1.Items(i).Tag), LCase("\Reg_Backup")) Or InStr(LCase(ListView1.Items(i).Tag), LCase("\RollBack")) Then
                    My.Computer.FileSystem.DeleteDirectory(ListView1.Items(i).Tag, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    ListView1.Items(i).Remove()
                    Exit For
                End If
            End If
        Next
        SetWinStyle(0)
    End Sub

    Private Sub TabControl1_Selected(sender As Object, e As TabControlEventArgs) Handles TabControl1.Selected
        SetTabViews(TabControl1.SelectedIndex)
    End Sub

    Private Sub Button10_GotFocus(sender As Object, e As EventArgs) Handles Button10.GotFocus
        Label4.Focus()
    End Sub

    Private Sub Button41_GotFocus(sender As Object, e As EventArgs) Handles Button41.GotFocus
        Label4.Focus()
    End Sub
    ''' <summary>
    ''' Themes ListView1 and its header for light (SetColorTheme 0) or dark mode, only when
    ''' Val(GetOSv) is 6 or higher. A non-empty list gets the themed style with full-row select and
    ''' double buffering added to LVDefStyle. An empty list gets its theme removed and LVDefStyle
    ''' back.
    ''' </summary>
    Public Function SetWinStyle(ByVal Elements As Integer) As Integer
        Dim LVProcStyle As Integer
        Dim hwndHdr As IntPtr
        Dim style As String
        If SetColorTheme = 0 Then
            style = "Explorer"
            SetHeaderLvStyle = "Explorer"

        Else
            style = "DarkMode_Explorer"
            SetHeaderLvStyle = "DarkMode_ItemsView"

        End If
        If Convert.ToInt32(Val(GetOSv)) >= 6 Then
            Select Case Elements
                Case 0
                    If ListView1.Items.Count > 0 Then
                        ListView1.ShowHScrol = True
                        SetWindowTheme(ListView1.Handle, style, Nothing)
                        LVProcStyle = LVDefStyle Or LVS_EX_FULLROWSELECT Or LVS_EX_DOUBLEBUFFER
                        SendMessage(ListView1.Handle, &H127, MakeLong(1, 1), 0)
                    Else
                        ListView1.ShowHScrol = False
                        SetWindowTheme(ListView1.Handle, "", Nothing)
                        LVProcStyle = LVDefStyle
                    End If
                    hwndHdr = SendMessage(ListView1.Handle, LVM_GETHEADER, IntPtr.Zero, IntPtr.Zero)
                    SetWindowTheme(hwndHdr, SetHeaderLvStyle, Nothing)
                    SendMessage(ListView1.Handle, LVM_SETEXTENDEDLISTVIEWSTYLE, 0, LVProcStyle)

            End Select
        End If

    End Function

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged


    End Sub

    ''' <summary>
    ''' The restore and delete links are enabled only while a backup is checked.
    ''' </summary>
    Private Sub ListView1_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles ListView1.ItemChecked
        If ListView1.CheckedItems.Count > 0 Then
            LinkLabel1.Enabled = True
            LinkLabel3.Enabled = True
        Else
            LinkLabel1.Enabled = False
            LinkLabel3.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Delegate signatures matching the helpers above, used to call each helper again through
    ''' Control.Invoke on the UI thread.
    ''' </summary>
    Public Delegate Sub writeLV(ByVal text As String, ByVal ItemName As String, ByVal indexx As Integer)
    Public Delegate Sub writeLV1(ByVal text As String, ByVal text1 As String, ByVal text2 As String, ByVal text3 As String, ByVal ItemsData As String)
    Public Delegate Sub writetext(ByVal text As String)
    Public Delegate Sub writevalue(ByVal value As Integer)
    Public Delegate Sub VisibleElements(ByVal state As Boolean)
    Public Delegate Sub SelectTabs(ByVal index As Integer)
    Public Delegate Sub MyProgressBars(ByVal max As Integer, ByVal cur As Integer)
End Class
