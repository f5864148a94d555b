Imports Microsoft.Win32
Imports System.Text.RegularExpressions

''' <summary>
''' Walks a registry key and raises SearchFound for every key name, value name or value data that
''' matches SearchString ("" matches everything, "*" any run of characters). DoSearch returns when
''' the walk is done and keeps the window answering meanwhile; StopSearch ends it early.
''' </summary>
Public Class VReg

    ''' <summary>
    ''' These values equal those of RegistryHive, so DoSearch turns RootKey into a hive with a plain
    ''' cast; the enum name is also what SearchFound reports as sRootKey.
    ''' </summary>
    Public Enum ROOT_KEYS As Integer
        HKEY_CLASSES_ROOT = &H80000000
        HKEY_CURRENT_USER = &H80000001
        HKEY_LOCAL_MACHINE = &H80000002
        HKEY_USERS = &H80000003
        HKEY_CURRENT_CONFIG = &H80000005
    End Enum

    ''' <summary>
    ''' Walk ORs each flag with its Scan* field, so either one turns a scan on; WHOLE_STRING only
    ''' counts when SearchString has no "*".
    ''' </summary>
    <Flags()>
    Public Enum SEARCH_FLAGS As Integer
        SEARCH_KEYS = 1
        SEARCH_VALUES = 2
        VALUE_VALUE = 4
        WHOLE_STRING = 8
    End Enum

    Public Enum FOUND_WHERE As Integer
        FOUND_IN_KEY_NAME = 0
        FOUND_IN_VALUE_NAME = 1
        FOUND_IN_VALUE_VALUE = 2
    End Enum

    ''' <summary>sValue is text ("*" for none): numbers in decimal, binary as hex pairs, multi-strings joined by "‡|‡".</summary>
    Public Event SearchFound(ByVal sRootKey As String, ByVal sKey As String, ByVal sValueName As String, ByVal sValue As Object, ByVal lFound As FOUND_WHERE, ByVal vType As String, ByVal TrN As Integer)

    Public RootKey As ROOT_KEYS = ROOT_KEYS.HKEY_CURRENT_USER
    ''' <summary>
    ''' SubKey may be Nothing, "" or wrapped in spaces and backslashes; DoSearch trims it before
    ''' opening.
    ''' </summary>
    Public SubKey As String = "", SearchString As String = "", SearchFlags As SEARCH_FLAGS
    Public RecurseSearch As Boolean = True, SearchWithoutKeys As Boolean, SearchWithoutValue As Boolean
    Public ScanKey As Boolean, ScanName As Boolean, ScanVal As Boolean
    ''' <summary>
    ''' When all six are False every kind's data is searched; otherwise only the kinds set True, as
    ''' KindWanted decides.
    ''' </summary>
    Public StringS, BinaryS, DwordS, QwordS, MultyStringS, ExpandStringS As Boolean
    ''' <summary>
    ''' Passed unchanged as TrN on every SearchFound.
    ''' </summary>
    Public SearchThreadCount As Integer
    ''' <summary>
    ''' StopNow is set by StopSearch and polled throughout Walk; Steps counts visited keys and is
    ''' never reset, so DoEvents pacing carries over between searches.
    ''' </summary>
    Private StopNow As Boolean, Steps As Integer, WordRx As Regex

    Public Sub StopSearch()
        StopNow = True
    End Sub

    Public Sub DoSearch()
        StopNow = False
        ' For example "Run*" becomes "^Run.*$", matching "RunOnce" but not "MyRun".
        If SearchString.Contains("*") Then
            ' "*" stands for any run of characters; the text then matches a whole name or data.
            WordRx = New Regex("^" & Regex.Escape(SearchString).Replace("\*", ".*") & "$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        ElseIf SearchFlags And SEARCH_FLAGS.WHOLE_STRING Then
            ' The lookarounds forbid a word character on either side, so "Run" matches "Run Once"
            ' but not "RunOnce".
            WordRx = New Regex("(?<!\w)" & Regex.Escape(SearchString) & "(?!\w)", RegexOptions.IgnoreCase)
        Else
            WordRx = Nothing
        End If
        Dim hive As RegistryHive = CType(RootKey, RegistryHive)
        Try
            Using root As RegistryKey = RegistryKey.OpenBaseKey(hive, RegistryView.Default)
                Dim start As String = Trim(If(SubKey, "")).Trim("\"c)
                ' An empty start walks the hive itself; a missing subkey makes OpenSubKey return
                ' Nothing and nothing is reported.
                Using k As RegistryKey = If(start = "", root, root.OpenSubKey(start))
                    If k IsNot Nothing Then Walk(k, start)
                End Using
            End Using
        Catch ex As Exception
        End Try
    End Sub

    Private Function Matches(ByVal s As String) As Boolean
        ' With no search text, every name and data matches.
        If SearchString = "" Then Return True
        If WordRx IsNot Nothing Then Return WordRx.IsMatch(s)
        ' Without "*" or WHOLE_STRING, a case-insensitive substring test.
        Return s.IndexOf(SearchString, StringComparison.OrdinalIgnoreCase) >= 0
    End Function

    Private Function KindWanted(ByVal kind As RegistryValueKind) As Boolean
        If Not (StringS Or BinaryS Or DwordS Or QwordS Or MultyStringS Or ExpandStringS) Then Return True
        Select Case kind
            Case RegistryValueKind.String : Return StringS
            Case RegistryValueKind.ExpandString : Return ExpandStringS
            Case RegistryValueKind.Binary : Return BinaryS
            Case RegistryValueKind.DWord : Return DwordS
            Case RegistryValueKind.QWord : Return QwordS
            Case RegistryValueKind.MultiString : Return MultyStringS
        End Select
        ' None, Unknown and other kinds are left out once any type filter is set.
        Return False
    End Function

    Private Shared Function ValueText(ByVal v As Object, ByVal kind As RegistryValueKind) As String
        Select Case kind
            ' The DWORD comes back as a signed Integer; reinterpreting its bytes shows it
            ' unsigned, so -1 reads "4294967295".
            Case RegistryValueKind.DWord : Return BitConverter.ToUInt32(BitConverter.GetBytes(CInt(v)), 0).ToString
            Case RegistryValueKind.QWord : Return CLng(v).ToString
            Case RegistryValueKind.MultiString : Return Join(CType(v, String()), "‡|‡")
            Case RegistryValueKind.Binary, RegistryValueKind.None, RegistryValueKind.Unknown
                ' Bytes {&H0A, &HFF} give "0a,ff".
                If TypeOf v Is Byte() Then Return BitConverter.ToString(CType(v, Byte())).Replace("-", ",").ToLower
        End Select
        ' Strings pass through; a Nothing value gives "".
        Return If(v, "").ToString
    End Function

    Private Sub Walk(ByVal k As RegistryKey, ByVal path As String)
        Dim rootName As String = RootKey.ToString
        Dim doKeys As Boolean = (ScanKey Or (SearchFlags And SEARCH_FLAGS.SEARCH_KEYS) <> 0) And Not SearchWithoutKeys
        Dim doNames As Boolean = ScanName Or (SearchFlags And SEARCH_FLAGS.SEARCH_VALUES) <> 0
        Dim doData As Boolean = ScanVal Or (SearchFlags And SEARCH_FLAGS.VALUE_VALUE) <> 0
        Steps += 1
        ' Pumping the message queue every 50 keys keeps the window responding and lets a
        ' StopSearch click set StopNow mid-walk.
        If Steps Mod 50 = 0 Then Application.DoEvents()
        If StopNow Then Exit Sub
        If doNames Or doData Then
            For Each n As String In k.GetValueNames
                If StopNow Then Exit Sub
                Dim kind As RegistryValueKind, v As Object
                Try
                    ' A value whose kind or data cannot be read is skipped.
                    kind = k.GetValueKind(n)
                    ' ExpandString data is kept as stored, with "%...%" names unexpanded, so
                    ' searches see the raw text.
                    v = k.GetValue(n, Nothing, RegistryValueOptions.DoNotExpandEnvironmentNames)
                Catch ex As Exception
                    Continue For
                End Try
                Dim t As String = ValueText(v, kind)
                ' A value whose name matches is reported once as a name hit and its data is not
                ' tested; KindWanted filters only data hits.
                If doNames AndAlso Matches(n) Then
                    RaiseEvent SearchFound(rootName, path, n, t, FOUND_WHERE.FOUND_IN_VALUE_NAME, kind.ToString, SearchThreadCount)
                ElseIf doData AndAlso KindWanted(kind) AndAlso Matches(t) Then
                    RaiseEvent SearchFound(rootName, path, n, t, FOUND_WHERE.FOUND_IN_VALUE_VALUE, kind.ToString, SearchThreadCount)
                End If
            Next
        End If
        For Each s As String In k.GetSubKeyNames
            If StopNow Then Exit Sub
            ' Paths are relative to the hive: a top-level key "Software" gives "Software", its
            ' child "Software\Classes".
            Dim p As String = If(path = "", s, path & "\" & s)
            ' Key hits carry "*" for value name and data and "Key" as the type.
            If doKeys AndAlso Matches(s) Then RaiseEvent SearchFound(rootName, p, "*", "*", FOUND_WHERE.FOUND_IN_KEY_NAME, "Key", SearchThreadCount)
            If RecurseSearch Then
                ' A subkey that cannot be opened is skipped and the walk goes on with its
                ' siblings; recursion depth follows key depth.
                Try
                    Using sk As RegistryKey = k.OpenSubKey(s)
                        If sk IsNot Nothing Then Walk(sk, p)
                    End Using
                Catch ex As Exception
                End Try
            End If
        Next
    End Sub

End Class
