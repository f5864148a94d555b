' Applies one of the app's themes to a window's frame and chrome. It mixes Desktop Window Manager
' calls with WinForms property changes. SetHeaderApp reads numbered SettingAPP entries to pick
' header, border, caption and status colors. It switches the title bar between light and dark
' mode, extends the DWM frame into Form1's client area by fixed margins, and restyles controls on
' Form1 and Form14. IsModernLeft and ModernRect are module-level flags it shares with the rest of
' UI; Form14's styling reads the IsModernLeft left by an earlier call for Form1, so Form1 should
' be themed first.
Imports System.Runtime.InteropServices

Partial Module UI
    ''' <summary>
    ''' Each theme branch runs in the same order: tab-header visibility, layout flags, frame margins
    ''' (Form1 only), the dark-mode attribute, Windows 11 border and caption colors, then control
    ''' colors. GetColorWindow runs before the Try, so an exception from it is not caught here.
    ''' Inside the Try the Catch discards every exception. A failure partway through a branch
    ''' therefore keeps the attributes already set and skips the rest, while the Form1 tab-caption
    ''' step below still runs. Several branches change Form1 controls even when frm is another form.
    ''' </summary>
    Public Function SetHeaderApp(ByVal frm As Form, Optional ByVal setTheme As CurTheme = CurTheme.Classic, Optional ByVal iDarkMode As Boolean = False) As Boolean
        GetColorWindow()
        Try
            Dim rttr As DWMWINDOWATTRIBUTE
            Dim i As Integer
            Dim dbBlue As Integer = ColorTranslator.ToWin32(Color.Wheat)
            ' MARGINS for DwmExtendFrameIntoClientArea, in pixels. All-zero margins return the
            ' window to its normal frame; larger values pull the frame backdrop that far into the
            ' client area.
            Dim iMargins As MARGINS
            Select Case setTheme
                Case CurTheme.Classic
                    ' SettingAPP(51) selects the header layout. Only "2" hides Form1's tab strip
                    ' here; "0", "1", "3", empty or any other value keep it visible.
                    Select Case SettingAPP(51)
                        Case "0" : Form1.TabControl1.ShowTabHeader = True
                        Case "2" : Form1.TabControl1.ShowTabHeader = False
                        Case Else : Form1.TabControl1.ShowTabHeader = True
                    End Select
                    ' Only a call for Form1 resets IsModernLeft, so a later call for another form
                    ' still sees the layout chosen for Form1. ModernRect is reset whatever frm is.
                    If frm Is Form1 Then IsModernLeft = False
                    ModernRect = False
                    ' Frame and title-bar work is gated on IsWindows10OrNewer(17763). When it is
                    ' false, this branch changes only the tab header and the two flags, and
                    ' PictureBox1 is left as it was.
                    If IsWindows10OrNewer(17763) Then
                        If frm Is Form1 Then
                            ' Zero margins undo an extension left by a Modern theme (80 px top, or
                            ' 254 px left), so switching back to Classic restores the plain frame.
                            iMargins.cxLeftWidth = 0
                            iMargins.cxRightWidth = 0
                            iMargins.cyTopHeight = 0
                            iMargins.cyBottomHeight = 0
                            DwmExtendFrameIntoClientArea(frm.Handle, iMargins)
                        End If
                        ' The immersive dark-mode attribute has a different id on builds before
                        ' 18985. The older id is the default and the newer one replaces it when
                        ' the check passes. The value 0 asks DWM for a light title bar.
                        rttr = DWMWINDOWATTRIBUTE.DWMWA_USE_IMMERSIVE_DARK_MODE_BEFORE_20H1
                        If IsWindows10OrNewer(18985) = True Then rttr = DWMWINDOWATTRIBUTE.DWMWA_USE_IMMERSIVE_DARK_MODE
                        DwmSetWindowAttribute(frm.Handle, rttr, 0, Marshal.SizeOf(Of UInteger))
                        ' DWMWA_BORDER_COLOR, DWMWA_CAPTION_COLOR and DWMWA_TEXT_COLOR exist only
                        ' from Windows 11, hence the 22000 check. For these, -1 is
                        ' DWMWA_COLOR_DEFAULT (0xFFFFFFFF) and -2 is DWMWA_COLOR_NONE.
                        If IsWindows10OrNewer(22000) = True Then
                            ' Val turns an empty or non-numeric SettingAPP(47) into 0. Only a
                            ' positive number applies the custom iWColor border; anything else
                            ' restores the system border color.
                            If Val(SettingAPP(47)) > 0 Then
                                DwmSetWindowAttribute(frm.Handle, DWMWINDOWATTRIBUTE.DWMWA_BORDER_COLOR, ColorTranslator.ToWin32(iWColor), Marshal.SizeOf(Of UInteger))
                            Else
                                DwmSetWindowAttribute(frm.Handle, DWMWINDOWATTRIBUTE.DWMWA_BORDER_COLOR, -1, Marshal.SizeOf(Of UInteger))
                            End If
                            ' SettingAPP(48) follows the same rule for the second border
                            ' attribute: iBcolor when positive, -1 otherwise.
                            If Val(SettingAPP(48)) > 0 Then
                                DwmSetWindowAttribute(frm.Handle, DWMWINDOWATTRIBUTE.DWMWA_BORDER_COLOR_2, ColorTranslator.ToWin32(iBcolor), Marshal.SizeOf(Of UInteger))
                            Else
                                DwmSetWindowAttribute(frm.Handle, DWMWINDOWATTRIBUTE.DWMWA_BORDER_COLOR_2, -1, Marshal.SizeOf(Of UInteger))
                            End If
                            DwmSetWindowAttribute(frm.Handle, DWMWINDOWATTRIBUTE.DWMWA_TEXT_COLOR, -1, Marshal.SizeOf(Of UInteger))
                        End If
                        ' Header strip: SettingAPP(50) = "1" gives a flat RGB(243,243,243) strip
                        ' with no image. Any other value keeps the MatteBlue image and passes the
                        ' same setting string to Form1.SetHeaders.
                        If SettingAPP(50) = "1" Then
                            Form1.PictureBox1.BackColor = Color.FromArgb(255, 243, 243, 243)
                            Form1.PictureBox1.BackgroundImage = Nothing
                        Else
                            Form1.PictureBox1.BackgroundImage = My.Resources.MatteBlue
                            Form1.SetHeaders(SettingAPP(50))
                        End If
                    End If
                ' Mirrors Classic but turns dark mode on and reads its own settings: 97 for the
                ' caption, 99 for the second border attribute and 88 for the header strip.
                Case CurTheme.ClassicDark
                    Select Case SettingAPP(51)
                        Case "0" : Form1.TabControl1.ShowTabHeader = True
                        Case "2" : Form1.TabControl1.ShowTabHeader = False
                        Case Else : Form1.TabControl1.ShowTabHeader = True
                    End Select
                    If frm Is Form1 Then IsModernLeft = False
                    ModernRect = False
                    If IsWindows10OrNewer(17763) Then
                        If frm Is Form1 Then
                            iMargins.cxLeftWidth = 0
                            iMargins.cxRightWidth = 0
                            iMargins.cyTopHeight = 0
                            iMargins.cyBottomHeight = 0
                            DwmExtendFrameIntoClientArea(frm.Handle, iMargins)
                        End If
                        rttr = DWMWINDOWATTRIBUTE.DWMWA_USE_IMMERSIVE_DARK_MODE_BEFORE_20H1
                        If IsWindows10OrNewer(18985) = True Then rttr = DWMWINDOWATTRIBUTE.DWMWA_USE_IMMERSIVE_DARK_MODE
                        ' Value 1 requests the dark title bar.
                        DwmSetWindowAttribute(frm.Handle, rttr, 1, Marshal.SizeOf(Of UInteger))
                        If IsWindows10OrNewer(22000) = True Then
                            ' -2 (DWMWA_COLOR_NONE) removes the Windows 11 window border.
                            DwmSetWindowAttribute(frm.Handle, DWMWINDOWATTRIBUTE.DWMWA_BORDER_COLOR, -2, Marshal.SizeOf(Of UInteger))
                            ' A positive SettingAPP(97) forces a flat RGB(32,32,32) caption.
                            ' ToWin32 packs a color as 0x00BBGGRR, so this is &H202020 = 2105376.
                            If Val(SettingAPP(97)) > 0 Then
                                dbBlue = ColorTranslator.ToWin32(Color.FromArgb(255, 32, 32, 32))
                                DwmSetWindowAttribute(frm.Handle, DWMWINDOWATTRIBUTE.DWMWA_CAPTION_COLOR, dbBlue, Marshal.SizeOf(Of UInteger))
                            Else
                                ' Otherwise, builds from 22621 get value 2 through the second
                                ' caption attribute, and builds 22000 to 22620 fall back to the
                                ' same flat dark caption color.
                                If IsWindows10OrNewer(22621) = True Then
                                    DwmSetWindowAttribute(frm.Handle, DWMWINDOWATTRIBUTE.DWMWA_CAPTION_COLOR_2, 2, Marshal.SizeOf(Of UInteger))
                                Else
                                    dbBlue = ColorTranslator.ToWin32(Color.FromArgb(255, 32, 32, 32))
                                    DwmSetWindowAttribute(frm.Handle, DWMWINDOWATTRIBUTE.DWMWA_CAPTION_COLOR, dbBlue, Marshal.SizeOf(Of UInteger))
                                End If
                            End If
                            If Val(SettingAPP(99)) > 0 Then
                                DwmSetWindowAttribute(frm.Handle, DWMWINDOWATTRIBUTE.DWMWA_BORDER_COLOR_2, ColorTranslator.ToWin32(iBcolor), Marshal.SizeOf(Of UInteger))
                            Else
                                DwmSetWindowAttribute(frm.Handle, DWMWINDOWATTRIBUTE.DWMWA_BORDER_COLOR_2, -1, Marshal.SizeOf(Of UInteger))
                            End If
                        Else
                        End If
                        ' Here "0" picks the flat dark strip, whereas the light Classic case tests
                        ' SettingAPP(50) for "1". Any other value uses MatteBlue plus SetHeaders.
                        If SettingAPP(88) = "0" Then
                            Form1.PictureBox1.BackColor = Color.FromArgb(255, 32, 32, 32)
                            Form1.PictureBox1.BackgroundImage = Nothing
                        Else
                            Form1.PictureBox1.BackgroundImage = My.Resources.MatteBlue
                            Form1.SetHeaders(SettingAPP(88))
                        End If
                    End If
                ' Modern keeps a light title bar. On Form1 it extends the frame 80 px down from
                ' the top, and also 254 px in from the left when the side-panel layout is chosen.
                Case CurTheme.Modern
                    Form1.TabControl1.ShowTabHeader = False
                    ' On builds before 17763 this branch only sets ModernRect (in the Else at the
                    ' end) and makes no DWM call.
                    If IsWindows10OrNewer(17763) Then
                        If frm Is Form1 Then IsModernLeft = False
                        ModernRect = True
                        ' The left side panel needs all four conditions: SettingAPP(51) exactly
                        ' "3", SettingAPP(47) exactly "0", build 22000 or later, and frm being
                        ' Form1. These are string comparisons, so an empty value never enables it,
                        ' unlike the Val tests further down where empty counts as 0.
                        If SettingAPP(51) = "3" Then
                            If SettingAPP(47) = "0" Then
                                If IsWindows10OrNewer(22000) = True Then
                                    If frm Is Form1 Then
                                        IsModernLeft = True
                                        ' Invalidate followed by Update repaints Form1
                                        ' synchronously, before the margins change.
                                        Form1.Invalidate()
                                        Form1.Update()
                                        ' 254 px left and 80 px top: the extended frame covers a
                                        ' left column as well as the header band.
                                        iMargins.cxLeftWidth = 254
                                        iMargins.cxRightWidth = 0
                                        iMargins.cyTopHeight = 80
                                        iMargins.cyBottomHeight = 0
                                        DwmExtendFrameIntoClientArea(frm.Handle, iMargins)
                                    End If
                                End If
                            End If
                        End If
                        ' Without the left layout, only the 80 px top band is extended. For a form
                        ' other than Form1, IsModernLeft here is the value left by the last call
                        ' for Form1.
                        If IsModernLeft = False Then
                            If frm Is Form1 Then
                                Form1.Invalidate()
                                Form1.Update()

                                iMargins.cxLeftWidth = 0
                                iMargins.cxRightWidth = 0
                                iMargins.cyTopHeight = 80
                                iMargins.cyBottomHeight = 0
                                DwmExtendFrameIntoClientArea(frm.Handle, iMargins)
                            End If
                        End If
                        ' Left-panel styling sets the backgrounds to Transparent over the extended
                        ' area. UseCompatibleTextRendering = True switches the links from GDI
                        ' TextRenderer to GDI+ Graphics drawing.
                        If IsModernLeft = True Then
                            If frm Is Form1 Then
                                Form1.Panel3.BackColor = System.Drawing.Color.Transparent
                                Form1.StatusStrip1.BackColor = System.Drawing.Color.Transparent
                                Form1.LinkLabelEx1.UseCompatibleTextRendering = True
                                Form1.LinkLabelEx2.UseCompatibleTextRendering = True
                                Form1.LinkLabelEx3.UseCompatibleTextRendering = True
                                Form1.LinkLabelEx4.UseCompatibleTextRendering = True
                                Form1.LinkLabelEx5.UseCompatibleTextRendering = True
                                Form1.LinkLabelEx6.UseCompatibleTextRendering = True
                                Form1.LinkLabelEx7.UseCompatibleTextRendering = True
                                ' Each status item is given the strip's color explicitly, indexes
                                ' 0 to Count-1; an empty strip skips the loop.
                                For i = 0 To Form1.StatusStrip1.Items.Count - 1
                                    Form1.StatusStrip1.Items(i).BackColor = Form1.StatusStrip1.BackColor
                                Next
                            End If
                            ' IsModernLeft was set only while SettingAPP(47) was "0". The Else
                            ' branch, which paints Form14's panel with LeftPanelBg and uses GDI
                            ' text, is reached only if that setting changed after Form1 was
                            ' themed.
                            If frm Is Form14 Then
                                If SettingAPP(47) = "0" Then
                                    Form14.GroupBox4.BackColor = Color.Transparent
                                    Form14.GroupBox4.BorderColor = Color.Transparent
                                    Form14.PictureBox9.BackColor = Color.Transparent

                                    Form14.LinkLabel19.UseCompatibleTextRendering = True
                                    Form14.LinkLabel20.UseCompatibleTextRendering = True
                                    Form14.LinkLabel22.UseCompatibleTextRendering = True
                                    Form14.LinkLabel24.UseCompatibleTextRendering = True
                                    Form14.LinkLabel40.UseCompatibleTextRendering = True
                                    Form14.LinkLabel5.UseCompatibleTextRendering = True
                                    Form14.LinkLabel3.UseCompatibleTextRendering = True
                                Else
                                    Form14.GroupBox4.BackColor = LeftPanelBg
                                    Form14.GroupBox4.BorderColor = LeftPanelBorderBg
                                    Form14.PictureBox9.BackColor = LeftPanelBg
                                    Form14.LinkLabel19.UseCompatibleTextRendering = False
                                    Form14.LinkLabel20.UseCompatibleTextRendering = False
                                    Form14.LinkLabel22.UseCompatibleTextRendering = False
                                    Form14.LinkLabel24.UseCompatibleTextRendering = False
                                    Form14.LinkLabel40.UseCompatibleTextRendering = False
                                    Form14.LinkLabel5.UseCompatibleTextRendering = False
                                    Form14.LinkLabel3.UseCompatibleTextRendering = False
                                End If
                                ' The labels copy GroupBox4's color afterwards, so they match
                                ' whichever branch ran above.
                                Form14.LinkLabel19.BackColor = Form14.GroupBox4.BackColor
                                Form14.LinkLabel20.BackColor = Form14.GroupBox4.BackColor
                                Form14.LinkLabel22.BackColor = Form14.GroupBox4.BackColor
                                Form14.LinkLabel24.BackColor = Form14.GroupBox4.BackColor
                                Form14.LinkLabel40.BackColor = Form14.GroupBox4.BackColor
                                Form14.LinkLabel5.BackColor = Form14.GroupBox4.BackColor
                                Form14.LinkLabel3.BackColor = Form14.GroupBox4.BackColor
                            End If
                        Else 'Если боковая панель не активна
                            ' Without the side panel, Form1's Panel3 keeps the solid LeftPanelBg.
                            ' The status strip is transparent only for header layout "3";
                            ' otherwise it takes StatusBgColor.
                            If frm Is Form1 Then
                                Form1.Panel3.BackColor = LeftPanelBg
                                If SettingAPP(51) = "3" Then
                                    Form1.StatusStrip1.BackColor = Color.Transparent
                                    For i = 0 To Form1.StatusStrip1.Items.Count - 1
                                        Form1.StatusStrip1.Items(i).BackColor = Form1.StatusStrip1.BackColor
                                    Next
                                Else : Form1.StatusStrip1.BackColor = StatusBgColor
                                End If

                                ' GDI+ text rendering is used for the links only in header layout
                                ' "1"; every other value uses GDI.
                                If SettingAPP(51) = "1" Then
                                    Form1.LinkLabelEx1.UseCompatibleTextRendering = True
                                    Form1.LinkLabelEx2.UseCompatibleTextRendering = True
                                    Form1.LinkLabelEx3.UseCompatibleTextRendering = True
                                    Form1.LinkLabelEx4.UseCompatibleTextRendering = True
                                    Form1.LinkLabelEx5.UseCompatibleTextRendering = True
                                    Form1.LinkLabelEx6.UseCompatibleTextRendering = True
                                    Form1.LinkLabelEx7.UseCompatibleTextRendering = True
                                Else
                                    Form1.LinkLabelEx1.UseCompatibleTextRendering = False
                                    Form1.LinkLabelEx2.UseCompatibleTextRendering = False
                                    Form1.LinkLabelEx3.UseCompatibleTextRendering = False
                                    Form1.LinkLabelEx4.UseCompatibleTextRendering = False
                                    Form1.LinkLabelEx5.UseCompatibleTextRendering = False
                                    Form1.LinkLabelEx6.UseCompatibleTextRendering = False
                                    Form1.LinkLabelEx7.UseCompatibleTextRendering = False
                                End If
                            End If
                            ' Form14 gets solid panel colors and GDI text whenever the side panel
                            ' is off.
                            If frm Is Form14 Then
                                Form14.GroupBox4.BackColor = LeftPanelBg
                                Form14.GroupBox4.BorderColor = LeftPanelBorderBg
                                Form14.PictureBox9.BackColor = LeftPanelBg

                                Form14.GroupBox4.BackColor = LeftPanelBg
                                Form14.GroupBox4.BorderColor = LeftPanelBorderBg

                                Form14.LinkLabel19.UseCompatibleTextRendering = False
                                Form14.LinkLabel20.UseCompatibleTextRendering = False
                                Form14.LinkLabel22.UseCompatibleTextRendering = False
                                Form14.LinkLabel24.UseCompatibleTextRendering = False
                                Form14.LinkLabel40.UseCompatibleTextRendering = False
                                Form14.LinkLabel5.UseCompatibleTextRendering = False
                                Form14.LinkLabel3.UseCompatibleTextRendering = False
                            End If
                        End If
                        ' Light title bar, chosen the same way as in Classic.
                        rttr = DWMWINDOWATTRIBUTE.DWMWA_USE_IMMERSIVE_DARK_MODE_BEFORE_20H1
                        If IsWindows10OrNewer(18985) = True Then rttr = DWMWINDOWATTRIBUTE.DWMWA_USE_IMMERSIVE_DARK_MODE
                        DwmSetWindowAttribute(frm.Handle, rttr, 0, Marshal.SizeOf(Of UInteger))
                        If IsWindows10OrNewer(22000) = True Then
                            ' The border starts as none (-2). Only SettingAPP(47) values other
                            ' than "1" that pass the Val test replace it with iWColor below.
                            DwmSetWindowAttribute(frm.Handle, DWMWINDOWATTRIBUTE.DWMWA_BORDER_COLOR, -2, Marshal.SizeOf(Of UInteger))
                            ' SettingAPP(47) cases: "1" sets the second caption attribute to 1 and
                            ' a flat RGB(243,243,243) caption (&HF3F3F3 = 15987699). "2" or any
                            ' larger number gives the iWColor border and value 2. Zero, empty,
                            ' negative or non-numeric values fall through to the build check.
                            If Val(SettingAPP(47)) > 0 Then
                                If SettingAPP(47) = "1" Then
                                    DwmSetWindowAttribute(frm.Handle, DWMWINDOWATTRIBUTE.DWMWA_CAPTION_COLOR_2, 1, Marshal.SizeOf(Of UInteger))
                                    dbBlue = ColorTranslator.ToWin32(Color.FromArgb(255, 243, 243, 243))
                                    DwmSetWindowAttribute(frm.Handle, DWMWINDOWATTRIBUTE.DWMWA_CAPTION_COLOR, dbBlue, Marshal.SizeOf(Of UInteger))
                                Else
                                    DwmSetWindowAttribute(frm.Handle, DWMWINDOWATTRIBUTE.DWMWA_BORDER_COLOR, ColorTranslator.ToWin32(iWColor), Marshal.SizeOf(Of UInteger))
                                    DwmSetWindowAttribute(frm.Handle, DWMWINDOWATTRIBUTE.DWMWA_CAPTION_COLOR_2, 2, Marshal.SizeOf(Of UInteger))
                                End If
                            Else
                                ' Builds from 22621 use value 2 on the second caption attribute;
                                ' builds 22000 to 22620 get the flat light caption instead.
                                If IsWindows10OrNewer(22621) = True Then
                                    DwmSetWindowAttribute(frm.Handle, DWMWINDOWATTRIBUTE.DWMWA_CAPTION_COLOR_2, 2, Marshal.SizeOf(Of UInteger))
                                Else
                                    dbBlue = ColorTranslator.ToWin32(Color.FromArgb(255, 243, 243, 243))
                                    DwmSetWindowAttribute(frm.Handle, DWMWINDOWATTRIBUTE.DWMWA_CAPTION_COLOR, dbBlue, Marshal.SizeOf(Of UInteger))
                                End If
                            End If
                            ' Caption text color is reset to the system default (-1) on every path
                            ' through this block.
                            DwmSetWindowAttribute(frm.Handle, DWMWINDOWATTRIBUTE.DWMWA_TEXT_COLOR, -1, Marshal.SizeOf(Of UInteger))
                            ' SettingAPP(48) > 0 applies iBcolor to the second border attribute,
                            ' otherwise -1, the same rule as Classic.
                            If Val(SettingAPP(48)) > 0 Then
                                DwmSetWindowAttribute(frm.Handle, DWMWINDOWATTRIBUTE.DWMWA_BORDER_COLOR_2, ColorTranslator.ToWin32(iBcolor), Marshal.SizeOf(Of UInteger))
                            Else
                                DwmSetWindowAttribute(frm.Handle, DWMWINDOWATTRIBUTE.DWMWA_BORDER_COLOR_2, -1, Marshal.SizeOf(Of UInteger))
                            End If
                        Else
                        End If
                    Else
                        ' Older builds get only the flag; no margins, colors or control changes
                        ' are applied.
                        ModernRect = True
                    End If
                ' ModernDark and ModernGame share one branch: dark title bar, the top band
                ' extended 80 px on Form1, and no side panel.
                Case CurTheme.ModernDark, CurTheme.ModernGame
                    Form1.TabControl1.ShowTabHeader = False
                    ' The side panel is never used in the dark modern themes, so a call for Form1
                    ' clears the flag.
                    If frm Is Form1 Then IsModernLeft = False
                    ' Unlike the light Modern case, the status strip color is set before the build
                    ' check and for any frm. It therefore changes even on builds below 17763.
                    If SettingAPP(51) = "3" Then
                        Form1.StatusStrip1.BackColor = Color.Transparent
                        For i = 0 To Form1.StatusStrip1.Items.Count - 1
                            Form1.StatusStrip1.Items(i).BackColor = Form1.StatusStrip1.BackColor
                        Next
                    Else : Form1.StatusStrip1.BackColor = StatusBgColor
                    End If
                    If IsWindows10OrNewer(17763) Then
                        ModernRect = True
                        If frm Is Form1 Then
                            ' Refresh repaints Form1 synchronously before the frame extension
                            ' changes.
                            Form1.Refresh()
                            iMargins.cxLeftWidth = 0
                            iMargins.cxRightWidth = 0
                            iMargins.cyTopHeight = 80
                            iMargins.cyBottomHeight = 0
                            DwmExtendFrameIntoClientArea(frm.Handle, iMargins)
                        End If
                        rttr = DWMWINDOWATTRIBUTE.DWMWA_USE_IMMERSIVE_DARK_MODE_BEFORE_20H1
                        If IsWindows10OrNewer(18985) = True Then rttr = DWMWINDOWATTRIBUTE.DWMWA_USE_IMMERSIVE_DARK_MODE
                        DwmSetWindowAttribute(frm.Handle, rttr, 1, Marshal.SizeOf(Of UInteger))
                        If IsWindows10OrNewer(22000) = True Then
                            DwmSetWindowAttribute(frm.Handle, DWMWINDOWATTRIBUTE.DWMWA_BORDER_COLOR, -2, Marshal.SizeOf(Of UInteger))
                            ' A positive SettingAPP(97) sets both the flat RGB(32,32,32) caption
                            ' and value 1 on the second caption attribute. Otherwise the build
                            ' decides, as in ClassicDark.
                            If Val(SettingAPP(97)) > 0 Then
                                dbBlue = ColorTranslator.ToWin32(Color.FromArgb(255, 32, 32, 32))
                                DwmSetWindowAttribute(frm.Handle, DWMWINDOWATTRIBUTE.DWMWA_CAPTION_COLOR, dbBlue, Marshal.SizeOf(Of UInteger))
                                DwmSetWindowAttribute(frm.Handle, DWMWINDOWATTRIBUTE.DWMWA_CAPTION_COLOR_2, 1, Marshal.SizeOf(Of UInteger))
                            Else
                                If IsWindows10OrNewer(22621) = True Then
                                    DwmSetWindowAttribute(frm.Handle, DWMWINDOWATTRIBUTE.DWMWA_CAPTION_COLOR_2, 2, Marshal.SizeOf(Of UInteger))
                                Else
                                    dbBlue = ColorTranslator.ToWin32(Color.FromArgb(255, 32, 32, 32))
                                    DwmSetWindowAttribute(frm.Handle, DWMWINDOWATTRIBUTE.DWMWA_CAPTION_COLOR, dbBlue, Marshal.SizeOf(Of UInteger))
                                End If
                            End If
                            ' SettingAPP(99) governs the second border attribute exactly as in
                            ' ClassicDark.
                            If Val(SettingAPP(99)) > 0 Then
                                DwmSetWindowAttribute(frm.Handle, DWMWINDOWATTRIBUTE.DWMWA_BORDER_COLOR_2, ColorTranslator.ToWin32(iBcolor), Marshal.SizeOf(Of UInteger))
                            Else
                                DwmSetWindowAttribute(frm.Handle, DWMWINDOWATTRIBUTE.DWMWA_BORDER_COLOR_2, -1, Marshal.SizeOf(Of UInteger))
                            End If
                        Else
                        End If
                    End If
            End Select
        Catch ex As Exception
        End Try

        ' Runs after the Try, for Form1 only, whichever theme ran or failed. It indexes tab pages
        ' 0 to 6, so TabControl1 must hold at least seven pages; with fewer, the exception raised
        ' here is not caught by this method.
        If frm Is Form1 Then
            If Form1.TabControl1.ShowTabHeader Then
                ' Captions come from LanguageBD entries 202, 203, 204, 206, 207, 208 and 209, in
                ' that order; 205 is skipped. When SetColorTheme is 1, each caption gets one
                ' trailing space appended.
                If SetColorTheme = 1 Then
                    Form1.TabControl1.TabPages(0).Text = LanguageBD(202) & " "
                    Form1.TabControl1.TabPages(1).Text = LanguageBD(203) & " "
                    Form1.TabControl1.TabPages(2).Text = LanguageBD(204) & " "
                    Form1.TabControl1.TabPages(3).Text = LanguageBD(206) & " "
                    Form1.TabControl1.TabPages(4).Text = LanguageBD(207) & " "
                    Form1.TabControl1.TabPages(5).Text = LanguageBD(208) & " "
                    Form1.TabControl1.TabPages(6).Text = LanguageBD(209) & " "
                Else
                    Form1.TabControl1.TabPages(0).Text = LanguageBD(202)
                    Form1.TabControl1.TabPages(1).Text = LanguageBD(203)
                    Form1.TabControl1.TabPages(2).Text = LanguageBD(204)
                    Form1.TabControl1.TabPages(3).Text = LanguageBD(206)
                    Form1.TabControl1.TabPages(4).Text = LanguageBD(207)
                    Form1.TabControl1.TabPages(5).Text = LanguageBD(208)
                    Form1.TabControl1.TabPages(6).Text = LanguageBD(209)
                End If
            Else
                ' A hidden header still gets single-space captions instead of the language text.
                Form1.TabControl1.TabPages(0).Text = " "
                Form1.TabControl1.TabPages(1).Text = " "
                Form1.TabControl1.TabPages(2).Text = " "
                Form1.TabControl1.TabPages(3).Text = " "
                Form1.TabControl1.TabPages(4).Text = " "
                Form1.TabControl1.TabPages(5).Text = " "
                Form1.TabControl1.TabPages(6).Text = " "
            End If
            ' Button placement and a repaint come last, after the margins and captions have
            ' changed.
            Form1.SetBtnPos()
            Form1.Invalidate()
        End If
    End Function
End Module
