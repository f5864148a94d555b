Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' Exports a registry key with all its subkeys to a .reg file and imports one, in the text format
''' of the Windows registry editor ("Windows Registry Editor Version 5.00", UTF-16LE with BOM).
''' Both return when the file has been written or read through.
''' </summary>
Public Module ReditSave

    ''' <summary>
    ''' Root is the text before the first backslash and SubKey the rest without outer backslashes,
    ''' so "HKEY_CURRENT_USER\Software\" gives "Software" and a bare root gives "". The root is
    ''' matched case-insensitively against VReg.ROOT_KEYS, its number is cast to RegistryHive, and
    ''' an unknown name throws.
    ''' </summary>
    Private Function OpenRoot(ByVal Key As String, ByRef SubKey As String) As RegistryKey
        Dim root As String = Split(Key, "\")(0)
        SubKey = Mid(Key, Len(root) + 2).Trim("\"c)
        Return RegistryKey.OpenBaseKey(CType([Enum].Parse(GetType(VReg.ROOT_KEYS), root, True), RegistryHive), RegistryView.Default)
    End Function

    Private Function HexText(ByVal b() As Byte) As String
        ' Lower-case hex pairs joined by commas, e.g. bytes 10 and 255 give "0a,ff".
        Return BitConverter.ToString(b).Replace("-", ",").ToLower
    End Function

    Private Function Quote(ByVal s As String) As String
        ' Backslashes are doubled before quotes are escaped, so the backslash added for a quote is
        ' not doubled again.
        Return """" & s.Replace("\", "\\").Replace("""", "\""") & """"
    End Function

    ''' <summary>Key is the full key name, e.g. "HKEY_LOCAL_MACHINE\SOFTWARE".</summary>
    Public Sub ExportRegistryNT(ByVal FileName As String, ByVal Key As String)
        Dim subKey As String = ""
        ' Encoding.Unicode is UTF-16LE and the writer puts its BOM first, as regedit files have.
        Using root As RegistryKey = OpenRoot(Key, subKey), w As New StreamWriter(FileName, False, Text.Encoding.Unicode) With {.NewLine = vbCrLf}
            w.WriteLine("Windows Registry Editor Version 5.00")
            Using k As RegistryKey = If(subKey = "", root, root.OpenSubKey(subKey))
                ' A missing subkey leaves a file holding only the header line.
                If k IsNot Nothing Then ExportKey(w, k, Split(Key, "\")(0) & If(subKey = "", "", "\" & subKey))
            End Using
        End Using
    End Sub

    Private Sub ExportKey(ByVal w As StreamWriter, ByVal k As RegistryKey, ByVal name As String)
        w.WriteLine()
        w.WriteLine("[" & name & "]")
        For Each n As String In k.GetValueNames
            Try
                ' Without expansion, ExpandString data keeps its %NAME% references as stored.
                Dim v As Object = k.GetValue(n, Nothing, RegistryValueOptions.DoNotExpandEnvironmentNames), d As String
                Select Case k.GetValueKind(n)
                    Case RegistryValueKind.String : d = Quote(CStr(v))
                    ' x8 of an Int32 prints its two's-complement bits, so -1 is written as
                    ' ffffffff.
                    Case RegistryValueKind.DWord : d = "dword:" & CInt(v).ToString("x8")
                    Case RegistryValueKind.QWord : d = "hex(b):" & HexText(BitConverter.GetBytes(CLng(v)))
                    Case RegistryValueKind.ExpandString : d = "hex(2):" & HexText(Text.Encoding.Unicode.GetBytes(CStr(v) & vbNullChar))
                    ' Each string is null-terminated and the list ends with one more null.
                    Case RegistryValueKind.MultiString : d = "hex(7):" & HexText(Text.Encoding.Unicode.GetBytes(Join(CType(v, String()), vbNullChar) & vbNullChar & vbNullChar))
                    ' Any other kind must hold a byte array; otherwise the cast throws and the
                    ' Catch skips the value.
                    Case Else : d = "hex:" & HexText(CType(v, Byte()))
                End Select
                w.WriteLine(If(n = "", "@", Quote(n)) & "=" & d)
            Catch ex As Exception
            End Try
        Next
        ' Subkeys follow the key's own values, depth-first; ones that cannot be opened are
        ' skipped.
        For Each s As String In k.GetSubKeyNames
            Try
                Using sk As RegistryKey = k.OpenSubKey(s)
                    If sk IsNot Nothing Then ExportKey(w, sk, name & "\" & s)
                End Using
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>Reads a quoted .reg string starting at p (the opening quote); p ends after the closing one.</summary>
    Private Function Unquote(ByVal s As String, ByRef p As Integer) As String
        Dim r As New Text.StringBuilder
        p += 1
        Do While p < s.Length AndAlso s(p) <> """"c
            ' A backslash makes the next character literal, which undoes the escaping done by
            ' Quote.
            If s(p) = "\"c AndAlso p + 1 < s.Length Then p += 1
            r.Append(s(p))
            p += 1
        Loop
        p += 1
        Return r.ToString
    End Function

    Public Sub ImportRegistry(ByVal FileName As String)
        ' Lines ending in "\" go on in the next line (regedit wraps long hex data).
        Dim lines() As String = File.ReadAllText(FileName).Replace("\" & vbCrLf, "").Replace("\" & vbLf, "").Split({vbCrLf, vbLf}, StringSplitOptions.None)
        Dim k As RegistryKey = Nothing
        For Each line As String In lines
            line = line.Trim
            Try
                If line.StartsWith("[") And line.EndsWith("]") Then
                    ' Each section header closes the key of the previous section.
                    If k IsNot Nothing Then k.Close()
                    k = Nothing
                    Dim sk As String = "", name As String = line.Substring(1, line.Length - 2)
                    Dim root As RegistryKey = OpenRoot(name.TrimStart("-"c), sk)
                    ' A "[-KEY]" header deletes the whole tree; k stays Nothing, so value lines up
                    ' to the next header are ignored.
                    If name.StartsWith("-") Then
                        root.DeleteSubKeyTree(sk, False)
                    Else
                        k = If(sk = "", root, root.CreateSubKey(sk))
                    End If
                ElseIf k IsNot Nothing And (line.StartsWith("""") Or line.StartsWith("@=")) Then
                    ' For "@=", p = 1 so d starts after the "="; for a quoted name Unquote leaves
                    ' p on the "=", e.g. "a"=... gives p = 3.
                    Dim p As Integer = 1, n As String = ""
                    If line.StartsWith("""") Then p = 0 : n = Unquote(line, p)
                    Dim d As String = line.Substring(p + 1).Trim
                    If d = "-" Then
                        k.DeleteValue(n, False)
                    ElseIf d.StartsWith("""") Then
                        k.SetValue(n, Unquote(d, 0), RegistryValueKind.String)
                    ElseIf d.StartsWith("dword:") Then
                        ' Base-16 Convert reads ffffffff back as -1, matching the export of
                        ' negative DWORDs.
                        k.SetValue(n, Convert.ToInt32(d.Substring(6), 16), RegistryValueKind.DWord)
                    Else
                        ' Data with no colon makes IndexOf return -1 and Substring throw, so the
                        ' line is skipped.
                        Dim kind As String = d.Substring(0, d.IndexOf(":"c)).ToLower
                        Dim b() As Byte = d.Substring(kind.Length + 1).Split({","c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(h) Convert.ToByte(h.Trim, 16)).ToArray
                        Dim txt As String = Text.Encoding.Unicode.GetString(b)
                        Select Case kind
                            ' Fewer than eight bytes make ToInt64 throw and the value is skipped.
                            Case "hex(b)" : k.SetValue(n, BitConverter.ToInt64(b, 0), RegistryValueKind.QWord)
                            Case "hex(2)" : k.SetValue(n, txt.TrimEnd(ChrW(0)), RegistryValueKind.ExpandString)
                            ' Nulls separate the strings; data made only of nulls becomes an empty
                            ' array.
                            Case "hex(7)" : k.SetValue(n, If(txt.TrimEnd(ChrW(0)) = "", New String() {}, txt.TrimEnd(ChrW(0)).Split(ChrW(0))), RegistryValueKind.MultiString)
                            ' Plain "hex" and any other type label are stored as Binary.
                            Case Else : k.SetValue(n, b, RegistryValueKind.Binary)
                        End Select
                    End If
                End If
            Catch ex As Exception
            End Try
        Next
        If k IsNot Nothing Then k.Close()
    End Sub

End Module
