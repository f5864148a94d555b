' Reads and writes keys of a Windows INI file through the kernel32 private-profile functions.
' writeINI makes sure the file exists and is writable, flattens line breaks in the value, then
' writes or deletes one key. sGetINI reads one value, with a default, into a fixed 8192-character
' buffer. sGetINIAllKeyInSection fetches a section's null-separated key list and splits it. Each
' public routine uses On Error Resume Next, so errors are not raised to the caller.
Imports System.IO
Module Iniwork
    Private attributes As FileAttributes
    Private Declare Unicode Function GetPrivateProfileStringW Lib "kernel32.dll" (ByVal lpAppName As String,
                                              ByVal lpKeyName As String,
                                              ByVal lpDefault As String,
                                              ByVal lpReturnedString As String,
                                              ByVal nSize As Integer,
                                              ByVal lpFileName As String) As Integer
    ' Mono fails on a Nothing String here after the call, so the key list passes IntPtr.Zero.
    Private Declare Unicode Function GetPrivateProfileStringW Lib "kernel32.dll" (ByVal lpAppName As String, ByVal lpKeyName As IntPtr, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Private Declare Unicode Function WritePrivateProfileStringW Lib "kernel32.dll" (ByVal lpAppName As String,
                                                ByVal lpKeyName As String,
                                                ByVal lpString As String,
                                                ByVal lpFileName As String) As Integer
    Private Declare Sub Release Lib "kernel32" Alias "RtlZeroMemory" (ByVal dest As Integer, ByVal dwLen As Integer)
    Public Sub writeINI(ByVal sINIFile As String, sSection As String,
                        ByVal sKey As String, sValue As String,
                        Optional ByVal DELETE As Boolean = False)
        Dim Status As Integer, i As Integer, sTempString As String
        On Error Resume Next
        ' Opening in append mode creates the file with UTF-16 encoding when it is missing and
        ' leaves an existing file's content as it is.
        Call New StreamWriter(sINIFile, True, System.Text.Encoding.Unicode).Close()
        attributes = File.GetAttributes(sINIFile)
        ' The read-only bit is cleared so the profile write can succeed; RemoveAttribute keeps
        ' every other attribute bit.
        If (attributes And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
            attributes = RemoveAttribute(attributes, FileAttributes.ReadOnly)
            File.SetAttributes(sINIFile, attributes)
        End If
        ' An INI value must fit on one line, so each CR and LF becomes a space; "a" & vbCrLf & "b"
        ' becomes "a  b" with two spaces.
        For i = 1 To Len(sValue)
            If Mid$(sValue, i, 1) = vbCr Or Mid$(sValue, i, 1) = vbLf Then
                Mid$(sValue, i) = Chr(32)
            End If
        Next i
        sTempString = sValue
        ' Passing Nothing as the value makes the API remove the key from the section.
        If DELETE = False Then
            Status = WritePrivateProfileStringW(New String(sSection.ToCharArray()), New String(sKey.ToCharArray()), New String(sTempString.ToCharArray()), New String(sINIFile.ToCharArray()))
        Else : Status = WritePrivateProfileStringW(New String(sSection.ToCharArray()), New String(sKey.ToCharArray()), Nothing, New String(sINIFile.ToCharArray()))
        End If
    End Sub
    Public Function sGetINI(ByVal sINIFile As String, ByVal sSection As String, _
                                     ByVal sKey As String, ByVal sdefault As String) As String
        Dim sTemp As String
        Dim iLen As Integer
        On Error Resume Next
        ' A value longer than the buffer is returned cut short by the API.
        sTemp = Space$(8192)
        iLen = GetPrivateProfileStringW(New String(sSection.ToCharArray()),
                                        New String(sKey.ToCharArray()), New String(sdefault.ToCharArray()),
                                        sTemp, 8192,
                                        New String(sINIFile.ToCharArray()))
        sGetINI = TrimNullV(sTemp)
    End Function
    Public Function sGetINIAllKeyInSection(ByVal sINIFile As String,
                                           ByVal sSection As String) As String()
        Dim sTemp As String
        Dim iLen As Integer
        On Error Resume Next
        sTemp = Space$(8192)
        ' A null key name makes the API copy every key name in the section, each ending in a null,
        ' with one more null after the last.
        iLen = GetPrivateProfileStringW(New String(sSection.ToCharArray()), IntPtr.Zero,
                                        New String("".ToCharArray()), sTemp,
                                        8192, New String(sINIFile.ToCharArray()))
        ' For keys "a" and "b", the buffer holds "a", null, "b", null, null and iLen is 4; the cut
        ' and the trailing-null trim leave "a", null, "b", which splits into {"a", "b"}.
        sTemp = Left(sTemp, iLen)
        If Len(sTemp) > 1 Then
            If Mid(sTemp, Len(sTemp), 1) = vbNullChar Then sTemp = Left(sTemp, iLen - 1)
        End If
        ' A missing section or file gives an empty array, not the single empty string that Split
        ' would return.
        If Len(sTemp) = 0 Then Return New String() {}
        sGetINIAllKeyInSection = Split(sTemp, vbNullChar)
    End Function
    Private Function RemoveAttribute(ByVal attributes As FileAttributes, _
                               ByVal attributesToRemove As FileAttributes) _
                               As FileAttributes
        Return attributes And Not attributesToRemove
    End Function
End Module
