' Shared helpers for text handling, path casing, file attributes, registry hive names and the
' current Windows identity. Each function stands alone and works only on its arguments or on
' environment and identity calls, except NotDelF, which reads the module-level array IgnDEmptyF.
' Most functions catch or skip errors and return a fallback such as False, 0 or the input string
' unchanged, so callers get no exceptions from them. DRO depends on RemoveAttribute to clear one
' flag and keep the others.
Imports System.IO
Partial Module Module1

    Public Enum FilesObgV
        DirectoryOnly = 1
        DirectoryAndFile = 2
    End Enum

    Public Enum IgnoredLoad
        InListView = 1
        InMemory = 2
    End Enum



    ''' <summary>
    ''' With no explicit values, the first three members take 0, 1 and 2, so there are no members
    ''' with the values 3 and 5.
    ''' </summary>
    Enum ERegistryPossibleRoots
        HKEY_CLASSES_ROOT
        HKEY_CURRENT_CONFIG
        HKEY_CURRENT_USER
        HKEY_LOCALE_MACHINE = 4
        HKEY_USERS = 6
    End Enum

    Public Enum GetCountType
        Regkeys = 1
        RegValues = 2
    End Enum


    ''' <summary>
    ''' Swaps each letter with the one 13 places away (ROT13). Matching uses the lowercase form, so
    ''' mapped letters come out lowercase ("Pbz" gives "com"). Other characters are copied
    ''' unchanged. The last pass reads past the end and appends nothing.
    ''' </summary>
    Public Function DecodeUserAsist(str As String) As String
        On Error Resume Next
        Dim ss, st As String
        Dim i As Integer

        DecodeUserAsist = ""
        ss = str
        For i = 0 To Len(ss)
            st = Mid$(ss, i + 1, 1)
            Select Case LCase(st)
                Case LCase("q")
                    DecodeUserAsist = DecodeUserAsist + "d"
                Case LCase("d")
                    DecodeUserAsist = DecodeUserAsist + "q"
                Case LCase("b")
                    DecodeUserAsist = DecodeUserAsist + "o"
                Case LCase("o")
                    DecodeUserAsist = DecodeUserAsist + "b"
                Case LCase("p")
                    DecodeUserAsist = DecodeUserAsist + "c"
                Case LCase("c")
                    DecodeUserAsist = DecodeUserAsist + "p"
                Case LCase("h")
                    DecodeUserAsist = DecodeUserAsist + "u"
                Case LCase("u")
                    DecodeUserAsist = DecodeUserAsist + "h"
                Case LCase("z")
                    DecodeUserAsist = DecodeUserAsist + "m"
                Case LCase("m")
                    DecodeUserAsist = DecodeUserAsist + "z"
                Case LCase("r")
                    DecodeUserAsist = DecodeUserAsist + "e"
                Case LCase("e")
                    DecodeUserAsist = DecodeUserAsist + "r"
                Case LCase("a")
                    DecodeUserAsist = DecodeUserAsist + "n"
                Case LCase("n")
                    DecodeUserAsist = DecodeUserAsist + "a"
                Case LCase("g")
                    DecodeUserAsist = DecodeUserAsist + "t"
                Case LCase("t")
                    DecodeUserAsist = DecodeUserAsist + "g"
                Case LCase("f")
                    DecodeUserAsist = DecodeUserAsist + "s"
                Case LCase("s")
                    DecodeUserAsist = DecodeUserAsist + "f"
                Case LCase("v")
                    DecodeUserAsist = DecodeUserAsist + "i"
                Case LCase("i")
                    DecodeUserAsist = DecodeUserAsist + "v"
                Case LCase("l")
                    DecodeUserAsist = DecodeUserAsist + "y"
                Case LCase("y")
                    DecodeUserAsist = DecodeUserAsist + "l"
                Case LCase("k")
                    DecodeUserAsist = DecodeUserAsist + "x"
                Case LCase("x")
                    DecodeUserAsist = DecodeUserAsist + "k"
                Case LCase("j")
                    DecodeUserAsist = DecodeUserAsist + "w"
                Case LCase("w")
                    DecodeUserAsist = DecodeUserAsist + "j"
                Case Else
                    DecodeUserAsist = DecodeUserAsist + st
            End Select
        Next
        Return DecodeUserAsist
    End Function

    ''' <summary>
    ''' Calls GetLastKeyInPath on the lowercased path and returns True only when the result is
    ''' "temp" or "temp\". Any exception gives False.
    ''' </summary>
    Public Function IsSysPath(str As String) As Boolean
        Try
            If GetLastKeyInPath(LCase(str)) = "temp" Then Return True
            If GetLastKeyInPath(LCase(str)) = "temp\" Then Return True

        Catch ex As Exception

        End Try

        Return False
    End Function

    ''' <summary>
    ''' A blank filter matches every folder. Otherwise the filter is split on "/", and the folder
    ''' matches if any part occurs in its name, ignoring case. InStr returns a position, and any
    ''' nonzero position counts as True. An empty part such as the one in "a//b" matches every name.
    ''' </summary>
    Public Function InitChildFolder(folderN As String, FindText As String) As Boolean
        If FindText.Trim = "" Then Return True
        Dim arrStr() As String = Split(FindText, "/")
        Dim i As Integer
        For i = 0 To UBound(arrStr)
            If InStr(folderN.ToLower, arrStr(i).ToLower) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Uppercases the first character and every character that follows a backslash, so
    ''' "c:\windows\temp" becomes "C:\Windows\Temp". Strings of two characters or fewer are returned
    ''' unchanged.
    ''' </summary>
    Public Function NormalizePath(str As String) As String
        Dim e As String = str
        Dim i As Integer

        Try
            If Len(str) > 2 Then
                Mid$(str, 1, 1) = UCase$(Mid$(str, 1, 1))

                For i = 2 To Len(str)

                    ' The Mid$ statement overwrites one character in the local copy of str. The
                    ' caller's string is not changed.
                    If Mid$(str, i - 1, 1) = "\" Then Mid$(str, i, 1) = UCase$(Mid$(str, i, 1))
                Next
            End If

            Return str

        Catch ex As Exception
            ' e holds the untouched input, so a failure returns the original text.
            Return e
        End Try
    End Function
    ''' <summary>
    ''' Clears only the read-only flag on the file and keeps every other attribute. Errors such as a
    ''' missing path are skipped silently.
    ''' </summary>
    Public Sub DRO(ByVal path As String)
        On Error Resume Next
        Dim attributes As FileAttributes = System.IO.File.GetAttributes(path)
        Dim attrib As FileAttributes
        attrib = System.IO.File.GetAttributes(path)
        If (attrib And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
            attributes = RemoveAttribute(attributes, FileAttributes.ReadOnly)
            System.IO.File.SetAttributes(path, attributes)
        End If


    End Sub
    Public Function RemoveAttribute(ByVal attributes As FileAttributes, ByVal attributesToRemove As FileAttributes) As FileAttributes
        ' Masks out the given bits: ReadOnly Or Archive with ReadOnly removed leaves Archive.
        Return attributes And (Not attributesToRemove)
    End Function
    Public Function NotDelF(ByVal path As String) As Boolean
        On Error Resume Next
        Dim IsDeleted As Boolean = False

        Dim i As Integer

        ' Compares path with the entries of IgnDEmptyF, ignoring case, for indexes 0 through
        ' UBound minus 1. It returns True on the first match and False if none is found.
        For i = 0 To UBound(IgnDEmptyF) - 1
            If IgnDEmptyF(i).ToLower = path.ToLower Then Return True
        Next
        Return IsDeleted
    End Function

    ''' <summary>
    ''' The match is exact and case-sensitive. Any other text, including lowercase hive names, is
    ''' returned as given.
    ''' </summary>
    Public Function ShortRkey(ByVal patch As String)
        On Error Resume Next
        Select Case patch
            Case "HKEY_CLASSES_ROOT"
                Return "HKCR"
            Case "HKEY_LOCAL_MACHINE"
                Return "HKLM"
            Case "HKEY_CURRENT_USER"
                Return "HKCU"
            Case "HKEY_USERS"
                Return "HKU"
            Case "HKEY_CURRENT_CONFIG"
                Return "HKCC"
            Case Else
                Return patch
        End Select

    End Function

    ''' <summary>
    ''' Checks whether the current process identity is in the built-in Administrators role. Any
    ''' exception gives False.
    ''' </summary>
    Public Function IsAdm() As Boolean
        Try
            Dim identity As Security.Principal.WindowsIdentity = Security.Principal.WindowsIdentity.GetCurrent
            Dim principal As New Security.Principal.WindowsPrincipal(identity)
            Return principal.IsInRole(Security.Principal.WindowsBuiltInRole.Administrator)
        Catch ex As UnauthorizedAccessException
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function


    Public Function GetUName(Optional onlyUN As Boolean = False) As String
        If Not onlyUN Then
            Return Environment.UserDomainName & "\" & Environment.UserName
        Else : Return Environment.UserName
        End If
    End Function

    Public Function StrToVal(ByVal str As String) As Double
        Try
            Dim result As Double
            ' Removes spaces, then keeps only the leading run of digits: "12 34kb" gives 1234, and
            ' "3.5" gives 3. Text with no leading digit gives an empty string, which fails to
            ' convert, so the result is 0.
            result = Convert.ToDouble(New String(str.Replace(" ", "").TakeWhile(AddressOf Char.IsDigit).ToArray()))
            Return result
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Collects every digit in order, then appends PadChar at the right until the length reaches
    ''' PadNum: "a1b2" with PadNum 4 gives "1200". A PadChar longer than one character is still
    ''' appended once per missing position.
    ''' </summary>
    Public Function GetNumberFromStr(str As String, Optional PadNum As Integer = -1, Optional PadChar As String = "0") As String
        Dim ss = "", i, co As Integer

        For i = 0 To str.Length - 1
            If Char.IsDigit(str, i) Then ss = ss & str.Substring(i, 1)
        Next

        If PadNum > ss.Length Then

            co = PadNum - ss.Length
            For i = 1 To co
                ss = ss & PadChar
            Next

        End If
        Return ss
    End Function

    ''' <summary>
    ''' Drops Unicode letters and keeps everything else: "v1.2-b" gives "1.2-".
    ''' </summary>
    Public Function DelLetterFromStr(str As String) As String
        Dim ss = ""
        For i = 0 To str.Length - 1
            If Not Char.IsLetter(str, i) Then ss = ss & str.Substring(i, 1)
        Next

        Return ss
    End Function


End Module
