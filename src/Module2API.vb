Imports System.IO

''' <summary>
''' Windows folder ids and the list-view messages the forms send to their lists.
''' </summary>
Public Module Module2API

    Public Const LVM_GETHEADER As Integer = &H101F
    Public Const LVM_SETEXTENDEDLISTVIEWSTYLE As Integer = &H1036
    Public Const LVM_GETEXTENDEDLISTVIEWSTYLE As Integer = &H1037
    Public Const LVS_EX_FULLROWSELECT As Integer = &H20
    Public Const LVS_EX_DOUBLEBUFFER As Integer = &H10000

    Public Declare Auto Function SendMessage Lib "user32" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr

    ' The CSIDL values are the numbers of Environment.SpecialFolder. ApiFindF.DecodeEnviromentDB
    ' turns every name into a placeholder, so each value has one name only.
    Public Enum Folder
        CSIDL_DESKTOP = &H0
        CSIDL_INTERNET = &H1
        CSIDL_PROGRAMS = &H2
        CSIDL_CONTROLS = &H3
        CSIDL_PRINTERS = &H4
        CSIDL_PERSONAL = &H5
        CSIDL_FAVORITES = &H6
        CSIDL_STARTUP = &H7
        CSIDL_RECENT = &H8
        CSIDL_SENDTO = &H9
        CSIDL_BITBUCKET = &HA
        CSIDL_STARTMENU = &HB
        CSIDL_MYMUSIC = &HD
        CSIDL_MYVIDEO = &HE
        CSIDL_DESKTOPDIRECTORY = &H10
        CSIDL_DRIVES = &H11
        CSIDL_NETWORK = &H12
        CSIDL_NETHOOD = &H13
        CSIDL_FONTS = &H14
        CSIDL_TEMPLATES = &H15
        CSIDL_COMMON_STARTMENU = &H16
        CSIDL_COMMON_PROGRAMS = &H17
        CSIDL_COMMON_STARTUP = &H18
        CSIDL_COMMON_DESKTOPDIRECTORY = &H19
        CSIDL_APPDATA = &H1A
        CSIDL_PRINTHOOD = &H1B
        CSIDL_LOCAL_APPDATA = &H1C
        CSIDL_ALTSTARTUP = &H1D
        CSIDL_COMMON_ALTSTARTUP = &H1E
        CSIDL_COMMON_FAVORITES = &H1F
        CSIDL_INTERNET_CACHE = &H20
        CSIDL_COOKIES = &H21
        CSIDL_HISTORY = &H22
        CSIDL_COMMON_APPDATA = &H23
        CSIDL_WINDOWS = &H24
        CSIDL_SYSTEM = &H25
        CSIDL_PROGRAM_FILES = &H26
        CSIDL_MYPICTURES = &H27
        CSIDL_PROFILE = &H28
        CSIDL_SYSTEMX86 = &H29
        CSIDL_PROGRAM_FILESX86 = &H2A
        CSIDL_PROGRAM_FILES_COMMON = &H2B
        CSIDL_PROGRAM_FILES_COMMONX86 = &H2C
        CSIDL_COMMON_TEMPLATES = &H2D
        CSIDL_COMMON_DOCUMENTS = &H2E
        CSIDL_COMMON_ADMINTOOLS = &H2F
        CSIDL_ADMINTOOLS = &H30
        CSIDL_CONNECTIONS = &H31
        CSIDL_COMMON_MUSIC = &H35
        CSIDL_COMMON_PICTURES = &H36
        CSIDL_COMMON_VIDEO = &H37
        CSIDL_RESOURCES = &H38
        CSIDL_RESOURCES_LOCALIZED = &H39
        CSIDL_COMMON_OEM_LINKS = &H3A
        CSIDL_CDBURN_AREA = &H3B
        CSIDL_COMPUTERSNEARME = &H3D
    End Enum

    ''' <summary>
    ''' Path of a special folder, without a trailing "\". Where the system knows no such folder
    ''' (Mono gives "" for the startup folders, history, cookies...), the folder is kept under the
    ''' directory named by the ALNOTOR_FOLDERS setting, or ~/.alnotor/folders, and made when missing.
    ''' </summary>
    Public Function GetSpecialFolderPath(ByVal f As Folder) As String
        Dim p As String = ""
        Try
            p = Environment.GetFolderPath(CType(f, Environment.SpecialFolder))
        Catch ex As Exception
        End Try
        If p = "" And Environment.OSVersion.Platform = PlatformID.Unix Then
            Dim root As String = Environment.GetEnvironmentVariable("ALNOTOR_FOLDERS")
            If root = "" Then root = Path.Combine(Environment.GetEnvironmentVariable("HOME"), ".alnotor/folders")
            p = Path.Combine(root, Replace(f.ToString, "CSIDL_", ""))
            Try
                Directory.CreateDirectory(p)
            Catch ex As Exception
            End Try
        End If
        Return p.TrimEnd("\"c)
    End Function

End Module
