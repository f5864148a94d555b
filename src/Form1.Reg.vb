Imports Microsoft.Win32

''' <summary>Form1: registry cleaner (tab 0).</summary>
Partial Class Form1

    ''' <summary>Set True to end a running registry scan early.</summary>
    Public StopRegScan As Boolean
    ' Every error row of the last scan; ListView1 shows the rows the filter lets through.
    Private RegAll As New List(Of ListViewItem)
    Private RegSeen As New HashSet(Of String)
    Private RegCatMenu(11) As ToolStripMenuItem
    Private RegScanRun As Boolean, RegFollowUp As Boolean, RegSteps As Integer
    Private WithEvents RegDeep As VReg

    ''' <summary>
    ''' One error: the whole key when Name is Nothing, else one value of it. Target is the text that
    ''' points at what is missing, Raw the value's data as the backups keep it.
    ''' </summary>
    Private Class RegErr
        Public Cat As Integer, Key As String, Name As String, Target As String, Raw As String
    End Class

    ''' <summary>The category captions, in category order (ImageList2 index = category + 2).</summary>
    Private Function RegLabels() As Label()
        Return {Label4, Label5, Label6, Label7, Label8, Label9, Label10, Label11, Label12, Label13, Label14, Label15}
    End Function

    Public ReadOnly Property AutoScanErrInitCheck As ListView
        Get
            Return ListView1
        End Get
    End Property

    Public Sub InitColumnsReg()
        ListView1.Columns.Clear()
        ListView1.Columns.Add(New ColHeader("Problem", 170, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
        ListView1.Columns.Add(New ColHeader("Value name", 150, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
        ListView1.Columns.Add(New ColHeader("Key", 340, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
        ListView1.Columns.Add(New ColHeader("Data", 340, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
        If RegCatMenu(0) IsNot Nothing Then Exit Sub
        ' One filter item per category after "Show all" and "Selected only"; texts are set on opening.
        For i As Integer = 0 To 11
            RegCatMenu(i) = New ToolStripMenuItem With {.CheckOnClick = True}
            AddHandler RegCatMenu(i).Click, AddressOf RegFilter_Click
            ToolStripDropDownButton1.DropDownItems.Add(RegCatMenu(i))
        Next
    End Sub

    Private Sub ScanButton_Click(sender As Object, e As EventArgs) Handles ScanButton.Click
        If RegScanRun Then StopRegScan = True Else RegFollowUp = False : ScanRegistry()
    End Sub

    Private Sub RegRefresh_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        If TabControl1.SelectedIndex = 0 Then ScanRegistry()
    End Sub

    ''' <summary>
    ''' Lists the entries of every category switched on in the settings that point at a missing file,
    ''' folder, class or key. Runs on the calling thread, one category after the other, and keeps the
    ''' window answering; StopRegScan ends it early. FileType and DeepScan stay off in the free edition.
    ''' </summary>
    Public Sub ScanRegistry()
        If RegScanRun Then Exit Sub
        RegScanRun = True : StopRegScan = False
        If AllEx Is Nothing Then AllEx = {".exe", ".dll", ".com", ".bat", ".cmd", ".ocx", ".cpl", ".sys"}
        If SysWinPath Is Nothing Then SysWinPath = Environment.SystemDirectory
        If VStoreP Is Nothing Then VStoreP = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\VirtualStore\"
        If AllDrv Is Nothing Then
            Dim Mask As Long = GetLogicalDrives()
            AllDrv = (From i In Enumerable.Range(0, 26) Where (Mask And (1L << i)) <> 0 AndAlso GetDriveType(Chr(97 + i) & ":\") = 3 Select Chr(97 + i) & ":").ToArray
        End If
        GetIgnore(AppPath(False) & "Data\RegIgnore.jc", IgnoredLoad.InMemory, 0)
        ListView1.Items.Clear() : RegAll.Clear() : RegSeen.Clear()
        ListView1.Visible = False : Panel1.Visible = True
        Dim pics() As PictureBox = {PictureBox19, PictureBox20, PictureBox21, PictureBox22, PictureBox23, PictureBox24, PictureBox25, PictureBox26, PictureBox27, PictureBox28, PictureBox29, PictureBox30}
        ProgressBar2.Maximum = 12 : ProgressBar2.Value = 0
        For i As Integer = 0 To 11
            CheckOk(i) = 0 : pics(i).Image = Nothing
        Next
        For i As Integer = 0 To 11
            If StopRegScan Then Exit For
            If SettingAPP(4 + i) = "1" And Not (DeleteItemsErr And (i = 1 Or i = 11)) Then
                ScanRegCategory(i)
                If Not StopRegScan Then
                    CheckOk(i) = 1
                    pics(i).Image = If(SetColorTheme = 1, RecolorImg(My.Resources.checkbox11, Color.Black, Color.FromArgb(255, 120, 120, 120)), My.Resources.checkbox11)
                End If
            End If
            ProgressBar2.Value = i + 1
            Application.DoEvents()
        Next
        RegFilter_Click(ToolStripMenuItem17, EventArgs.Empty)
        Panel1.Visible = False : ListView1.Visible = True : ErrLShow = True
        SetWinStyle(0)
        RegScanRun = False
    End Sub

    Private Sub ScanRegCategory(ByVal cat As Integer)
        Dim CR As RegistryHive = RegistryHive.ClassesRoot, LM As RegistryHive = RegistryHive.LocalMachine, CU As RegistryHive = RegistryHive.CurrentUser
        Dim F = Function(h As RegistryHive, p As String) CType(h, VReg.ROOT_KEYS).ToString & "\" & p
        Const CV As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\"
        Select Case cat
            Case 0 ' ActiveX/COM: a class whose server file is missing; a program ID whose class is missing
                For Each id As String In RegList(CR, "CLSID")
                    For Each srv As String In {"\InprocServer32", "\LocalServer32"}
                        Dim d As String = RegData(CR, "CLSID\" & id & srv, "")
                        If RegFileMissing(d, True) Then AddRegErr(cat, F(CR, "CLSID\" & id), Nothing, d, "") : Exit For
                    Next
                Next
                For Each n As String In RegList(CR, "")
                    Dim id As String = If(Strings.Left(n, 1) = ".", "", RegData(CR, n & "\CLSID", ""))
                    If id <> "" AndAlso Not InitKey(ERegistryPossibleRoots.HKEY_CLASSES_ROOT, "CLSID\" & id) Then AddRegErr(cat, F(CR, n), Nothing, id, "")
                Next
            Case 1 ' File types: an extension whose program ID is missing
                For Each n As String In RegList(CR, "")
                    Dim p As String = If(Strings.Left(n, 1) = ".", RegData(CR, n, ""), "")
                    If p <> "" AndAlso Not InitKey(ERegistryPossibleRoots.HKEY_CLASSES_ROOT, p) Then AddRegErr(cat, F(CR, n), "", p, p)
                Next
            Case 2 ' Application paths
                For Each h As RegistryHive In {LM, CU}
                    For Each n As String In RegList(h, CV & "App Paths")
                        Dim d As String = RegData(h, CV & "App Paths\" & n, "")
                        If RegFileMissing(d) Then AddRegErr(cat, F(h, CV & "App Paths\" & n), Nothing, d, "")
                    Next
                Next
            Case 3 ' Startup: Run and RunOnce values
                For Each h As RegistryHive In {LM, CU}
                    For Each k As String In {CV & "Run", CV & "RunOnce"}
                        For Each n As String In RegList(h, k, GetCountType.RegValues)
                            Dim d As String = RegData(h, k, n)
                            If RegFileMissing(d) Then AddRegErr(cat, F(h, k), n, d, d)
                        Next
                    Next
                Next
            Case 4 ' Shared DLLs: the value names are the files
                For Each n As String In RegList(LM, CV & "SharedDLLs", GetCountType.RegValues)
                    If RegFileMissing(n) Then AddRegErr(cat, F(LM, CV & "SharedDLLs"), n, n, RegData(LM, CV & "SharedDLLs", n))
                Next
            Case 5 ' Uninstall: an installer product that is gone, or a missing uninstaller, icon or folder
                For Each h As RegistryHive In {LM, CU}
                    For Each n As String In RegList(h, CV & "Uninstall")
                        Dim k As String = CV & "Uninstall\" & n, u As String = RegData(h, k, "UninstallString")
                        If InStr(LCase(u), "msiexec") > 0 Then
                            Dim g As String = ReturnGuidFromSTR(u)
                            If Strings.Left(g, 1) = "{" AndAlso Not InitKey(ERegistryPossibleRoots.HKEY_CLASSES_ROOT, "Installer\Products\" & decodeMSI(g)) Then AddRegErr(cat, F(h, k), Nothing, u, "")
                        Else
                            For Each v As String In {"UninstallString", "DisplayIcon", "InstallLocation"}
                                Dim d As String = RegData(h, k, v)
                                If RegFileMissing(d) Then AddRegErr(cat, F(h, k), Nothing, d, "") : Exit For
                            Next
                        End If
                    Next
                Next
            Case 6 ' History lists: the files of the open/save dialogs' lists
                Dim m As String = "Software\Microsoft\Windows\CurrentVersion\Explorer\ComDlg32\OpenSaveMRU"
                For Each k As String In {m}.Concat(RegList(CU, m).Select(Function(s) m & "\" & s))
                    For Each n As String In RegList(CU, k, GetCountType.RegValues)
                        Dim d As String = RegData(CU, k, n)
                        If LCase(n) <> "mrulist" AndAlso RegFileMissing(d) Then AddRegErr(cat, F(CU, k), n, d, d)
                    Next
                Next
            Case 7 ' Start menu: internet clients whose program is missing
                For Each h As RegistryHive In {LM, CU}
                    For Each n As String In RegList(h, "SOFTWARE\Clients\StartMenuInternet")
                        Dim k As String = "SOFTWARE\Clients\StartMenuInternet\" & n, d As String = RegData(h, k & "\shell\open\command", "")
                        If RegFileMissing(d) Then AddRegErr(cat, F(h, k), Nothing, d, "")
                    Next
                Next
            Case 8 ' Fonts: a name without a folder lies in the fonts folder
                Dim k As String = "SOFTWARE\Microsoft\Windows NT\CurrentVersion\Fonts", fd As String = Environment.GetFolderPath(Environment.SpecialFolder.Fonts)
                For Each n As String In RegList(LM, k, GetCountType.RegValues)
                    Dim d As String = RegData(LM, k, n), fn As String = If(InStr(d, "\") > 0 Or fd = "", d, fd & "\" & d)
                    If RegFileMissing(fn) Then AddRegErr(cat, F(LM, k), n, fn, d)
                Next
            Case 9 ' Help: the value name is the file, the data its folder
                For Each k As String In {"SOFTWARE\Microsoft\Windows\Help", "SOFTWARE\Microsoft\Windows\HTML Help"}
                    For Each n As String In RegList(LM, k, GetCountType.RegValues)
                        Dim d As String = RegData(LM, k, n), fn As String = d.TrimEnd("\"c) & "\" & n
                        If d <> "" AndAlso RegFileMissing(fn) Then AddRegErr(cat, F(LM, k), n, fn, d)
                    Next
                Next
            Case 10 ' Sounds: the current sound of each event
                Dim k As String = "AppEvents\Schemes\Apps"
                For Each a As String In RegList(CU, k)
                    For Each ev As String In RegList(CU, k & "\" & a)
                        Dim c As String = k & "\" & a & "\" & ev & "\.Current", d As String = RegData(CU, c, "")
                        If RegFileMissing(d) Then AddRegErr(cat, F(CU, c), "", d, d)
                    Next
                Next
            Case 11 ' Deep scan: any text value below the software keys that holds a drive path
                For Each h As RegistryHive In {CU, LM}
                    RegDeep = New VReg With {.RootKey = h, .SubKey = "SOFTWARE", .SearchString = ":\", .ScanVal = True, .StringS = True, .ExpandStringS = True}
                    RegDeep.DoSearch()
                Next
        End Select
    End Sub

    Private Sub RegDeep_SearchFound(sRootKey As String, sKey As String, sValueName As String, sValue As Object, lFound As VReg.FOUND_WHERE, vType As String, TrN As Integer) Handles RegDeep.SearchFound
        If StopRegScan Then RegDeep.StopSearch() : Exit Sub
        If IgnLogFPATH = 1 And LCase(CorectStr(sValue)).EndsWith(".log") Then Exit Sub
        If RegFileMissing(sValue) Then AddRegErr(11, sRootKey & "\" & sKey, sValueName, sValue, sValue)
    End Sub

    ''' <summary>Sub-key names (or value names) of a key; none when it is missing.</summary>
    Private Shared Function RegList(ByVal h As RegistryHive, ByVal path As String, Optional ByVal t As GetCountType = GetCountType.Regkeys) As String()
        Dim a() As String = {}
        GetRegData(h, path, a, t)
        Return a
    End Function

    ''' <summary>A value's data unexpanded, DWords as unsigned numbers (VReg's text, which backups keep); "" when missing.</summary>
    Private Function RegData(ByVal h As RegistryHive, ByVal path As String, ByVal name As String) As String
        RegSteps += 1
        If RegSteps Mod 50 = 0 Then Application.DoEvents()
        If StopRegScan Then Return ""
        Try
            Using k As RegistryKey = RegistryKey.OpenBaseKey(h, RegistryView.Default).OpenSubKey(path, False)
                Dim v As Object = k.GetValue(name, "", RegistryValueOptions.DoNotExpandEnvironmentNames)
                If k.GetValueKind(name) = RegistryValueKind.DWord Then Return BitConverter.ToUInt32(BitConverter.GetBytes(CInt(v)), 0).ToString
                Return v.ToString
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' True when the command or path names a drive path that is not there, with or without one of
    ''' AllEx added (InitFileEX2's rules: other paths, ignored drives and unclear commands count as
    ''' present). A bare file name of a class is looked for in the system folder unless IgnWFullPath.
    ''' </summary>
    Private Function RegFileMissing(ByVal s As String, Optional ByVal ComFile As Boolean = False) As Boolean
        If Trim(s) = "" Then Return False
        Dim p As String = CorectStr(DecodeEnvironmentPath(s))
        If p = "vErrorV32_64TwoPathFound" Or p = "vErrorV32_64Not100%Garanted" Or IsSysPath(p) Then Return False
        If ComFile And IgnWFullPath = 0 And InStr(p, "\") = 0 And SysWinPath <> "" Then p = SysWinPath & "\" & p
        Return Not InitFileEX2(p) AndAlso Not CheckWithExtension(p)
    End Function

    Private Sub AddRegErr(ByVal cat As Integer, ByVal key As String, ByVal name As String, ByVal target As String, ByVal raw As String)
        If Not RegSeen.Add(LCase(key & "‡" & If(name, "‡"))) OrElse RegIgnored(key, name, target, raw) Then Exit Sub
        Dim it As New ListViewItem(Trim(RegLabels()(cat).Text), cat + 2)
        it.SubItems.Add(If(name, ""))
        it.SubItems.Add(key)
        it.SubItems.Add(target)
        it.Tag = New RegErr With {.Cat = cat, .Key = key, .Name = name, .Target = target, .Raw = raw}
        it.Checked = True
        RegAll.Add(it)
    End Sub

    ''' <summary>Data\RegIgnore.jc lines "text‡¦‡type": 1 the key or a key below it, 2 the value name, 3 the data.</summary>
    Private Function RegIgnored(ByVal key As String, ByVal name As String, ByVal target As String, ByVal raw As String) As Boolean
        If IgnoreListReg Is Nothing Then Return False
        For Each l As String In IgnoreListReg
            Dim a() As String = Split(Replace(l, vbLf, ""), "‡¦‡")
            If UBound(a) <> 1 OrElse Trim(a(0)) = "" Then Continue For
            Dim v As String = LCase(Trim(a(0)))
            Select Case Trim(a(1))
                Case "1" : If LCase(key) = v Or LCase(key).StartsWith(v & "\") Then Return True
                Case "2" : If name IsNot Nothing AndAlso LCase(name) = v Then Return True
                Case "3" : If LCase(target) = v Or LCase(raw) = v Then Return True
            End Select
        Next
        Return False
    End Function

    Private Sub UpdateRegCount()
        ToolStripLabel1.Text = LanguageBD(161) & " " & ListView1.Items.Count & " | " & LanguageBD(162) & " " & ListView1.CheckedItems.Count
    End Sub

    Private Sub ListView1_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles ListView1.ItemChecked
        ' Bulk changes set the flag to 0 and count once at the end.
        If ListNotChangeIfLoad = 0 Then Exit Sub
        UpdateRegCount()
    End Sub

    ''' <summary>Checks every error of the last scan, the ones the filter hides included.</summary>
    Public Sub SellAllVirtualListReg()
        For Each it As ListViewItem In RegAll
            it.Checked = True
        Next
        UpdateRegCount()
    End Sub

    Private Sub RegSelectAll_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click, ToolStripButton6.Click, ToolStripMenuItem11.Click, ToolStripMenuItem12.Click
        If TabControl1.SelectedIndex <> 0 And (sender Is ToolStripButton5 Or sender Is ToolStripButton6) Then Exit Sub
        ListNotChangeIfLoad = 0
        For Each it As ListViewItem In ListView1.Items
            it.Checked = sender Is ToolStripButton5 Or sender Is ToolStripMenuItem11
        Next
        ListNotChangeIfLoad = 1
        UpdateRegCount()
    End Sub

    ''' <summary>"Show all", "Selected only" or one category; one choice at a time, the clicked one stays checked.</summary>
    Private Sub RegFilter_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem17.Click, ToolStripMenuItem15.Click
        For Each m As ToolStripItem In ToolStripDropDownButton1.DropDownItems
            If TypeOf m Is ToolStripMenuItem Then CType(m, ToolStripMenuItem).Checked = m Is sender
        Next
        Dim was As Integer = ListNotChangeIfLoad
        ListNotChangeIfLoad = 0
        ListView1.BeginUpdate()
        ListView1.Items.Clear()
        For Each it As ListViewItem In RegAll
            Dim c As Integer = CType(it.Tag, RegErr).Cat
            If ToolStripMenuItem17.Checked Or (ToolStripMenuItem15.Checked And it.Checked) Or (RegCatMenu(c) IsNot Nothing AndAlso RegCatMenu(c).Checked) Then ListView1.Items.Add(it)
        Next
        ListView1.EndUpdate()
        ListNotChangeIfLoad = was
        UpdateRegCount()
    End Sub

    Private Sub ToolStripDropDownButton1_DropDownOpening(sender As Object, e As EventArgs) Handles ToolStripDropDownButton1.DropDownOpening
        For i As Integer = 0 To 11
            If RegCatMenu(i) IsNot Nothing Then RegCatMenu(i).Text = Trim(RegLabels()(i).Text) : RegCatMenu(i).Image = RegLabels()(i).Image
        Next
    End Sub

    Private Sub ListView1_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListView1.ColumnClick
        LVSorts(ListView1, ListView1.Columns(e.Column), e.Column, True, False)
    End Sub

    ''' <summary>Ignores the selected errors from now on: a whole key by its key, a value by its data.</summary>
    Private Sub RegIgnore_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        For Each it As ListViewItem In ListView1.SelectedItems.Cast(Of ListViewItem).ToArray
            Dim r As RegErr = it.Tag
            If r.Name Is Nothing Then
                AddInIgnore(AppPath(False) & "Data\RegIgnore.jc", r.Key, "1", False, False, 0)
            Else
                AddInIgnore(AppPath(False) & "Data\RegIgnore.jc", r.Target, "3", False, False, 0)
            End If
            RegAll.Remove(it) : it.Remove()
        Next
        UpdateRegCount()
    End Sub

    Private Sub RegIgnoreList_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        CurentIgnoreType = 0
        Form7.ShowDialog(Me)
        Form7.Dispose()
    End Sub

    ''' <summary>
    ''' Removes the checked errors through Form2 (backup first when the settings say so). A second
    ''' pass started from Form2's "new search" link writes into the same backup file.
    ''' </summary>
    Private Sub RegFix_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        If TabControl1.SelectedIndex <> 0 Or ListView1.CheckedItems.Count = 0 Then Exit Sub
        SelectRegErrorCount = ListView1.CheckedItems.Count
        JFolderScan = True
        If Not RegFollowUp Then saveBackUpinOneF = 0
        Form2.Label1.Text = Replace(Form2.Label1.Text, "<?>", SelectRegErrorCount.ToString)
        Form2.ShowDialog()
        Form2.Dispose()
        RegFollowUp = RunRestRegErr = 7
        If RegFollowUp Then ScanRegistry()
    End Sub

    ''' <summary>
    ''' Saves every checked error into vBackUPpath (a Restore Center "Registry Cleaner" file): a whole
    ''' key with everything below it, or the one value. A file of an earlier pass is added to.
    ''' </summary>
    Public Sub CreateBackupAutomatic()
        Form2.ProgressBar1.Value = 0 ' Form6 reuses the bar without resetting it
        If ListView1.CheckedItems.Count = 0 Then Exit Sub
        If InitFileEX(AppPath(False) & "Backup") = False Then IO.Directory.CreateDirectory(AppPath(False) & "Backup")
        If InitFileEX(vBackUPpath) = False Then
            writeINI(vBackUPpath, "Data", "Date", Format(Now, "dd.MM.yyyy"), False)
            writeINI(vBackUPpath, "Data", "Time", Format(Now, "H:mm:ss"), False)
            writeINI(vBackUPpath, "Data", "User", GetUName(False), False)
        End If
        writeINI(vBackUPpath, "Data", "Errors", (Val(sGetINI(vBackUPpath, "Data", "Errors", "0")) + ListView1.CheckedItems.Count).ToString, False)
        For Each it As ListViewItem In ListView1.CheckedItems
            Dim r As RegErr = it.Tag
            If r.Name Is Nothing Then
                SaveRegBackUP(vBackUPpath, r.Key, False)
            Else
                SaveRegBackUP(vBackUPpath, r.Key, True, r.Name, r.Raw)
            End If
            Form2.ProgressBar1.Value += 1
        Next
    End Sub

    ''' <summary>Deletes the checked errors from the registry and the list.</summary>
    Public Sub DeleteErrors()
        For i As Integer = ListView1.Items.Count - 1 To 0 Step -1
            Dim it As ListViewItem = ListView1.Items(i)
            If it.Checked Then
                Dim r As RegErr = it.Tag
                ' A removed key can leave other entries pointing at it, so a new scan is due.
                If r.Name Is Nothing Then
                    DelRegKeys(r.Key, True) : NeedRescanReg = 1
                Else
                    DelRegValue(r.Key, r.Name)
                End If
                RegAll.Remove(it) : it.Remove()
                Form2.ProgressBar1.Value += 1
            End If
        Next
        UpdateRegCount()
        SetWinStyle(0)
    End Sub

End Class
