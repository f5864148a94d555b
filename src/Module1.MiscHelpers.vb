' Helpers for loading ignore lists and language names, reading and writing Windows shortcuts
' through the WScript.Shell COM object, filling the startup list view, and small conversions and
' byte searches. GetIgnore fills the shared arrays IgnoreListReg and IgnoreListFS, and GetLanguage
' fills LanguageList; these are read outside this file. Load order matters: an in-memory load
' resets both ignore arrays, so the built-in file-system entries from the drive-scan call must be
' added after it. Most routines run under On Error Resume Next, so a failing step is skipped
' rather than reported.
Imports Microsoft.Win32
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Security
Imports System.Security.Cryptography
Imports System.Security.Principal
Imports System.Security.AccessControl
Imports Microsoft.VisualBasic.FileIO
Partial Module Module1
    ''' <summary>
    ''' Registry ignore lines as read from the file, one entry per line, with line-feeds removed.
    ''' </summary>
    Public IgnoreListReg() As String
    ''' <summary>
    ''' File-system ignore entries: the file's lines, then "desktop.ini" and, for a drive scan, the
    ''' built-in folder and file fragments.
    ''' </summary>
    Public IgnoreListFS() As String


    Function StrTrimFix(ByVal Str As String, ByVal method As Long) As Long
    End Function
    ''' <summary>
    ''' The function never assigns its result, so it always returns Nothing; its work is the side
    ''' effect on Form7.ListView1 or on the ignore arrays, chosen by LoadTo, TypeIGN (0 for
    ''' registry, 1 for file system) and IgnFS_OnlyForFindOnDrive.
    ''' </summary>
    Function GetIgnore(path As String, LoadTo As IgnoredLoad, Optional TypeIGN As Integer = 0, Optional IgnFS_OnlyForFindOnDrive As Boolean = False) As String
        On Error Resume Next
        If IgnFS_OnlyForFindOnDrive = False Then
            Dim a As Integer
            Dim RB As IO.StreamReader
            Dim str() As String
            Select Case LoadTo
                Case IgnoredLoad.InListView
                    If InitFileEX(path) Then
                        RB = New IO.StreamReader(path)
                        str = RB.ReadToEnd.Split(vbNewLine)
                        If TypeIGN = 0 Then
                            Dim str1() As String
                            Dim miod As String = ""
                            ' The last split piece is skipped, so only lines followed by a line
                            ' break are read; blank lines are skipped too.
                            For a = 0 To UBound(str) - 1
                                If Trim(str(a)) <> "" Then
                                    ' A registry line holds a name and a type code separated by
                                    ' "‡¦‡"; a line without exactly one separator is not shown.
                                    str1 = Split(str(a), "‡¦‡")
                                    ' A leading line-feed (code 10) and then a leading "?" (code
                                    ' 63) are removed from the name before it is shown.
                                    If AscW(Mid(str1(0), 1, 1)) = 10 Then str1(0) = Right(str1(0), Len(str1(0)) - 1)
                                    If AscW(Mid(str1(0), 1, 1)) = 63 Then str1(0) = Right(str1(0), Len(str1(0)) - 1)
                                    If UBound(str1) = 1 Then
                                        Form7.ListView1.Items.Add(str1(0), 2)
                                        ' Type codes 1, 2 and 3 become the labels Key, Value name
                                        ' and Data; the raw code is kept in the item's Tag.
                                        Select Case str1(1)
                                            Case "1"
                                                miod = "Key"
                                            Case "2"
                                                miod = "Value name"
                                            Case "3"
                                                miod = "Data"
                                        End Select
                                        Form7.ListView1.Items(Form7.ListView1.Items.Count - 1).SubItems.Add(0).Text = miod
                                        Form7.ListView1.Items(Form7.ListView1.Items.Count - 1).Tag = str1(1)
                                    End If
                                End If
                            Next
                        Else
                            For a = 0 To UBound(str) - 1
                                If Trim(str(a)) <> "" Then
                                    ' File-system lines carry no type code; each whole line is
                                    ' shown with image 3 and a fixed label from LanguageBD.
                                    If AscW(Mid(str(a), 1, 1)) = 10 Then str(a) = Right(str(a), Len(str(a)) - 1)
                                    If AscW(Mid(str(a), 1, 1)) = 63 Then str(a) = Right(str(a), Len(str(a)) - 1)
                                    Form7.ListView1.Items.Add(str(a), 3)
                                    Form7.ListView1.Items(Form7.ListView1.Items.Count - 1).SubItems.Add(0).Text = LanguageBD(295)
                                End If
                            Next
                        End If
                        RB.Close()
                        RB.Dispose()
                    End If
                Case IgnoredLoad.InMemory
                    ' Both arrays are reset even when only one type is loaded, so loading the
                    ' registry list also clears the file-system list.
                    ReDim IgnoreListFS(0)
                    ReDim IgnoreListReg(0)
                    If InitFileEX(path) Then
                        RB = New IO.StreamReader(path)
                        str = RB.ReadToEnd.Split(vbNewLine)
                        RB.Close()
                        RB.Dispose()
                        ' Line-feeds are removed from every piece except the last, which is stored
                        ' unchanged, as are blank lines.
                        For a = 0 To UBound(str) - 1
                            str(a) = Replace(str(a), vbLf, "")
                        Next
                        If TypeIGN = 0 Then
                            IgnoreListReg = str
                        Else
                            IgnoreListFS = str
                        End If
                    End If
                    If TypeIGN = 1 Then
                        If IgnoreListFS Is Nothing Then ReDim IgnoreListFS(0)
                        ' Growing by one, writing at the old last index and shrinking again
                        ' overwrites the last slot in place. Example: ["a", "b", ""] becomes ["a",
                        ' "b", "desktop.ini"]; if the file was missing, the single empty slot
                        ' becomes "desktop.ini".
                        ReDim Preserve IgnoreListFS(UBound(IgnoreListFS) + 1)
                        IgnoreListFS(UBound(IgnoreListFS) - 1) = "desktop.ini"
                        ReDim Preserve IgnoreListFS(UBound(IgnoreListFS) - 1)
                    End If
            End Select
        Else
            ' Each grow-and-write fills the slot that was last before growing, and the final
            ' shrink drops the trailing empty slot. The previous last element is therefore
            ' replaced by "\winsxs" and twelve more entries follow, thirteen in all; starting from
            ' Nothing, the array ends with exactly these thirteen.
            If TypeIGN = 1 Then
                If IgnoreListFS Is Nothing Then ReDim IgnoreListFS(0)
                'C:\Windows 
                ReDim Preserve IgnoreListFS(UBound(IgnoreListFS) + 1)
                IgnoreListFS(UBound(IgnoreListFS) - 1) = "\winsxs"
                'HD
                ReDim Preserve IgnoreListFS(UBound(IgnoreListFS) + 1)
                IgnoreListFS(UBound(IgnoreListFS) - 1) = "system volume information"
                ReDim Preserve IgnoreListFS(UBound(IgnoreListFS) + 1)
                IgnoreListFS(UBound(IgnoreListFS) - 1) = "\system32\config"
                ReDim Preserve IgnoreListFS(UBound(IgnoreListFS) + 1)
                IgnoreListFS(UBound(IgnoreListFS) - 1) = "\system32\restore"
                ReDim Preserve IgnoreListFS(UBound(IgnoreListFS) + 1)
                IgnoreListFS(UBound(IgnoreListFS) - 1) = "opa10.bak"
                ReDim Preserve IgnoreListFS(UBound(IgnoreListFS) + 1)
                IgnoreListFS(UBound(IgnoreListFS) - 1) = "opa11.bak"
                ReDim Preserve IgnoreListFS(UBound(IgnoreListFS) + 1)
                IgnoreListFS(UBound(IgnoreListFS) - 1) = "opa12.bak"
                ReDim Preserve IgnoreListFS(UBound(IgnoreListFS) + 1)
                IgnoreListFS(UBound(IgnoreListFS) - 1) = "opa13.bak"
                ReDim Preserve IgnoreListFS(UBound(IgnoreListFS) + 1)
                IgnoreListFS(UBound(IgnoreListFS) - 1) = "opa14.bak"
                ReDim Preserve IgnoreListFS(UBound(IgnoreListFS) + 1)
                IgnoreListFS(UBound(IgnoreListFS) - 1) = "opa15.bak"
                ReDim Preserve IgnoreListFS(UBound(IgnoreListFS) + 1)
                IgnoreListFS(UBound(IgnoreListFS) - 1) = "opa16.bak"
                ReDim Preserve IgnoreListFS(UBound(IgnoreListFS) + 1)
                IgnoreListFS(UBound(IgnoreListFS) - 1) = "\i386"
                ReDim Preserve IgnoreListFS(UBound(IgnoreListFS) + 1)
                IgnoreListFS(UBound(IgnoreListFS) - 1) = "\packages\microsoft."
                ReDim Preserve IgnoreListFS(UBound(IgnoreListFS) - 1)
            End If
        End If
    End Function
    ''' <summary>
    ''' Rebuilds LanguageList with "English [Default]" at index 0, then appends the name of each
    ''' ".lng" file in the folder. Example: "C:\lang\Deutsch.lng" adds "Deutsch". The function
    ''' returns no value.
    ''' </summary>
    Function GetLanguage(path As String) As Integer
        On Error Resume Next
        Dim temp As String
        Dim a As Integer
        ReDim LanguageList(0)
        LanguageList(0) = "English [Default]"
        a = 0
        If InitFileEX(path) Then
            For Each foundFile As String In My.Computer.FileSystem.GetFiles _
               (path)
                ' The name is taken after the last backslash or forward slash, and the last four
                ' characters are compared without regard to case.
                a = foundFile.LastIndexOfAny({"\"c, "/"c})
                temp = Right(foundFile, Len(foundFile) - a - 1)
                If LCase((Mid(temp, Len(temp) - 3, 4))) = LCase(".lng") Then
                    ReDim Preserve LanguageList(UBound(LanguageList) + 1)
                    LanguageList(UBound(LanguageList)) = Left(temp, Len(temp) - 4)
                End If
            Next
        End If
    End Function
    ''' <summary>
    ''' Loading an existing .lnk through CreateShortCut gives its target and arguments. The target
    ''' is wrapped in double quotes and the arguments follow after a space, e.g. "C:\a.exe" /s. Any
    ''' error gives an empty string.
    ''' </summary>
    Function GetTarget(ByVal strPath As String) As String
        On Error GoTo err
        Dim myShell As Object
        myShell = CreateObject("WScript.Shell")
        Dim myShortcut As Object
        myShortcut = myShell.CreateShortCut(strPath)
        If Len(Trim(myShortcut.Arguments)) > 0 Then
            GetTarget = Chr(34) & myShortcut.TargetPath & Chr(34) & " " & myShortcut.Arguments
        Else
            GetTarget = Chr(34) & myShortcut.TargetPath & Chr(34)
        End If
        myShortcut = Nothing
        myShell = Nothing
        Exit Function
err:
        GetTarget = ""
        Exit Function
    End Function
    ''' <summary>
    ''' Returns the shortcut's target path unquoted and without arguments, or an empty string on any
    ''' error.
    ''' </summary>
    Function GetTargetLnk(ByVal strPath As String) As String
        On Error GoTo err
        Dim myShell As Object
        myShell = CreateObject("WScript.Shell")
        Dim myShortcut As Object
        myShortcut = myShell.CreateShortCut(strPath)
        GetTargetLnk = myShortcut.TargetPath
        myShortcut = Nothing
        myShell = Nothing
        Exit Function
err:
        GetTargetLnk = ""
        Exit Function
    End Function
    ''' <summary>
    ''' On failure this returns the literal text "Error occured." rather than an empty string, so
    ''' callers must test for that text.
    ''' </summary>
    Function GetTargetDir(ByVal strPath As String) As String
        On Error GoTo err
        Dim myShell As Object
        myShell = CreateObject("WScript.Shell")
        Dim myShortcut As Object
        myShortcut = myShell.CreateShortCut(strPath)
        GetTargetDir = myShortcut.WorkingDirectory
        myShortcut = Nothing
        myShell = Nothing
        Exit Function
err:
        GetTargetDir = "Error occured."
        Exit Function
    End Function
    ''' <summary>
    ''' Creates or overwrites the shortcut dest\sName; sName must carry the .lnk extension, since
    ''' WScript.Shell accepts only .lnk or .url paths. WinStyle follows the WScript window styles,
    ''' where 1 is a normal window. Errors are ignored and nothing is returned.
    ''' </summary>
    Function CreateLink(dest As String, sName As String, sPath As String, Optional ArgM As String = "", Optional WinStyle As Integer = 1)
        On Error Resume Next
        On Error Resume Next
        Dim objShortcut As Object
        Dim objShell As Object
        objShell = CreateObject("WScript.Shell")
        objShortcut = objShell.CreateShortCut(dest & "\" & sName)
        objShortcut.WindowStyle = WinStyle
        objShortcut.TargetPath = sPath
        objShortcut.Arguments = ArgM
        objShortcut.Save()
        objShortcut = Nothing
        objShell = Nothing
    End Function

    ''' <summary>
    ''' Adds one Form1.ListView4 row for each .lnk file in the folder, showing the shortcut's name,
    ''' target command and the UserStartup text, and keeps the .lnk path in the row's Tag.
    ''' </summary>
    Sub GetStartUpLNK(path As String, UserStartup As String)
        On Error Resume Next
        Dim Files() As String
        Dim StrTarget As String
        Dim tempIcon As Drawing.Icon = Nothing
        Files = System.IO.Directory.GetFiles(path)
        For Each ch In Files
            If ch IsNot Nothing Then
                ' The last four characters of the lower-cased path are compared with ".lnk".
                If (LCase(Mid(LCase(ch), Len(ch) - 3, 4))) = LCase(".lnk") Then
                    ' The quoted command from GetTarget is passed through CorectStr before the
                    ' existence test. When InitFileEX fails for the result, the row is added with
                    ' no icon.
                    StrTarget = CorectStr(GetTarget(ch))
                    If InitFileEX(StrTarget) Then
                        tempIcon = System.Drawing.Icon.ExtractAssociatedIcon(StrTarget)
                        Form1.AddStartUpItem(tempIcon.ToBitmap, tempIcon.ToBitmap)
                        tempIcon.Dispose()
                    Else
                        Form1.AddStartUpItem(Nothing, Nothing)
                    End If
                    ' The row uses the last image in ImageList5ForSrartUp, so it relies on the
                    ' AddStartUpItem call just before it having added this shortcut's image.
                    Form1.ListView4.Items.Add(GetFileNameOnly(ch, False), Form1.ImageList5ForSrartUp.Images.Count - 1)
                    Form1.ListView4.Items(Form1.ListView4.Items.Count - 1).SubItems.Add(1).Text = LanguageBD(235)
                    Form1.ListView4.Items(Form1.ListView4.Items.Count - 1).SubItems.Add(2).Text = LanguageBD(151)
                    Form1.ListView4.Items(Form1.ListView4.Items.Count - 1).SubItems.Add(3).Text = GetTarget(ch)
                    Form1.ListView4.Items(Form1.ListView4.Items.Count - 1).SubItems.Add(4).Text = UserStartup
                    Form1.ListView4.Items(Form1.ListView4.Items.Count - 1).Tag = ch
                    Form1.ListView4.Items(Form1.ListView4.Items.Count - 1).SubItems(2).Tag = "0.1"
                    Form1.ListView4.Items(Form1.ListView4.Items.Count - 1).SubItems(1).Tag = "1"
                    Form1.ListView4.Items(Form1.ListView4.Items.Count - 1).IndentCount = 1
                    ' The status label is refreshed after every row with the running count of rows
                    ' in the list.
                    Form1.ToolStripLabel5.Text = LanguageBD(164) & " " & Form1.ListView4.Items.Count
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Collects every control on the form depth-first: each control is added before its children,
    ''' and nested containers are walked through the recursive helper.
    ''' </summary>
    Function EnumerateAllControlsOnAForm(oForm As System.Windows.Forms.Form) As Collection
        On Error Resume Next
        Dim oColTemp As New Collection
        For Each oControl As Control In oForm.Controls
            oColTemp.Add(oControl)
            If oControl.Controls.Count > 0 Then
                EnumerateAllControlsInAContainerControl(oControl, oColTemp)
            End If
        Next

        Return oColTemp

    End Function

    Sub EnumerateAllControlsInAContainerControl(ByVal oContainer As Control, ByRef oCollection As Collection)
        On Error Resume Next
        For Each oControl As Control In oContainer.Controls
            oCollection.Add(oControl)
            If oControl.Controls.Count > 0 Then
                EnumerateAllControlsInAContainerControl(oControl, oCollection)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the current Windows user's SID in string form, such as "S-1-5-21-…". If any step
    ''' fails, the result stays Nothing.
    ''' </summary>
    Function GetCurUserSid() As String
        On Error Resume Next
        Dim A As Security.Principal.SecurityIdentifier
        Dim B As System.Security.Principal.WindowsIdentity
        B = Security.Principal.WindowsIdentity.GetCurrent
        A = B.User
        GetCurUserSid = A.ToString
    End Function

    Function OpenEmail(ByVal EmailAddress As String, Optional ByVal Subject As String = "", Optional ByVal Body As String = "") As Boolean
        Dim returnValue As Boolean = True
        Dim temp As String = EmailAddress

        If LCase(Left(temp, 7)) <> "mailto:" Then
            temp = "mailto:" & temp
        End If

        If Not Subject = "" Then
            temp = temp & "?subject=" & Uri.EscapeDataString(Subject)
        End If

        If Not Body = "" Then
            ' The body takes "?" when there is no subject and "&" after one.
            temp = temp & IIf(Subject = "", "?", "&")
            temp = temp & "body=" & Uri.EscapeDataString(Body)
        End If
        Try
            System.Diagnostics.Process.Start(temp)
        Catch
            returnValue = False
        End Try
        Return returnValue
    End Function

    Function DelChr34(str As String) As String
        On Error Resume Next
        Dim temp = Replace(str, Chr(34), "")
        Return temp
    End Function
    ''' <summary>
    ''' Turns space-separated hex byte tokens into characters and skips each "00" token. The last
    ''' split piece is ignored, so input must end with a space: "48 00 69 00 " gives "Hi". A token
    ''' that is not hex raises an error, since there is no handler.
    ''' </summary>
    Function HexToStr(hex As String) As String
        Dim x As Long
        Dim s() As String
        Dim value As String = ""
        s = Split(hex, " ")
        For x = 0 To UBound(s) - 1
            If s(x) <> "00" Then value = value & ChrW(CInt("&H" & s(x)))
        Next
        Return value
    End Function
    ''' <summary>
    ''' Searches naively for A inside B and returns the start index or -1. B empty gives -1, and A
    ''' must hold at least one byte.
    ''' </summary>
    Public Function FindAInB(ByRef byteArrayA As Byte(), ByRef byteArrayB As Byte()) As Integer
        Dim start = -1, cur = 0, i = 0
        For i = 0 To byteArrayB.Length - 1
            If byteArrayA(cur) = byteArrayB(i) Then
                ' A start is recorded only when it lies before the last eight bytes of B, so a
                ' match beginning there returns -1.
                If start = -1 AndAlso i < byteArrayB.Length - 8 Then start = i
                cur = cur + 1
                If cur = byteArrayA.Length Then Exit For
            Else
                ' On a mismatch, i steps back by the matched count, and the loop's increment then
                ' retries one byte after the previous start. Example: A = {2, 3}, B = {1, 2, 2, 3,
                ' …} with more than ten bytes. The partial match at 1 fails at 2, scanning resumes
                ' at 2 and returns 2.
                i = i - cur
                cur = 0
                start = -1
            End If
        Next
        If cur < byteArrayA.Length Then Return -1
        Return start
    End Function
    ''' <summary>
    ''' value must hold at least one byte. Array.IndexOf finds each candidate for the first byte,
    ''' and the remaining bytes are then compared in place.
    ''' </summary>
    Public Function FindSequence(list As Byte(), value As Byte()) As Integer
        '// Get the index of the first byte with respect to the array of bytes
        Dim index As Integer = Array.IndexOf(list, value(0))
        Do While True
            '// If There its not enough bytes from to the end
            If index = -1 OrElse (list.Length - index) < value.Length Then Exit Do
            Dim cont As Integer = 0
            For i As Integer = 0 To value.Length - 1
                If value(i) <> list(index + i) Then Exit For
                cont += 1
            Next
            If cont = value.Length Then Return index
            '// Getting The next sub index.
            index = Array.IndexOf(list, value(0), index + cont)
        Loop
        Return -1
    End Function
    ''' <summary>
    ''' Clamps Current/Max to 0 through 1, then scales it to a percentage: (200, 50) gives 25. With
    ''' Max 0, a positive Current gives 100, a negative Current gives 0, and 0 gives NaN, because
    ''' NaN fails both clamps.
    ''' </summary>
    Function ConvertToPercent(Max As Integer, Current As Integer) As Double
        ConvertToPercent = (Current / Max)
        If ConvertToPercent > 1 Then ConvertToPercent = 1
        If ConvertToPercent < 0 Then ConvertToPercent = 0
        ConvertToPercent = ConvertToPercent * 100
    End Function

    ''' <summary>
    ''' DriveInfo accepts a drive letter or root such as "C" or "C:\" and throws on anything else.
    ''' The value is the free space in bytes available to the current user.
    ''' </summary>
    Function GetFreeDiskSize(DiskName As String) As Long
        Dim driveInfo1 = New System.IO.DriveInfo(DiskName)
        Return driveInfo1.AvailableFreeSpace
    End Function
    ''' <summary>
    ''' Total size of the drive in bytes; an invalid drive name throws, because this routine has no
    ''' handler.
    ''' </summary>
    Function GetDiskSize(DiskName As String) As Long
        Dim driveInfo1 = New System.IO.DriveInfo(DiskName)
        Return driveInfo1.TotalSize
    End Function
    ''' <summary>
    ''' Packs two values into one Integer with the high value shifted by 16 bits. Only the low 15
    ''' bits of each are kept, so bit 15 is dropped. Example: (5, 2) gives 5 Or 131072 = 131077.
    ''' </summary>
    Function MakeLong(wLow As Integer, wHigh As Integer) As Integer
        Try
            Dim l As Integer = IntLoWord(wLow)
            Dim h As Short = IntLoWord(wHigh)
            Dim hi As Integer = 65536 * h
            Dim Result As Integer = l Or hi
            Return Result
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Masks with 32767, so the result always fits in a Short. For example, &amp;HFFFF becomes
    ''' 32767.
    ''' </summary>
    Private Function IntLoWord(word As Integer) As Short
        Try
            Return word And Short.MaxValue
        Catch ex As Exception

        End Try
    End Function
End Module
