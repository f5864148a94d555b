' Decides whether a candidate drive path should be rejected, reads registry values and their
' kinds, expands environment paths, and derives a digit string from a name. InitFileEX2 and
' InitFileEX3 return True to reject a path and False only for a well-formed drive path that does
' not exist yet. InitFileEX2 also runs its VStoreP mirror through InitFileEX3. Both consult
' IgnRemDrvs and AllDrv through GetIgnDrive, so the drive filter applies only once those globals
' are set. Cval runs every character through AscWv and leaves a side result in x7.
Option Explicit On
Imports System.Runtime.InteropServices
Imports System.IO, System.Text
Imports System.Security.Permissions, System.Threading
Imports Microsoft.Win32, System.Security.AccessControl

Partial Module Module1

    ''' <summary>
    ''' Returns True for a path that is malformed, blank, contains line breaks, semicolons, reserved
    ''' characters or the %CLRVERSION% token, already exists, lies outside AllDrv while IgnRemDrvs
    ''' is 1, or ends in '?'. On Error Resume Next makes failing steps continue with the next
    ''' statement.
    ''' </summary>
    Function InitFileEX2(FileName As String) As Boolean
        On Error Resume Next
        Dim FileInf As FileInfo
        Dim DirInf As DirectoryInfo

        If Mid(FileName, 2, 2) <> ":\" Then Return True
        ' Codes below 58 cover digits and punctuation, so "1:\x" is rejected while a letter drive
        ' passes.
        If Asc(Mid(FileName, 1, 1)) < 58 Then Return True
        If InStr(1, FileName, vbCrLf) <> 0 Then Return True
        If InStr(1, FileName, vbCr) <> 0 Then Return True
        If InStr(1, FileName, vbLf) <> 0 Then Return True
        ' Path.PathSeparator is ';' on Windows, so a list of several paths is rejected. (Written
        ' out: on Linux the separator is ':', which every drive path holds.)
        If InStr(1, FileName, ";") <> 0 Then Return True

        ' IndexOf(":", 2) starts searching after the drive colon, so "c:\a:b" is rejected but
        ' "c:\a" is not.
        If FileName.IndexOf(":", 2) > 0 Or FileName.IndexOf("*") > 0 Or FileName.IndexOf("/") > 0 Or FileName.IndexOf("?") > 0 Or FileName.IndexOf("<") > 0 Or FileName.IndexOf(">") > 0 Or FileName.IndexOf("|") > 0 Or LCase(FileName).IndexOf(LCase("%CLRVERSION%")) > 0 Or FileName.IndexOf(CChar("""")) > 0 Or Trim(FileName) = "" Then Return True
        FileInf = New FileInfo(FileName)
        DirInf = New DirectoryInfo(FileName)
        ' An existing file or folder counts as rejected; only paths not yet present can return
        ' False.
        If FileInf.Exists = True Or DirInf.Exists = True Then Return True
        If IgnRemDrvs = 1 Then
            If GetIgnDrive(FileName) = True Then Return True
        End If

        ' Code 63 is '?'.
        If Asc(Mid(FileName, Len(FileName), 1)) = 63 Then Return True
        ' Checks the same path again with "x:\" replaced by the VStoreP prefix. For example,
        ' "c:\a\b" is tried as VStoreP & "a\b". Only a drive-path VStoreP (none on Linux) is tried.
        If Len(FileName) > 4 And Mid(VStoreP, 2, 2) = ":\" Then
            If InitFileEX3(VStoreP & Mid(FileName, 4)) = True Then Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Inserted by DecodeEnvironmentPath in place of the $(runtime.system32) token.
    ''' </summary>
    Public SysWinPath As String
    ''' <summary>
    ''' Prefix that replaces "x:\" when InitFileEX2 checks the mirrored path.
    ''' </summary>
    Public VStoreP As String
    ''' <summary>
    ''' Set by Cval to the transformed digits of the name's second character.
    ''' </summary>
    Public x7 As String
    ''' <summary>
    ''' Keeps the last one to three decimal digits of the first character's UTF-16 code: "A" (65)
    ''' gives 65, while code 1040 gives "040", i.e. 40.
    ''' </summary>
    Function AscWv(s As String) As Integer
        Dim s1 As String
        Try
            s1 = AscW(s).ToString
            If s1.Length > 2 Then
                s1 = s1.Substring(s1.Length - 3, 3)
            ElseIf s1.Length > 1 Then
                s1 = s1.Substring(s1.Length - 2, 2)
            Else
                s1 = s1.Substring(0, 1)
            End If
            AscWv = Convert.ToInt32(s1)
        Catch ex As Exception
        End Try
        ' If AscW throws, as on an empty string, the function's default value 0 is returned.
        Return AscWv
    End Function

    ''' <summary>
    ''' Turns a name into a digit string by recoding each character's digits, adding square-root
    ''' terms, mixing neighbouring digits and reversing the result.
    ''' </summary>
    Function Cval(Fname As String)
        Dim i As Long, j As Long
        Dim S1 As String = "", S2 As String = ""
        Dim MasStrF(0) As String
        ' Slot 0 stays unused; slots 1 to Len hold each character's AscWv value as a digit string.
        ReDim MasStrF(Len(Fname))
        For i = 1 To Len(Fname)
            MasStrF(i) = AscWv(Mid(Fname, i, 1))
        Next
        For i = 1 To UBound(MasStrF)
            ReDim WorkArray1(Len(MasStrF(i)))
            For j = 1 To Len(MasStrF(i))
                ' Each digit is mapped by its code (48 to 57): '2' becomes 97, '5' becomes 93, '7'
                ' becomes 38, '8' becomes 88, and other digits keep their code.
                Select Case (AscWv(Mid(MasStrF(i), j, 1)))
                    Case 50
                        WorkArray1(j) = AscWv(Mid(MasStrF(i), j, 1)) + 47
                    Case 53
                        WorkArray1(j) = AscWv(Mid(MasStrF(i), j, 1)) + 21 + 9 + 10
                    Case 55
                        WorkArray1(j) = AscWv(Mid(MasStrF(i), j, 1)) - 17
                    Case 56
                        WorkArray1(j) = AscWv(Mid(MasStrF(i), j, 1)) + 32
                    Case Else
                        WorkArray1(j) = AscWv(Mid(MasStrF(i), j, 1))
                End Select
            Next j
            CCD(WorkArray1, 1)
            ReDim WorkArray(0)
            For j = 1 To UBound(WorkArray1)
                If (j = 1) Then
                    MasStrF(i) = WorkArray1(j)
                Else
                    ' Appends each value plus Fix(Sqrt(value + position)); for example, 97 at j =
                    ' 2 gives 97 + 9 = 106.
                    MasStrF(i) = MasStrF(i) & (WorkArray1(j) + Fix(Math.Sqrt(CByte(WorkArray1(j)) + j)))
                End If
            Next j
        Next i
        For i = 1 To UBound(MasStrF)
            S1 = S1 + MasStrF(i)
        Next
        ' Reads slot 2, so Fname needs at least two characters.
        x7 = MasStrF(2)
        ReDim MasStrF(Len(S1))
        For i = 1 To Len(S1)
            MasStrF(i) = AscWv(Mid(S1, i, 1))
        Next
        ReDim WorkArray1(UBound(MasStrF))
        For i = 1 To UBound(MasStrF)
            WorkArray1(i) = MasStrF(i)
        Next
        CCD(WorkArray1, 1)
        S1 = ""
        For j = 1 To UBound(WorkArray1)
            ' The test uses i, which after the copy loop equals Len(S1) + 1, so the whole pass
            ' takes the first branch only when S1 has 25 to 49 digits.
            If (i > 25 And i < 51) Then
                S1 = S1 & Fix(Math.Sqrt(WorkArray1(j) + UBound(WorkArray1) + j))
            Else
                S1 = S1 & (WorkArray1(j) + Fix(Math.Sqrt(CByte(WorkArray1(j)) + j)))
            End If
        Next j
        S2 = ""
        For i = 1 To Len(S1)
            ' For example, at i = 1 with S1 starting "8123": Fix(Sqrt(81)) = 9, and 9 + 1*9 + 1*2
            ' + 3 = 23. The last five positions are appended as single digits.
            If i < Len(S1) - 4 Then
                S2 = S2 & (Fix(Math.Sqrt(Val(Mid(S1, i, 2)))) + i * Fix(Math.Sqrt(Val(Mid(S1, i, 2)))) + i * Val(Mid(S1, (i + 2), 1)) + Val(Mid(S1, (i + 3), 1)))
            Else
                S2 = S2 & Val(Mid(S1, i, 1))
            End If
        Next i
        Cval = StrReverse(S2)
    End Function

    ''' <summary>
    ''' Runs the same checks as InitFileEX2 without the VStoreP retry, so the mirrored check goes
    ''' only one level deep.
    ''' </summary>
    Function InitFileEX3(FileName As String) As Boolean
        On Error Resume Next
        Dim FileInf As FileInfo
        Dim DirInf As DirectoryInfo

        If Mid(FileName, 2, 2) <> ":\" Then Return True
        If Asc(Mid(FileName, 1, 1)) < 58 Then Return True
        If InStr(1, FileName, vbCrLf) <> 0 Then Return True
        If InStr(1, FileName, vbCr) <> 0 Then Return True
        If InStr(1, FileName, vbLf) <> 0 Then Return True
        If InStr(1, FileName, ";") <> 0 Then Return True

        If FileName.IndexOf(":", 2) > 0 Or FileName.IndexOf("*") > 0 Or FileName.IndexOf("/") > 0 Or FileName.IndexOf("?") > 0 Or FileName.IndexOf("<") > 0 Or FileName.IndexOf(">") > 0 Or FileName.IndexOf("|") > 0 Or LCase(FileName).IndexOf(LCase("%CLRVERSION%")) > 0 Or FileName.IndexOf(CChar("""")) > 0 Or Trim(FileName) = "" Then Return True
        FileInf = New FileInfo(FileName)
        DirInf = New DirectoryInfo(FileName)

        If FileInf.Exists = True Or DirInf.Exists = True Then Return True

        If IgnRemDrvs = 1 Then
            If GetIgnDrive(FileName) = True Then Return True
        End If
        If Asc(Mid(FileName, Len(FileName), 1)) = 63 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Compared against the lowercased first two characters of a path, so only lowercase entries
    ''' such as "c:" can match.
    ''' </summary>
    Public AllDrv() As String
    ''' <summary>
    ''' When set to 1, drive paths whose drive is not listed in AllDrv are rejected.
    ''' </summary>
    Public IgnRemDrvs As Integer
    Function GetIgnDrive(ByVal str As String) As Boolean
        Dim p1 As Integer

        On Error Resume Next
        ' Starts as True (reject) and turns False only when the path's first two characters,
        ' lowercased, equal an AllDrv entry.
        GetIgnDrive = True
        For p1 = 0 To UBound(AllDrv)
            If Not Len(str) < 2 Then
                If LCase(Mid(str, 1, 2)) = AllDrv(p1) Then
                    GetIgnDrive = False: Exit For
                End If
            End If
        Next
    End Function

    Function GetRegValue(Hive As RegistryHive, Key As String, ValueName As String, Optional ByRef ErrInfo As Integer = 0) As String
        Dim RegKeyHive As RegistryKey
        Dim SubKey As RegistryKey
        Dim S As String
        GetRegValue = ""
        S = ""

        ' A hive outside these five leaves RegKeyHive as Nothing, so OpenSubKey throws and the
        ' Catch stores Err.Number in ErrInfo.
        Select Case Hive
            Case Microsoft.Win32.RegistryHive.ClassesRoot
                RegKeyHive = Registry.ClassesRoot
            Case Microsoft.Win32.RegistryHive.CurrentConfig
                RegKeyHive = Registry.CurrentConfig
            Case Microsoft.Win32.RegistryHive.CurrentUser
                RegKeyHive = Registry.CurrentUser
            Case Microsoft.Win32.RegistryHive.LocalMachine
                RegKeyHive = Registry.LocalMachine
            Case Microsoft.Win32.RegistryHive.Users
                RegKeyHive = Registry.Users
        End Select

        Try
            SubKey = RegKeyHive.OpenSubKey(Key)
            If SubKey IsNot Nothing Then
                ' An empty name reads the key's default value. A named value that is missing
                ' yields the marker string, and a missing key yields "".
                If ValueName = "" Then
                    S = SubKey.GetValue(ValueName)
                Else
                    S = SubKey.GetValue(ValueName, "vErrorV64/32_NoName")
                End If
                SubKey.Close()
            End If

        Catch ex As Exception
            ErrInfo = Err.Number
        Finally
        End Try
        Return S
    End Function

    Function GetRegValueType(Hive As RegistryHive, Key As String, ValueName As String, Optional ByRef ErrInfo As Integer = 0) As String
        Dim RegKeyHive As RegistryKey
        Dim SubKey As RegistryKey
        Dim S As String
        GetRegValueType = ""
        S = ""

        Select Case Hive
            Case Microsoft.Win32.RegistryHive.ClassesRoot
                RegKeyHive = Registry.ClassesRoot
            Case Microsoft.Win32.RegistryHive.CurrentConfig
                RegKeyHive = Registry.CurrentConfig
            Case Microsoft.Win32.RegistryHive.CurrentUser
                RegKeyHive = Registry.CurrentUser
            Case Microsoft.Win32.RegistryHive.LocalMachine
                RegKeyHive = Registry.LocalMachine
            Case Microsoft.Win32.RegistryHive.Users
                RegKeyHive = Registry.Users
        End Select

        Try
            SubKey = RegKeyHive.OpenSubKey(Key)
            If SubKey IsNot Nothing Then
                ' GetValueKind throws when the value is missing, which leaves S as "" and sets
                ' ErrInfo. Otherwise the kind name is returned, such as "String" or "DWord".
                S = SubKey.GetValueKind(ValueName).ToString
                SubKey.Close()
            End If

        Catch ex As Exception
            ErrInfo = Err.Number
        Finally
        End Try
        Return S
    End Function

    Function DecodeEnvironmentPath(ByVal name As String) As String
        On Error Resume Next
        Dim result As String
        result = Environment.ExpandEnvironmentVariables(name)
        ' The whole expanded result is lowercased before the token is replaced, so the token
        ' matches in any case and the path comes back lowercase apart from SysWinPath.
        result = Replace(result.ToLower, "$(runtime.system32)", SysWinPath)
        Return result ' Expand the environment names
    End Function

End Module
