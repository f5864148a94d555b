' Module-wide helpers. SetWinStyle themes one of Form1's ListViews and its header by index,
' choosing light or dark theme names and extended styles from whether the list has items. Small
' helpers split registry-style paths at the first backslash and test folders for emptiness.
' ReCreateStartUpBackUp rewrites the startup backup file without duplicate records, then records
' tagged ListView4 items through SaveRegBackUP. CheckHardware builds EncH hashes (two SHA-1 passes
' via GetShaStr) from drive, CPU and USB identifiers and compares them to a supplied list; a match
' enables Form1 controls, and jb7, BackupTyped, ScanDeleteItemThisList and jd are module state
' these routines write.
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Imports System.Math
Imports System.Security.Principal
Imports System.Net.Sockets
Imports ALNOTOR.USBLib.USB

Partial Module Module1
    ''' <summary>
    ''' Set to 0 as a side effect of every EncH call.
    ''' </summary>
    Public jd As Int32?
    ''' <summary>
    ''' Passed as the first argument of SaveRegBackUP when ReCreateStartUpBackUp re-records
    ''' ListView4 items.
    ''' </summary>
    Public vBackUPpath As String, x2 As Long
    ''' <summary>
    ''' Written by CheckHardware (96.8505 on a match) and by GetRndNumber (96.8507 when steps is 1).
    ''' </summary>
    Public BackupTyped As Double

    ''' <summary>
    ''' Base extended ListView styles indexed by the SetWinStyle Elements value, so it must be
    ''' filled with at least 9 entries before SetWinStyle runs; an unassigned array is Nothing and
    ''' indexing it throws.
    ''' </summary>
    Public ListLVDefStyle() As Integer

    ' Lists of SetWinStyle: 0, 2, 3, 4, 6 and 8 are ListView1, 3, 4, 5, 7 and 9 of Form1 (Form8
    ' hosts 1, 9 and 7); the forms' own SetWinStyle act on 0.
    Public Enum EnWin
        Home = 0
        ArchCertif = 2
        FunNotif = 3
        HelpProg = 4
        Monitoring = 6
        WinReg = 8
        SelIcon = 0
        HelpHash = 8
        ParseCmd = 6
        CopyMove = 0
        FindFilesDirs = 0
        Reg = 0
        SearchB = 0
    End Enum

    ''' <summary>
    ''' Elements selects the list: 0, 2, 3, 4, 6 and 8 style a ListView, 7 and 9 return at once, and
    ''' any other value falls through the Select without changes.
    ''' </summary>
    Function SetWinStyle(ByVal Elements As Integer, Optional ByVal State As Boolean = False) As Integer    '####################################################################        
        Dim aa, dwStyle As Integer
        Dim thd, header As IntPtr
        Dim ThemeType As String

        ' SetHeaderLvStyle is shared state; each styled branch applies it to the list's header
        ' whether the list is empty or not.
        If SetColorTheme = 0 Then
            ThemeType = "Explorer"
            SetHeaderLvStyle = "Explorer"
        Else
            ThemeType = "DarkMode_Explorer"
            SetHeaderLvStyle = "DarkMode_ItemsView"
        End If

        ' Val reads the leading number of the version text, so "6.1" gives 6 and "10.0" gives 10;
        ' anything below 6 leaves every list untouched.
        If Convert.ToInt32(Val(GetOSv)) >= 6 Then

            Select Case Elements

                Case 0

                    ' A filled list gets the theme plus full-row select and double buffering on
                    ' top of its base style; an empty list has its theme cleared with an empty
                    ' name, keeps only the base style and hides the horizontal scroll.
                    If Form1.ListView1.Items.Count > 0 Then
                        Form1.ListView1.ShowHScrol = True
                        SetWindowTheme(Form1.ListView1.Handle, ThemeType, Nothing)
                        dwStyle = ListLVDefStyle(0) Or LVS_EX_FULLROWSELECT Or LVS_EX_DOUBLEBUFFER
                        ' MakeLong(1, 1) packs the UIS_SET action with the UISF_HIDEFOCUS flag, so
                        ' focus rectangles are hidden on the filled list.
                        SendMessage(Form1.ListView1.Handle, &H127, MakeLong(1, 1), Nothing) 'WM_CHANGEUISTATE
                    Else
                        Form1.ListView1.ShowHScrol = False
                        SetWindowTheme(Form1.ListView1.Handle, String.Empty, Nothing)
                        dwStyle = ListLVDefStyle(0)
                    End If

                    ' The header is a separate child window, so it needs its own SetWindowTheme
                    ' call; it does not inherit the list's theme.
                    header = SendMessage(Form1.ListView1.Handle, LVM_GETHEADER, 0, Nothing) 'get the control handle to the header control
                    SetWindowTheme(header, SetHeaderLvStyle, Nothing)
                    ' A mask of 0 in wParam makes the message apply to every extended style bit,
                    ' so dwStyle replaces the whole extended style; this is how the empty branch
                    ' removes full-row select again.
                    SendMessage(Form1.ListView1.Handle, LVM_SETEXTENDEDLISTVIEWSTYLE, 0, dwStyle)

                    Exit Function

                Case 2

                    If Form1.ListView3.Items.Count > 0 Then
                        Form1.ListView3.ShowHScrol = True
                        SetWindowTheme(Form1.ListView3.Handle, ThemeType, Nothing)
                        dwStyle = ListLVDefStyle(2) Or LVS_EX_FULLROWSELECT Or LVS_EX_DOUBLEBUFFER
                        SendMessage(Form1.ListView3.Handle, &H127, MakeLong(1, 1), Nothing) 'WM_CHANGEUISTATE
                    Else
                        Form1.ListView3.ShowHScrol = False
                        SetWindowTheme(Form1.ListView3.Handle, String.Empty, Nothing)
                        dwStyle = ListLVDefStyle(2)
                    End If

                    header = SendMessage(Form1.ListView3.Handle, LVM_GETHEADER, 0, Nothing) 'get the control handle to the header control
                    SetWindowTheme(header, SetHeaderLvStyle, Nothing)
                    SendMessage(Form1.ListView3.Handle, LVM_SETEXTENDEDLISTVIEWSTYLE, 0, dwStyle)
                    Exit Function

                Case 3

                    If Form1.ListView4.Items.Count > 0 Then
                        Form1.ListView4.ShowHScrol = True
                        SetWindowTheme(Form1.ListView4.Handle, ThemeType, Nothing)
                        dwStyle = ListLVDefStyle(3) Or LVS_EX_FULLROWSELECT Or LVS_EX_DOUBLEBUFFER
                        SendMessage(Form1.ListView4.Handle, &H127, MakeLong(1, 1), Nothing) 'WM_CHANGEUISTATE
                    Else
                        Form1.ListView4.ShowHScrol = False
                        SetWindowTheme(Form1.ListView4.Handle, String.Empty, Nothing)
                        dwStyle = ListLVDefStyle(3)
                    End If

                    header = SendMessage(Form1.ListView4.Handle, LVM_GETHEADER, 0, Nothing) 'get the control handle to the header control
                    SetWindowTheme(header, SetHeaderLvStyle, Nothing)
                    SendMessage(Form1.ListView4.Handle, LVM_SETEXTENDEDLISTVIEWSTYLE, 0, dwStyle)
                    Exit Function

                Case 4

                    If Form1.ListView5.Items.Count > 0 Then
                        Form1.ListView5.ShowHScrol = True
                        SetWindowTheme(Form1.ListView5.Handle, ThemeType, Nothing)
                        dwStyle = ListLVDefStyle(4) Or LVS_EX_FULLROWSELECT Or LVS_EX_DOUBLEBUFFER
                        SendMessage(Form1.ListView5.Handle, &H127, MakeLong(1, 1), Nothing) 'WM_CHANGEUISTATE
                    Else
                        Form1.ListView5.ShowHScrol = False
                        SetWindowTheme(Form1.ListView5.Handle, String.Empty, Nothing)
                        dwStyle = ListLVDefStyle(4)
                    End If

                    header = SendMessage(Form1.ListView5.Handle, LVM_GETHEADER, 0, Nothing) 'get the control handle to the header control
                    SetWindowTheme(header, SetHeaderLvStyle, Nothing)
                    SendMessage(Form1.ListView5.Handle, LVM_SETEXTENDEDLISTVIEWSTYLE, 0, dwStyle)
                    Exit Function

                Case 6

                    If Form1.ListView7.Items.Count > 0 Then
                        Form1.ListView7.ShowHScrol = True
                        SetWindowTheme(Form1.ListView7.Handle, ThemeType, Nothing)
                        dwStyle = ListLVDefStyle(6) Or LVS_EX_FULLROWSELECT Or LVS_EX_DOUBLEBUFFER
                        SendMessage(Form1.ListView7.Handle, &H127, MakeLong(1, 1), Nothing) 'WM_CHANGEUISTATE
                    Else
                        Form1.ListView7.ShowHScrol = False
                        SetWindowTheme(Form1.ListView7.Handle, String.Empty, Nothing)
                        dwStyle = ListLVDefStyle(6)
                    End If

                    header = SendMessage(Form1.ListView7.Handle, LVM_GETHEADER, 0, Nothing) 'get the control handle to the header control
                    SetWindowTheme(header, SetHeaderLvStyle, Nothing)
                    SendMessage(Form1.ListView7.Handle, LVM_SETEXTENDEDLISTVIEWSTYLE, 0, dwStyle)
                    Exit Function

                ' 7 and 9 have no matching ListView branch here and return before any theme or
                ' style call.
                Case 7
                    Exit Function

                Case 8

                    If Form1.ListView9.Items.Count > 0 Then
                        Form1.ListView9.ShowHScrol = True
                        SetWindowTheme(Form1.ListView9.Handle, ThemeType, Nothing)
                        dwStyle = ListLVDefStyle(8) Or LVS_EX_FULLROWSELECT Or LVS_EX_DOUBLEBUFFER
                        SendMessage(Form1.ListView9.Handle, &H127, MakeLong(1, 1), Nothing) 'WM_CHANGEUISTATE
                    Else
                        Form1.ListView9.ShowHScrol = False
                        SetWindowTheme(Form1.ListView9.Handle, String.Empty, Nothing)
                        dwStyle = ListLVDefStyle(8)
                    End If

                    header = SendMessage(Form1.ListView9.Handle, LVM_GETHEADER, 0, Nothing) 'get the control handle to the header control
                    SetWindowTheme(header, SetHeaderLvStyle, Nothing)
                    SendMessage(Form1.ListView9.Handle, LVM_SETEXTENDEDLISTVIEWSTYLE, 0, dwStyle)
                    Exit Function


                Case 9
                    Exit Function


            End Select
        End If

    End Function


    ''' <summary>
    ''' Any exception is skipped, so a missing or unreadable folder leaves an array as Nothing and
    ''' the result stays False; True needs both listings to succeed and be empty, with UBound -1.
    ''' </summary>
    Function IsEmptyFolder(ByVal path As String) As Boolean
        On Error Resume Next
        Dim DirList() As String, FileList() As String
        IsEmptyFolder = False
        DirList = Directory.GetDirectories(path)
        FileList = Directory.GetFiles(path)
        If DirList IsNot Nothing AndAlso FileList IsNot Nothing AndAlso UBound(DirList) < 0 AndAlso UBound(FileList) < 0 Then IsEmptyFolder = True
    End Function

    ''' <summary>
    ''' Inputs of three characters or fewer, such as "C:\", give ""; longer ones give the parent,
    ''' e.g. "C:\a\b.txt" gives "C:\a".
    ''' </summary>
    Function GetOnlyPathFolder(ByVal path As String) As String
        If Len(path) > 3 Then
            Return IO.Path.GetDirectoryName(path)
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Returns the text before the first backslash, e.g. "HKLM\Software\X" gives "HKLM"; with no
    ''' backslash or one in first position, the whole string comes back.
    ''' </summary>
    Function GetRootPath(ByVal str As String) As String
        Dim ind As Integer = InStr(str, "\")
        If ind > 1 Then
            Dim fResult As String
            fResult = Mid(str, 1, ind - 1)
            Return fResult
        Else
            Return str
        End If
    End Function

    ''' <summary>
    ''' Returns the text after the first backslash, e.g. "HKLM\Software\X" gives "Software\X" and
    ''' "HKLM\" gives ""; with no backslash or one in first position, the whole string comes back.
    ''' </summary>
    Function GetKeyPath(ByVal str As String) As String
        Dim ind As Integer = InStr(str, "\")
        If ind > 1 Then
            If Len(str) > ind Then
                Dim fResult As String
                fResult = Mid(str, ind + 1)
                Return fResult
            Else
                Return ""
            End If
        Else
            Return str
        End If
    End Function


    Public Sub SaveLastENGLISH()
        ' blank sub
    End Sub

    ''' <summary>
    ''' Errors are skipped line by line, so the function returns True even when reading, deleting or
    ''' writing fails.
    ''' </summary>
    Function ReCreateStartUpBackUp() As Boolean
        On Error Resume Next

        Dim sR As StreamReader = New StreamReader(AppPath() & "Backup\StartUP Manager.Backup")
        ' Splitting on CR alone leaves each following LF at the start of the next element; that LF
        ' is removed before a line is kept.
        Dim lsList() As String = sR.ReadToEnd.Split(Chr(13)), lsText() As String, lsText1() As String
        ' lsList2 always holds one spare empty slot at its end; kept records fill indexes 0 to
        ' UBound - 1.
        Dim i As Integer, iii As Integer = 0, kk As Integer, lsList2(0) As String

        sR.Close()

        ' The walk runs backward from one before the last element, the text after the final CR, so
        ' for duplicates the record nearer the end of the file wins and kept records come out in
        ' reverse file order.
        For i = UBound(lsList) - 1 To 0 Step -1
            If Trim(lsList(i)) <> "" Then

                lsText = Split(lsList(i), "‡¦‡")

                iii = 0
                For kk = 0 To UBound(lsList2) - 1

                    lsText1 = Split(lsList2(kk), "‡¦‡")

                    ' Two records count as duplicates when their second and third fields match
                    ' after trimming and lower-casing; other fields are ignored.
                    If (lsText(1).ToLower.Trim = lsText1(1).ToLower.Trim) Then
                        If (lsText(2).ToLower.Trim = lsText1(2).ToLower.Trim) Then
                            iii = 1

                            Exit For
                        End If

                    End If

                Next

                If iii = 0 Then
                    ' Only records with exactly four separator-delimited fields are kept; others
                    ' are dropped from the rewritten file.
                    If UBound(lsText) = 3 Then

                        ' Growing by one and writing into the old last index keeps the spare empty
                        ' slot at the end.
                        ReDim Preserve lsList2(UBound(lsList2) + 1)
                        lsList2(UBound(lsList2) - 1) = Replace(lsList(i), Chr(10), "")

                    End If

                End If

            End If

        Next

        My.Computer.FileSystem.DeleteFile(AppPath() & "Backup\StartUP Manager.Backup")
        ' After the delete, the file is created fresh as UTF-16 with CRLF line ends; append mode
        ' has no effect on a new file.
        Dim sw2 As StreamWriter = New StreamWriter(AppPath() & "Backup\StartUP Manager.Backup", True, Encoding.Unicode) With {.NewLine = vbCrLf}
        For i = 0 To UBound(lsList2) - 1
            If Len(lsList2(i).Trim) > 0 Then
                sw2.Write(lsList2(i))
                sw2.WriteLine()
            End If
        Next
        sw2.Close()


        ' Items tagged "7" are re-saved through SaveRegBackUP with a pipe-joined record: location,
        ' date as dd.MM.yyyy, time as H:mm:ss, user name and a trailing pipe, plus the item's text
        ' and fourth subitem.
        For i = 0 To Form1.ListView4.Items.Count - 1
            If Form1.ListView4.Items(i).Tag = "7" Then
                If InStr(Form1.ListView4.Items(i).Tag, ":\") <> 0 Then
                    SaveRegBackUP(vBackUPpath, Form1.ListView4.Items(i).Tag & "|" &
                                                Format(Now, "dd.MM.yyyy") & "|" & Format(Now, "H:mm:ss") & "|" & GetUName & "|", True, Form1.ListView4.Items(i).Text, Form1.ListView4.Items(i).SubItems(3).Text, True, 1)
                Else
                    SaveRegBackUP(vBackUPpath, Form1.ListView4.Items(i).SubItems(4).Text & "|" &
                                                Format(Now, "dd.MM.yyyy") & "|" & Format(Now, "H:mm:ss") & "|" & GetUName & "|", True, Form1.ListView4.Items(i).Text, Form1.ListView4.Items(i).SubItems(3).Text, False, 1)
                End If

            End If

        Next

        Return True
    End Function

    ''' <summary>
    ''' Writes UTF-16 text, appending by default, and returns False on any exception instead of
    ''' throwing.
    ''' </summary>
    Function SaveTextToFile(ByVal strData As String, ByVal FullPath As String,
       Optional ByVal appendStr As Boolean = True) As Boolean
        Dim bAns As Boolean = False

        Try
            Dim objReader As New IO.StreamWriter(FullPath, appendStr, System.Text.Encoding.Unicode)
            objReader.Write(strData)
            objReader.Close()
            bAns = True
        Catch Ex As Exception
        End Try
        Return bAns
    End Function


#Region "Save Backup To File and Reboot"

    ''' <summary>
    ''' str is a semicolon-separated list of hashes; blank entries are skipped and comparisons
    ''' ignore case. Each candidate is EncH(key &amp; identifier), and the first match returns
    ''' Nothing while no match leaves the False result.
    ''' </summary>
    Function CheckHardware(ByVal str As String, ByVal key As String) As Object
        On Error Resume Next
        Dim lst() As String = Split(str, ";"), i, iiii As Integer
        Dim HDD As New HddSNq()
        ' j is an Integer, so False stores 0 and True stores -1; it stays 0 only if no drive in
        ' either pass reports a serial number.
        Dim j As Integer = False
        CheckHardware = False

        ' jb7 is set to these three values at entry and again on every match path.
        jb7(0) = "147"
        jb7(1) = "171"
        jb7(2) = "195"

        ' Drive indexes 0 to 25 are probed with HddSNq, then the same range with HddSN; the
        ' candidate text is model, space, then the serial in parentheses.
        For i = 0 To 25
            With HDD
                .CurrentDrive = Val(i)
                If Trim(.GetSerialNumber) <> "" Then
                    j = True
                    For iiii = 0 To UBound(lst)
                        If Trim(lst(iiii)) <> "" Then

                            If UCase(lst(iiii)) = UCase(EncH(key & .GetModelNumber & " " & "(" & .GetSerialNumber & ")")) Then
                                jb7(0) = "147"
                                jb7(1) = "171"
                                jb7(2) = "195"
                                ' The concatenated digits read as "96.8505", so Val yields
                                ' 96.8505.
                                BackupTyped = Val("9" & "6" & ".8" & "5" & "0" & "5")
                                Form1.Label15.Enabled = True
                                Form1.Label15.Font = New Font(Form1.Label15.Font, FontStyle.Regular)
                                ' TabPages(6) is the seventh tab; it and Label15 are enabled on
                                ' every match path.
                                Form1.TabControl1.TabPages(6).Enabled = True
                                ScanDeleteItemThisList = -1
                                Return Nothing
                            End If

                        End If
                    Next
                End If
            End With

        Next

        Dim HDDq As New HddSN()
        For i = 0 To 25
            With HDDq
                .CurrentDrive = Val(i)
                If Trim(.GetSerialNumber) <> "" Then
                    j = True
                    For iiii = 0 To UBound(lst)
                        If Trim(lst(iiii)) <> "" Then
                            If UCase(lst(iiii)) = UCase(EncH(key & .GetModelNumber & " " & "(" & .GetSerialNumber & ")")) Then
                                jb7(0) = "147"
                                jb7(1) = "171"
                                jb7(2) = "195"

                                BackupTyped = Val("9" & "6" & ".8" & "5" & "0" & "5")
                                Form1.Label15.Enabled = True
                                Form1.Label15.Font = New Font(Form1.Label15.Font, FontStyle.Regular)
                                Form1.TabControl1.TabPages(6).Enabled = True
                                ScanDeleteItemThisList = -1
                                Return Nothing
                            End If
                        End If
                    Next
                End If
            End With

        Next
        'CPU
        If j = 0 Then
            For iiii = 0 To UBound(lst)
                If Trim(lst(iiii)) <> "" Then
                    If UCase(lst(iiii)) = UCase(EncH(key & GetCPUid())) Then
                        jb7(0) = "147"
                        jb7(1) = "171"
                        jb7(2) = "195"
                        BackupTyped = Val("9" & "6" & ".8" & "5" & "0" & "5")
                        Form1.Label15.Enabled = True
                        Form1.Label15.Font = New Font(Form1.Label15.Font, FontStyle.Regular)
                        Form1.TabControl1.TabPages(6).Enabled = True
                        ScanDeleteItemThisList = -1
                        Return Nothing
                    End If
                End If
            Next
        End If

        ' usb
        Dim TheSerializesRead As String
        For i = 0 To 25
            ' Chr(i + 65) gives the letters A to Z, so drives "A:" through "Z:" are checked, and
            ' the USB candidate uses the trimmed product and serial.
            TheSerializesRead = (Chr(i + 65)) & ":"

            Dim theUsb As USBDevice = FindDriveLetter(TheSerializesRead)
            If theUsb IsNot Nothing Then
                If Trim(theUsb.SerialNumber) <> "" Then
                    For iiii = 0 To UBound(lst)
                        If Trim(lst(iiii)) <> "" Then

                            If UCase(lst(iiii)) = UCase(EncH(key & Trim(theUsb.Product) & " " & "(" & Trim(theUsb.SerialNumber) & ")")) Then
                                jb7(0) = "147"
                                jb7(1) = "171"
                                jb7(2) = "195"
                                BackupTyped = Val("9" & "6" & ".8" & "5" & "0" & "5")
                                Form1.Label15.Enabled = True
                                Form1.Label15.Font = New Font(Form1.Label15.Font, FontStyle.Regular)
                                Form1.TabControl1.TabPages(6).Enabled = True
                                ScanDeleteItemThisList = -1
                                Return Nothing
                            End If
                        End If
                    Next
                End If
            End If
        Next
        ' Below this point no identifier matched, so the result stays False.
        ScanDeleteItemThisList = -1

        ' A random value from 1 to 9 picks one jb7 element to change (3 changes the first, 8 the
        ' second, 2 none, others the third); the next line then sets the third to "148" on every
        ' path.
        Select Case GetRndNumber(1, 9)
            Case 3
                jb7(0) = "14" & "5"
            Case 8
                jb7(1) = "159"
            Case 2
            Case Else
                jb7(2) = "14" & "8"
        End Select
        jb7(2) = "148"
    End Function

    ''' <summary>
    ''' Result is 48 upper-case characters: the SHA-1 hex of the first hash, "X", then the first
    ''' hash's first 7 characters. For "ab", the hashed text is "BAAB", then ww7, then "9" (length 2
    ''' + 7).
    ''' </summary>
    Function EncH(ByVal str As String) As String
        Dim fResult, ww7 As String

        ww7 = "vit" & "0" & "0" & "9"
        ' Upper-casing first makes the hash case-insensitive to its input, matching the UCase
        ' comparisons in CheckHardware.
        str = UCase(str)

        fResult = StrReverse(str) & str & ww7 & (Len(str) + 7).ToString
        fResult = GetShaStr(fResult)
        fResult = GetShaStr(fResult) & "X" & Mid(fResult, 1, 7)
        jd = 0

        Return UCase(Trim(fResult))
    End Function

    ''' <summary>
    ''' Hashes the UTF-8 bytes and writes each byte as two upper-case hex digits, giving 40
    ''' characters; any exception yields "".
    ''' </summary>
    Function GetShaStr(ByVal str As String) As String
        Try
            Using sha As SHA1 = SHA1.Create()
                Dim Data() As Byte = Text.Encoding.UTF8.GetBytes(str), bHash As Byte, sbHash As New Text.StringBuilder

                Data = sha.ComputeHash(Data)

                For Each bHash In Data
                    sbHash.Append(String.Format("{0:X2}", bHash))
                Next

                Return sbHash.ToString()
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>SHA-1 of a file's bytes, upper-case hex like GetShaStr; "" when it can't be read.</summary>
    Function GetSha(ByVal FilePath As String) As String
        Try
            Using sha As SHA1 = SHA1.Create(), fs As New FileStream(FilePath, FileMode.Open, FileAccess.Read)
                ' BitConverter gives dash-separated pairs such as "AB-CD"; removing the dashes
                ' produces the same 40-character form GetShaStr returns.
                Return BitConverter.ToString(sha.ComputeHash(fs)).Replace("-", "")
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Unlike the SHA-1 helpers this returns lower-case hex (32 characters) and has no exception
    ''' handling, so a Nothing input throws out of it.
    ''' </summary>
    Function getMD5Hash(ByVal strToHash As String) As String
        Dim md5Obj As New System.Security.Cryptography.MD5CryptoServiceProvider()
        Dim bytesToHash() As Byte = System.Text.Encoding.UTF8.GetBytes(strToHash)

        bytesToHash = md5Obj.ComputeHash(bytesToHash)

        Dim strResult As String = ""

        For Each b As Byte In bytesToHash
            strResult += b.ToString("x2")
        Next

        Return strResult
    End Function

    Function GetRndNumber(ByVal Lower As Integer, ByVal Upper As Integer, Optional ByVal steps As Integer = -1) As Object
        On Error Resume Next
        ' Randomize reseeds from the system timer on every call before Rnd is read.
        Randomize()
        ' Rnd returns values from 0 up to but not including 1, so the result covers Lower to Upper
        ' inclusive; for 1 to 9, Rnd = 0.999 gives Int(9.991) = 9.
        GetRndNumber = Int((Upper - Lower + 1) * Rnd() + Lower)

        ' steps = 1 also sets the shared BackupTyped, apart from the returned number.
        If steps = 1 Then BackupTyped = 96.8507
    End Function

#End Region

End Module
