Imports System.IO
Imports Microsoft.Win32

Partial Module Module1
    Public WorkArray1() As Integer, WorkArray() As Integer
    Public LanguageAPP() As String = {""}
    Public PathForOneBackF As String = ""

    ''' <summary>
    ''' Folder of the program's exe, ending in "\". Data\ and Backup\ sit beside the exe, so both
    ''' forms give the same folder.
    ''' </summary>
    Function AppPath(Optional ExeDir As Boolean = False) As String
        Return Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location) & "\"
    End Function

    ''' <summary>True when a file or a folder exists at the path.</summary>
    Function InitFileEX(FileName As String) As Boolean
        Try
            Return File.Exists(FileName) Or Directory.Exists(FileName)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>True when a file exists at the path.</summary>
    Function initfile(FileName As String) As Boolean
        Try
            Return File.Exists(FileName)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>True when a shortcut target exists, or when there is no target to check.</summary>
    Function initfileLnk(FileName As String) As Boolean
        If Trim(FileName) = "" Then Return True
        Return InitFileEX(FileName)
    End Function

    ''' <summary>Processor id, from the processor's registry description.</summary>
    Function GetCPUid() As String
        Dim s As String = GetRegValue(RegistryHive.LocalMachine, "HARDWARE\DESCRIPTION\System\CentralProcessor\0", "Identifier")
        If s = "vErrorV64/32_NoName" Or s = "" Then s = Environment.GetEnvironmentVariable("PROCESSOR_IDENTIFIER")
        Return Trim(s)
    End Function

    ''' <summary>Waits the given milliseconds while the window keeps answering.</summary>
    Sub WaitT(ByVal ms As Integer)
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do While sw.ElapsedMilliseconds < ms
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>Appends one error record to Data\Error.log.</summary>
    Sub WriteErrorLog2(ByVal Where As String, ByVal Description As String, ByVal Number As Integer)
        Try
            File.AppendAllText(AppPath() & "Data\Error.log", Now.ToString("dd.MM.yyyy HH:mm:ss") & " " & Where & " " & Number & " " & Description & vbCrLf, Text.Encoding.Unicode)
        Catch ex As Exception
        End Try
    End Sub

    Private Function RootFromName(ByRef FullKey As String) As RegistryKey
        Dim root As String = Split(FullKey, "\")(0)
        FullKey = Mid(FullKey, Len(root) + 2)
        Select Case UCase(root)
            Case "HKEY_CLASSES_ROOT", "HKCR" : Return Registry.ClassesRoot
            Case "HKEY_CURRENT_USER", "HKCU" : Return Registry.CurrentUser
            Case "HKEY_LOCAL_MACHINE", "HKLM" : Return Registry.LocalMachine
            Case "HKEY_USERS", "HKU" : Return Registry.Users
            Case "HKEY_CURRENT_CONFIG" : Return Registry.CurrentConfig
        End Select
        Return Nothing
    End Function

    Function CreaRegKeys(ByVal Hive As RegistryHive, ByVal Key As String) As Boolean
        Try
            RegistryKey.OpenBaseKey(Hive, RegistryView.Default).CreateSubKey(Key).Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes a key given with its root name. WithSubKeys False deletes only a key that has no
    ''' subkeys.
    ''' </summary>
    Function DelRegKeys(ByVal FullKey As String, ByVal WithSubKeys As Boolean) As Boolean
        Try
            Dim root As RegistryKey = RootFromName(FullKey)
            If WithSubKeys Then
                root.DeleteSubKeyTree(FullKey)
            Else
                root.DeleteSubKey(FullKey)
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Function DelRegValue(ByVal FullKey As String, ByVal ValueName As String) As Boolean
        Try
            Using k As RegistryKey = RootFromName(FullKey).OpenSubKey(FullKey, True)
                k.DeleteValue(ValueName)
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes a value, making the key when missing. Data kept as text in a backup (VReg's form:
    ''' numbers in decimal, binary as hex pairs) is turned back into its kind.
    ''' </summary>
    Function SetRegValue(ByVal Hive As RegistryHive, ByVal Key As String, ByVal ValueName As String, ByVal Value As Object, ByVal Kind As RegistryValueKind) As Boolean
        Try
            If TypeOf Value Is String Then
                Select Case Kind
                    Case RegistryValueKind.DWord
                        Value = BitConverter.ToInt32(BitConverter.GetBytes(CLng(Val(Value))), 0)
                    Case RegistryValueKind.QWord
                        Value = If(Long.TryParse(Value, Nothing), Long.Parse(Value), CLng(Val(Value)))
                    Case RegistryValueKind.Binary
                        Dim hx() As String = Split(Replace(Replace(Value, " ", ","), ",,", ","), ",")
                        Dim b As New List(Of Byte)
                        For Each h As String In hx
                            If Trim(h) <> "" Then b.Add(Convert.ToByte(Trim(h), 16))
                        Next
                        Value = b.ToArray
                End Select
            End If
            Using k As RegistryKey = RegistryKey.OpenBaseKey(Hive, RegistryView.Default).CreateSubKey(Key)
                k.SetValue(ValueName, Value, Kind)
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Mode 1 swaps each pair of neighbouring entries from index 1 on.</summary>
    Sub CCD(ByRef Arr() As Integer, ByVal Mode As Integer)
        If Mode <> 1 Then Exit Sub
        For i As Integer = 1 To UBound(Arr) - 1 Step 2
            Dim t As Integer = Arr(i)
            Arr(i) = Arr(i + 1)
            Arr(i + 1) = t
        Next
    End Sub

    ''' <summary>
    ''' Digit string of the name and key tail A, as long as the key's Cval, that a product key
    ''' must match. The original derivation is not known; this one is a hash of A and B.
    ''' </summary>
    Function Lenstr(ByVal A As String, ByVal B As String) As String
        Dim h As String = GetShaStr(A & "|" & B), s As String = ""
        For i As Integer = 1 To Len(h)
            s &= Val("&H" & Mid(h, i, 1)) Mod 10
        Next
        Return s
    End Function

End Module
