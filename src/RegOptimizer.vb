Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices

''' <summary>
''' Enables token privileges, backs up and replaces registry hives, reads hive file sizes, and
''' forces a restart.
''' </summary>
Module RegOptimizer
<DllImport("advapi32.dll", EntryPoint:="OpenProcessToken", SetLastError:=True)>
Private Function OpenProcessToken(ByVal ProcessHandle As UInteger, ByVal DesiredAccess As UInteger, ByRef TokenHandle As UInteger) As UInteger
End Function
<DllImport("kernel32.dll", EntryPoint:="GetCurrentProcess", SetLastError:=True)>
Private Function GetCurrentProcess() As UInteger
End Function
<DllImport("advapi32.dll", EntryPoint:="LookupPrivilegeValue", SetLastError:=True)>
Private Function LookupPrivilegeValue(ByVal lpSystemName As String, ByVal lpName As String, ByRef lpLuid As LUID) As UInteger
End Function
''' <summary>
''' Returns nonzero on success. DisableAllPrivileges is 0 in every call, so only the privilege
''' listed in NewState is changed.
''' </summary>
Private Declare Function AdjustTokenPrivileges Lib "advapi32" (ByVal TokenHandle As UInteger, ByVal DisableAllPrivileges As UInteger, ByRef NewState As TOKEN_PRIVILEGES, ByVal BufferLength As UInteger, ByRef PreviousState As TOKEN_PRIVILEGES, ByRef ReturnLength As UInteger) As UInteger
<DllImport("Advapi32.dll", EntryPoint:="AbortSystemShutdownEx", SetLastError:=True)>
Private Function AbortSystemShutdownEx(ByVal lpMachineName As UInteger) As UInteger
End Function
<DllImport("Advapi32.dll", EntryPoint:="InitiateSystemShutdownEx", SetLastError:=True)>
Private Function InitiateSystemShutdownEx(ByVal lpMachineName As UInteger, ByVal lpMessage As UInteger, ByVal dwTimeout As UInteger, ByVal bForceAppsClosed As UInteger, ByVal bRebootAfterShutdown As UInteger, ByVal ShutdownReason As UInteger) As UInteger
End Function
Public Structure LUID
    Dim lowpart As UInteger
    Dim highpart As UInteger
End Structure
Public Structure LUID_AND_ATTRIBUTES
    Dim pLuid As LUID
    Dim Attributes As UInteger
End Structure
''' <summary>
''' Holds exactly one LUID_AND_ATTRIBUTES, so PrivilegeCount must stay 1. Its size is 4 + 8 + 4 = 16
''' bytes, which is the BufferLength passed to AdjustTokenPrivileges.
''' </summary>
Public Structure TOKEN_PRIVILEGES
    Dim PrivilegeCount As UInteger
    Dim Privileges As LUID_AND_ATTRIBUTES
End Structure
'-------------------------------------------------------------*
'API DECLARES
<DllImport("Advapi32.dll", EntryPoint:="RegOpenKeyEx")>
Private Function RegOpenKeyEx(ByVal hKey As IntPtr, ByVal lpSubKey As String, ByVal ulOptions As Integer, _
        ByVal samDesired As Integer, ByRef phkResult As IntPtr) As Integer
End Function

''' <summary>
''' ANSI entry point: file names are marshalled as ANSI strings, so path characters outside the
''' current code page may not survive.
''' </summary>
<DllImport("Advapi32.dll", EntryPoint:="RegSaveKeyExA", SetLastError:=True)>
Private Function RegSaveKeyEX(ByVal hKey As IntPtr, _
        ByVal lpFile As String, ByVal lpSecurityAttributes As Integer, ByVal dwFlags As Integer) As Integer
End Function

<DllImport("Advapi32.dll", EntryPoint:="RegReplaceKeyA", SetLastError:=True)>
Private Function RegReplaceKey(ByVal hKey As IntPtr, ByVal lpSubKey As String, ByVal lpNewFile As String, _
        ByVal lpOldFile As String) As Integer
End Function

