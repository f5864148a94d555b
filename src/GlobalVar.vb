Imports System.io.path
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
''' <summary>
''' Holds state shared by the forms. An array declared as X(n) holds n + 1 elements, so
''' ScanHistoryList(33) has 34 slots, matched by index with ScanHistoryCheck.
''' </summary>
Module GlobalVar

    ''' <summary>
    ''' The single As clause applies to all five names, so each is an Integer that starts at 0 until
    ''' a form assigns it.
    ''' </summary>
    Public WinSSW, WinSSH, WinVer, Arch, AppArch As Integer
    ''' <summary>
    ''' Upper bound 100 gives 101 string slots, indexed 0 through 100, each Nothing until set.
    ''' </summary>
    Public SettingAPP(100) As String
    ''' <summary>
    ''' SetOk(10) holds 11 elements, indices 0 to 10.
    ''' </summary>
    Public SelSettingMenu As Integer = 0, SetOk(10) As Integer
    Public iHint As Boolean = True, SetIsShow As Boolean = False, FastSetIsShow(2) As Boolean, StopUpdStyle As Boolean
    Public UiIsShow As Boolean = False, CurSellSett As Integer = 0, LVsizeDef_W, LVsizeDef_H As Integer
    Public CurrentTabView As Integer = 1000, HowShowTooltip As Integer = 1, PBh As Integer = 46, sDark As Integer = 60
    ''' <summary>
    ''' CheckOk(11) holds 12 elements, one more than SetOk.
    ''' </summary>
    Public IsModernLeft As Boolean = False, StopCtlMove As Boolean, CheckOk(11) As Integer

    ''' <summary>
    ''' JAppCMD has no bound, so it stays Nothing until an array is assigned or ReDim'd, and
    ''' indexing it before then throws NullReferenceException.
    ''' </summary>
    Public BtnNormal, BtnMove, BtnIcon As Bitmap, JAppCMD() As String, NowAutoScanRun As Boolean = False
    Public NowAutoScanRun1 As Boolean = False, NowAutoScanRun2 As Boolean = False, StopDrawAllLine As Boolean = False

    Public ShowTheme As Boolean = False, DeleteItemsErr As Boolean = True, LanguageList(0) As String, rbdWork As Process
    ''' <summary>
    ''' Both file-type arrays have upper bound 7, giving 8 slots each.
    ''' </summary>
    Public ScanFileTypeList(7) As String, ScanFileTypeCheck(7) As String, ScanHistoryList(33) As String, ScanHistoryCheck(33) As String
    ''' <summary>
    ''' ScanDiskList and ScanDiskDef each hold two elements, indices 0 and 1.
    ''' </summary>
    Public ScanDeleteItemThisList As Integer = 1, ScanDiskList(1) As String, ScanDiskDef(1) As String, DrivePosInListScan As Integer = 1
    Public IgnLogFPATH As Integer = 0, IgnWFullPath As Integer = 0, ScheduleMode As Boolean = False, UserCMDMode As Boolean = False
    Public UserEnterCMDTimeToDel As Boolean = False, MaxMain As Boolean = False, jb7(2) As String, colorTLV As Integer = 0
    Public IgnDEmptyF(0) As String, ScanDrvNow As Boolean = False, ErrLShow As Boolean = False, ScanDRvOneC As Boolean = False
    Public RefreshListAfrerUPD As Boolean = False, appIsStartD As Boolean = False, OneUPDAppDB As Boolean = False, rbdCmd As Boolean = False
    Public StopRefresh As Boolean = False, StopTabW As Boolean = False
    Public AppLoadComplete As Integer = 0, CurLang As String = "English [Default]", LangPath As String = ""
    ''' <summary>
    ''' ConfPatch is a relative path, so a file call that uses it unchanged resolves it against the
    ''' process's current directory, which need not be the executable's folder.
    ''' </summary>
    Public ConfPatch As String = "Data\Config.set", LPatch As String = "", OStype As Integer, XPsize As Integer = 0, XPsizeH As Integer = 0
    Public CurentIgnoreType As Integer, CountCore As Integer = 1, ExtF1 As Integer, JFolderScan As Boolean
    Public RunRestRegErr As Integer, SelectRegErrorCount As Integer, saveBackUpinOneF As Integer, NeedRescanReg As Integer
    Public CurAutoOperation As Integer, AutoScanOk As Integer, AutoScanStopUser As Integer, NoFoundAll As Integer
    Public NumRescan As Integer, TimeToDel As Integer, DiskClrAllSelSize As Double
    Public ListNotChangeIfLoad As Integer = 1, ListNotChangeIfLoad7 As Integer = 1, ListNotChangeIfLoad9 As Integer = 1
    ''' <summary>
    ''' VListRCenter starts as a one-element array rather than Nothing, so reading index 0 or its
    ''' Length works before any assignment.
    ''' </summary>
    Public RBcopleate As Integer, RollBacupNoView As Boolean, StartUPSoftKeyFirst As Integer, VListRCenter() As String = {""}

    ''' <summary>
    ''' Sets process-wide text rendering and visual styles, then hands control to the message loop
    ''' of a new Form1.
    ''' </summary>
    Sub Main()
        ' SetCompatibleTextRenderingDefault must run before any window is created, or it throws
        ' InvalidOperationException.
        Application.SetCompatibleTextRenderingDefault(False)
        ' Visual styles apply only to controls created after this call, so it must come before
        ' Form1 is constructed.
        Application.EnableVisualStyles()
        ' Run blocks until Form1 closes, and that ends the program.
        Application.Run(New Form1)
    End Sub

End Module
