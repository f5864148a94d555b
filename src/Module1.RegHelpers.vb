' Helpers for reading, probing and backing up registry keys, plus small string utilities for
' registry and file paths, size formatting and file-lock checks. The registry probes map a root
' name or enum to the matching Microsoft.Win32.Registry base key and open subkeys read-only. In a
' 64-bit process, InitKey also retries under "Wow6432Node\" (and "WowAA32Node\" when
' GlobalVar.Arch is 1), and the path helpers strip those segments again. SaveRegBackUP appends
' "‡¦‡"-separated lines to a backup file through the shared objReader. For a whole key, it runs a
' recursive VReg search whose SearchFound handler writes one line per item into that same writer,
' so the writer has to be open before DoSearch and is closed only afterwards.
Imports System.IO
Imports System.Security.AccessControl
Imports System.Text
Imports Microsoft.Win32

Partial Module Module1
    ''' <summary>
    ''' Backup writer shared between SaveRegBackUP and the SearchFound handler; SaveRegBackUP
    ''' creates it in append mode with Unicode encoding and closes it at the end of each call.
    ''' </summary>
    Private objReader As System.IO.StreamWriter
    ''' <summary>
    ''' Declared WithEvents so VMRegCreateBackup_SearchFound receives its results; each whole-key
    ''' backup replaces it with a fresh VReg.
    ''' </summary>
    Private WithEvents VMRegCreateBackup As VReg
    ''' <summary>
    ''' Reset to 0 before a search and set to 1 by the handler; if it is still 0 after DoSearch, a
    ''' single line of type "Key" is written so that an empty key is still recorded.
    ''' </summary>
    Private NoItemForBackUp As Integer
    ''' <summary>
    ''' Total byte size; UpdateDCInfo shows it only when it is above zero.
    ''' </summary>
    Public AllSizeF As Long
    ''' <summary>
    ''' Indexed UI strings; this module reads entries 164 and 410 to 413.
    ''' </summary>
    Public LanguageBD() As String

    ''' <summary>
    ''' Set to 1 by StopFingFileAndFolder; nothing in this module resets it.
    ''' </summary>
    Public StopSearchFS As Integer

    '--- Проверка наличия файла с разными расширениями
    Public Function CheckWithExtForCorSTR(str As String) As Boolean
        ' Returns False straight away when the part after the last backslash already contains a
        ' dot past its first character. Otherwise it tries str with each AllEx suffix, index 0
        ' first and then 1 to UBound, and stops at the first one InitFileEX2 accepts. For example,
        ' "C:\Tools\app" is tried as "C:\Tools\app" & AllEx(0), then with the next suffixes.
        On Error Resume Next
        Dim Result As Boolean = False
        Dim i As Integer = 0
        Dim CounrASearch As Integer = 0
        i = InStrRev(str, "\")
        CounrASearch = str.IndexOf(".", i)
        If CounrASearch > 0 Then
            Exit Function
        End If
        CounrASearch = 0
        If Result = False Then
            If InitFileEX2(str & AllEx(CounrASearch)) = True Then
                Result = True
                Return Result
            End If
        End If
        If Result = False Then
            For CounrASearch = 1 To UBound(AllEx)
                If InitFileEX2(str & AllEx(CounrASearch)) = True Then
                    Result = True
                    Exit For
                End If
            Next
        End If

        Return Result
    End Function

    Public Function vInStr(str1 As String, str2 As String, Starts As Integer) As Integer
        ' Starts is ByVal, so the increment does not reach the caller; the search runs backward
        ' from 1-based position Starts+1. The length arithmetic reduces to i itself. For example,
        ' vInStr("a\b\c", "\", 2) searches from 3 and returns 2.
        On Error Resume Next
        Dim i As Integer = 0
        Starts += 1
        i = InStrRev(str1, str2, Starts)
        If i > 0 Then
            vInStr = Len(str1) - (Len(str1) - i)
        Else
            vInStr = 0
        End If
    End Function

    ''' <summary>
    ''' A missing key leaves RegKey as Nothing, so reading the count throws; the Catch then leaves
    ''' the result at its default of 0. An unmapped hive ends the same way.
    ''' </summary>
    Public Function GetRegCount(ParentKeyHive As RegistryHive, SubKeyName As String, Optional typeReg As GetCountType = GetCountType.Regkeys) As Long
        Dim RegOk As Boolean
        Try
            Dim RegKey, SubKey As RegistryKey
            Select Case ParentKeyHive
                Case RegistryHive.ClassesRoot
                    SubKey = Registry.ClassesRoot
                Case RegistryHive.CurrentConfig
                    SubKey = Registry.CurrentConfig
                Case RegistryHive.CurrentUser
                    SubKey = Registry.CurrentUser
                Case RegistryHive.LocalMachine
                    SubKey = Registry.LocalMachine
                Case RegistryHive.Users
                    SubKey = Registry.Users
            End Select

            RegKey = SubKey.OpenSubKey(SubKeyName, False)
            If typeReg = GetCountType.Regkeys Then
                GetRegCount = RegKey.SubKeyCount
            Else
                GetRegCount = RegKey.ValueCount
            End If

            If RegKey IsNot Nothing Then RegKey.Close()
            RegOk = True
        Catch ex As Exception
            RegOk = False
        End Try
    End Function

    ''' <summary>
    ''' Fills sRegMass with subkey names (Regkeys) or value names (any other typeReg). On a missing
    ''' key or an exception it returns False and leaves the caller's array as it was.
    ''' </summary>
    Public Function GetRegData(ParentKeyHive As RegistryHive, SubKeyName As String, ByRef sRegMass() As String, Optional typeReg As GetCountType = GetCountType.Regkeys) As Boolean
        Dim RegKey, SubKey As RegistryKey

        Try
            Select Case ParentKeyHive
                Case RegistryHive.ClassesRoot
                    SubKey = Registry.ClassesRoot
                Case RegistryHive.CurrentConfig
                    SubKey = Registry.CurrentConfig
                Case RegistryHive.CurrentUser
                    SubKey = Registry.CurrentUser
                Case RegistryHive.LocalMachine
                    SubKey = Registry.LocalMachine
                Case RegistryHive.Users
                    SubKey = Registry.Users
            End Select

            RegKey = SubKey.OpenSubKey(SubKeyName, False)

            If RegKey Is Nothing Then
                GetRegData = False
                Exit Function
            Else
                If typeReg = GetCountType.Regkeys Then
                    sRegMass = RegKey.GetSubKeyNames
                Else
                    sRegMass = RegKey.GetValueNames
                End If

                If sRegMass Is Nothing Then
                    GetRegData = False
                    Exit Function
                End If

            End If

            GetRegData = True
        Catch ex As Exception
            GetRegData = False
        End Try
    End Function

    ''' <summary>
    ''' Checks that a key exists by trying up to three paths in order: strKey itself, then, in a
    ''' 64-bit process, "Wow6432Node\" &amp; strKey, then "WowAA32Node\" &amp; strKey when
    ''' GlobalVar.Arch is 1. Every successful open is closed again before returning.
    ''' </summary>
    Public Function InitKey(lngRootKey As ERegistryPossibleRoots, strKey As String) As Boolean
        On Error GoTo ErrHand
        Dim hKey As Microsoft.Win32.RegistryKey = (InitRegKey2(lngRootKey))
        hKey = hKey.OpenSubKey(strKey, False)
        If hKey Is Nothing Then
            InitKey = False
            If isWin64() = True Then
                hKey = (InitRegKey2(lngRootKey))
                hKey = hKey.OpenSubKey("Wow6432Node\" & strKey, False)
                If hKey Is Nothing Then
                    InitKey = False
                    If GlobalVar.Arch = 1 Then
                        hKey = (InitRegKey2(lngRootKey))
                        hKey = hKey.OpenSubKey("WowAA32Node\" & strKey, False)
                        If hKey Is Nothing Then
                            InitKey = False
                        Else
                            ' Setting hKey to Nothing here makes the shared exit below skip a
                            ' second Close.
                            InitKey = True
                            hKey.Close()
                            hKey = Nothing
                        End If
                    End If
                Else
                    InitKey = True
                    hKey.Close()
                    hKey = Nothing
                End If
            End If
        Else
            InitKey = True
        End If
        ' Only the direct-path success at the top reaches the close below with a key still open.
        If hKey Is Nothing Then Exit Function
        hKey.Close()
        hKey = Nothing
        Exit Function
ErrHand:
        hKey.Close()
        hKey = Nothing
        Exit Function
    End Function

    Private Function InitRegKey2(ByVal lngRoot As ERegistryPossibleRoots) As Microsoft.Win32.RegistryKey
        ' Maps the enum to the process-wide base key; an unlisted value returns Nothing.
        On Error GoTo ErrHand
        Dim mKeyResult As Microsoft.Win32.RegistryKey = Nothing
        Select Case lngRoot
            Case ERegistryPossibleRoots.HKEY_CLASSES_ROOT
                mKeyResult = Microsoft.Win32.Registry.ClassesRoot
            Case ERegistryPossibleRoots.HKEY_CURRENT_CONFIG
                mKeyResult = Microsoft.Win32.Registry.CurrentConfig
            Case ERegistryPossibleRoots.HKEY_CURRENT_USER
                mKeyResult = Microsoft.Win32.Registry.CurrentUser
            Case ERegistryPossibleRoots.HKEY_LOCALE_MACHINE
                mKeyResult = Microsoft.Win32.Registry.LocalMachine
            Case ERegistryPossibleRoots.HKEY_USERS
                mKeyResult = Microsoft.Win32.Registry.Users
        End Select
Goout:
        Return mKeyResult
ErrHand:
        On Error Resume Next
        mKeyResult = Nothing
        GoTo Goout
    End Function

    Public Function TrimNullV(ByVal startstr As String) As String
        ' Cuts at the first NUL character, as in fixed buffers filled by API calls. For example,
        ' "abc" & vbNullChar & "xyz" gives "abc"; a string without a NUL comes back unchanged.
        On Error Resume Next
        Dim nullLocation As Integer = InStr(startstr, vbNullChar)
        If nullLocation Then
            TrimNullV = Left(startstr, nullLocation - 1)
        Else
            TrimNullV = startstr
        End If

    End Function

    '---- Set install MSI
    Public Function decodeMSI(Str As String)
        ' Removes the dashes and braces, reverses the first three groups (8, 4 and 4 characters)
        ' and swaps each neighbouring pair in the last 16 characters. This matches the packed GUID
        ' layout Windows Installer uses in the registry. For example,
        ' {12345678-ABCD-EF01-2345-6789ABCDEF01} becomes "87654321" & "DCBA" & "10FE" &
        ' "32547698BADCFE10". On any error the input is returned.
        On Error GoTo hell
        Dim Ret As String
        Dim s1, s2, s3, s4, s5 As String
        Dim Newstr As String = ""
        Dim i As Int64

        s1 = Str
        ' найти и удалить из строки все символы тире и скобки
        s1 = Replace(s1, "-", "")
        s1 = Replace(s1, "{", "")
        s1 = Replace(s1, "}", "")

        ' разделить строку на 4 части
        s2 = Left(s1, 8)
        s3 = Mid(s1, 9, 4)
        s4 = Mid(s1, 13, 4)
        s5 = Mid(s1, 17, 16)
        ' изменить порядок символов в первых трех частях,
        ' а в последней поменять местами соседние символы
        s2 = StrReverse(s2)
        s3 = StrReverse(s3)
        s4 = StrReverse(s4)
        ' With Step 2, i runs 2, 4 … 16: eight pairs covering all 16 characters of s5.
        For i = 2 To 17 Step 2
            Newstr = Newstr & Mid(s5, i, 1) & Mid(s5, i - 1, 1)
        Next
        Ret = s2 & s3 & s4 & Newstr
        decodeMSI = Ret
        Exit Function
hell:
        decodeMSI = Str
    End Function

    '--- Получение GUID из строки
    Public Function ReturnGuidFromSTR(str As String)
        '{...................}
        Dim PosA As Integer = str.IndexOf("{")
        ' PoaB holds the distance from "{" to the next "}", and Mid with 1-based start PosA+1 and
        ' length PoaB+1 keeps both braces. For example, "X{AB}Y" gives PosA 1 and PoaB 3, so the
        ' result is "{AB}". A "{" at index 0, or no "}" after it, returns str unchanged.
        Dim PoaB As Integer
        Dim ReturnStr As String

        If PosA > 0 Then PoaB = str.IndexOf("}", PosA + 1) - PosA Else Return str
        If PosA > 0 And PoaB > 0 Then ReturnStr = Mid(str, PosA + 1, PoaB + 1) Else Return str

        Return ReturnStr
    End Function

    Public Function CreateKeyParser(Key As String) As Boolean
        ' Creates the key one level at a time, from the top down, by calling CreaRegKeys with
        ' cumulative paths. For example, "HKEY_CURRENT_USER\Software\A\B" creates "Software", then
        ' "Software\A", then "Software\A\B" under CurrentUser. The root name is matched
        ' case-insensitively, and an unknown root creates nothing.
        On Error Resume Next
        Dim arrKey() As String = Split(Key, "\")
        Dim StrB2show(UBound(arrKey)) As String
        For i1 As Integer = 1 To UBound(arrKey)
            If i1 > 1 Then
                StrB2show(i1) = StrB2show(i1 - 1) & "\" & arrKey(i1)
            Else
                StrB2show(i1) = arrKey(i1)
            End If
            Select Case UCase(arrKey(0))
                Case "HKEY_CLASSES_ROOT"
                    CreaRegKeys(RegistryHive.ClassesRoot, StrB2show(i1))
                Case "HKEY_LOCAL_MACHINE"
                    CreaRegKeys(RegistryHive.LocalMachine, StrB2show(i1))
                Case "HKEY_CURRENT_USER"
                    CreaRegKeys(RegistryHive.CurrentUser, StrB2show(i1))
                Case "HKEY_USERS"
                    CreaRegKeys(RegistryHive.Users, StrB2show(i1))
                Case "HKEY_CURRENT_CONFIG"
                    CreaRegKeys(RegistryHive.CurrentConfig, StrB2show(i1))
            End Select
        Next

    End Function
    '--- Сохранение бэкапа !!!
    Public Function SaveRegBackUP(PathBackup As String, Key As String, Optional OnlyOneValue As Boolean = False, Optional ValueName As String = "", Optional Value As String = "", Optional ItsLNK As Boolean = False, Optional SUpDisable As Integer = 0) As Boolean
        ' Each call appends lines of the form key‡¦‡valueName‡¦‡value‡¦‡type, with a fifth field
        ' when SUpDisable is non-zero. Rkey1 is the root name and Rkey2 is everything after the
        ' first backslash.
        On Error Resume Next
        Key = Trim(Key)
        ValueName = Trim(ValueName)
        Value = Trim(Value)
        Dim KeySpl() As String = Split(Key, "\")
        Dim Rkey1 As String = KeySpl(0)
        Dim Rkey2 As String = Microsoft.VisualBasic.Right(Key, Microsoft.VisualBasic.Len(Key) - Microsoft.VisualBasic.Len(KeySpl(0)) - 1)
        Dim RootKeyHive As RegistryHive

        Select Case OnlyOneValue
            Case False
                ' Whole-key mode: the writer must be open before DoSearch, because the SearchFound
                ' handler writes every found key and value into it.
                objReader = New StreamWriter(PathBackup, True, System.Text.Encoding.Unicode) With {.NewLine = vbCrLf}

                NoItemForBackUp = 0
                VMRegCreateBackup = Nothing
                VMRegCreateBackup = New VReg()
                Select Case UCase(Rkey1)
                    Case "HKEY_CLASSES_ROOT"

                        VMRegCreateBackup.RootKey = VReg.ROOT_KEYS.HKEY_CLASSES_ROOT
                        RootKeyHive = RegistryHive.ClassesRoot
                    Case "HKEY_LOCAL_MACHINE"
                        VMRegCreateBackup.RootKey = VReg.ROOT_KEYS.HKEY_LOCAL_MACHINE
                        RootKeyHive = RegistryHive.LocalMachine
                    Case "HKEY_CURRENT_USER"
                        VMRegCreateBackup.RootKey = VReg.ROOT_KEYS.HKEY_CURRENT_USER
                        RootKeyHive = RegistryHive.CurrentUser
                    Case "HKEY_USERS"
                        VMRegCreateBackup.RootKey = VReg.ROOT_KEYS.HKEY_USERS
                        RootKeyHive = RegistryHive.Users
                    Case "HKEY_CURRENT_CONFIG"
                        VMRegCreateBackup.RootKey = VReg.ROOT_KEYS.HKEY_CURRENT_CONFIG
                        RootKeyHive = RegistryHive.CurrentConfig
                End Select

                VMRegCreateBackup.SearchFlags = VReg.SEARCH_FLAGS.SEARCH_KEYS Or VReg.SEARCH_FLAGS.SEARCH_VALUES

                VMRegCreateBackup.SubKey = Rkey2
                ' An empty search string, with both keys and values searched recursively, reports
                ' every item under the subkey, so the search acts as a full dump.
                VMRegCreateBackup.SearchString = ""

                VMRegCreateBackup.RecurseSearch = True
                VMRegCreateBackup.SearchWithoutKeys = False
                VMRegCreateBackup.SearchWithoutValue = False

                VMRegCreateBackup.SearchThreadCount = 102
                VMRegCreateBackup.DoSearch()


                If NoItemForBackUp = 0 Then
                    objReader.Write(Key & "‡¦‡" & ValueName & "‡¦‡" & Value & "‡¦‡" & "Key")
                    objReader.WriteLine()
                End If

                ' Closing after DoSearch returns means any lines the handler writes must arrive
                ' before this point.
                objReader.Close()

            Case True

                objReader = New StreamWriter(PathBackup, True, System.Text.Encoding.Unicode) With {.NewLine = vbCrLf}

                Dim Ver As Integer = 0
                Dim LinkorKeys As String
                ' Single-value mode: a shortcut entry is typed "Link"; otherwise the type name
                ' comes from GetRegValueType and is kept only if Ver is 0 after the call, falling
                ' back to "String".
                If ItsLNK = True Then
                    LinkorKeys = "Link"
                Else
                    Select Case UCase(Rkey1)
                        Case "HKEY_CLASSES_ROOT"
                            RootKeyHive = RegistryHive.ClassesRoot
                        Case "HKEY_LOCAL_MACHINE"
                            RootKeyHive = RegistryHive.LocalMachine
                        Case "HKEY_CURRENT_USER"
                            RootKeyHive = RegistryHive.CurrentUser
                        Case "HKEY_USERS"
                            RootKeyHive = RegistryHive.Users
                        Case "HKEY_CURRENT_CONFIG"
                            RootKeyHive = RegistryHive.CurrentConfig
                    End Select
                    LinkorKeys = "String"
                    LinkorKeys = GetRegValueType(RootKeyHive, Rkey2, ValueName, Ver)
                    If Ver = 0 Then
                        LinkorKeys = LinkorKeys
                    Else
                        LinkorKeys = "String"
                    End If
                End If
                If SUpDisable = 0 Then
                    objReader.Write(Key & "‡¦‡" & ValueName & "‡¦‡" & Value & "‡¦‡" & LinkorKeys)
                Else
                    objReader.Write(Key & "‡¦‡" & ValueName & "‡¦‡" & Value & "‡¦‡" & LinkorKeys & "‡¦‡" & SUpDisable.ToString)
                End If
                objReader.WriteLine()
                objReader.Close()

        End Select
    End Function
    ''' <summary>
    ''' Counts found items so that the handler pumps UI messages on every ninth one.
    ''' </summary>
    Dim StepDoEv As Integer
    ''' <summary>
    ''' Writes one backup line per item VReg finds and marks that the key was not empty.
    ''' Application.DoEvents runs on items 9, 18, 27 and so on, so that the window stays responsive
    ''' during long searches.
    ''' </summary>
    Private Sub VMRegCreateBackup_SearchFound(sRootKey As String, sKey As String, sValueName As String, sValue As Object, lFound As VReg.FOUND_WHERE, vType As String, TrN As Integer) Handles VMRegCreateBackup.SearchFound
        NoItemForBackUp = 1
        StepDoEv += 1
        If StepDoEv >= 9 Then
            Application.DoEvents()
            StepDoEv = 0
        End If
        objReader.Write(sRootKey & "\" & sKey & "‡¦‡" & sValueName & "‡¦‡" & sValue & "‡¦‡" & vType)
        objReader.WriteLine()
    End Sub
    '---- Укорачиваем полные пути запуска, до начальных ключей

    Public Function GetShotAXkey(str As String, Optional CountSlash As Integer = 2) As String
        ' In a 64-bit process, removes the first "Wow6432Node\" (and "WowAA32Node\" when
        ' GlobalVar.Arch is 1) before cutting. CountSlash 1 keeps the first segment and 2 keeps
        ' the second; any other value returns the stripped path. For example,
        ' "HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\Vendor" gives "SOFTWARE" for 2 and
        ' "HKEY_LOCAL_MACHINE" for 1.
        Dim strB As String = str
        If isWin64() = True Then
            strB = Replace(strB, "Wow6432Node\", "", 1, 1)
            If GlobalVar.Arch = 1 Then strB = Replace(strB, "WowAA32Node\", "", 1, 1)
        End If
        Dim CLT As Integer = strB.IndexOf("\")
        Select Case CountSlash
            Case 1
                If CLT > 0 Then
                    strB = Left(strB, CLT)
                End If
            Case 2
                If CLT > 0 Then
                    Dim StrTmp As String = Microsoft.VisualBasic.Right(strB, Microsoft.VisualBasic.Len(strB) - CLT - 1)
                    CLT = 0
                    CLT = StrTmp.IndexOf("\")
                    If CLT > 0 Then
                        strB = Left(StrTmp, CLT)
                    Else
                        strB = StrTmp
                    End If
                End If
        End Select

        Return strB
    End Function


    ''' <summary>
    ''' Отрезает последний элемент пути; при WithoutRootKeys = 1 также без корневого ключа (диска)
    ''' </summary>
    Public Function ShortKeyOneBackSlash(str As String, Optional WithoutRootKeys As Integer = 0) As String
        ' For example, with "C:\A\B\f.txt", mode 0 gives "C:\A\B" and mode 1 also drops the first
        ' segment, giving "A\B". In mode 1, when the shortened path has no further backslash, the
        ' original string is returned unchanged.
        On Error Resume Next
        Dim strTmp As String = str
        Dim Pnt As Integer
        Pnt = str.LastIndexOf("\")
        If Pnt > 0 Then
            Select Case WithoutRootKeys
                Case 0
                    strTmp = Microsoft.VisualBasic.Left(str, Pnt)
                Case 1
                    Dim TmpStr As String = Microsoft.VisualBasic.Left(str, Pnt)
                    Pnt = 0
                    Pnt = TmpStr.IndexOf("\")
                    If Pnt > 0 Then
                        strTmp = Microsoft.VisualBasic.Right(TmpStr, Microsoft.VisualBasic.Len(TmpStr) - Pnt - 1)
                    End If
            End Select
        End If
        Return strTmp
    End Function

    ''' <summary>
    ''' Считаем количество определённых букв в строке
    ''' </summary>
    Public Function CountCHARstr(str As String, FindStr As String) As Integer
        ' Counts matches at every position, case-insensitively, so matches may overlap. In a
        ' 64-bit process it subtracts one when a redirect segment is present. With FindStr "\",
        ' this gives "HKLM\SOFTWARE\Wow6432Node\X" a count of 2, the same as "HKLM\SOFTWARE\X".
        On Error Resume Next
        Dim intNoChars As Integer = 0
        Dim i1 As Integer
        For i1 = 1 To Len(str)
            If LCase(Mid(str, i1, Len(FindStr))) = LCase(FindStr) Then
                intNoChars = intNoChars + 1
            End If
        Next

        If isWin64() = True Then
            Dim strT As String = LCase(str)
            i1 = 0
            i1 = strT.IndexOf("wow6432node\")
            If i1 > 0 Then
                intNoChars = intNoChars - 1
            Else
                If GlobalVar.Arch = 1 Then
                    i1 = 0
                    i1 = strT.IndexOf("wowaa32node\")
                    If i1 > 0 Then
                        intNoChars = intNoChars - 1
                    End If
                End If
            End If
        End If

        Return intNoChars
    End Function

    Public Function CountChar(str As String, ch As Char) As Integer
        On Error Resume Next
        ' In VB, an empty string also equals Nothing, so both return 0.
        If str = Nothing Then Return 0
        Dim Num As Integer = 0
        For Each c As [Char] In str
            If c = ch Then
                Num += 1
            End If
        Next
        Return Num
    End Function

    ''' <summary>
    ''' Проверяем обязательный атрибуте системы
    ''' </summary>
    Public Function isWin64() As Boolean
        ' IntPtr.Size reflects the bitness of the running process rather than the OS; a 32-bit
        ' process on 64-bit Windows gets False.
        Select Case IntPtr.Size
            Case 4
                Return False
            Case 8
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Грузим версию ОС
    ''' </summary>
    Public Function GetOSv() As String
        ' The initial 6 is always overwritten by the OS version string.
        Dim Ver As String = 6
        Ver = My.Computer.Info.OSVersion
        GetOSv = Ver
    End Function

    ''' <summary>
    ''' 1 - Значит срезает у ключей 1 слеш что бы показать родительский ключ, 2 - соот 2 срезаем
    ''' </summary>
    Public Function GetParentKeyPath(str As String, Optional CountDelSlash As Integer = 1) As String
        ' Each pass searches backward from just before the previous separator, so CountDelSlash
        ' levels are removed. For example, with "A\B\C\D", 1 gives "A\B\C" and 2 gives "A\B".
        On Error Resume Next
        Dim strTmp As String
        Dim StrB As String
        Dim ptN As Integer
        Dim CLTS1 As Integer = Len(str)
        For i1 As Integer = 1 To CountDelSlash
            ptN = str.LastIndexOf("\", CLTS1)
            CLTS1 = ptN - 1
        Next
        If ptN > 0 Then
            StrB = Microsoft.VisualBasic.Left(str, ptN)
            strTmp = StrB
        Else
            strTmp = str
        End If
        Return strTmp
    End Function

    ''' <summary>
    ''' Получаем последний ключик в пути после последнего слеша \
    ''' </summary>
    Public Function GetLastKeyInPath(str As String) As String
        ' A backslash at index 0, or none at all, returns the whole string. For example,
        ' "HKCU\Software\App" gives "App".
        Dim PoS As Integer = str.LastIndexOf("\")
        If PoS > 0 Then
            Return Microsoft.VisualBasic.Right(str, Microsoft.VisualBasic.Len(str) - PoS - 1)
        Else
            Return str
        End If
    End Function
    ''' <summary>
    ''' Возвращаем часть пути, начиная с буквы диска перед последним :\
    ''' </summary>
    Public Function GetSecondFilePath(str As String) As String
        ' The length Len - PoS + 1 keeps the one character before ":\", which is the drive letter.
        ' For example, "C:\Prog\app.exe D:\data\f.txt" gives "D:\data\f.txt".
        Dim PoS As Integer = str.LastIndexOf(":\")
        If PoS > 0 Then
            Return Microsoft.VisualBasic.Right(str, Microsoft.VisualBasic.Len(str) - PoS + 1)
        Else
            Return str
        End If
    End Function

    Public Function CorectIstallerMSI(Str As String) As String
        'MsiExec.exe /X{4A03706F-666A-4037-7777-5F2748764D10}
        'MsiExec.exe /I{11111111-1111-1111-1111-111111111111}
        On Error Resume Next
        Dim Ret As String
        Dim Str1 As String = Str
        Dim i1 As Long = Str1.IndexOf("{", 7)
        Dim i2 As Long = Str1.LastIndexOf("}")
        If i1 > 0 Then
            If i2 > i1 Then
                Ret = Mid(Str1, i1 + 1, i2 - i1 + 1)
            End If
        Else
            Ret = Str
        End If
        Return Ret
    End Function

    ''' <summary>
    ''' Splits at the first backslash into root and remainder; LenF &gt; PosF always holds once a
    ''' separator is found. For example, "HKEY_USERS\S-1\Soft" gives "HKEY_USERS" and "S-1\Soft". A
    ''' trailing backslash gives an empty key part, and on False both ByRef outputs are left
    ''' untouched.
    ''' </summary>
    Public Function RootAnadKeys(str As String, ByRef sROOTk As String, ByRef Skeys As String) As Boolean
        '-----
        'Получаем раздельно ROOTKEY и Key
        '-----
        Dim PosF As Integer = str.IndexOf("\")
        Dim LenF As Integer = Microsoft.VisualBasic.Len(str)
        If PosF > 0 And LenF > PosF Then
            sROOTk = Microsoft.VisualBasic.Left(str, PosF)
            Skeys = Microsoft.VisualBasic.Right(str, LenF - PosF - 1)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' When WithEXT is False, the name is cut at its last dot; a dot at index 0 keeps the name
    ''' whole. For example, "C:\a\setup.tar.gz" gives "setup.tar".
    ''' </summary>
    Public Function GetFileNameOnly(str As String, Optional WithEXT As Boolean = True) As String
        On Error Resume Next
        Dim strtmp As String
        Dim poS As Integer = 0
        strtmp = My.Computer.FileSystem.GetName(str)
        If WithEXT = False Then
            poS = strtmp.LastIndexOf(".")
            If poS > 0 Then
                strtmp = Microsoft.VisualBasic.Left(strtmp, poS)
            End If
        End If
        Return strtmp
    End Function

    '---------------------------------------
    '-- Stoping fing files
    '---------------------------------------
    Public Sub StopFingFileAndFolder()
        StopSearchFS = 1
    End Sub

    ''' <summary>
    ''' Status text is LanguageBD(164), the item count of ListView9 and, only when AllSizeF is
    ''' positive, the formatted total size.
    ''' </summary>
    Public Sub UpdateDCInfo(Optional corect As Integer = 1)
        On Error Resume Next
        If AllSizeF > 0 Then
            Form1.ToolStripLabel2.Text = LanguageBD(164) & " " & Form1.ListView9.Items.Count & " | " & GetSize(AllSizeF)
        Else
            Form1.ToolStripLabel2.Text = LanguageBD(164) & " " & Form1.ListView9.Items.Count
        End If
    End Sub

    ''' <summary>
    ''' FileSize is untyped, and each range picks a unit string from LanguageBD with two decimals.
    ''' For example, 1536 falls in 1024 to 1048575 and gives "1.5" plus LanguageBD(411). A negative
    ''' value matches no case and keeps "0 Bytes".
    ''' </summary>
    Public Function GetSize(FileSize) As String
        On Error Resume Next
        Dim StrReturn As String = "0 Bytes"
        Select Case FileSize
            Case 0 To 1023
                StrReturn = Math.Round(FileSize, 2) & " " & LanguageBD(410)
            Case 1024 To 1048575
                StrReturn = Math.Round(FileSize / 1024, 2) & " " & LanguageBD(411)
            Case 1048576 To 1073741823
                StrReturn = Math.Round(FileSize / 1048576, 2) & " " & LanguageBD(412)
            Case Is >= 1073741824
                StrReturn = Math.Round(FileSize / 1073741824, 2) & " " & LanguageBD(413)

        End Select
        Return StrReturn
    End Function
    ''' <summary>
    ''' Проверка возможности открытия файла
    ''' </summary>
    ''' <returns>TRUE - то файл занят другой программой</returns>
    Public Function FileInUse(ByVal sFile As String) As Boolean
        ' Returns True only when the file exists and the exclusive read/write open fails; a
        ' missing file, or one that opens, leaves the result at False.
        If IO.File.Exists(sFile) Then
            Try
                Dim A As Short = FreeFile()
                FileOpen(A, sFile, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)
                FileClose(A)
            Catch
                Return True
            End Try
        End If
    End Function

#Region "Проверка лочки файла или раздела реестра"
    ''' <summary>
    ''' Has the opposite sense to FileInUse: True means an exclusive read/write open succeeded. Any
    ''' failure returns False, including a missing file.
    ''' </summary>
    Public Function CheckFA(filename As String) As Boolean
        Try
            File.Open(filename, FileMode.Open, FileAccess.ReadWrite, FileShare.None).Close()
            FileClose(1)
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function


#End Region


End Module
