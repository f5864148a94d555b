''' <summary>Form1: one-click scan and clean, driven by Form6.</summary>
Partial Class Form1

    ' Set by StopOneClickAutoScan, so a stopped scan starts no countdown.
    Private OneClickStop As Boolean

    ''' <summary>
    ''' Scans the parts switched on in [OneClick] (a scheduled run: [Schedule]) with the tabs' own
    ''' scans, Form6's small bars showing the part that runs. Then starts Form6's countdown to the
    ''' automatic delete, or offers Clear Now.
    ''' </summary>
    Public Sub StartFullOneClik()
        ' JRC, JDC, JHC, AutoDel, AutoReScan, SecToADel, MaxReScan follow one another in both sets.
        Dim s As Integer = If(ScheduleMode, 56, 28)
        OneClickStop = False
        CurAutoOperation = 0
        NowAutoScanRun = True
        Form6.Timer1.Enabled = True
        If SettingAPP(s) = "1" Then
            Form6.ProgressBar7.Value = 0
            Form6.ProgressBar7.Visible = True
            ScanRegistry()
            Form6.ProgressBar7.Visible = False
        End If
        If SettingAPP(s + 1) = "1" And Not OneClickStop Then
            ScanDRvOneC = True
            Form6.ProgressBar1.Value = 0
            Form6.ProgressBar1.Visible = True
            ScanDisk()
            Form6.ProgressBar1.Visible = False
            ScanDRvOneC = False
        End If
        If SettingAPP(s + 2) = "1" And Not OneClickStop Then
            ' The history scan has no bar of its own to mirror.
            Form6.ProgressBar2.Style = ProgressBarStyle.Marquee
            Form6.ProgressBar2.Visible = True
            ScanHistory()
            Form6.ProgressBar2.Visible = False
            Form6.ProgressBar2.Style = ProgressBarStyle.Blocks
        End If
        Form6.Timer1.Enabled = False
        NowAutoScanRun = False
        If OneClickStop Then Exit Sub

        Dim Found As Boolean = AutoScanErrInitCheck.Items.Count > 0 Or ListView9.Items.Count > 0 Or ListView7.Items.Count > 0
        If Found And SettingAPP(s + 3) = "1" Then
            TimeToDel = CInt(Val(SettingAPP(s + 5)))
            NumRescan = If(SettingAPP(s + 4) = "1", CInt(Val(SettingAPP(s + 6))), 0)
            Form6.Label3.Text = TimeToDel.ToString
            Form6.Label3.Visible = True
            Form6.Button10.Visible = True
            Form6.Timer2.Enabled = True
        Else
            ' A scheduled run that keeps both windows hidden (ShowWindow 2) has nothing left to do.
            If ScheduleMode And SettingAPP(64) = "2" Then End
            Form6.Button10.Visible = False
            Form6.Button15.Visible = Found
            CurAutoOperation = 3
        End If
    End Sub

    ''' <summary>Scans the registry again after an automatic delete left NeedRescanReg set.</summary>
    Public Sub OneClickAutoRescanReg()
        OneClickStop = False
        NowAutoScanRun = True
        Form6.Timer1.Enabled = True
        ScanRegistry()
        NowAutoScanRun = False
    End Sub

    ''' <summary>
    ''' Stops the scans the one-click window runs and gives the main window back once Form6 goes.
    ''' Form6 calls it on Cancel and on every close, so it must do no harm when nothing runs.
    ''' </summary>
    Public Sub StopOneClickAutoScan()
        OneClickStop = True
        StopRegScan = True
        StopDiskScan = True
        StopHistoryScan = True
        StopFingFileAndFolder()
        StopIEsEARCH = 1
        If My.Forms.m_Form6 IsNot Nothing AndAlso Not My.Forms.m_Form6.IsDisposed Then My.Forms.m_Form6.Timer1.Enabled = False
        ScanDRvOneC = False
        NowAutoScanRun = False
        ' Form6_Load hid this window (opacity 0, minimized). A Cancel leaves Form6 open (it calls
        ' with the scan's CurAutoOperation 0 or 2 after setting AutoScanStopUser); a scheduled
        ' run ends the process instead.
        If ScheduleMode Or Opacity = 1R Then Exit Sub
        If AutoScanStopUser = 1 And (CurAutoOperation = 0 Or CurAutoOperation = 2) Then Exit Sub
        Opacity = 1R
        WindowState = FormWindowState.Normal
        Visible = True
    End Sub

End Class
