' Stand-in for the Windows COM object "WScript.Shell" (Windows Script Host) so the program runs under Mono.
' VB's CreateObject("WScript.Shell") makes this class (ProgId below). CreateShortcut(path) gives a shortcut whose
' Save writes a small text file at path (Key=Value lines instead of a binary .lnk); a later CreateShortcut of the
' same path reads it back. Only the members that the program calls are here.
Imports System.IO
Imports System.Runtime.InteropServices

<ComVisible(True), ProgId("WScript.Shell")>
Public Class WScriptShell
    Public Function CreateShortcut(ByVal PathLink As String) As WshShortcut
        ' Like Windows Script Host, only .lnk and .url names are accepted.
        If Not (LCase(PathLink).EndsWith(".lnk") Or LCase(PathLink).EndsWith(".url")) Then
            Throw New ArgumentException("The shortcut pathname must end with .lnk or .url.")
        End If
        Return New WshShortcut(PathLink)
    End Function
End Class

Public Class WshShortcut
    Private ReadOnly FullName As String
    Public TargetPath As String = ""
    Public Arguments As String = ""
    Public WorkingDirectory As String = ""
    Public WindowStyle As Integer = 1

    Friend Sub New(ByVal PathLink As String)
        FullName = PathLink
        If Not File.Exists(PathLink) Then Exit Sub
        For Each line As String In File.ReadAllLines(PathLink)
            Dim p As Integer = line.IndexOf("="c)
            If p < 1 Then Continue For
            Dim v As String = line.Substring(p + 1)
            Select Case line.Substring(0, p)
                Case "TargetPath" : TargetPath = v
                Case "Arguments" : Arguments = v
                Case "WorkingDirectory" : WorkingDirectory = v
                Case "WindowStyle" : WindowStyle = CInt(Val(v))
            End Select
        Next
    End Sub

    Public Sub Save()
        File.WriteAllLines(FullName, {"[Shortcut]", "TargetPath=" & TargetPath, "Arguments=" & Arguments,
                                      "WorkingDirectory=" & WorkingDirectory, "WindowStyle=" & WindowStyle})
    End Sub
End Class
