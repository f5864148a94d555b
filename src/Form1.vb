Imports System.IO

''' <summary>
''' The main window: start, navigation between the seven tabs and the windows it opens. The jobs
''' of each tab sit in the other Form1.*.vb parts.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' Polls every 500 ms for the update check started in Form1_Shown to finish. The check only
    ''' signals through EndCheckUPD, so the timer waits on that flag.
    ''' </summary>
    Private WithEvents UpdTimer As New Timer With {.Interval = 500}

    Public Sub New()
        InitializeComponent()
        ' Every other file reaches the main window through the default instance, so the window
        ' that Main runs becomes it.
        My.Forms.m_Form1 = Me
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The lists' own styles are read before any SetWinStyle call changes them.
        ReDim ListLVDefStyle(8)
        ' Slots 1, 5 and 7 have no list and keep the Integer default 0. Every other slot gets its
        ' list's extended style before theming changes it.
        Dim lists() As ListView = {ListView1, Nothing, ListView3, ListView4, ListView5, Nothing, ListView7, Nothing, ListView9}
        For i As Integer = 0 To 8
            If lists(i) IsNot Nothing Then ListLVDefStyle(i) = CInt(SendMessage(lists(i).Handle, LVM_GETEXTENDEDLISTVIEWSTYLE, IntPtr.Zero, IntPtr.Zero))
        Next

        ' Val reads the leading number of the version text, so "5.1" gives 5 and "10.0" gives 10.
        OStype = CInt(Val(GetOSv()))
        ' In a single-line If, every statement after Then is conditional, so both XP sizes change
        ' only when OStype is 5.
        If OStype = 5 Then XPsize = 4 : XPsizeH = 4
        If Runtime.InteropServices.RuntimeInformation.OSArchitecture = Runtime.InteropServices.Architecture.Arm64 Then Arch = 1 : AppArch = 1
        LangPath = AppPath() & "Data\Language"
        LPatch = AppPath() & "Data\License.ini"
        ' Each folder is created only when InitFileEX reports it missing.
        For Each d As String In {"Data", "Data\Language", "Backup"}
            If InitFileEX(AppPath() & d) = False Then Directory.CreateDirectory(AppPath() & d)
        Next

        JAppCMD = Environment.GetCommandLineArgs()
        ' Flags are matched case-insensitively. The executable path comes first and matches no
        ' case. If both result flags are given, the later one wins.
        For Each a As String In JAppCMD
            Select Case LCase(a)
                Case "-schedule" : ScheduleMode = True
                Case "-result" : RBcopleate = 1
                Case "-result-crb" : RBcopleate = 2
            End Select
        Next

        GetSet1()
        ' The edition decides which registry categories GetSet2 may switch on.
        CheckLicence()
        GetSet2()
        GetSet3()
        GetSet4()
        GetSet9()
        GetSet10()
        ' The third argument separates the two ignore lists, 0 for the registry file and 1 for the
        ' file-system file. The call after them adds to list 1 without a file path.
        GetIgnore(AppPath(False) & "Data\RegIgnore.jc", IgnoredLoad.InMemory, 0)
        GetIgnore(AppPath(False) & "Data\FSIgnore.jc", IgnoredLoad.InMemory, 1)
        GetIgnore("", IgnoredLoad.InMemory, 1, True)

        CurLang = "English [Default]"
        ' Falls back to the default language when no language is saved or its .lng file is absent.
        If SettingAPP(0) <> "" AndAlso InitFileEX(LangPath & "\" & SettingAPP(0) & ".lng") Then CurLang = SettingAPP(0) & ".lng"
        InitColumns()
        SetLanguage()
        SetLanguageAPP()

        SetTheme(Me, StartTheme(), True)
        SetFont(1, CInt(Val(SettingAPP(71))), CInt(Val(SettingAPP(84))))
        ' The progress bar colour comes from slot 82 when SetColorTheme is 0, otherwise from slot
        ' 95.
        SetPB(If(SetColorTheme = 0, SettingAPP(82), SettingAPP(95)))

        If SettingAPP(46) = "1" Then
            WinSSW = CInt(Val(sGetINI(AppPath(False) & ConfPatch, "UI", "W", "0")))
            WinSSH = CInt(Val(sGetINI(AppPath(False) & ConfPatch, "UI", "H", "0")))
            ' Missing keys default to "0", which fails the minimum-size test, so the designer size
            ' is kept. Maximized state is restored separately.
            If WinSSW >= MinimumSize.Width And WinSSH >= MinimumSize.Height Then Size = New Size(WinSSW, WinSSH)
            If sGetINI(AppPath(False) & ConfPatch, "UI", "Max", "0") = "1" Then WindowState = FormWindowState.Maximized
        End If
        ' Set last. Settings handlers and FormClosing test for 7, so nothing is saved while
        ' loading is still in progress.
        AppLoadComplete = 7
    End Sub

    Private Sub Form1_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        If RBcopleate = 1 Or RBcopleate = 2 Then Form12.Show()
        ' Schedule mode opens only the scheduler and skips the first-start dialog and the update
        ' check.
        If ScheduleMode Then
            Form6.Show()
            Exit Sub
        End If
        ' Form18 appears modally on every start until the General "Start" key is "1".
        If sGetINI(AppPath(False) & ConfPatch, "General", "Start", "0") <> "1" Then Form18.ShowDialog(Me)
        If SettingAPP(2) = "1" Then
            FormUPDloadType = 0
            EndCheckUPD = 0
            Global.ALNOTOR.Update.StartCheckUpdate()
            UpdTimer.Enabled = True
        End If
    End Sub

    Private Sub UpdTimer_Tick(sender As Object, e As EventArgs) Handles UpdTimer.Tick
        ' Nothing happens until the update check reports completion. The timer then turns itself
        ' off, so Form13 opens at most once per check.
        If EndCheckUPD <> 1 Then Exit Sub
        UpdTimer.Enabled = False
        If NeedUPD = 1 Or AvaliableUPD = 1 Then Form13.Show()
    End Sub

    ''' <summary>Classic or modern by the link layout, dark by the saved palette.</summary>
    Private Function StartTheme() As CurTheme
        ' Slot 51 values "1" and "3" select the modern layout, and any other value selects
        ' classic. ModernRect records the choice for other code.
        Dim modern As Boolean = SettingAPP(51) = "1" Or SettingAPP(51) = "3"
        ModernRect = modern
        If SettingAPP(52) = "1" Then Return If(modern, CurTheme.ModernDark, CurTheme.ClassicDark)
        Return If(modern, CurTheme.Modern, CurTheme.Classic)
    End Function

    ''' <summary>
    ''' The free edition unless the stored product key passes the program's key check and one of
    ''' the stored hardware codes matches this computer.
    ''' </summary>
    Private Sub CheckLicence()
        Dim Key As String = sGetINI(LPatch, "Data", "Product key", "").Trim
        Dim User As String = sGetINI(LPatch, "Data", "UserName", "").Trim
        ' The key must be 41 characters long. Its last 11 characters, without dashes, reversed and
        ' lowercased, follow the user name in a Lenstr call with the first 29 characters. That
        ' result must equal Cval of those same 29 characters.
        If Len(Key) = 41 AndAlso initfile(LPatch) AndAlso LCase(Lenstr(User & Trim(LCase(StrReverse(Mid(Key, Len(Key) - 10, 11).Replace("-", "")))), Trim(LCase(Mid(Key, 1, 29))))) = Trim(LCase(Cval(Mid(Key, 1, 29)))) Then
            ' The licensed branch runs only when CheckHardware returns Nothing.
            If CheckHardware(sGetINI(LPatch, "Data", "HardwareKey", ""), Key) Is Nothing Then
                DeleteItemsErr = False
                LinkLabel2.Visible = False
                SettingAPP(45) = User
                If SettingAPP(49) <> "" Then Text = SettingAPP(49)
                Exit Sub
            End If
        End If
        ' Every path that fails a check ends here. It sets the free-edition state and shows the
        ' link that opens Form10.
        DeleteItemsErr = True
        LinkLabel2.Visible = True
    End Sub

    Private Sub InitColumns()
        InitColumnsReg()
        InitColumnsDisk()
        InitColumnsHistory()
        InitColumnsSoft()
        InitColumnsStartUp()
        InitColumnsUninstall()
    End Sub

    ' Navigation: link N shows tab N-1.
    Private Sub LinkLabelEx_Click(sender As Object, e As EventArgs) Handles LinkLabelEx1.Click, LinkLabelEx2.Click, LinkLabelEx3.Click, LinkLabelEx4.Click, LinkLabelEx5.Click, LinkLabelEx6.Click, LinkLabelEx7.Click
        ' "LinkLabelEx" is 11 characters long, so for LinkLabelEx3, Mid from 12 gives "3" and n is
        ' 2.
        Dim n As Integer = CInt(Val(Mid(CType(sender, Control).Name, 12))) - 1
        If TabControl1.TabPages(n).Enabled Then TabControl1.SelectedIndex = n
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Guards against index -1 and against events raised before all seven pages exist.
        If TabControl1.SelectedIndex < 0 Or TabControl1.TabPages.Count < 7 Then Exit Sub
        SetLeftTopBTN("linklabelex" & (TabControl1.SelectedIndex + 1), False)
        SetCTRL(TabControl1.SelectedIndex)
        ' The start-up Run keys load on the first visit to tab 4, or on any visit while
        ' StartUPSoftKeyFirst is still 0.
        If TabControl1.SelectedIndex = 4 And StartUPSoftKeyFirst = 0 Then StartUPRunKeys()
    End Sub

    Private Sub TabControl1_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles TabControl1.Selecting
        ' Cancels every route to a disabled page, not only the link labels.
        If e.TabPage IsNot Nothing AndAlso Not e.TabPage.Enabled Then e.Cancel = True
    End Sub

    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click, ToolStripMenuItem5.Click
        SelSettingMenu = 0
        Form14.Show()
        Form14.Activate()
    End Sub

    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click, Label16.Click
        Form6.Show()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Form16.Show()
        Form16.Activate()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Form12.Show()
        Form12.Activate()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Form15.Show()
        Form15.Activate()
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button6.Click, Button7.Click
        Form9.ShowDialog(Me)
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        ShowUPDwindow = 1
        FormUPDloadType = 1
        ' Shown modally, then disposed so the next access to the default instance builds a fresh
        ' window.
        Form13.ShowDialog(Me)
        Form13.Dispose()
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Form10.ShowDialog(Me)
    End Sub

    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' The one-click auto scan is stopped before the window state is saved.
        StopOneClickAutoScan()
        If SettingAPP(46) = "1" And AppLoadComplete = 7 Then
            Dim conf As String = AppPath(False) & ConfPatch
            writeINI(conf, "UI", "Max", If(WindowState = FormWindowState.Maximized, "1", "0"), False)
            ' Width and height are saved only in the normal state, so maximized or minimized
            ' bounds never replace the restored size.
            If WindowState = FormWindowState.Normal Then
                writeINI(conf, "UI", "W", Width.ToString, False)
                writeINI(conf, "UI", "H", Height.ToString, False)
            End If
        End If
    End Sub

End Class