Declare Function GetSystemDirectory Lib "kernel32.dll" Alias "GetSystemDirectoryA" (ByVal lpBuffer As String, ByVal nSize As Integer) As Integer

'CONSTANTS
Private Const HKEY_LOCAL_MACHINE = &H80000002

Private Const HKEY_CURRENT_USER = &H80000001
Private Const HKEY_CURRENT_CONFIG = &H80000005
Private Const HKEY_USERS = &H80000003
Private Const READ_CONTROL As Integer = &H20000
Private Const STANDARD_RIGHTS_REQUIRED As Integer = &HF0000
Private Const STANDARD_RIGHTS_EXECUTE As Integer = &H20000
Private Const SYNCHRONIZE As Integer = &H100000
Private Const STANDARD_RIGHTS_READ As Integer = &H20000
Private Const STANDARD_RIGHTS_WRITE As Integer = &H20000
Private Const STANDARD_RIGHTS_ALL As Integer = &H1F0000
Private Const SPECIFIC_RIGHTS_ALL As Integer = &HFFFF
Private Const TOKEN_ASSIGN_PRIMARY As Integer = &H1
Private Const TOKEN_DUPLICATE As Integer = &H2
Private Const TOKEN_IMPERSONATE As Integer = &H4
Private Const TOKEN_QUERY As Integer = &H8
Private Const TOKEN_QUERY_SOURCE As Integer = &H10
Private Const TOKEN_ADJUST_PRIVILEGES As Integer = &H20
Private Const TOKEN_ADJUST_GROUPS As Integer = &H40
Private Const TOKEN_ADJUST_DEFAULT As Integer = &H80
Private Const TOKEN_ALL_ACCESS As Integer = &HF00FF
Private Const TOKEN_READ As Integer = ((STANDARD_RIGHTS_READ Or TOKEN_QUERY))
Private Const TOKEN_WRITE As Integer = ((STANDARD_RIGHTS_WRITE Or TOKEN_ADJUST_PRIVILEGES Or TOKEN_ADJUST_GROUPS Or TOKEN_ADJUST_DEFAULT))
Private Const TOKEN_EXECUTE As Integer = (STANDARD_RIGHTS_EXECUTE)
Private Const SE_TAKE_OWNERSHIP_NAME = "SeTakeOwnershipPrivilege"
Private Const SE_PRIVILEGE_ENABLED = &H2
Private Const SE_SECURITY_NAME = "SeSecurityPrivilege"
Private Const SE_RESTORE_NAME = "SeRestorePrivilege"
Private Const SE_BACKUP_NAME = "SeBackupPrivilege"
Private Const SE_LOAD_DRIVER_NAME = "SeLoadDriverPrivilege"
Private Const REG_FORCE_RESTORE As Integer = &H8
Private Const KEY_WOW64_32KEY As Integer = &H200
Private Const KEY_WOW64_64KEY As Integer = &H100
Private Const KEY_WOW64_RES As Integer = (KEY_WOW64_64KEY Or KEY_WOW64_32KEY)
Private Const WRITE_OWNER As Integer = &H80000
Private Const KEY_QUERY_VALUE As Integer = &H1
Private Const KEY_SET_VALUE As Integer = &H2
Private Const KEY_CREATE_SUB_KEY As Integer = &H4
Private Const KEY_ENUMERATE_SUB_KEYS As Integer = &H8
Private Const KEY_NOTIFY As Integer = &H10
Private Const KEY_CREATE_LINK As Integer = &H20
Private Const KEY_READ As Integer = ((STANDARD_RIGHTS_READ Or KEY_QUERY_VALUE Or KEY_ENUMERATE_SUB_KEYS Or KEY_NOTIFY) And (Not SYNCHRONIZE))
Private Const KEY_ALL_ACCESS As Integer = ((STANDARD_RIGHTS_ALL Or KEY_QUERY_VALUE Or KEY_SET_VALUE Or KEY_CREATE_SUB_KEY Or KEY_ENUMERATE_SUB_KEYS Or KEY_NOTIFY Or KEY_CREATE_LINK) And (Not SYNCHRONIZE))
Private Const GENERIC_EXECUTE As Integer = &H20000000
'-------------------------------------------------------------*
Public Function SaveKey(ByVal sKeyName As String, ByVal sFileName As String, ByVal lPredefinedKey As Integer) As Boolean
    'only constants for "predefined" keys should be used
    '  everything else can be obtained from the parsed string
    On Error Resume Next
    Dim hKey As Integer
    Dim rc As Integer
    Dim result As Integer
    Dim ACCESS_READ As Integer = &HF013F
    ' This first open is only a probe. Its result decides which privileges are enabled and which
    ' access mask the second open uses.
    rc = RegOpenKeyEx(lPredefinedKey, sKeyName, 0, ACCESS_READ, hKey)
    If rc = 0 Then
        RegCloseKey(hKey)
        If EnablePrivilege(SE_BACKUP_NAME) = False Then Exit Function
        ' The key is opened again after the privilege is enabled, so the handle passed to
        ' RegSaveKeyEx comes from an open made with the privilege in effect.
        result = RegOpenKeyEx(lPredefinedKey, sKeyName, 0, ACCESS_READ, hKey)
    Else
        If EnablePrivilege(SE_TAKE_OWNERSHIP_NAME) = False Then Exit Function
        If EnablePrivilege(SE_BACKUP_NAME) = False Then Exit Function
        ' WRITE_OWNER + KEY_WOW64_64KEY = &H80100, which asks for owner rights in the 64-bit
        ' registry view.
        result = RegOpenKeyEx(lPredefinedKey, sKeyName, 0, WRITE_OWNER + KEY_WOW64_64KEY, hKey)
    End If
    ' RegSaveKeyEx fails if the target file already exists, so any old backup is moved aside first
    ' and removed only once the new save succeeds.
    Dim sOldCopy As String = ""
    If Dir(sFileName, vbNormal) <> "" Then
        sOldCopy = sFileName & ".prev"
        If Dir(sOldCopy, vbNormal) <> "" Then Kill(sOldCopy)
        Rename(sFileName, sOldCopy)
        If Dir(sFileName, vbNormal) <> "" Then sOldCopy = ""
    End If
    ' Saving a hive requires SeBackupPrivilege to be enabled in this process token, which is why
    ' EnablePrivilege runs before this call.
    result = RegSaveKeyEX(hKey, sFileName, 0, 1)

    If sOldCopy <> "" Then
        If result = 0 Then
            Kill(sOldCopy)
        Else
            If Dir(sFileName, vbNormal) <> "" Then Kill(sFileName)
            Rename(sOldCopy, sFileName)
        End If
    End If
    SaveKey = (result = 0)

    '  Here's the Backup API call
    RegCloseKey(hKey)
