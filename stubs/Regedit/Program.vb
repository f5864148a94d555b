' Stand-in for the Windows registry editor (regedit.exe) so the program runs under Mono. Put the folder holding
' regedit.exe on PATH; Process.Start("regedit.exe") then runs it with mono. Like regedit, it opens at the key named
' by HKCU\Software\Microsoft\Windows\CurrentVersion\Applets\Regedit LastKey (Mono's emulated registry): it prints
' that key and appends it as one line to the file named by the environment variable ALNOTOR_REGEDIT_LOG.
Imports Microsoft.Win32

Module Program
    Sub Main(ByVal args() As String)
        Dim k As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Applets\Regedit")
        Dim lastKey As String = If(k Is Nothing, "", CStr(k.GetValue("LastKey", "")))
        Console.WriteLine(lastKey)
        Dim log As String = Environment.GetEnvironmentVariable("ALNOTOR_REGEDIT_LOG")
        If Not String.IsNullOrEmpty(log) Then IO.File.AppendAllText(log, lastKey & Environment.NewLine)
    End Sub
End Module
