Imports System.IO
Imports Microsoft.Win32

''' <summary>Form1: startup manager (tab 4).</summary>
Partial Class Form1

    ''' <summary>
    ''' The Run/RunOnce keys listed, as location label (the names Form16 maps back to the keys),
    ''' hive and subkey.
    ''' </summary>
    Private Function StartUpKeys() As Object(,)
        Dim w As String = If(Arch = 1, "*32 bit (x86)", "*32 bit")
        ' Each row is label, hive, subkey. StartUpKeyIndex matches the label text against the
        ' Location column and against backup records, so changing a label stops older rows and
        ' records from mapping back to their key. Only the two Wow6432Node labels depend on Arch:
        ' with Arch = 1 the first one reads "HKLM\Run*32 bit (x86)", otherwise "HKLM\Run*32 bit".
        Return {{"HKLM\Run", RegistryHive.LocalMachine, "SOFTWARE\Microsoft\Windows\CurrentVersion\Run"},
                {"HKLM\RunOnce", RegistryHive.LocalMachine, "SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce"},
                {"HKLM\Run" & w, RegistryHive.LocalMachine, "SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\Run"},
                {"HKLM\RunOnce" & w, RegistryHive.LocalMachine, "SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\RunOnce"},
                {"HKLM\Run*32 bit (arm)", RegistryHive.LocalMachine, "SOFTWARE\WowAA32Node\Microsoft\Windows\CurrentVersion\Run"},
                {"HKLM\RunOnce*32 bit (arm)", RegistryHive.LocalMachine, "SOFTWARE\WowAA32Node\Microsoft\Windows\CurrentVersion\RunOnce"},
                {"HKCU\Run", RegistryHive.CurrentUser, "SOFTWARE\Microsoft\Windows\CurrentVersion\Run"},
                {"HKCU\RunOnce", RegistryHive.CurrentUser, "SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce"}}
    End Function

    ''' <summary>Row of StartUpKeys for a location label, -1 for a startup folder.</summary>
    Private Function StartUpKeyIndex(ByVal Location As String) As Integer
        Dim keys = StartUpKeys()
        For i As Integer = 0 To keys.GetUpperBound(0)
            ' Only Location is trimmed, and both sides are lowercased, so " hkcu\run " matches row
            ' 6.
            If LCase(Trim(Location)) = LCase(keys(i, 0)) Then Return i
        Next
        ' -1 tells callers the location is not a registry label, and PutStartUpEntry then treats
        ' it as a startup folder.
        Return -1
    End Function

    ''' <summary>"All User" / "Current User" (the names the Restore Center knows) for a startup folder.</summary>
    Private Function StartUpFolderName(ByVal Location As String) As String
        Select Case LCase(Trim(Location))
            ' Three forms are accepted for each folder: the list label, the short Restore Center
            ' name, or the folder path itself, compared lowercased.
            Case "startup folder\all user", "all user", LCase(GetSpecialFolderPath(Folder.CSIDL_COMMON_STARTUP))
                Return "All User"
            Case "startup folder\current user", "current user", LCase(GetSpecialFolderPath(Folder.CSIDL_STARTUP))
                Return "Current User"
        End Select
        ' Anything else is returned unchanged, so a registry label such as "HKLM\Run" passes
        ' through into the backup record as it is.
        Return Location
    End Function

    ''' <summary>Date, time and user part of a StartUP Manager.Backup record.</summary>
    Private Function StartUpStamp() As String
        ' The trailing "|" lets callers prefix a location and get "location|date|time|user|", the
        ' layout StartUPRunKeys splits on "|".
        Return Format(Now, "dd.MM.yyyy") & "|" & Format(Now, "H:mm:ss") & "|" & GetUName() & "|"
    End Function

    ''' <summary>Task folder of a task row ("Task Scheduler\A" gives "\A").</summary>
    Private Function StartUpTaskPath(ByVal Itm As ListViewItem) As String
        ' SubItems(4) is the Location column. Mid starts just past the 14-character prefix, so
        ' "Task Scheduler\A" gives "\A".
        Dim p As String = Mid(Itm.SubItems(4).Text, Len("Task Scheduler") + 1)
        ' A location of exactly "Task Scheduler" leaves "", which is mapped to the root folder
        ' "\".
        Return If(p = "", "\", p)
    End Function

    Public Sub InitColumnsStartUp()
        ListView4.Columns.Clear()
        ' Other code reads subitems by index (1 State, 3 Command, 4 Location), so the column order
        ' must not change.
        ListView4.Columns.Add(New ColHeader("Name", 200, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
        ListView4.Columns.Add(New ColHeader("State", 90, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
        ListView4.Columns.Add(New ColHeader("Type", 160, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSize, True, -1, -1))
        ListView4.Columns.Add(New ColHeader("Command", 390, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
        ListView4.Columns.Add(New ColHeader("Location", 190, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
    End Sub

    ''' <summary>One image per row in each list; Nothing gives the plain program image.</summary>
    Public Sub AddStartUpItem(ByVal Img As Image, ByVal ImgDark As Image)
        ' Both lists get exactly one image per call, so a row's ImageIndex points at the matching
        ' image in either list.
        ImageList5ForSrartUp.Images.Add(If(Img, My.Resources.app20))
        ImageList5ForSrartUpB.Images.Add(If(ImgDark, My.Resources.app20b))
    End Sub

    ''' <summary>Adds a startup entry row (registry value or disabled entry) with its program's icon.</summary>
    Private Function AddStartUpRow(ByVal Name As String, ByVal Command As String, ByVal Location As String) As ListViewItem
        Dim bmp As Bitmap = Nothing
        Try
            ' An icon is taken only when initfile accepts the CorectStr form of the command. Any
            ' failure is swallowed, and the row keeps the default image.
            If initfile(CorectStr(Command)) Then
                Using ico As Icon = Icon.ExtractAssociatedIcon(CorectStr(Command))
                    bmp = ico.ToBitmap
                End Using
            End If
        Catch ex As Exception
        End Try
        ' The same bitmap goes into both lists, and Nothing falls back to the default images.
        AddStartUpItem(bmp, bmp)
        ' Count - 1 is the image AddStartUpItem just added, so the two calls must stay together
        ' and in this order.
        Dim Itm As ListViewItem = ListView4.Items.Add(Name, ImageList5ForSrartUp.Images.Count - 1)
        ' Rows start as enabled (text 235, Tag "1"). StartUPRunKeys overwrites this for disabled
        ' entries.
        Itm.SubItems.Add(LanguageBD(235)).Tag = "1"
        Itm.SubItems.Add(LanguageBD(151)).Tag = "0.1"
        Itm.SubItems.Add(Command)
        Itm.SubItems.Add(Location)
        Itm.IndentCount = 1
        Return Itm
    End Function

    ''' <summary>
    ''' Lists the Run/RunOnce values, the startup folders' shortcuts, the entries disabled into
    ''' Backup\StartUP Manager.Backup (greyed, Tag "7") and the scheduled tasks (Tag "9"). Rows of
    ''' registry values have no Tag, shortcut rows the .lnk path. Disabled entries stay listed under
    ''' either filter: ReCreateStartUpBackUp and the Restore Center rewrite the file from them.
    ''' </summary>
    Public Sub StartUPRunKeys()
        ListView4.Items.Clear()
        ' Both image lists are cleared along with the items, so image indices restart at 0 in step
        ' with the new rows.
        ImageList5ForSrartUp.Images.Clear()
        ImageList5ForSrartUpB.Images.Clear()
        ToolStripLabel5.Text = LanguageBD(164) & " 0"

        ' ToolStripMenuItem21 gates registry values and shortcuts, ToolStripMenuItem22 gates
        ' tasks. Disabled entries are read whatever either filter says.
        If ToolStripMenuItem21.Checked Then
            Dim keys = StartUpKeys()
            For i As Integer = 0 To keys.GetUpperBound(0)
                Using k As RegistryKey = RegistryKey.OpenBaseKey(keys(i, 1), RegistryView.Default).OpenSubKey(keys(i, 2))
                    ' A subkey that does not exist opens as Nothing and is skipped.
                    If k IsNot Nothing Then
                        For Each n As String In k.GetValueNames
                            ' The row's Location is the table label, which RemoveStartUpEntry and
                            ' PutStartUpEntry map back to hive and subkey.
                            AddStartUpRow(n, Convert.ToString(k.GetValue(n, "")), keys(i, 0))
                        Next
                    End If
                End Using
            Next
            GetStartUpLNK(GetSpecialFolderPath(Folder.CSIDL_COMMON_STARTUP), "StartUP Folder\All User")
            GetStartUpLNK(GetSpecialFolderPath(Folder.CSIDL_STARTUP), "StartUP Folder\Current User")
        End If

        ' Disabled entries: "location|date|time|user|‡¦‡name‡¦‡command‡¦‡type‡¦‡1".
        If initfile(AppPath() & "Backup\StartUP Manager.Backup") Then
            ' Splitting on both CR and LF with RemoveEmptyEntries turns CRLF files into lines with
            ' no empty entries.
            For Each line As String In File.ReadAllText(AppPath() & "Backup\StartUP Manager.Backup").Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim f() As String = Split(line, "‡¦‡")
                ' Only records with exactly five fields and a final "1" are listed. Records that
                ' DeleteStartUpItems saves with 0 are skipped.
                If UBound(f) = 4 AndAlso Trim(f(4)) = "1" Then
                    ' The appended "|||" guarantees p(1) to p(3) exist even when the location part
                    ' has no stamp: "HKCU\Run" gives {"HKCU\Run", "", "", ""}.
                    Dim p() As String = Split(f(0) & "|||", "|")
                    Dim Itm As ListViewItem = AddStartUpRow(f(1), f(2), p(0))
                    Itm.SubItems(1).Text = LanguageBD(236)
                    Itm.SubItems(1).Tag = "0"
                    ' Enable and Delete split this Tag and read f(0) name, f(1) command, f(2)
                    ' location.
                    Itm.SubItems(3).Tag = f(1) & "‡¦‡" & f(2) & "‡¦‡" & p(0) & "‡¦‡" & p(1) & "‡¦‡" & p(2) & "‡¦‡" & p(3) & "‡¦‡1"
                    Itm.Tag = "7"
                    Itm.ForeColor = Color.DimGray
                End If
            Next
        End If

        If ToolStripMenuItem22.Checked Then
            ProgressBar8.Value = 0
            ProgressBar8.Maximum = GetTaskFcount("\", True, False)
            ProgressBar8.Visible = True
            ' GetTaskJ fills TempArrJ and counts entries in IccvJ, so this shared state is reset
            ' before every walk.
            ReDim TempArrJ(0)
            IccvJ = 0
            Allct = ListView4.Items.Count
            TFcount2 = 0
            GetTaskJ("\", True, False)
            If IccvJ > 0 Then
                ' Trimming to IccvJ entries keeps unfilled slots out of AddRange. With no tasks,
                ' the one-slot array is never added.
                ReDim Preserve TempArrJ(IccvJ - 1)
                ListView4.Items.AddRange(TempArrJ)
            End If
            ProgressBar8.Visible = False
        End If

        ' The count is set again here, so it includes the task rows added last.
        ToolStripLabel5.Text = LanguageBD(164) & " " & ListView4.Items.Count
        StartUPSoftKeyFirst = 1
        SetWinStyle(3)
    End Sub

    ''' <summary>Removes a listed Run value or startup shortcut.</summary>
    Private Sub RemoveStartUpEntry(ByVal Itm As ListViewItem)
        ' Only rows whose Tag is Nothing (registry value) or the .lnk path (shortcut) reach here.
        ' The callers send "7" and "9" rows elsewhere.
        If Itm.Tag IsNot Nothing Then
            File.Delete(Itm.Tag)
        Else
            Dim keys = StartUpKeys()
            Dim k As Integer = StartUpKeyIndex(Itm.SubItems(4).Text)
            ' The hive prefix comes from column 1 of the matched row, and the value name is the
            ' row's Name text.
            DelRegValue(If(keys(k, 1) = RegistryHive.LocalMachine, "HKEY_LOCAL_MACHINE\", "HKEY_CURRENT_USER\") & keys(k, 2), Itm.Text)
        End If
    End Sub

    ''' <summary>Writes a disabled entry back: the Run value, or the shortcut into its startup folder.</summary>
    Private Sub PutStartUpEntry(ByVal Name As String, ByVal Command As String, ByVal Location As String)
        Dim k As Integer = StartUpKeyIndex(Location)
        ' A registry label is written back as a string value, and no shortcut is made.
        If k >= 0 Then
            Dim keys = StartUpKeys()
            SetRegValue(keys(k, 1), keys(k, 2), Name, Command, RegistryValueKind.String)
            Exit Sub
        End If
        Dim dir As String
        Select Case StartUpFolderName(Location)
            Case "All User" : dir = GetSpecialFolderPath(Folder.CSIDL_COMMON_STARTUP)
            Case "Current User" : dir = GetSpecialFolderPath(Folder.CSIDL_STARTUP)
            ' An unrecognised location is taken as a folder, or as the shortcut's own path if it
            ' ends in ".lnk", in which case its directory is used.
            Case Else : dir = If(LCase(Location).EndsWith(".lnk"), Path.GetDirectoryName(Location), Location)
        End Select
        ' The command is kept as GetTarget gives it: "target" arguments.
        Dim q As Integer = InStr(2, Command, Chr(34))
        ' For "C:\A\b.exe" /s (quotes included), q = 12, so the target is C:\A\b.exe and the
        ' arguments are "/s". An unquoted command becomes the whole target with no arguments.
        If Strings.Left(Command, 1) = Chr(34) And q > 0 Then
            CreateLink(dir, Name & ".lnk", Mid(Command, 2, q - 2), Trim(Mid(Command, q + 1)), 1)
        Else
            CreateLink(dir, Name & ".lnk", Command, "", 1)
        End If
    End Sub

    Private Sub ToolStripButton3_Click_StartUp(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        ' The toolbar buttons are shared by all tabs, so these handlers act only when tab 4 is
        ' selected.
        If TabControl1.SelectedIndex = 4 Then StartUPRunKeys()
    End Sub

    Private Sub ToolStripButton4_Click_StartUp(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        If TabControl1.SelectedIndex = 4 Then Form4.ShowDialog(Me)
    End Sub

    Private Sub ToolStripMenuItem21_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem21.Click, ToolStripMenuItem22.Click
        ' StartUPRunKeys reads the filters' Checked state itself, so one handler serves both
        ' items.
        StartUPRunKeys()
    End Sub

    Private Sub ListView4_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListView4.ColumnClick
        ' The last two arguments tell LVSorts whether the same column was clicked again.
        ' LastLV4Column is updated only after the call.
        LVSorts(ListView4, ListView4.Columns(e.Column), e.Column, LastLV4Column = e.Column, LastLV4Column <> e.Column)
        LastLV4Column = e.Column
    End Sub

    ''' <summary>Disable: the value or shortcut moves into StartUP Manager.Backup; tasks are switched off.</summary>
    Private Sub ToolStripMenuItem13_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem13.Click
        If ListView4.SelectedItems.Count = 0 Then Exit Sub
        ' vBackUPpath is set before the calls that write the backup file.
        vBackUPpath = AppPath() & "Backup\StartUP Manager.Backup"
        For Each Itm As ListViewItem In ListView4.SelectedItems
            ' A Tag of Nothing falls to Case Else like a shortcut path. Rows with Tag "7" are
            ' already disabled and are left alone.
            Select Case Itm.Tag
                Case "9"
                    EnableTask(Itm.Text, False, StartUpTaskPath(Itm))
                Case "7"
                Case Else
                    ' The record is saved with flag 1, the value the listing reads as disabled,
                    ' before the entry is removed. Itm.Tag IsNot Nothing marks a shortcut rather
                    ' than a registry value.
                    SaveRegBackUP(vBackUPpath, Itm.SubItems(4).Text & "|" & StartUpStamp(), True, Itm.Text, Itm.SubItems(3).Text, Itm.Tag IsNot Nothing, 1)
                    RemoveStartUpEntry(Itm)
            End Select
        Next
        ' Relisting brings the entry back as a greyed row read from the backup file.
        StartUPRunKeys()
    End Sub

    ''' <summary>Enable: disabled entries are written back and the backup file is rewritten without them.</summary>
    Private Sub ToolStripMenuItem10_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem10.Click
        If ListView4.SelectedItems.Count = 0 Then Exit Sub
        Dim Rewrite As Boolean = False
        For Each Itm As ListViewItem In ListView4.SelectedItems
            Select Case Itm.Tag
                Case "9"
                    EnableTask(Itm.Text, True, StartUpTaskPath(Itm))
                Case "7"
                    Dim f() As String = Split(Itm.SubItems(3).Tag, "‡¦‡")
                    PutStartUpEntry(f(0), f(1), f(2))
                    ' Clearing the Tag drops this row from the disabled set before
                    ' ReCreateStartUpBackUp rewrites the file.
                    Itm.Tag = ""
                    Rewrite = True
            End Select
        Next
        If Rewrite Then
            vBackUPpath = AppPath() & "Backup\StartUP Manager.Backup"
            ' The file is rewritten once after the loop, and only if an entry was restored.
            ReCreateStartUpBackUp()
        End If
        StartUPRunKeys()
    End Sub

    ''' <summary>
    ''' Delete with a backup the Restore Center lists: entries as StartUP Manager.Backup records,
    ''' tasks as "Task Scheduler [...].Backup" ([Inf] 0 name, 1 folder, 2 date, 3 time, 4 user, then
    ''' [DataXML] and the task's XML).
    ''' </summary>
    Private Sub DeleteStartUpItems()
        If ListView4.SelectedItems.Count = 0 Then Exit Sub
        vBackUPpath = AppPath() & "Backup\StartUP Manager.Backup"
        Dim Rewrite As Boolean = False
        ' The selection is copied to an array because Itm.Remove inside the loop would change
        ' SelectedItems.
        For Each Itm As ListViewItem In ListView4.SelectedItems.Cast(Of ListViewItem).ToArray
            Select Case Itm.Tag
                Case "9"
                    Dim tp As String = StartUpTaskPath(Itm)
                    Dim fb As String = AppPath() & "Backup\Task Scheduler [ID " & Format(Now, "ddMMyyyy") & Format(Now, "Hmmss")
                    Dim n As Integer = 0
                    ' If the stamped name is taken, "_1", "_2" and so on are tried before
                    ' "].Backup" until a free name is found.
                    Do While initfile(fb & If(n = 0, "", "_" & n) & "].Backup")
                        n += 1
                    Loop
                    fb = fb & If(n = 0, "", "_" & n) & "].Backup"
                    writeINI(fb, "Inf", "0", Itm.Text)
                    writeINI(fb, "Inf", "1", tp)
                    writeINI(fb, "Inf", "2", Format(Now, "dd.MM.yyyy"))
                    writeINI(fb, "Inf", "3", Format(Now, "H:mm:ss"))
                    writeINI(fb, "Inf", "4", GetUName())
                    ' The XML section is added after the [Inf] keys, and the task is deleted only
                    ' once its backup is written.
                    SaveTextToFile(vbCrLf & "[DataXML]" & vbCrLf & TaskXML(tp & "\" & Itm.Text), fb, True)
                    DelTask(tp & "\" & Itm.Text)
                Case "7"
                    Dim f() As String = Split(Itm.SubItems(3).Tag, "‡¦‡")
                    ' The disabled record is saved again with flag 0 and a Restore Center folder
                    ' name, so it no longer lists as disabled. StartUpKeyIndex < 0 marks a
                    ' shortcut.
                    SaveRegBackUP(vBackUPpath, StartUpFolderName(f(2)) & "|" & StartUpStamp(), True, f(0), f(1), StartUpKeyIndex(f(2)) < 0, 0)
                    Rewrite = True
                Case Else
                    SaveRegBackUP(vBackUPpath, StartUpFolderName(Itm.SubItems(4).Text) & "|" & StartUpStamp(), True, Itm.Text, Itm.SubItems(3).Text, Itm.Tag IsNot Nothing, 0)
                    RemoveStartUpEntry(Itm)
            End Select
            ' Rows are removed directly instead of relisting, so the count label is updated by
            ' hand below.
            Itm.Remove()
        Next
        ' This runs after the removals, so the deleted disabled rows are no longer among the
        ' listed ones when the file is rewritten.
        If Rewrite Then ReCreateStartUpBackUp()
        ToolStripLabel5.Text = LanguageBD(164) & " " & ListView4.Items.Count
        SetWinStyle(3)
    End Sub

    Private Sub ToolStripMenuItem14_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem14.Click
        DeleteStartUpItems()
    End Sub

    Private Sub ToolStripButton1_Click_StartUp(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        If TabControl1.SelectedIndex = 4 Then DeleteStartUpItems()
    End Sub

End Class