End Function
Public Function ReplaceKey(ByVal sKeyName As String, ByVal sNewFileName As String, ByVal sOldFileName As String, ByVal lPredefinedKey As Integer) As Boolean
    'only constants for "predefined" keys should be used
    '  everything else can be obtained from the parsed string

    Dim hKey As Integer
    Dim rc As Integer
    Dim result As Integer
    Dim ACCESS_READ As Integer = &HF013F
    rc = RegOpenKeyEx(lPredefinedKey, sKeyName, 0, ACCESS_READ, hKey)
    ' RegReplaceKey needs SeRestorePrivilege. The new hive file only takes effect after the next
    ' restart.
    If rc = 0 Then
        RegCloseKey(hKey)
        If EnablePrivilege(SE_RESTORE_NAME) = False Then Exit Function
        result = RegOpenKeyEx(lPredefinedKey, sKeyName, 0, ACCESS_READ, hKey)
    Else
        If EnablePrivilege(SE_TAKE_OWNERSHIP_NAME) = False Then Exit Function
        If EnablePrivilege(SE_RESTORE_NAME) = False Then Exit Function
        result = RegOpenKeyEx(lPredefinedKey, sKeyName, 0, WRITE_OWNER + KEY_WOW64_64KEY, hKey)
    End If
    '-- "sNewFileName" is the name of the previously saved registry
    '   database (hive).  Note:  specify a path if database is not
    '   located in the "\windows\system32" directory.
    '-- "sOldFileName" is the name to use to save the current version
    '   of the specified registry database (hive).

    result = RegReplaceKey(hKey, vbNullString, sNewFileName, sOldFileName)
    ReplaceKey = (result = 0)

    '-- To use for registry restoration, the user must first reboot to
    '   MS-DOS and manually copy any existing sOldFileName file to some
    '   other location.  Next, the user should copy (etc.) the saved
    '   sNewFileName file to sOldFileName so that it will replace the
    '   existing registry database on reboot to Windows.
    RegCloseKey(hKey)
