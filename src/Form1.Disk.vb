Imports System.IO

''' <summary>Form1: disk cleaner (tab 1).</summary>
Partial Class Form1

    ''' <summary>Total bytes of all ListView9 rows.</summary>
    Public DiskClrAllsize As Double
    ''' <summary>Set True (Button39 while scanning) to end a running disk scan early.</summary>
    Public StopDiskScan As Boolean
    ' Every row of the last scan; ListView9 shows the rows the filter lets through.
    Private DiskAll As New List(Of ListViewItem)
    Private DiskScanRun As Boolean

    ' ImageListDC indexes of the row groups: 0 file types (Ft20, IconGroupI), 1-6 dc20_0 ... dc20_5.
    Private Const DiskIcoApp As Integer = 3, DiskIcoLnk As Integer = 2, DiskIcoUrl As Integer = 6

    Public Sub InitColumnsDisk()
        ListView9.Columns.Clear()
        ListView9.Columns.Add(New ColHeader("Category", 230, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
        ListView9.Columns.Add(New ColHeader("Path", 620, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
        ListView9.Columns.Add(New ColHeader("Size", 110, HorizontalAlignment.Right, False, ColHeader.TypeItms.jSize, False, -1, -1))
    End Sub

    Private Sub Button39_Click(sender As Object, e As EventArgs) Handles Button39.Click
        If DiskScanRun Then
            StopDiskScan = True : StopFingFileAndFolder() : StopIEsEARCH = 1
        Else
            ScanDisk()
        End If
    End Sub

    Private Sub DiskRefresh_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        If TabControl1.SelectedIndex = 1 Then ScanDisk()
    End Sub

    ''' <summary>
    ''' Lists the junk of the application database entries switched on in the settings (files, empty
    ''' folders, broken shortcuts, URL-cache entries), then the files of the types switched on on the
    ''' drives switched on. Runs on the calling thread and keeps the window answering; StopDiskScan
    ''' (or StopFingFileAndFolder) ends it early.
    ''' </summary>
    Public Sub ScanDisk()
        If DiskScanRun Then Exit Sub
        DiskScanRun = True : StopDiskScan = False : StopSearchFS = 0 : StopIEsEARCH = 0
        Button39.Text = LanguageBD(185)
        If OneUPDAppDB = False Then GetDB() : OneUPDAppDB = True
        GetIgnore(AppPath(False) & "Data\FSIgnore.jc", IgnoredLoad.InMemory, 1)
        ListNotChangeIfLoad9 = 0
        ListView9.BeginUpdate()
        ListView9.Items.Clear() : DiskAll.Clear()
        AllSizeF = 0 : ScanDrvNow = False : IsSysGroupF = 0
        ProgressBar6.Maximum = 100 : ProgressBar6.Value = 0 : ProgressBar6.Visible = True

        ' Applications: the settings tree's "software" root, each application and each data item.
        If DiskListFlag(0) Then
            Dim rows As List(Of AppDB) = theAPP.Where(Function(a) LCase(a.App_id) = LCase(a.AppID) AndAlso Val(a.SelForFind) <> 0 AndAlso
                (LCase(a.iShowChildData) <> "true" OrElse Val(sGetINI(AppPath(False) & ConfPatch, "DBapp", a.App_id, "1")) <> 0)).ToList
            For n As Integer = 0 To rows.Count - 1
                If DiskStopped() Then Exit For
                ScanDiskEntry(rows(n))
                ProgressBar6.Value = CInt((n + 1) * 100 / rows.Count)
                Application.DoEvents()
            Next
        End If

        ' Drives: the built-in and the user's file types switched on, matched as file-name endings.
        If DiskListFlag(1) And Not DiskStopped() Then
            Dim exts As New List(Of String)
            For i As Integer = 0 To UBound(ScanFileTypeList)
                If ScanFileTypeCheck(i) = "1" And Trim(ScanFileTypeList(i)) <> "" Then exts.Add(Trim(ScanFileTypeList(i)))
            Next
            For Each u As String In sGetINIAllKeyInSection(AppPath(False) & ConfPatch, "DCUserFileType")
                If Trim(u) <> "" AndAlso sGetINI(AppPath(False) & ConfPatch, "DCUserFileType", u, "0") = "1" Then exts.Add(Replace(Trim(u), ":", "="))
            Next
            GetIgnore("", IgnoredLoad.InMemory, 1, True)
            For d As Integer = 2 To UBound(ScanDiskList)
                If DiskStopped() Or exts.Count = 0 Then Exit For
                If Not DiskListFlag(d) Then Continue For
                Dim root As String = Split(ScanDiskList(d), "|")(0).TrimEnd("\"c)
                ProgressBar6.Value = 0
                zmax = 0
                Try
                    Dim di As New DriveInfo(root)
                    zmax = di.TotalSize - di.TotalFreeSpace
                Catch ex As Exception
                End Try
                ScanDrvNow = True : IsSysGroupF = 1
                DiskFind(root, exts.ToArray, True, False)
                ScanDrvNow = False : IsSysGroupF = 0
            Next
        End If

        For Each it As ListViewItem In ListView9.Items
            DiskAll.Add(it)
        Next
        ListView9.EndUpdate()
        DiskFilter_Click(If(ToolStripMenuItem18.Checked, ToolStripMenuItem18, ToolStripMenuItem16), EventArgs.Empty)
        ProgressBar6.Value = ProgressBar6.Maximum : ProgressBar6.Visible = False
        Button39.Text = LanguageBD(129)
        ListNotChangeIfLoad9 = 1
        SetWinStyle(8)
        DiskScanRun = False
    End Sub

    ''' <summary>One database row: its folders (or the URL cache) with its masks.</summary>
    Private Sub ScanDiskEntry(ByVal a As AppDB)
        CurrentDiskC = If(LCase(a.iShowChildData) = "true", a.App_name & ": " & a.iDataName, a.App_name)
        If LCase(a.Folder).StartsWith("url:") Then
            GetURLCache(ListView9, Mid(a.Folder, 5), DiskIcoUrl, CurrentDiskC)
            Exit Sub
        End If
        ' Masks ".lnk" list the shortcuts whose target is missing.
        Dim lnk As Boolean = LCase(Trim(a.Masks)) = ".lnk"
        CurrentDiskCIdentify = If(lnk, DiskIcoLnk, DiskIcoApp)
        Dim exts() As String = Split(Replace(a.Masks, "*", ""), ";")
        For Each f As String In DiskDbFolders(a)
            DiskFind(f, exts, Val(a.Mode) > 0, Val(a.Mode) = 2, a.Text, lnk)
        Next
    End Sub

    ''' <summary>Stopped by Button39 (StopDiskScan) or by StopFingFileAndFolder.</summary>
    Private Function DiskStopped() As Boolean
        Return StopDiskScan Or StopSearchFS = 1
    End Function

    ''' <summary>
    ''' One search; rows go into ListView9 under CurrentDiskC. A folder path shorter than two
    ''' characters is passed over, as the searcher would take it for a stop.
    ''' </summary>
    Private Sub DiskFind(ByVal curpath As String, ByVal exts() As String, ByVal recursive As Boolean, ByVal emptyF As Boolean, Optional ByVal text As String = "", Optional ByVal lnk As Boolean = False)
        If DiskStopped() Or Len(Trim(curpath)) < 2 Then Exit Sub
        ItsFirstS = 1
        FingFileAndFolder(curpath, FilesObgV.DirectoryAndFile, exts, Nothing, Nothing, recursive, emptyF, text <> "", text, Not lnk, lnk)
    End Sub

    ''' <summary>The row's folder with its placeholders resolved; a "*" part gives one folder per matching subfolder.</summary>
    Private Function DiskDbFolders(ByVal a As AppDB) As List(Of String)
        Dim res As New List(Of String)
        Dim p As String = DecodeEnvironmentPathDB(DecodeEnviromentDB(a.Folder))
        Dim star As Integer = InStr(p, "\*")
        If star = 0 Then
            res.Add(p.TrimEnd("\"c))
        Else
            Try
                For Each d As String In Directory.GetDirectories(Strings.Left(p, star - 1))
                    If InitChildFolder(Path.GetFileName(d), a.Child) Then res.Add((Strings.Left(p, star) & Path.GetFileName(d) & Mid(p, star + 2)).TrimEnd("\"c))
                Next
            Catch ex As Exception
            End Try
        End If
        Return res
    End Function

    ''' <summary>The check flag of a ScanDiskList entry "key|flag|caption".</summary>
    Private Function DiskListFlag(ByVal i As Integer) As Boolean
        If ScanDiskList Is Nothing OrElse i > UBound(ScanDiskList) OrElse ScanDiskList(i) Is Nothing Then Return False
        Dim f() As String = Split(ScanDiskList(i), "|")
        Return UBound(f) >= 1 AndAlso Val(f(1)) <> 0
    End Function

    Private Sub ListView9_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles ListView9.ItemChecked
        ' Bulk changes set the flag to 0 and count once at the end.
        If ListNotChangeIfLoad9 = 0 Then Exit Sub
        DiskClrAllSelSize += If(e.Item.Checked, 1, -1) * Val(e.Item.Tag)
    End Sub

    ''' <summary>Totals of the listed rows: all of them, the checked ones, and the status text.</summary>
    Private Sub UpdateDiskTotals()
        DiskClrAllsize = 0 : DiskClrAllSelSize = 0
        For Each it As ListViewItem In ListView9.Items
            DiskClrAllsize += Val(it.Tag)
            If it.Checked Then DiskClrAllSelSize += Val(it.Tag)
        Next
        AllSizeF = CLng(DiskClrAllsize)
        UpdateDCInfo()
    End Sub

    Private Sub DiskSelectAll_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click, ToolStripButton6.Click, ToolStripMenuItem3.Click, ToolStripMenuItem4.Click
        If TabControl1.SelectedIndex <> 1 And (sender Is ToolStripButton5 Or sender Is ToolStripButton6) Then Exit Sub
        ListNotChangeIfLoad9 = 0
        For Each it As ListViewItem In ListView9.Items
            it.Checked = sender Is ToolStripButton5 Or sender Is ToolStripMenuItem3
        Next
        ListNotChangeIfLoad9 = 1
        UpdateDiskTotals()
    End Sub

    ''' <summary>"Show all" or "Selected only"; the clicked one stays checked.</summary>
    Private Sub DiskFilter_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem16.Click, ToolStripMenuItem18.Click
        ToolStripMenuItem16.Checked = sender Is ToolStripMenuItem16
        ToolStripMenuItem18.Checked = sender Is ToolStripMenuItem18
        Dim was As Integer = ListNotChangeIfLoad9
        ListNotChangeIfLoad9 = 0
        ListView9.BeginUpdate()
        ListView9.Items.Clear()
        For Each it As ListViewItem In DiskAll
            If ToolStripMenuItem16.Checked Or it.Checked Then ListView9.Items.Add(it)
        Next
        ListView9.EndUpdate()
        ListNotChangeIfLoad9 = was
        UpdateDiskTotals()
    End Sub

    Private Sub ListView9_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListView9.ColumnClick
        LVSorts(ListView9, ListView9.Columns(e.Column), e.Column, True, False)
    End Sub

    ''' <summary>Leaves the selected files and folders out of the next scans (URL-cache rows have no path).</summary>
    Private Sub DiskIgnore_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem6.Click
        For Each it As ListViewItem In ListView9.SelectedItems.Cast(Of ListViewItem).ToArray
            If CStr(it.SubItems(1).Tag) = "IE" Then Continue For
            AddInIgnore(AppPath(False) & "Data\FSIgnore.jc", it.SubItems(1).Text, "all", False, False, 1)
            DiskAll.Remove(it) : it.Remove()
        Next
        UpdateDiskTotals()
    End Sub

    Private Sub DiskIgnoreList_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem7.Click
        CurentIgnoreType = 1
        Form7.ShowDialog(Me)
        Form7.Dispose()
    End Sub

    Private Sub DiskClean_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        If TabControl1.SelectedIndex <> 1 Or ListView9.CheckedItems.Count = 0 Or DiskScanRun Then Exit Sub
        Form3.Label1.Text = Trim(TabPage2.Text)
        Dim ok As Boolean = Form3.ShowDialog(Me) = DialogResult.OK
        Form3.Dispose()
        If Not ok Then Exit Sub
        ClearDiskJ()
        ProgressBar6.Value = ProgressBar6.Maximum
        ProgressBar6.Visible = False
    End Sub

    ''' <summary>
    ''' Deletes the checked rows: URL-cache entries, empty folders (still empty) and files (read-only
    ''' cleared, files in use skipped), with ProgressBar6. Rows that could not go stay listed.
    ''' StopDelFile = 1 cancels.
    ''' </summary>
    Public Sub ClearDiskJ()
        StopDelFile = 0
        Dim rows() As ListViewItem = ListView9.CheckedItems.Cast(Of ListViewItem).ToArray
        ProgressBar6.Maximum = Math.Max(rows.Length, 1) : ProgressBar6.Value = 0 : ProgressBar6.Visible = True
        ListNotChangeIfLoad9 = 0
        For Each it As ListViewItem In rows
            If StopDelFile = 1 Then Exit For
            Application.DoEvents()
            Dim p As String = it.SubItems(1).Text
            Dim gone As Boolean
            If CStr(it.SubItems(1).Tag) = "IE" Then
                delurlcache(p)
                gone = True
            ElseIf CStr(it.SubItems(2).Tag) = "Folder" Then
                Try
                    Directory.Delete(p)
                Catch ex As Exception
                End Try
                gone = Not Directory.Exists(p)
            Else
                DRO(p)
                If File.Exists(p) AndAlso Not FileInUse(p) AndAlso Not IsFileOpen(p) Then
                    Try
                        File.Delete(p)
                    Catch ex As Exception
                    End Try
                End If
                gone = Not File.Exists(p)
            End If
            If gone Then DiskAll.Remove(it) : it.Remove()
            ProgressBar6.Value += 1
        Next
        ListNotChangeIfLoad9 = 1
        UpdateDiskTotals()
        SetWinStyle(8)
    End Sub

End Class
