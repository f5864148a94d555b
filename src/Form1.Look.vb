''' <summary>Form1: settings loaders, look and layout (the language part is in Form1.Lang.vb).</summary>
Partial Class Form1

    ' Column widths as the lists were built.
    Private ReadOnly DefColWidth As New Dictionary(Of ColumnHeader, Integer)

#Region "Settings loaders"

    Private Function Conf(ByVal Section As String, ByVal Key As String, ByVal Def As String) As String
        Return sGetINI(AppPath(False) & ConfPatch, Section, Key, Def)
    End Function

    ''' <summary>A "0"/"1" setting: anything but "1" reads as "0".</summary>
    Private Function ConfFlag(ByVal Section As String, ByVal Key As String, ByVal Def As String) As String
        Return If(Conf(Section, Key, Def) = "1", "1", "0")
    End Function

    ''' <summary>
    ''' General and look: [Language] Name (0) and the [UI] slots. [UI] Dark (52) is "1" for the dark
    ''' palette (written by the header's theme button). HH/HS/HL (75-77) and HHB/HSB/HLB (92-94) are
    ''' the saved USER header tints; 68-70 and 89-91 get the tint of the chosen header (SetHeaders).
    ''' Colours are signed ARGB integers, "" for none.
    ''' </summary>
    Public Sub GetSet1()
        SettingAPP(0) = Conf("Language", "Name", "English [Default]")
        ' The registered window title (Form10 sets it); 10 characters or fewer mean registered.
        SettingAPP(49) = "ALNOTOR"
        SettingAPP(46) = ConfFlag("UI", "SaveWinS", "0")
        SettingAPP(47) = Conf("UI", "WC", "0")
        SettingAPP(48) = Conf("UI", "BC", "0")
        SettingAPP(50) = Conf("UI", "ImageH", "0")
        SettingAPP(51) = Conf("UI", "TM", "0")
        SettingAPP(52) = ConfFlag("UI", "Dark", "0")
        SettingAPP(66) = ConfFlag("UI", "DisableAStretchCol", "0")
        SettingAPP(71) = Conf("UI", "Fs", "0")
        SettingAPP(72) = Conf("UI", "BCBc", "")
        SettingAPP(75) = Conf("UI", "HH", "0")
        SettingAPP(76) = Conf("UI", "HS", "0")
        SettingAPP(77) = Conf("UI", "HL", "0")
        SettingAPP(82) = Conf("UI", "PB", "1")
        SettingAPP(83) = Conf("UI", "PBc", "")
        SettingAPP(84) = Conf("UI", "Ft", "1")
        SettingAPP(86) = Conf("UI", "WCc", "")
        SettingAPP(87) = Conf("UI", "BCc", "")
        SettingAPP(88) = Conf("UI", "ImageHB", "0")
        SettingAPP(92) = Conf("UI", "HHB", "0")
        SettingAPP(93) = Conf("UI", "HSB", "0")
        SettingAPP(94) = Conf("UI", "HLB", "0")
        SettingAPP(95) = Conf("UI", "PBB", "1")
        SettingAPP(96) = Conf("UI", "PBBc", "")
        SettingAPP(97) = Conf("UI", "WCB", "0")
        SettingAPP(98) = Conf("UI", "WCBc", "")
        SettingAPP(99) = Conf("UI", "BCB", "0")
        HeaderSlots(False, SettingAPP(50))
        HeaderSlots(True, SettingAPP(88))
    End Sub

    ''' <summary>General and registry scan: update checks, categories 4-15, ignores, backups, threads.</summary>
    Public Sub GetSet2()
        SettingAPP(2) = ConfFlag("CheckUPD", "Ver", "0")
        SettingAPP(3) = ConfFlag("CheckUPD", "NewFile", "0")
        CheckAutoUPDLastVer = CInt(SettingAPP(2))
        CheckAutoUPDLastFile = CInt(SettingAPP(3))
        Dim Keys() As String = {"ActiveX/Com", "FileType", "AppPath", "StartUP", "SharedDll", "Uninstall", "HistoryList", "StartMenu", "Font", "Help", "Sound", "DeepScan"}
        For i As Integer = 0 To 11
            SettingAPP(4 + i) = ConfFlag("ScanRegSetting", Keys(i), If(i = 11, "0", "1"))
        Next
        ' FileType and DeepScan stay off in the free edition.
        If DeleteItemsErr Then
            SettingAPP(5) = "0"
            SettingAPP(15) = "0"
        End If
        SettingAPP(18) = ConfFlag("ScanRegSetting", "IgnoredRemovableDrives", "1")
        SettingAPP(55) = ConfFlag("ScanRegSetting", "IgnoredLogPathDS", "1")
        SettingAPP(65) = ConfFlag("ScanRegSetting", "IgnoredWFullPath", "0")
        IgnRemDrvs = CInt(SettingAPP(18))
        IgnLogFPATH = CInt(SettingAPP(55))
        IgnWFullPath = CInt(SettingAPP(65))
        ' One key drives the registry (19), history (23), search (25) and the other backups.
        Dim Backup As String = ConfFlag("Backup", "CreateBackup", "1")
        For Each i As Integer In {19, 23, 24, 25, 26, 27}
            SettingAPP(i) = Backup
        Next
        SettingAPP(21) = Environment.ProcessorCount.ToString
        Dim Thread As Integer = CInt(Val(Conf("ScanRegSetting", "Thread", "0")))
        If Thread < 0 Or Thread > 7 Then Thread = 0
        SettingAPP(20) = Thread.ToString
        CountCore = Thread + 1
    End Sub

    ''' <summary>
    ''' Disk cleaner. ScanDiskList entries are "key|flag|caption": 0 the applications root ("soft"),
    ''' 1 the drives root ("drives"), 2 and on one per drive (key "C:", caption "C:\"); the flag is
    ''' DiskCleaner/key. Defaults as Form14's "Default" menu: applications on, drives off.
    ''' ScanFileTypeList holds the built-in junk types, each matched as the end of a file name like
    ''' the user types of [DCUserFileType]; ScanFileTypeCheck is DiskCleaner/10000-10007.
    ''' </summary>
    Public Sub GetSet3()
        Dim Letters As New List(Of String)
        Try
            Dim Mask As Long = GetLogicalDrives() And &H3FFFFFFL
            For i As Integer = 0 To 25
                If (Mask And (1L << i)) <> 0 Then Letters.Add(Chr(65 + i))
            Next
        Catch ex As Exception
        End Try
        ReDim ScanDiskList(1 + Letters.Count)
        ScanDiskList(0) = "soft|" & ConfFlag("DiskCleaner", "soft", "1") & "|Applications"
        ScanDiskList(1) = "drives|" & ConfFlag("DiskCleaner", "drives", "0") & "|Drives"
        For i As Integer = 0 To Letters.Count - 1
            ScanDiskList(2 + i) = Letters(i) & ":|" & ConfFlag("DiskCleaner", Letters(i) & ":", "0") & "|" & Letters(i) & ":\"
        Next
        Dim Types() As String = {".tmp", "._mp", ".bak", ".old", ".log", ".chk", ".dmp", "thumbs.db"}
        Dim Defs() As String = {"1", "1", "0", "0", "0", "1", "1", "1"}
        For i As Integer = 0 To 7
            ScanFileTypeList(i) = Types(i)
            ScanFileTypeCheck(i) = ConfFlag("DiskCleaner", CStr(10000 + i), Defs(i))
        Next
    End Sub

    ''' <summary>
    ''' History: the names of the 16 sources and History/0-16 ("1" on; 16 is Form14's "Others
    ''' Software"). The history scan (Form1.History.vb, ScanHistorySource) goes by the same index:
    ''' 0 Recent documents, 1 Run dialog, 2 Typed paths, 3 Typed URLs, 4 Open/Save dialogs,
    ''' 5 Last visited folders, 6 UserAssist, 7 Internet Explorer history, 8 Windows Media Player,
    ''' 9 Paint, 10 WordPad, 11 Explorer search, 12 Map network drive, 13 Recent items folder,
    ''' 14 Explorer StreamMRU, 15 Temporary Internet files. 2, 3 and 6 are off by default.
    ''' </summary>
    Public Sub GetSet4()
        Dim Names() As String = {"Recent documents", "Run dialog history", "Typed paths", "Typed URLs", "Open/Save dialog history",
                                 "Last visited folders", "UserAssist (program use)", "Internet Explorer history", "Windows Media Player recent files",
                                 "Paint recent files", "WordPad recent files", "Explorer search history", "Map network drive history",
                                 "Recent items folder", "Explorer StreamMRU", "Temporary Internet files"}
        For i As Integer = 0 To 16
            If i < 16 Then ScanHistoryList(i) = Names(i)
            ScanHistoryCheck(i) = ConfFlag("History", i.ToString, If(i = 2 Or i = 3 Or i = 6, "0", "1"))
        Next
    End Sub

    ''' <summary>One-click scan: 28-34 and SearchType (85).</summary>
    Public Sub GetSet9()
        SettingAPP(28) = ConfFlag("OneClick", "JRC", "1")
        SettingAPP(29) = ConfFlag("OneClick", "JDC", "1")
        SettingAPP(30) = ConfFlag("OneClick", "JHC", "1")
        SettingAPP(31) = ConfFlag("OneClick", "AutoDel", "0")
        SettingAPP(32) = ConfFlag("OneClick", "AutoReScan", "0")
        SettingAPP(33) = Bounded(Conf("OneClick", "SecToADel", "10"), 0, 180, 10)
        SettingAPP(34) = Bounded(Conf("OneClick", "MaxReScan", "2"), 1, 3, 2)
        SettingAPP(85) = If(Conf("OneClick", "SearchType", "0") = "1", "1", "0")
    End Sub

    ''' <summary>Scheduled run: 56-62 as the one-click keys, ScanMode (63) and ShowWindow (64) "0"/"1"/"2".</summary>
    Public Sub GetSet10()
        SettingAPP(56) = ConfFlag("Schedule", "JRC", "1")
        SettingAPP(57) = ConfFlag("Schedule", "JDC", "1")
        SettingAPP(58) = ConfFlag("Schedule", "JHC", "1")
        SettingAPP(59) = ConfFlag("Schedule", "AutoDel", "0")
        SettingAPP(60) = ConfFlag("Schedule", "AutoReScan", "0")
        SettingAPP(61) = Bounded(Conf("Schedule", "SecToADel", "10"), 0, 180, 10)
        SettingAPP(62) = Bounded(Conf("Schedule", "MaxReScan", "2"), 1, 3, 2)
        SettingAPP(63) = If(Conf("Schedule", "ScanMode", "0") = "1", "1", "0")
        SettingAPP(64) = Bounded(Conf("Schedule", "ShowWindow", "1"), 0, 2, 1)
    End Sub

    Private Function Bounded(ByVal s As String, ByVal Min As Integer, ByVal Max As Integer, ByVal Def As Integer) As String
        Dim v As Integer
        If Not Integer.TryParse(Trim(s), v) OrElse v < Min OrElse v > Max Then v = Def
        Return v.ToString
    End Function

#End Region

#Region "Header, progress colours"

    ' Header tints (H, S, L) by index. Light: Default, Flat Gray (plain), Green, Purple;
    ' dark: Default (plain), Brown, Green, Purple. Index 4 (USER) takes the saved slots.
    Private Shared ReadOnly HeaderLight()() As Integer = {New Integer() {0, 0, 0}, New Integer() {0, 0, 0}, New Integer() {-90, -20, 0}, New Integer() {70, -20, 0}}
    Private Shared ReadOnly HeaderDark()() As Integer = {New Integer() {0, 0, 0}, New Integer() {-180, -40, -40}, New Integer() {-90, -40, -40}, New Integer() {70, -40, -40}}

    ''' <summary>Puts the tint of header Style into 68-70 (light) or 89-91 (dark).</summary>
    Private Sub HeaderSlots(ByVal Dark As Boolean, ByVal Style As String)
        Dim Cur As Integer = If(Dark, 89, 68)
        Dim i As Integer = CInt(Val(Style))
        For k As Integer = 0 To 2
            If i = 4 Then
                SettingAPP(Cur + k) = SettingAPP(If(Dark, 92, 75) + k)
            Else
                SettingAPP(Cur + k) = If(Dark, HeaderDark, HeaderLight)(If(i < 0 Or i > 3, 0, i))(k).ToString
            End If
        Next
    End Sub

    ''' <summary>Tints the header picture with the preset (or USER) tint of Style for the current palette.</summary>
    Public Sub SetHeaders(ByVal Style As String)
        Dim Dark As Boolean = SetColorTheme = 1
        HeaderSlots(Dark, Style)
        If Val(Style) = If(Dark, 0, 1) Then
            PictureBox1.BackgroundImage = Nothing
            PictureBox1.BackColor = If(Dark, Color.FromArgb(255, 32, 32, 32), Color.FromArgb(255, 243, 243, 243))
        Else
            UI.SetHeaderColor()
        End If
    End Sub

    ''' <summary>Progress colour "Dark, Green, Blue, Purple, USER" on ProgressBar2, 5, 6 and 8.</summary>
    Public Sub SetPB(ByVal Style As String)
        Dim c As Color = Color.MediumSeaGreen
        Select Case CInt(Val(Style))
            Case 0 : c = If(SetColorTheme = 1, Color.FromArgb(255, 160, 160, 160), Color.FromArgb(255, 90, 90, 90))
            Case 2 : c = Color.SteelBlue
            Case 3 : c = Color.FromArgb(255, 143, 77, 145)
            Case 4
                Dim User As String = If(SetColorTheme = 1, SettingAPP(96), SettingAPP(83))
                If Trim(User & "").Length > 5 Then c = Color.FromArgb(CInt(Val(User)))
        End Select
        For Each pb As PBar In {ProgressBar2, ProgressBar5, ProgressBar6, ProgressBar8}
            pb.ForeColor = c
            If Not UI.PbarBgColor.IsEmpty Then pb.BackColor = UI.PbarBgColor
            pb.Invalidate()
        Next
    End Sub

#End Region

#Region "Layout"

    Private ReadOnly Property SideLayout As Boolean
        Get
            Return SettingAPP(51) = "2" Or SettingAPP(51) = "3"
        End Get
    End Property

    ''' <summary>Header buttons, the settings close buttons and the big buttons of the scan panel.</summary>
    Public Sub SetBtnPos()
        Dim x As Integer = Panel2.Width - 8
        For Each b As Button In {Button6, Button7, Button8, Button12}
            x -= b.Width
            b.Left = x
            b.Top = (Panel2.Height - b.Height) \ 2
            x -= 6
        Next
        If LinkLabel2.Visible And x - LinkLabel2.Width - 6 < 0 Then
            Panel2.Width += LinkLabel2.Width + 12 - x
            SetBtnPos()
            Exit Sub
        End If
        LinkLabel2.Left = x - LinkLabel2.Width - 6
        LinkLabel2.Top = (Panel2.Height - LinkLabel2.Height) \ 2
        ' The tool buttons (backup, search, backup center) left of the link, right to left.
        If LinkLabel2.Visible Then x = LinkLabel2.Left - 6
        For Each b As Button In {Button1, Button4, Button2}
            b.Width = b.Padding.Left + If(b.Image Is Nothing, 0, b.Image.Width) + TextRenderer.MeasureText(b.Text, b.Font).Width + 16
            b.Height = 30
            x -= b.Width + 6
            b.Left = x
            b.Top = (Panel2.Height - b.Height) \ 2
        Next
        If x < 4 Then
            Panel2.Width += 4 - x
            SetBtnPos()
            Exit Sub
        End If
        Panel2.Left = ClientSize.Width - Panel2.Width
        Panel2.Top = 0
        Panel2.BackColor = If(PictureBox1.Visible, PictureBox1.BackColor, BackColor)
        LinkLabel1.Left = 12
        LinkLabel1.Top = (40 - LinkLabel1.Height) \ 2
        Button9.Left = ClientSize.Width - Button9.Width - 10
        Button31.Left = Button9.Left - Button31.Width - 6
        Button31.Top = Button9.Top
        ScanButton.Left = Panel1.ClientSize.Width - ScanButton.Width - 33
        ' The one-click button: right end of the tool strip row, the strip ends before it.
        Button15.Width = Math.Max(200, Button15.Padding.Left + TextRenderer.MeasureText(Button15.Text, Button15.Font).Width + Label16.Width + 30)
        If ToolStrip1.Parent Is Me Then
            Button15.Left = ClientSize.Width - Button15.Width - 6
            Button15.Top = ToolStrip1.Top + (ToolStrip1.Height - Button15.Height) \ 2
            ToolStrip1.Width = Button15.Left - ToolStrip1.Left - 6
        End If
        Label16.Left = Button15.Width - Label16.Width - 6
        Label16.Top = (Button15.Height - Label16.Height) \ 2
    End Sub

    ''' <summary>
    ''' The tool strip items and count labels of tab TabIndex: select/deselect on the check lists
    ''' (0-3), delete on 0-5, refresh on 0, 1 and 3-5, add on the startup tab, one filter per list
    ''' (1 registry, 2 disk, 3 history, 4 startup), counts in label 1 (registry), 2 (disk) or 5.
    ''' </summary>
    Public Sub SetCTRL(ByVal TabIndex As Integer)
        Dim t As Integer = TabIndex
        ToolStripButton5.Visible = t >= 0 And t <= 3
        ToolStripButton6.Visible = ToolStripButton5.Visible
        ToolStripDropDownButton1.Visible = t = 0
        ToolStripDropDownButton2.Visible = t = 1
        ToolStripDropDownButton3.Visible = t = 2
        ToolStripDropDownButton4.Visible = t = 4
        ToolStripSeparator1.Visible = ToolStripButton5.Visible And t <> 3 And t <> 5
        ToolStripButton1.Visible = t >= 0 And t <= 5
        ToolStripSeparator2.Visible = ToolStripButton1.Visible
        ToolStripButton3.Visible = t = 0 Or t = 1 Or (t >= 3 And t <= 5)
        ToolStripButton4.Visible = t = 4
        ToolStripSeparator3.Visible = ToolStripButton3.Visible
        ToolStripSeparator4.Visible = ToolStripButton3.Visible Or ToolStripButton1.Visible
        ToolStripLabel1.Visible = t = 0
        ToolStripLabel2.Visible = t = 1
        ToolStripLabel5.Visible = t >= 2 And t <= 5
        ToolStripLabel7.Visible = t >= 0 And t <= 5
        ToolStripSeparator5.Visible = ToolStripLabel7.Visible
        Button25.Visible = t = 5
    End Sub

    ''' <summary>Form14's menu and shown panels inside Form1, under the header, when Form1 hosts them.</summary>
    Public Sub SetSettingPos()
        Dim f As Form14 = My.Forms.m_Form14
        If f Is Nothing OrElse f.GroupBox4.Parent IsNot Me Then Exit Sub
        Dim Top As Integer = ToolStrip1.Top
        Dim Left As Integer = If(SideLayout, Panel3.Width, 0)
        Dim Height As Integer = ClientSize.Height - Top - If(StatusStrip1.Parent Is Me, StatusStrip1.Height, 0)
        f.GroupBox4.SetBounds(Left, Top, f.GroupBox4.Width, Height)
        For Each g As Control In {f.GroupBox1, f.GroupBox2, f.GroupBox5, f.GroupBox6, f.GroupBox7, f.GroupBox11}
            If g.Parent Is Me And g.Visible Then g.SetBounds(f.GroupBox4.Right, Top, ClientSize.Width - f.GroupBox4.Right, Height)
        Next
        f.GroupBox4.BringToFront()
    End Sub

    Private Function ListViews() As ListView()
        Return {ListView1, ListView3, ListView4, ListView5, ListView7, ListView9}
    End Function

    ''' <summary>The width a column was built with (kept the first time it is seen).</summary>
    Private Function DefWidth(ByVal c As ColumnHeader) As Integer
        If Not DefColWidth.ContainsKey(c) Then DefColWidth(c) = c.Width
        Return DefColWidth(c)
    End Function

    ''' <summary>Built widths on every list, no stretching (option "disable auto-stretch").</summary>
    Public Sub SetDefColumNoAuto()
        If SettingAPP(66) <> "1" Then
            ResizedForm()
            Exit Sub
        End If
        For Each lv As ListView In ListViews()
            For Each c As ColumnHeader In lv.Columns
                c.Width = DefWidth(c)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Lays out the header, links, side panel, tool strip and tabs for the window size and layout
    ''' (SettingAPP(51)), or fits the tabs to Form8 while it holds them; then the buttons (SetBtnPos)
    ''' and the column stretch.
    ''' </summary>
    Public Sub ResizedForm()
        If WindowState = FormWindowState.Minimized Then Exit Sub
        Dim Host As Control = TabControl1.Parent
        If Host Is Nothing OrElse Host.ClientSize.Width <= 0 Then Exit Sub
        Dim cw As Integer = ClientSize.Width, ch As Integer = ClientSize.Height
        Dim Bottom As Integer = If(StatusStrip1.Parent Is Me And StatusStrip1.Visible, StatusStrip1.Height, 0)
        If Host Is Me Then
            Dim Head As Integer = If(PictureBox1.Visible, PictureBox1.Height, 40)
            Dim TsTop As Integer = Head + 2
            If SideLayout Then
                Panel3.Left = 0
                Panel3.Top = If(ModernRect, 80, Head)
                Panel3.Width = 254
                Panel3.Height = Math.Max(0, ch - Panel3.Top - Bottom)
                TsTop = Panel3.Top + 2
            ElseIf SettingAPP(51) = "1" AndAlso LinkLabelEx1.Parent Is Me Then
                TsTop = Math.Max(Head, LinkLabelEx1.Bottom) + 4
            End If
            If ToolStrip1.Parent Is Me Then
                ToolStrip1.Left = If(SideLayout, Panel3.Width + 12, 6)
                ToolStrip1.Top = TsTop
                ToolStrip1.Width = cw - ToolStrip1.Left - 6
            End If
            TabControl1.Left = If(SideLayout, Panel3.Width, -1)
            TabControl1.Top = If(ToolStrip1.Visible And ToolStrip1.Parent Is Me, ToolStrip1.Bottom, TsTop) + 2
            TabControl1.Width = cw - TabControl1.Left + 1 + XPsize
            TabControl1.Height = Math.Max(0, ch - TabControl1.Top - Bottom + XPsizeH)
            If My.Forms.m_Form14 IsNot Nothing Then SetSettingPos()
        Else
            TabControl1.Left = -1
            TabControl1.Width = Host.ClientSize.Width + 2 + XPsize
            TabControl1.Height = Math.Max(0, Host.ClientSize.Height - TabControl1.Top - If(StatusStrip1.Parent Is Host, StatusStrip1.Height, 0) + XPsizeH)
            If ToolStrip1.Parent IsNot Me And ToolStrip1.Parent IsNot Nothing Then ToolStrip1.Width = ToolStrip1.Parent.ClientSize.Width - 12
        End If
        SetBtnPos()
        For Each lv As ListView In ListViews()
            For Each c As ColumnHeader In lv.Columns
                DefWidth(c)
            Next
        Next
        If SettingAPP(66) = "1" Then Exit Sub
        For Each lv As ListView In {ListView1, ListView7}
            If lv.Columns.Count >= 4 Then
                Dim w As Integer = Math.Max(60, (lv.Width - lv.Columns(0).Width - lv.Columns(1).Width) \ 2 - 15)
                lv.Columns(2).Width = w
                lv.Columns(3).Width = w
            End If
        Next
        If ListView9.Columns.Count >= 3 Then ListView9.Columns(1).Width = Math.Max(60, ListView9.Width - ListView9.Columns(0).Width - ListView9.Columns(2).Width - 30)
    End Sub

    Private Sub Form1_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        If IsHandleCreated Then ResizedForm()
    End Sub

    ''' <summary>
    ''' Follows new fonts of the tool strip, status strip and the category labels of the scan panel:
    ''' strip heights, label widths and the tick boxes beside them. (Flag is not used.)
    ''' </summary>
    Public Sub AdaptControls(ByVal Flag As Boolean)
        ToolStrip1.Height = Math.Max(42, ToolStrip1.Font.Height + 16)
        StatusStrip1.Height = Math.Max(26, StatusStrip1.Font.Height + 10)
        Dim Labels() As Label = {Label4, Label5, Label6, Label7, Label8, Label9, Label10, Label11, Label12, Label13, Label14, Label15}
        Dim Ticks() As PictureBox = {PictureBox19, PictureBox20, PictureBox21, PictureBox22, PictureBox23, PictureBox24, PictureBox25, PictureBox26, PictureBox27, PictureBox28, PictureBox29, PictureBox30}
        Dim Right As Integer = 0
        For i As Integer = 0 To 11
            If i = 6 Then Labels(i).Left = Right + 40
            If i > 6 Then Labels(i).Left = Labels(6).Left
            Labels(i).Height = Math.Max(30, Labels(i).Font.Height + 12)
            Labels(i).Width = Math.Max(230, TextRenderer.MeasureText(Labels(i).Text, Labels(i).Font).Width + 10)
            Ticks(i).Left = Labels(i).Right + 6
            Ticks(i).Top = Labels(i).Top + (Labels(i).Height - Ticks(i).Height) \ 2
            If i < 6 Then Right = Math.Max(Right, Ticks(i).Right)
        Next
    End Sub

    ''' <summary>Licence-gated parts stay shut in the free edition (tab 6, the deep-scan category).</summary>
    Public Sub ChangeBTNstate()
        If DeleteItemsErr Then
            TabPage10.Enabled = False
            Label15.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Marks the link of the current tab (LinkName, e.g. "linklabelex2") as selected and the others
    ''' as normal; RefreshOnly re-applies the link whose isSelectedItem is set. Icons: the tab
    ''' pictures in the top row, the LinkLabelExN pictures in the side panel, tinted as SetTheme does.
    ''' </summary>
    Public Sub SetLeftTopBTN(ByVal LinkName As String, ByVal RefreshOnly As Boolean)
        Dim Links() As LinkLabelEx = {LinkLabelEx1, LinkLabelEx2, LinkLabelEx3, LinkLabelEx4, LinkLabelEx5, LinkLabelEx6, LinkLabelEx7}
        If RefreshOnly Then
            Dim Sel As LinkLabelEx = Links.FirstOrDefault(Function(l) l.isSelectedItem)
            If Sel IsNot Nothing Then SetLeftTopBTN(Sel.Name, False)
            Exit Sub
        End If
        Dim TopImg() As String = {"tab0a", "tab1b", "tab2", "tab3b", "tab4b", "tab5b", "tab6b"}
        Dim Light() As Color = {Color.FromArgb(255, 138, 139, 144), Color.FromArgb(255, 118, 119, 124), Color.FromArgb(255, 118, 119, 124), Color.FromArgb(255, 138, 139, 144),
                                Color.FromArgb(255, 118, 119, 124), Color.FromArgb(255, 118, 119, 124), Color.FromArgb(255, 118, 119, 124)}
        For i As Integer = 0 To 6
            Dim l As LinkLabelEx = Links(i)
            Dim Img As Image = CType(My.Resources.ResourceManager.GetObject(If(SideLayout, l.Name, TopImg(i))), Image)
            Dim Tint As Color = If(SetColorTheme = 1, If(i = 3, Color.FromArgb(255, 70, 133, 135), Color.CadetBlue), Light(i))
            l.isSelectedItem = LCase(l.Name) = LCase(LinkName)
            Dim FontColor As Color = If(l.isSelectedItem And SideLayout, LeftLinkSelFontColor, LeftLinkDefFontColor)
            l.ForeColor = FontColor
            l.LinkColor = FontColor
            l.ActiveLinkColor = FontColor
            l.VisitedLinkColor = FontColor
            l.Font = New Font(l.Font, If(l.isSelectedItem And SetColorTheme <> 1, FontStyle.Bold, FontStyle.Regular))
            If Img Is Nothing Then Continue For
            If l.isSelectedItem And SideLayout Then
                l.Image = RecolorImg(RecolorImg(Img, LeftLinkImgDefBaseColor, LeftLinkImgDefColor), LeftLinkImgSelBaseColor, LeftLinkImgSelColor)
            Else
                l.Image = RecolorImg(Img, LeftLinkImgDefBaseColor, Tint)
            End If
        Next
    End Sub

#End Region

#Region "Theme switch"

    ''' <summary>
    ''' The header's theme button: light and dark palettes in turn, kept in [UI] Dark (SettingAPP(52)),
    ''' for Form1 and every open window.
    ''' </summary>
    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        SettingAPP(52) = If(SetColorTheme = 1, "0", "1")
        writeINI(AppPath(False) & ConfPatch, "UI", "Dark", SettingAPP(52), False)
        Dim Modern As Boolean = SettingAPP(51) = "1" Or SettingAPP(51) = "3"
        Dim Theme As CurTheme
        If SettingAPP(52) = "1" Then
            Theme = If(Modern, CurTheme.ModernDark, CurTheme.ClassicDark)
        Else
            Theme = If(Modern, CurTheme.Modern, CurTheme.Classic)
        End If
        SetTheme(Me, Theme, False)
        SetFont(1, CInt(Val(SettingAPP(71))), CInt(Val(SettingAPP(84))))
        SetPB(If(SetColorTheme = 0, SettingAPP(82), SettingAPP(95)))
        SetLeftTopBTN("", True)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
            If f IsNot Me And f.Visible Then SetTheme(f, Theme, False)
        Next
        Invalidate(True)
    End Sub

#End Region

End Class