End Function
''' <summary>
''' Enables the named privilege on this process token. It cannot add a privilege the token does not
''' already hold. It returns False if the token cannot be opened, the name is unknown, or the
''' adjustment call fails or does not assign the privilege.
''' </summary>
Function EnablePrivilege(ByVal seName As String) As Boolean
    Dim rc As Integer
    Dim lngToken As UInteger
    Dim ProcessHandle As UInteger
    Dim getPriv As UInteger
    Dim ReturnLength As UInteger
    Dim privLuid As LUID
    Dim PrevTokenPriv As TOKEN_PRIVILEGES
    Dim tokenPriv As TOKEN_PRIVILEGES
    ProcessHandle = GetCurrentProcess()
    ' GetCurrentProcess returns a pseudo-handle, which needs no closing.
    getPriv = OpenProcessToken(ProcessHandle, TOKEN_ALL_ACCESS, lngToken)

    rc = getPriv
    If rc = 0 Then
        'Couldn't SaveKey because we don't have the privileges
        Exit Function
    End If

    ' Last error 183 is tolerated here; any other nonzero last error stops before the privilege is
    ' looked up.
    If Err.LastDllError <> 0 Then
        If Err.LastDllError <> 183 Then
            CloseHandle(lngToken)
            Exit Function
        End If
    End If
    ' vbNullString as the system name looks the privilege up on the local machine.
    rc = LookupPrivilegeValue(vbNullString, seName, privLuid)

    If rc = 0 Then
        CloseHandle(lngToken)
        Exit Function
    End If

    tokenPriv.PrivilegeCount = 1
    tokenPriv.Privileges.Attributes = SE_PRIVILEGE_ENABLED
    tokenPriv.Privileges.pLuid = privLuid
    ' 16 is the byte size of TOKEN_PRIVILEGES with one entry.
    Dim result As UInteger = AdjustTokenPrivileges(lngToken, 0, tokenPriv, 16, PrevTokenPriv, ReturnLength)
    Dim notAllAssigned As Boolean = (Err.LastDllError = 1300)
    CloseHandle(lngToken)
    Return If(result = 0 OrElse notAllAssigned, False, True)
End Function
''' <summary>
''' Opens with share mode 1 (read sharing only). Only the low 32 bits of the size are returned, as a
''' signed Integer.
''' </summary>
Public Function GetRegSize(ByVal Fname As String) As Integer
    Dim Handle As Integer
    Dim FileSize As Integer
    ' Get the registry database size
    Handle = CreateFile(Fname, WRITE_OWNER Or FILE_READ_ATTRIBUTES, 1, 0, OPEN_EXISTING, 0, 0)
    FileSize = GetFileSize(Handle, FileSize)
    GetRegSize = FileSize
    CloseHandle(Handle)
End Function
''' <summary>
''' Same as GetRegSize, but opens the file with read access instead of WRITE_OWNER.
''' </summary>
Public Function GetRegSize2(ByVal Fname As String) As Integer
    Dim Handle As Integer
    Dim FileSize As Integer
    ' Get the registry database size
    Handle = CreateFile(Fname, GENERIC_READ, FILE_SHARE_READ, 0, OPEN_EXISTING, 0, 0)
    FileSize = GetFileSize(Handle, FileSize)
    GetRegSize2 = FileSize
    CloseHandle(Handle)
