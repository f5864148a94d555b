' Maintains a text ignore list and mirrors its entries into Form7.ListView1. It also has helpers
' that test whether a file can be opened exclusively and that collect subdirectories. AddInIgnore
' reads the list file and stops if the value is already there; otherwise it appends or rewrites a
' UTF-16 record, then adds a row to the list view. Each record is either Value‡¦‡Type or a bare
' Value on its own CRLF-ended line.
Option Explicit On
Imports Microsoft.Win32
Imports Microsoft.Win32.Registry
Imports System
Imports System.Security.Permissions
Imports System.IO
Imports System.Text
Imports System.Runtime.InteropServices


Partial Module Module1
    ''' <summary>
    ''' Used by every AddInIgnore call, which creates and disposes it in the same call, so no file
    ''' stays open between calls.
    ''' </summary>
    Private objWrirer1 As System.IO.StreamWriter
    ''' <summary>
    ''' Returns True when the file cannot be opened read-write with no sharing. Any failure counts
    ''' as open, including a missing file or a bad path.
    ''' </summary>
    Public Function IsFileOpen(ByVal filename As String) As Boolean
        Try
            System.IO.File.Open(filename, IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.None).Close()
            FileClose(1)
            Return False
        Catch ex As Exception
            Return True
        End Try
    End Function
    ''' <summary>
    ''' Same test as IsFileOpen but asks only for read access, so a read-only file that no one else
    ''' holds reports False.
    ''' </summary>
    Public Function IsFileOpen2(ByVal filename As String) As Boolean
        Try
            System.IO.File.Open(filename, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.None).Close()
            FileClose(1)
            Return False
        Catch ex As Exception
            Return True
        End Try
    End Function

    Public Function GetSubDir(ByVal path As String, ByRef dirs As String()) As Integer
        On Error Resume Next
        ReDim dirs(0)
        For Each s As String In System.IO.Directory.GetDirectories(path)
            ' Each directory grows the array by one and fills the slot before the new last one, so
            ' the last slot stays empty: two subdirectories give three slots, with index 2 empty.
            ReDim Preserve dirs(UBound(dirs) + 1)
            dirs(UBound(dirs) - 1) = s
            ' Handles pending UI messages while a long directory list is copied.
            Application.DoEvents()
        Next
    End Function
    Public Function AddInIgnore(ByVal Path As String, ByVal Value As String, ByVal [Type] As String, Optional ByVal CreateNewFile As Boolean = False, Optional ByVal addInList As Boolean = True, Optional ByVal TypeIGN As Integer = 0) As Boolean
        On Error Resume Next
        Dim ret As String = ""
        If addInList = True Then
            If InitFileEX(Path) = True Then
                Dim objWrirer As System.IO.StreamReader
                Dim fi() As String
                objWrirer = New System.IO.StreamReader(Path)
                ' Lines are split on CR only, so each line after the first still starts with the
                ' LF that is stripped below. The piece after the final CRLF is empty, and the
                ' loops stop before it.
                fi = objWrirer.ReadToEnd().Split(Chr(13))
                Dim i As Integer
                If TypeIGN = 0 Then
                    For i = 0 To UBound(fi) - 1
                        If Not Trim(fi(i)) = "" Then
                            Dim a() As String = Split(fi(i), "‡¦‡")
                            If UBound(a) = 1 Then
                                If AscW(Mid$(a(0), 1, 1)) = 10 Then a(0) = Right(a(0), Len(a(0)) - 1)
                                ' A leading question mark is also dropped before comparing.
                                If AscW(Mid$(a(0), 1, 1)) = 63 Then a(0) = Right(a(0), Len(a(0)) - 1)
                                ' A case-insensitive match on both value and type means the entry
                                ' already exists, so the function leaves without writing or adding
                                ' a row.
                                If LCase(a(0)) = LCase(Value) And LCase(a(1)) = LCase([Type]) Then
                                    objWrirer.Close()
                                    objWrirer.Dispose()
                                    Exit Function
                                End If
                            End If
                        End If
                    Next
                Else
                    For i = 0 To UBound(fi) - 1
                        If Not Trim(fi(i)) = "" Then
                            If LCase(fi(i)) = LCase(Value) Then
                                objWrirer.Close()
                                objWrirer.Dispose()
                                Exit Function
                            End If
                        End If
                    Next
                End If
                objWrirer.Close()
                objWrirer.Dispose()
            End If
        End If
        ' Without CreateNewFile the record is appended; with it, the file is overwritten and holds
        ' only this record.
        If CreateNewFile = False Then
            objWrirer1 = New System.IO.StreamWriter(Path, True, System.Text.Encoding.Unicode)
        Else
            objWrirer1 = New System.IO.StreamWriter(Path, False, System.Text.Encoding.Unicode)
        End If
        If TypeIGN = 0 Then
            objWrirer1.Write(Value & "‡¦‡" & [Type])
        Else
            objWrirer1.Write(Value)
        End If
        objWrirer1.Write(vbCrLf) ' the readers split on CR (WriteLine gives LF only on Linux)
        objWrirer1.Close()
        objWrirer1.Dispose()
        If addInList Then
            If TypeIGN = 0 Then
                Form7.ListView1.Items.Add(Value, 2)
                ' Type codes 1 to 3 map to display labels, and any other code leaves the label
                ' empty. The raw code is kept in the row's Tag.
                Select Case [Type]
                    Case "1"
                        ret = "Key"
                    Case "2"
                        ret = "Value name"
                    Case "3"
                        ret = "Data"
                End Select
                Form7.ListView1.Items(Form7.ListView1.Items.Count - 1).SubItems.Add(CStr(1)).Text = ret
                Form7.ListView1.Items(Form7.ListView1.Items.Count - 1).Tag = [Type]
            Else
                Form7.ListView1.Items.Add(Value, 3)
                Form7.ListView1.Items(Form7.ListView1.Items.Count - 1).SubItems.Add(CStr(1)).Text = LanguageBD(295)
            End If
        End If
    End Function
End Module
