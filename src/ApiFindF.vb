Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.ComTypes
Imports ALNOTOR.Module2API
Module ApiFindF


    Private Const vbBackslash = "\"
    Private Const vbAllFiles = "*.*"
    ''' <summary>
    ''' ASCII code of '.', compared with the first character of a file name so that dot-prefixed
    ''' files are not counted as folder content.
    ''' </summary>
    Private Const vbKeyDot = 46
    ''' <summary>
    ''' Value FindFirstFile returns on failure, such as when a folder cannot be opened; both walkers
    ''' compare their handle against it before looping.
    ''' </summary>
    Public Const INVALID_HANDLE_VALUE = -1

    Public Declare Function GetLogicalDrives Lib "kernel32" () As Long
    Public Declare Function GetDriveType Lib "kernel32" Alias "GetDriveTypeA" (ByVal nDrive As String) As Integer

    Private Declare Auto Function FindFirstFile Lib "kernel32.dll" (
            ByVal lpFileName As String,
            ByRef lpFindFileData As WIN32_FIND_DATA) As IntPtr

    Private Declare Auto Function FindNextFile Lib "kernel32.dll" (
            ByVal hFindFile As IntPtr,
            ByRef lpFindFileData As WIN32_FIND_DATA) As Boolean

    Public Declare Function FindClose Lib "kernel32.dll" (
        ByVal hFindFile As IntPtr) As Boolean

    Private LvAddItm9 As ListViewItem
    ''' <summary>
    ''' Number of entries found in the folder FingFileAndFolderApi is reading. It is reset at each
    ''' call, so it describes only the current folder, and a zero there marks the folder as empty.
    ''' </summary>
    Private c As Integer = 0
    ''' <summary>
    ''' FileSpec is the search pattern SearchFileSpec appends, and only FingFileAndFolder sets it.
    ''' WFD is the single find buffer both walkers fill, so the directory scan must finish before
    ''' SearchFileSpec reuses it.
    ''' </summary>
    Private FileSpec As String, UseFileSpec As Integer, Running As Integer, WFD As WIN32_FIND_DATA
    Private hItem As Long, hFile As Long

    Public PBstr As String = ""
    ''' <summary>
    ''' Progress counters for SearchFileSpec: z counts large files since the last update, z1 sums
    ''' their bytes, and z2 holds the last percentage.
    ''' </summary>
    Private z As Integer, z1 As Long, z2 As Long
    ''' <summary>
    ''' Divisor for the progress percentage; this module only reads it.
    ''' </summary>
    Public zmax As Long
    ''' <summary>
    ''' When 1, each listed file's group label and icon are picked from its extension; otherwise the
    ''' current CurrentDiskC and CurrentDiskCIdentify values are used unchanged.
    ''' </summary>
    Public IsSysGroupF As Integer = 0
    ''' <summary>
    ''' When ItsFirstS is 1, the next folder visited is treated as the starting folder. CurrentDiskC
    ''' and CurrentDiskCIdentify are the group text and image index given to each new row.
    ''' </summary>
    Public ItsFirstS As Integer = 0, CurrentDiskC As String = "", CurrentDiskCIdentify As Integer = 0
    ''' <summary>
    ''' Image indices per extension group: 0 for .dmp, 1 for .log/.txt, 2 for .old, 3 for .bak.
    ''' </summary>
    Public IconGroupI(4) As Integer
    Public Structure FILETIME
        Dim dwLowDateTime As UInt32
        Dim dwHighDateTime As UInt32
    End Structure

    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)>
    Public Structure WIN32_FIND_DATA
        Public dwFileAttributes As UInt32
        Public ftCreationTime As System.Runtime.InteropServices.ComTypes.FILETIME
        Public ftLastAccessTime As System.Runtime.InteropServices.ComTypes.FILETIME
        Public ftLastWriteTime As System.Runtime.InteropServices.ComTypes.FILETIME
        ''' <summary>
        ''' These two fields are the halves of the 64-bit file size; the callers combine them as
        ''' high * 4294967296 + low.
        ''' </summary>
        Public nFileSizeHigh As UInt32
        Public nFileSizeLow As UInt32
        Public dwReserved0 As UInt32
        Public dwReserved1 As UInt32
        ''' <summary>
        ''' Holds the long file name, at most 260 characters including the terminator.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)>
        Public cFileName As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=14)>
        Public cAlternateFileName As String
    End Structure
    ''' <summary>
    ''' Entry point for a scan. It lowercases FindExtF, IgnExtF, IgnFolder and the module-wide
    ''' IgnoreListFS in place, changing the caller's arrays, because later tests compare them with
    ''' lowercased paths. A path of one character or less after trimming, or any exception from the
    ''' walk, sets StopSearchFS to 1 instead of scanning.
    ''' </summary>
    Public Function FingFileAndFolder(ByVal curpath As String, ByVal Type As FilesObgV, ByVal FindExtF() As String, ByVal IgnExtF() As String, ByVal IgnFolder() As String,
                               Optional ByVal Recursive As Boolean = True, Optional ByVal FindEmptyFolder As Boolean = False,
                               Optional ByVal FindAnyText As Boolean = False, Optional ByVal AnyText As String = "", Optional ByVal CheckFileUse As Boolean = True, Optional ByVal lnk As Boolean = False)
        Try
            If Len(curpath.Trim) > 1 Then
                Dim i As Integer
                Dim AnyText2 As String
                If FindExtF IsNot Nothing Then
                    For i = 0 To FindExtF.Length - 1
                        If FindExtF(i) <> "" Then FindExtF(i) = FindExtF(i).ToLower
                    Next
                End If
                If IgnExtF IsNot Nothing Then
                    For i = 0 To IgnExtF.Length - 1
                        If IgnExtF(i) <> "" Then IgnExtF(i) = IgnExtF(i).ToLower
                    Next
                End If
                If IgnFolder IsNot Nothing Then
                    For i = 0 To IgnFolder.Length - 1
                        If IgnFolder(i) <> "" Then IgnFolder(i) = IgnFolder(i).ToLower
                    Next
                End If
                If IgnoreListFS IsNot Nothing Then
                    For i = 0 To IgnoreListFS.Length - 1
                        If IgnoreListFS(i) <> "" Then IgnoreListFS(i) = IgnoreListFS(i).ToLower
                    Next
                End If
                ' AnyText is lowercased once here so that every later InStr test against an LCase
                ' path is case-insensitive.
                If AnyText Is Nothing Or AnyText = "" Then
                    AnyText2 = ""
                Else
                    AnyText2 = AnyText.ToLower
                End If
                ' Progress counters restart for each scan; z2 keeps its last value.
                z = 0 : z1 = 0
                ' SearchFileSpec reads this pattern, so it must be set before the walk starts.
                FileSpec = vbAllFiles
                ' Every walker call expects a path with a trailing backslash, so "C:\Temp" becomes
                ' "C:\Temp\", and child paths are built as curpath & name & "\".
                FingFileAndFolderApi(curpath & vbBackslash, Type, FindExtF, IgnExtF, IgnFolder, Recursive, FindEmptyFolder, FindAnyText, AnyText2, CheckFileUse, lnk)
            Else
                StopSearchFS = 1 : Exit Function
            End If

        Catch ex As Exception
            StopSearchFS = 1
        End Try
    End Function
    ''' <summary>
    ''' Visits one folder whose path ends in a backslash. It skips the folder when its lowercased
    ''' path contains any IgnFolder or IgnoreListFS entry, collects its subfolder names, and lets
    ''' SearchFileSpec list its files. It then reports empty folders when FindEmptyFolder is set and
    ''' recurses into the subfolders when Recursive is set.
    ''' </summary>
    Public Function FingFileAndFolderApi(ByVal curpath As String, ByVal Type As FilesObgV, ByVal FindExtF() As String, ByVal IgnExtF() As String, ByVal IgnFolder() As String,
                               Optional ByVal Recursive As Boolean = True, Optional ByVal FindEmptyFolder As Boolean = False,
                               Optional ByVal FindAnyText As Boolean = False, Optional ByVal AnyText As String = "", Optional ByVal CheckFileUse As Boolean = True, Optional ByVal lnk As Boolean = False)
        Dim Dirs() As String, DirCount As Integer, m As Integer = 0, i As Integer

        ' Reset for each folder; the count is read below, before any recursive call resets it
        ' again.
        c = 0
        ' Lets the form process events so that a stop request can set StopSearchFS during a long
        ' scan.
        System.Windows.Forms.Application.DoEvents()
        If StopSearchFS = 1 Then Exit Function

        If IgnFolder IsNot Nothing Then
            For i = 0 To UBound(IgnFolder)
                If IgnFolder(i) <> "" Then
                    System.Windows.Forms.Application.DoEvents()
                    ' Ignore entries match as substrings anywhere in the path. For example,
                    ' "\temp\" skips both "C:\Temp\" and "D:\Work\Temp\Old\", and everything below
                    ' them, since the method returns before recursing.
                    If Len(curpath) >= Len(IgnFolder(i)) Then
                        If InStr(LCase(curpath), IgnFolder(i)) <> 0 Then Exit Function
                    End If
                End If
            Next
        End If
        If IgnoreListFS IsNot Nothing Then
            For i = 0 To UBound(IgnoreListFS)
                If IgnoreListFS(i) <> "" Then
                    System.Windows.Forms.Application.DoEvents()
                    If Len(curpath) >= Len(IgnoreListFS(i)) Then
                        If InStr(LCase(curpath), IgnoreListFS(i)) <> 0 Then Exit Function
                    End If
                End If
            Next
        End If
        ' One pass over all entries of the folder, made before SearchFileSpec runs, because both
        ' use the same WFD buffer.
        hItem = FindFirstFile(curpath & vbAllFiles, WFD)
        If hItem <> INVALID_HANDLE_VALUE Then
            Do
                If (WFD.dwFileAttributes And vbDirectory) Then
                    ' The "." and ".." entries are skipped so that they are neither counted nor
                    ' walked into.
                    If (WFD.cFileName <> "." And WFD.cFileName <> "..") Then
                        c = c + 1
                        ' Dirs is filled from index 1 and grown ten slots at a time: the first
                        ' folder makes it Dirs(0 To 10), and the eleventh makes it Dirs(0 To 20).
                        ' Index 0 stays unused.
                        If DirCount Mod 10 = 0 Then ReDim Preserve Dirs(DirCount + 10)
                        DirCount = DirCount + 1
                        ' When the name holds a NUL character it is cut just before it; otherwise
                        ' the string is used as it is.
                        m = InStr(WFD.cFileName, Chr(0)) - 1
                        If Not m < 0 Then
                            Dirs(DirCount) = Left(WFD.cFileName, InStr(WFD.cFileName, Chr(0)) - 1)
                        Else
                            Dirs(DirCount) = WFD.cFileName
                        End If
                    End If
                Else
                    ' Files whose name starts with a dot are not counted, so a folder holding only
                    ' such files still has c = 0 and is treated as empty.
                    If Asc(WFD.cFileName) <> vbKeyDot Then c = c + 1
                End If
            Loop While FindNextFile(hItem, WFD)
            ' The handle is closed before SearchFileSpec opens its own search.
            FindClose(hItem)
        End If

        ' Files are listed for each visited folder before any of its subfolders are visited.
        SearchFileSpec(curpath, Type, FindExtF, IgnExtF, IgnFolder, Recursive, FindEmptyFolder, FindAnyText, AnyText, CheckFileUse, lnk)

        If Recursive Then
            If FindEmptyFolder Then
                ' With ItsFirstS = 1, the starting folder itself is not reported. The flag is
                ' cleared right after, so each deeper folder is tested.
                If ItsFirstS = 0 Then
                    ' A folder counts as empty only when it could be opened and c stayed 0; a
                    ' folder that FindFirstFile fails on is not reported.
                    If c = 0 And hItem <> INVALID_HANDLE_VALUE Then
                        If FindAnyText Then
                            ' When the path is shorter than AnyText, the text test is not applied
                            ' and the folder is reported.
                            If Len(curpath) >= Len(AnyText) Then
                                If InStr(LCase(curpath), AnyText) <> 0 Then
                                Else
                                    ' This jump skips only the row; the recursion below still
                                    ' runs, so empty folders deeper down are still found.
                                    GoTo ex
                                End If
                            End If
                        End If
                        ' A folder row gets the current group label and icon, the path without its
                        ' trailing backslash ("C:\Temp\Empty\" shows as "C:\Temp\Empty"), "Folder"
                        ' as its size text, and "0" as the item tag where a file row keeps its
                        ' byte count.
                        LvAddItm9 = New ListViewItem(CurrentDiskC, CurrentDiskCIdentify)
                        LvAddItm9.SubItems.Add(Left(curpath, Len(curpath) - 1))
                        LvAddItm9.SubItems.Add("Folder")
                        LvAddItm9.SubItems(2).Tag = "Folder"
                        LvAddItm9.SubItems(1).Tag = FindEmptyFolder.ToString()
                        LvAddItm9.Tag = "0"
                        LvAddItm9.IndentCount = 1
                        LvAddItm9.Checked = True
                        Form1.ListView9.Items.Add(LvAddItm9)
                    End If
                End If
                ItsFirstS = 0
            End If
ex:
            ' Children are walked in the order they were found, each path with a trailing
            ' backslash. The loop does nothing when DirCount is 0.
            For i = 1 To DirCount
                FingFileAndFolderApi(curpath & Dirs(i) & vbBackslash, Type, FindExtF, IgnExtF, IgnFolder, Recursive, FindEmptyFolder, FindAnyText, AnyText, CheckFileUse, lnk)
            Next
        Else
            ' Without recursion, only the immediate subfolders are checked for emptiness, and only
            ' on the call where ItsFirstS is 1; IsEmptyFolder decides each one.
            If FindEmptyFolder Then
                If ItsFirstS = 1 Then
                    For i = 1 To DirCount
                        If IsEmptyFolder(curpath & Dirs(i) & vbBackslash) Then
                            If FindAnyText Then
                                ' Same text filter as in the recursive case, but a subfolder that
                                ' fails it is skipped with Continue For.
                                If Len(curpath & Dirs(i)) >= Len(AnyText) Then
                                    If InStr(LCase(curpath & Dirs(i)), AnyText) <> 0 Then
                                    Else
                                        Continue For
                                    End If
                                End If
                            End If
                            LvAddItm9 = New ListViewItem(CurrentDiskC, CurrentDiskCIdentify)
                            LvAddItm9.SubItems.Add(Left(curpath & Dirs(i) & vbBackslash, Len(curpath & Dirs(i) & vbBackslash) - 1))
                            LvAddItm9.SubItems.Add("Folder")
                            LvAddItm9.SubItems(2).Tag = "Folder"
                            ' This row's subitem tag is the fixed text "false" rather than
                            ' FindEmptyFolder.ToString(), which would be "True" here.
                            LvAddItm9.SubItems(1).Tag = "false"
                            LvAddItm9.Tag = "0"
                            LvAddItm9.IndentCount = 1
                            LvAddItm9.Checked = True
                            Form1.ListView9.Items.Add(LvAddItm9)
                        End If
                    Next
                End If
                ItsFirstS = 0
            End If
        End If
        Exit Function
ex1:
    End Function
    ''' <summary>
    ''' Lists the files of one folder whose full path ends with one of the FindExtF entries,
    ''' compared in lowercase. Each file must also pass the IgnExtF and IgnoreListFS substring tests
    ''' and the optional AnyText filter, and the method feeds the drive-scan progress bar. FindExtF
    ''' must not be Nothing: UBound would throw, and the exception ends the scan through the Try in
    ''' FingFileAndFolder.
    ''' </summary>
    Private Function SearchFileSpec(ByVal curpath As String, ByVal Type As FilesObgV, ByVal FindExtF() As String, ByVal IgnExtF() As String, ByVal IgnFolder() As String, Optional ByVal Recursive As Boolean = True, Optional ByVal FindEmptyFolder As Boolean = False, Optional ByVal FindAnyText As Boolean = False, Optional ByVal AnyText As String = "", Optional ByVal CheckFileUse As Boolean = True, Optional ByVal lnk As Boolean = False)
        Dim j As Integer, k As Integer, m As Integer
        Dim TX As String
        Dim Fx As String
        ' FileSpec comes from FingFileAndFolder. WFD and hFile are module-wide, and this method
        ' runs only after the caller's own directory loop has closed.
        hFile = FindFirstFile(curpath & FileSpec, WFD)
        If hFile <> INVALID_HANDLE_VALUE Then
            Do
                If (WFD.dwFileAttributes And vbDirectory) = 0 Then
                    TX = WFD.cFileName
                    Fx = curpath & TX
                    System.Windows.Forms.Application.DoEvents()
                    ' Exit Do still reaches FindClose below, so the handle is released on a stop
                    ' request.
                    If StopSearchFS = 1 Then Exit Do
                    m = 0
                    For j = 0 To UBound(FindExtF)
                        If Len(Fx) >= Len(FindExtF(j)) Then
                            ' The extension test is a suffix match on the lowercased path, so
                            ' "C:\Logs\app.LOG" ends with ".log" and matches.
                            If LCase(Mid(Fx, Len(Fx) - Len(FindExtF(j)) + 1, Len(FindExtF(j)))) = FindExtF(j) Then
                                If m = 0 Then
                                    m = 1
                                    ' The ignore tests run once, on the first matching extension.
                                    ' IgnExtF is matched as a substring of the file name alone,
                                    ' IgnoreListFS against the whole path, and a hit moves
                                    ' straight to the next directory entry, bypassing the progress
                                    ' code.
                                    If IgnExtF IsNot Nothing Then
                                        For k = 0 To UBound(IgnExtF)
                                            If IgnExtF(k) <> "" Then
                                                System.Windows.Forms.Application.DoEvents()
                                                If Len(TX) >= Len(IgnExtF(k)) Then
                                                    If InStr(LCase(TX), IgnExtF(k)) <> 0 Then Continue Do
                                                End If
                                            End If
                                        Next
                                    End If
                                    If IgnoreListFS IsNot Nothing Then
                                        For k = 0 To UBound(IgnoreListFS)
                                            If IgnoreListFS(k) <> "" Then
                                                System.Windows.Forms.Application.DoEvents()
                                                If Len(Fx) >= Len(IgnoreListFS(k)) Then
                                                    If InStr(LCase(Fx), IgnoreListFS(k)) <> 0 Then Continue Do
                                                End If
                                            End If
                                        Next
                                    End If
                                End If
                                If Len(Fx) > 0 Then
                                    If FindAnyText Then
                                        If Len(Fx) >= Len(AnyText) Then
                                            If InStr(LCase(Fx), AnyText) <> 0 Then
                                            Else
                                                ' A file without the text is not listed. The loop
                                                ' goes on with the other extensions, which can only
                                                ' repeat the same failing test, and then reaches the
                                                ' progress code.
                                                Continue For
                                            End If

                                        End If
                                    End If
                                    ' With CheckFileUse set, a file is listed only when IsFileOpen
                                    ' reports it as not open, after DRO has been called on it.
                                    If CheckFileUse Then
                                        DRO(Fx)
                                        If Not IsFileOpen(Fx) Then
                                            If IsSysGroupF = 1 Then
                                                ' Grouping uses the last four characters of the
                                                ' path. A .txt file joins the .Log group, and any
                                                ' other extension gets icon 0 and the text
                                                ' "Unnecessary files".
                                                Select Case Fx.Substring(Fx.Length - 4).ToLower
                                                    Case ".log", ".txt"
                                                        CurrentDiskCIdentify = IconGroupI(1)
                                                        CurrentDiskC = ".Log"
                                                    Case ".old"
                                                        CurrentDiskCIdentify = IconGroupI(2)
                                                        CurrentDiskC = ".Old"
                                                    Case ".bak"
                                                        CurrentDiskCIdentify = IconGroupI(3)
                                                        CurrentDiskC = ".Bak"
                                                    Case ".dmp"
                                                        CurrentDiskCIdentify = IconGroupI(0)
                                                        CurrentDiskC = ".Dmp"
                                                    Case Else
                                                        CurrentDiskCIdentify = 0
                                                        CurrentDiskC = "Unnecessary files"
                                                End Select
                                            End If
                                            ' The size is rebuilt from its two halves; for
                                            ' example, high 1 and low 5 give 4294967301 bytes. It
                                            ' is added to AllSizeF, shown through GetSize, and
                                            ' stored as raw bytes in the tags.
                                            AllSizeF = AllSizeF + WFD.nFileSizeHigh * 4294967296 + WFD.nFileSizeLow
                                            LvAddItm9 = New ListViewItem(CurrentDiskC, CurrentDiskCIdentify)
                                            LvAddItm9.SubItems.Add(Fx)
                                            LvAddItm9.SubItems.Add(GetSize(WFD.nFileSizeHigh * 4294967296 + WFD.nFileSizeLow))
                                            LvAddItm9.SubItems(2).Tag = (WFD.nFileSizeHigh * 4294967296 + WFD.nFileSizeLow).ToString()
                                            LvAddItm9.SubItems(1).Tag = FindEmptyFolder.ToString()
                                            LvAddItm9.Tag = (WFD.nFileSizeHigh * 4294967296 + WFD.nFileSizeLow).ToString()
                                            LvAddItm9.IndentCount = 1
                                            LvAddItm9.Checked = True
                                            ' A colorTLV of 1, or any value not listed, leaves the
                                            ' row checked; 2 and 3 also make it bold dark red and
                                            ' uncheck it; 4 only unchecks it.
                                            Select Case colorTLV
                                                Case 1
                                                Case 2, 3
                                                    LvAddItm9.SubItems(0).ForeColor = Color.DarkRed
                                                    LvAddItm9.SubItems(0).Font = New Font(LvAddItm9.Font.Name, LvAddItm9.Font.Size, FontStyle.Bold)
                                                    LvAddItm9.Checked = False
                                                Case 4
                                                    LvAddItm9.Checked = False
                                            End Select
                                            Form1.ListView9.Items.Add(LvAddItm9)
                                        End If
                                    Else
                                        If Not WFD.dwFileAttributes = vbDirectory Then
                                            k = 0
                                            ' With lnk set, the file is treated as a shortcut. Its
                                            ' target is tried with initfileLnk as returned, then
                                            ' again after DecodeEnvironmentPath and CorectStr, and
                                            ' the file is listed only when both tries return
                                            ' False.
                                            If lnk Then
                                                k = 1
                                                If Not initfileLnk(GetTargetLnk(Fx)) Then k = 0
                                                If k = 0 Then
                                                    If initfileLnk(CorectStr(DecodeEnvironmentPath(GetTargetLnk(Fx)))) Then k = 1
                                                End If
                                            End If
                                            ' From here the row is built the same way as in the
                                            ' CheckFileUse branch, without the open-file test.
                                            If k = 0 Then
                                                If IsSysGroupF = 1 Then
                                                    Select Case Fx.Substring(Fx.Length - 4).ToLower
                                                        Case ".log", ".txt"
                                                            CurrentDiskCIdentify = IconGroupI(1)
                                                            CurrentDiskC = ".Log"
                                                        Case ".old"
                                                            CurrentDiskCIdentify = IconGroupI(2)
                                                            CurrentDiskC = ".Old"
                                                        Case ".bak"
                                                            CurrentDiskCIdentify = IconGroupI(3)
                                                            CurrentDiskC = ".Bak"
                                                        Case ".dmp"
                                                            CurrentDiskCIdentify = IconGroupI(0)
                                                            CurrentDiskC = ".Dmp"
                                                        Case Else
                                                            CurrentDiskCIdentify = 0
                                                            CurrentDiskC = "Unnecessary files"
                                                    End Select
                                                End If
                                                AllSizeF = AllSizeF + WFD.nFileSizeHigh * 4294967296 + WFD.nFileSizeLow
                                                LvAddItm9 = New ListViewItem(CurrentDiskC, CurrentDiskCIdentify)
                                                LvAddItm9.SubItems.Add(Fx)
                                                LvAddItm9.SubItems.Add(GetSize(WFD.nFileSizeHigh * 4294967296 + WFD.nFileSizeLow))
                                                LvAddItm9.SubItems(2).Tag = (WFD.nFileSizeHigh * 4294967296 + WFD.nFileSizeLow).ToString()
                                                LvAddItm9.SubItems(1).Tag = FindEmptyFolder.ToString()
                                                LvAddItm9.Tag = (WFD.nFileSizeHigh * 4294967296 + WFD.nFileSizeLow).ToString()
                                                LvAddItm9.IndentCount = 1
                                                LvAddItm9.Checked = True
                                                Select Case colorTLV
                                                    Case 1
                                                    Case 2, 3
                                                        LvAddItm9.SubItems(0).ForeColor = Color.DarkRed
                                                        LvAddItm9.SubItems(0).Font = New Font(LvAddItm9.Font.Name, LvAddItm9.Font.Size, FontStyle.Bold)
                                                        LvAddItm9.Checked = False
                                                    Case 4
                                                        LvAddItm9.Checked = False
                                                End Select
                                                Form1.ListView9.Items.Add(LvAddItm9)
                                            End If
                                        End If
                                    End If
                                End If
                                ' Only the first matching extension is handled, so a file is
                                ' listed at most once.
                                Exit For
                            End If
                        End If
                    Next
                    Try
                        ' Progress counts only files whose low size part is above 25599 bytes,
                        ' that are outside \windows\containers\baseimages\, and that are not
                        ' pagefile.sys. Any exception in this block just moves on to the next
                        ' entry.
                        If ScanDrvNow Then
                            If WFD.nFileSizeLow > 25599 Then
                                If InStr(Fx.ToLower, "\windows\containers\baseimages\") Or InStr(Fx.ToLower, "pagefile.sys") Then
                                Else
                                    z += 1 : z1 += WFD.nFileSizeHigh * 4294967296 + WFD.nFileSizeLow
                                    ' The bar is updated every 101 counted files. With z1 =
                                    ' 50,000,000 and zmax = 200,000,000, z2 is 25, shown as "
                                    ' 25%". The value is written only while it is below the bar's
                                    ' Maximum.
                                    If z > 100 Then
                                        z = 0 : z2 = (z1 / zmax) * 100
                                        If Form1.ProgressBar6.Maximum > z2 Then
                                            Form1.ProgressBar6.Value = z2
                                            PBstr = " " & z2.ToString & "%"
                                            UpdateDCInfo(1)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Catch ex As Exception
                        Continue Do
                    End Try
                End If
            Loop While FindNextFile(hFile, WFD)
            FindClose(hFile)
        End If
        Exit Function
    End Function
    ''' <summary>
    ''' Replaces %USERNAME%, %CURENTDRIVE%, %SYSDRIVE% and one %NAME% token per Folder member, where
    ''' NAME is the member name with "CSIDL_" removed. The drive tokens take the first three
    ''' characters, so a current directory of "D:\Work" gives "D:\". Replace is case-sensitive here,
    ''' and On Error Resume Next leaves the string as it was when a step fails.
    ''' </summary>
    Public Function DecodeEnviromentDB(ByVal str As String) As String
        On Error Resume Next
        Dim foldername As String, folderpath As String
        DecodeEnviromentDB = str
        DecodeEnviromentDB = Replace(DecodeEnviromentDB, "%" & "USERNAME" & "%", Environment.UserName)
        DecodeEnviromentDB = Replace(DecodeEnviromentDB, "%" & "CURENTDRIVE" & "%", Environment.CurrentDirectory.Substring(0, 3))
        DecodeEnviromentDB = Replace(DecodeEnviromentDB, "%" & "SYSDRIVE" & "%", Environment.SystemDirectory.Substring(0, 3))
        For Each specialFolder As Folder In [Enum].GetValues(GetType(Folder))
            ' Comparing with Nothing also skips paths that come back as an empty string, so a
            ' token is not replaced by an empty path.
            If GetSpecialFolderPath(specialFolder) <> Nothing Then
                foldername = "%" & specialFolder.ToString.Replace("CSIDL_", "") & "%"
                folderpath = GetSpecialFolderPath(specialFolder)
                DecodeEnviromentDB = Replace(DecodeEnviromentDB, foldername, folderpath)
            End If
        Next
    End Function
    ''' <summary>
    ''' Expands the real environment variables first, then the two custom tokens.
    ''' ExpandEnvironmentVariables leaves unknown names such as %UserTempV% unchanged, so the later
    ''' Replace still finds them.
    ''' </summary>
    Public Function DecodeEnvironmentPathDB(ByVal name As String) As String
        On Error Resume Next
        DecodeEnvironmentPathDB = System.Environment.ExpandEnvironmentVariables(name)
        DecodeEnvironmentPathDB = Replace(DecodeEnvironmentPathDB, "$(runtime.system32)", SysWinPath)
        DecodeEnvironmentPathDB = Replace(DecodeEnvironmentPathDB, "%UserTempV%", My.Computer.FileSystem.SpecialDirectories.Temp)
    End Function
End Module