End Function
Private Declare Function GetFileSize Lib "kernel32" (ByVal hFile As Integer, ByVal lpFileSizeHigh As Integer) As Integer
Private Declare Function RegCloseKey Lib "advapi32.dll" (ByVal hkey As Integer) As Integer
Private Declare Function RegRestoreKey Lib "advapi32.dll" Alias "RegRestoreKeyA" (ByVal hkey As Integer, ByVal lpFile As String, ByVal dwFlags As Integer) As Integer
' Note that if you use this function to restore HKEY_LOCAL_MACHINE\SECURITY or
' HKEY_LOCAL_MACHINE\SAM, then you must reboot for the changes to occur.

Private Declare Function RegSaveKey Lib "advapi32.dll" Alias "RegSaveKeyA" (ByVal hkey As Integer, ByVal lpFile As String, ByVal lpSecurityAttributes As Object) As Integer
Private Declare Function RegCreateKeyExW Lib "advapi32.dll" (ByVal hkey As Integer, ByVal lpSubKey As Integer, ByVal Reserved As Integer, ByVal lpClass As Integer, ByVal dwOptions As Integer, ByVal samDesired As Integer, ByVal lpSecurityAttributes As Integer, ByVal phkResult As Integer, ByVal lpdwDisposition As Integer) As Integer
Private Declare Function CreateFile Lib "kernel32" Alias "CreateFileA" (ByVal lpFileName As String, ByVal dwDesiredAccess As Integer, ByVal dwShareMode As Integer, ByVal lpSecurityAttributes As Integer, ByVal dwCreationDisposition As Integer, ByVal dwFlagsAndAttributes As Integer, ByVal hTemplateFile As Integer) As Integer

Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer
Private Declare Function ExitWindowsEx Lib "user32" (ByVal dwOptions As Integer, ByVal dwReserved As Integer) As Integer
Private Const GENERIC_READ As Integer = &H80000000
Private Const FILE_READ_ATTRIBUTES As Integer = &H80
Private Const FILE_SHARE_READ As Integer = 1
Private Const OPEN_EXISTING As Integer = 3
Private Const EWX_LOGOFF As Integer = 0
Private Const EWX_SHUTDOWN As Integer = 1
Private Const EWX_REBOOT As Integer = 2
Private Const EWX_FORCE As Integer = 4
Private Const EWX_POWEROFF As Integer = 8
Private Const EWX_FORCEIFHUNG As Integer = &H10
''' <summary>
''' Enables SeShutdownPrivilege, then forces a restart. EWX_REBOOT + EWX_FORCE = 2 + 4 = 6, so other
''' applications are closed without being asked and their unsaved data is lost.
''' </summary>
Function ShutDown() As Integer
    Dim rc As Integer
    Dim adjusted As Integer
    Dim lngToken As Integer
    Dim lngBufferNeeded As Integer
    Dim udtLuid As LUID
    Dim udtTokenPrivs As TOKEN_PRIVILEGES
    Dim udtPrevTokenPrivs As TOKEN_PRIVILEGES
    rc = OpenProcessToken(GetCurrentProcess(), TOKEN_ALL_ACCESS, lngToken)
    If rc = 0 Then
        'Couldn't Shutdown, because we don't have the SeShutdownPrivilege privilege
        Exit Function
    End If
    rc = LookupPrivilegeValue(vbNullString, "SeShutdownPrivilege", udtLuid)
    If rc = 0 Then Exit Function 'Couldn't Shutdown because we can't look up the SeShutdownPrivilege privilege
    udtTokenPrivs.PrivilegeCount = 1 'We will set one privilege, the shutdown privilege
    udtTokenPrivs.Privileges.Attributes = SE_PRIVILEGE_ENABLED
    udtTokenPrivs.Privileges.pLuid = udtLuid

    ' ExitWindowsEx fails on its own if the shutdown privilege is not enabled in this token.
    adjusted = (AdjustTokenPrivileges(lngToken, 0, udtTokenPrivs, 16, udtPrevTokenPrivs, lngBufferNeeded) <> 0)
    ExitWindowsEx(EWX_REBOOT + EWX_FORCE, 0)
End Function
End Module
