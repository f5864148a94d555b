' Routes window-long reads and writes to the 32- or 64-bit native helper. SetFont turns a size
' code into a base point size and a font code into a base Font, updates shared state (iHint and,
' in the dark theme, four text colours), then switches on a form number to give that form's
' controls the base font and a series of derived fonts. Many derived fonts reuse the family of the
' font built just before them, so the order of assignments inside each form block matters. The
' structures, enums and delegate at the end give the shapes of native window and
' desktop-composition data.
Imports System.Runtime.ConstrainedExecution
Imports System.Runtime.InteropServices
Imports System.Security
Imports Microsoft.Win32
Partial Module UI

#Region "32/64-bit values"
    ''' <summary>
    ''' A 4-byte IntPtr means a 32-bit process, which uses the plain entry point; any other pointer
    ''' size uses the pointer-sized 64-bit entry point.
    ''' </summary>
    Public Function GetWindowLong(ByVal hWnd As IntPtr, ByVal nIndex As Integer) As Integer
        If IntPtr.Size = 4 Then Return GetWindowLong32(hWnd, nIndex) _
        Else : Return GetWindowLongPtr64(hWnd, nIndex)
    End Function

    ''' <summary>
    ''' Routes by pointer size in the same way as GetWindowLong; dwNewLong is an Integer in both
    ''' branches, so only 32-bit values pass through this wrapper.
    ''' </summary>
    Public Function SetWindowLong(ByVal hWnd As IntPtr, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer
        If IntPtr.Size = 4 Then
            Return SetWindowLongPtr32(hWnd, nIndex, dwNewLong)
        Else : Return SetWindowLongPtr64(hWnd, nIndex, dwNewLong)
        End If
    End Function
#End Region

    ''' <summary>
    ''' Members count up from Classic = 0, so ModernGame is 4; inserting a member in the middle
    ''' shifts every later value.
    ''' </summary>
    Enum CurTheme
        Classic = 0
        ClassicDark
        Modern
        ModernDark
        ModernGame
    End Enum

    ''' <summary>
    ''' Dark is 1, the number SetFont compares SetColorTheme against when it decides whether to
    ''' recolour text.
    ''' </summary>
    Enum ColorTheme
        Light = 0
        Dark = 1
    End Enum

    '------------------------------------------------------------------------------------------------------
    Public Function SetFont(ByVal Frm As Integer, ByVal size As Integer, Optional fname As Integer = 0) As Boolean
        ' size must be 0, 1 or 2 (base 9, 9.75 or 11.25 points), because any other value leaves
        ' tmpS at 0 and the Font constructor rejects a zero size. fname values outside 0–4 fall
        ' back to the same font as 0. The fname step runs for every Frm, so iHint and the dark
        ' palette change even when no form branch matches.
        Dim tmpF As Font
        Dim tmpS As Single
        ' iH is used only when Form1 centres Label16: 0 for the fname 0 family and the fallback, 1
        ' for the other families.
        Dim iH As Integer

        Select Case size
            Case 0
                tmpS = 9
            Case 1
                tmpS = 9.75
            Case 2
                tmpS = 11.25
        End Select

        Select Case fname
            Case 0
                tmpF = New Font("Microsoft Sans Serif", tmpS, FontStyle.Regular)
                iH = 0
                ' iHint is module-level state: True for this family and the fallback, False for
                ' the other four.
                iHint = True
                ' The four shared text colours are rewritten only in the dark theme. This family
                ' and the fallback get grey 200, and the others get 210. In the light theme the
                ' existing colours stay as they are.
                If SetColorTheme = 1 Then
                    LVFontColor = Color.FromArgb(255, 200, 200, 200)
                    LblFontColor = Color.FromArgb(255, 200, 200, 200)
                    LeftLinkDefFontColor = Color.FromArgb(255, 200, 200, 200)
                    ComboForeColor = Color.FromArgb(255, 200, 200, 200)
                End If
            Case 1
                tmpF = New Font("Segoe UI", tmpS, FontStyle.Regular)
                iH = 1
                iHint = False
                If SetColorTheme = 1 Then
                    LVFontColor = Color.FromArgb(255, 210, 210, 210)
                    LblFontColor = Color.FromArgb(255, 210, 210, 210)
                    LeftLinkDefFontColor = Color.FromArgb(255, 210, 210, 210)
                    ComboForeColor = Color.FromArgb(255, 210, 210, 210)
                End If
            Case 2
                tmpF = New Font("Segoe UI Variable Display", tmpS, FontStyle.Regular)
                iH = 1
                iHint = False
                If SetColorTheme = 1 Then
                    LVFontColor = Color.FromArgb(255, 210, 210, 210)
                    LblFontColor = Color.FromArgb(255, 210, 210, 210)
                    LeftLinkDefFontColor = Color.FromArgb(255, 210, 210, 210)
                    ComboForeColor = Color.FromArgb(255, 210, 210, 210)
                End If
            Case 3
                tmpF = New Font("Segoe UI Variable Text", tmpS, FontStyle.Regular)
                iH = 1
                iHint = False
                If SetColorTheme = 1 Then
                    LVFontColor = Color.FromArgb(255, 210, 210, 210)
                    LblFontColor = Color.FromArgb(255, 210, 210, 210)
                    LeftLinkDefFontColor = Color.FromArgb(255, 210, 210, 210)
                    ComboForeColor = Color.FromArgb(255, 210, 210, 210)
                End If
            Case 4
                tmpF = New Font("Segoe UI Variable Small", tmpS, FontStyle.Regular)
                iH = 1
                iHint = False
                If SetColorTheme = 1 Then
                    LVFontColor = Color.FromArgb(255, 210, 210, 210)
                    LblFontColor = Color.FromArgb(255, 210, 210, 210)
                    LeftLinkDefFontColor = Color.FromArgb(255, 210, 210, 210)
                    ComboForeColor = Color.FromArgb(255, 210, 210, 210)
                End If
            ' Mirrors Case 0 exactly, so a code such as 7 or -1 behaves like 0.
            Case Else
                tmpF = New Font("Microsoft Sans Serif", tmpS, FontStyle.Regular)
                iH = 0
                iHint = True
                If SetColorTheme = 1 Then
                    LVFontColor = Color.FromArgb(255, 200, 200, 200)
                    LblFontColor = Color.FromArgb(255, 200, 200, 200)
                    LeftLinkDefFontColor = Color.FromArgb(255, 200, 200, 200)
                    ComboForeColor = Color.FromArgb(255, 200, 200, 200)
                End If
        End Select

        ' Frm values with no branch, for example 2 or 6, leave every control untouched.
        Select Case Frm
            Case 1
                With Form1
                    'predefined font for Form 1
                    .ToolStrip1.Font = tmpF
                    .Button25.Font = tmpF
                    .StatusStrip1.Font = tmpF
                    .Label4.Font = tmpF
                    .Label5.Font = tmpF
                    .Label6.Font = tmpF
                    .Label7.Font = tmpF
                    .Label8.Font = tmpF
                    .Label9.Font = tmpF
                    .Label10.Font = tmpF
                    .Label11.Font = tmpF
                    .Label12.Font = tmpF
                    .Label13.Font = tmpF
                    .Label14.Font = tmpF
                    .Label15.Font = tmpF

                    ' Runs after the tool strip, status strip, button and labels have the base
                    ' font, but before the tab control and the derived fonts are set. Moving this
                    ' call changes which fonts are already in place when it runs.
                    .AdaptControls(False)

                    'dependent fonts
                    .TabControl1.Font = tmpF

                    ' Form1's derived sizes step up from the base. For size 1 the base is 9.75,
                    ' Button15 gets 11.25, Button2, Button4 and Button1 get 11.25, and Label16
                    ' gets a bold 14.25.
                    Select Case size
                        Case 0
                            tmpS = 9.75
                        Case 1
                            tmpS = 11.25
                        Case 2
                            tmpS = 12
                    End Select
                    ' Builds from tmpF.FontFamily, so the family chosen by fname carries through
                    ' each derived font until the link labels get a named family.
                    tmpF = New Font(tmpF.FontFamily, tmpS, FontStyle.Regular)
                    .Button15.Font = tmpF

                    Select Case size
                        Case 0
                            tmpS = 10
                        Case 1
                            tmpS = 11.25
                        Case 2
                            tmpS = 12
                    End Select
                    tmpF = New Font(tmpF.FontFamily, tmpS, FontStyle.Regular)
                    .Button2.Font = tmpF
                    .Button4.Font = tmpF
                    .Button1.Font = tmpF

                    Select Case size
                        Case 0
                            tmpS = 12
                        Case 1
                            tmpS = 14.25
                        Case 2
                            tmpS = 15.75
                    End Select
                    tmpF = New Font(tmpF.FontFamily, tmpS, FontStyle.Bold)
                    .Label16.Font = tmpF
                    ' Placed after its bold font is set. Label16 is right-aligned to Button15's
                    ' width and vertically centred on Button15's height using integer division,
                    ' then raised by iH. Example: a height of 40 and a label height of 21 give 20
                    ' - 10 - 1 = 9 when iH is 1.
                    .Label16.Left = .Button15.Width - .Label16.Width
                    .Label16.Top = .Button15.Height \ 2 - .Label16.Height \ 2 - iH

                    Select Case size
                        Case 0
                            tmpS = 9.75
                        Case 1
                            tmpS = 11.25
                        Case 2
                            tmpS = 12
                    End Select
                    ' The seven link labels always use this named family, whatever fname chose.
                    tmpF = New Font("Segoe UI Variable Text", tmpS, FontStyle.Regular)
                    .LinkLabelEx1.Font = tmpF
                    .LinkLabelEx2.Font = tmpF
                    .LinkLabelEx3.Font = tmpF
                    .LinkLabelEx4.Font = tmpF
                    .LinkLabelEx5.Font = tmpF
                    .LinkLabelEx6.Font = tmpF
                    .LinkLabelEx7.Font = tmpF

                    ' Must follow the font assignments above, because it reads the labels' widths
                    ' as they stand. With "1" the labels form a row with 30 pixels between them:
                    ' Ex1 at Left 10 with Width 60 puts Ex2 at 100. "2" and "3" stack them at Left
                    ' 21 from Top 14, 42 pixels apart, so Ex7 lands at 266. Any other value leaves
                    ' their positions unchanged.
                    Select Case SettingAPP(51)
                        Case "1"
                            .LinkLabelEx2.Left = .LinkLabelEx1.Left + .LinkLabelEx1.Width + 30
                            .LinkLabelEx3.Left = .LinkLabelEx2.Left + .LinkLabelEx2.Width + 30
                            .LinkLabelEx4.Left = .LinkLabelEx3.Left + .LinkLabelEx3.Width + 30
                            .LinkLabelEx5.Left = .LinkLabelEx4.Left + .LinkLabelEx4.Width + 30
                            .LinkLabelEx6.Left = .LinkLabelEx5.Left + .LinkLabelEx5.Width + 30
                            .LinkLabelEx7.Left = .LinkLabelEx6.Left + .LinkLabelEx6.Width + 30
                        Case "2", "3"
                            .LinkLabelEx1.Left = 21
                            .LinkLabelEx2.Left = 21
                            .LinkLabelEx3.Left = 21
                            .LinkLabelEx4.Left = 21
                            .LinkLabelEx5.Left = 21
                            .LinkLabelEx6.Left = 21
                            .LinkLabelEx7.Left = 21
                            If SettingAPP(51) = "3" Then
                                .LinkLabelEx1.Top = 14
                            Else
                                .LinkLabelEx1.Top = 14
                            End If
                            .LinkLabelEx2.Top = .LinkLabelEx1.Top + 42
                            .LinkLabelEx3.Top = .LinkLabelEx2.Top + 42
                            .LinkLabelEx4.Top = .LinkLabelEx3.Top + 42
                            .LinkLabelEx5.Top = .LinkLabelEx4.Top + 42
                            .LinkLabelEx6.Top = .LinkLabelEx5.Top + 42
                            .LinkLabelEx7.Top = .LinkLabelEx6.Top + 42
                    End Select

                    Select Case size
                        Case 0
                            tmpS = 9.75
                        Case 1
                            tmpS = 11.25
                        Case 2
                            tmpS = 12
                    End Select
                    ' Context menus and drop-down buttons use a named family on the same size
                    ' ladder, independent of fname.
                    tmpF = New Font("Segoe UI", tmpS, FontStyle.Regular)
                    .ContextMenuStrip1.Font = tmpF
                    .ContextMenuStrip2.Font = tmpF
                    .ContextMenuStrip3.Font = tmpF
                    .ContextMenuStrip4.Font = tmpF

                    Select Case size
                        Case 0
                            tmpS = 9.75
                        Case 1
                            tmpS = 11.25
                        Case 2
                            tmpS = 12
                    End Select
                    tmpF = New Font("Segoe UI", tmpS, FontStyle.Regular)
                    .ToolStripDropDownButton1.Font = tmpF
                    .ToolStripDropDownButton2.Font = tmpF
                    .ToolStripDropDownButton3.Font = tmpF
                    .ToolStripDropDownButton4.Font = tmpF
                End With
            Case 14
                With Form14
                    .GroupBox1.Font = tmpF
                    .GroupBox2.Font = tmpF
                    .GroupBox4.Font = tmpF
                    .GroupBox5.Font = tmpF
                    ' In the dark theme, the TreeView is hidden and switched to normal drawing
                    ' while GroupBox6 takes its font, then shown again with full owner drawing. In
                    ' the light theme neither property is touched.
                    If SetColorTheme = 1 Then
                        .TreeView1.Visible = False
                        .TreeView1.DrawMode = TreeViewDrawMode.Normal
                    End If
                    .GroupBox6.Font = tmpF
                    If SetColorTheme = 1 Then
                        .TreeView1.Visible = True
                        .TreeView1.DrawMode = TreeViewDrawMode.OwnerDrawAll
                    End If
                    .GroupBox7.Font = tmpF
                    .GroupBox11.Font = tmpF

                    Select Case size
                        Case 0
                            tmpS = 9.75
                        Case 1
                            tmpS = 11.25
                        Case 2
                            tmpS = 12
                    End Select
                    ' The next Font reuses this tmpS, so LinkLabel4 and LinkLabel114 (fname
                    ' family) share a point size with the seven link labels that follow (named
                    ' family).
                    tmpF = New Font(tmpF.FontFamily, tmpS, FontStyle.Regular)
                    .LinkLabel4.Font = tmpF
                    .LinkLabel114.Font = tmpF

                    tmpF = New Font("Segoe UI Variable Text", tmpS, FontStyle.Regular)
                    .LinkLabel19.Font = tmpF
                    .LinkLabel20.Font = tmpF
                    .LinkLabel22.Font = tmpF
                    .LinkLabel24.Font = tmpF
                    .LinkLabel40.Font = tmpF
                    .LinkLabel5.Font = tmpF
                    .LinkLabel3.Font = tmpF

                    ' Right-aligned 75 pixels in from GroupBox6's right edge, using LinkLabel45's
                    ' current width; its font is not changed here.
                    .LinkLabel45.Left = .GroupBox6.Width - .LinkLabel45.Width - 75
                End With
            Case 11
                With Form11
                    .Panel1.Font = tmpF
                    .Panel2.Font = tmpF
                    .Panel3.Font = tmpF

                    .Button1.Font = tmpF
                    .Label10.Font = tmpF
                    .Label12.Font = tmpF
                    .LinkLabel32.Font = tmpF

                    Select Case size
                        Case 0
                            tmpS = 10
                        Case 1
                            tmpS = 11.25
                        Case 2
                            tmpS = 12
                    End Select
                    tmpF = New Font(tmpF.FontFamily, tmpS, FontStyle.Regular)
                    .Label2.Font = tmpF

                    ' Label8 is set smaller than the base size (8.25, 9 or 9.75 points) but keeps
                    ' the fname family.
                    Select Case size
                        Case 0
                            tmpS = 8.25
                        Case 1
                            tmpS = 9
                        Case 2
                            tmpS = 9.75
                    End Select
                    tmpF = New Font(tmpF.FontFamily, tmpS, FontStyle.Regular)
                    .Label8.Font = tmpF
                End With
            Case 12
                With Form12
                    .TabControl1.Font = tmpF
                    .Button10.Font = tmpF
                    .Button41.Font = tmpF

                    Select Case size
                        Case 0
                            tmpS = 10
                        Case 1
                            tmpS = 11.25
                        Case 2
                            tmpS = 12
                    End Select
                    tmpF = New Font(tmpF.FontFamily, tmpS, FontStyle.Regular)
                    .Label4.Font = tmpF

                    Select Case size
                        Case 0
                            tmpS = 9.75
                        Case 1
                            tmpS = 11.25
                        Case 2
                            tmpS = 12
                    End Select
                    tmpF = New Font(tmpF.FontFamily, tmpS, FontStyle.Regular)

                    .LinkLabel1.Font = tmpF
                    .LinkLabel3.Font = tmpF
                End With
            Case 13
                With Form13
                    .TabControl1.Font = tmpF
                End With
            Case 15
                With Form15
                    .ToolStrip1.Font = tmpF
                    .StatusStrip1.Font = tmpF
                    .Label41.Font = tmpF
                    .ComboBox1.Font = tmpF
                    .ListView6.Font = tmpF
                End With
            Case 16
                With Form16
                    .ToolStrip1.Font = tmpF
                    .ListView2.Font = tmpF
                End With
            ' Form3 gets no base font; its labels take 10, 11.25 or 12 points and its buttons take
            ' 9.75, 11.25 or 12, both in the fname family.
            Case 3
                Select Case size
                    Case 0
                        tmpS = 10
                    Case 1
                        tmpS = 11.25
                    Case 2
                        tmpS = 12
                End Select
                tmpF = New Font(tmpF.FontFamily, tmpS, FontStyle.Regular)
                Form3.Label1.Font = tmpF
                Form3.Label2.Font = tmpF

                Select Case size
                    Case 0
                        tmpS = 9.75
                    Case 1
                        tmpS = 11.25
                    Case 2
                        tmpS = 12
                End Select
                tmpF = New Font(tmpF.FontFamily, tmpS, FontStyle.Regular)
                Form3.Button1.Font = tmpF
                Form3.Button2.Font = tmpF

            Case 4
                With Form4
                    .Label1.Font = tmpF
                    .Label2.Font = tmpF
                    .ComboBox1.Font = tmpF
                    .TextBox1.Font = tmpF
                    .TextBox2.Font = tmpF
                    Select Case size
                        Case 0
                            tmpS = 9.75
                        Case 1
                            tmpS = 11.25
                        Case 2
                            tmpS = 12
                    End Select
                    tmpF = New Font(tmpF.FontFamily, tmpS, FontStyle.Regular)
                    .Button1.Font = tmpF
                    .Button2.Font = tmpF

                End With
            Case 5
                With Form5
                    .Label39.Font = tmpF
                    .ListView1.Font = tmpF
                    .TextBox1.Font = tmpF
                End With
            Case 7
                With Form7
                    .RadioButton1.Font = tmpF
                    .RadioButton2.Font = tmpF
                    .RadioButton3.Font = tmpF
                    .ListView1.Font = tmpF
                    .TextBox1.Font = tmpF
                End With
        End Select
    End Function

    ''' <summary>
    ''' Three byte fields in R, G, B order, using a structure's default sequential layout when
    ''' marshalled.
    ''' </summary>
    Private Structure COLORREF
        Public R As Byte
        Public G As Byte
        Public B As Byte
    End Structure

    Private Enum DWMNCRENDERINGPOLICY As Integer
        DWMNCRP_USEWINDOWSTYLE = 0
        DWMNCRP_DISABL = 1
        DWMNCRP_ENABLED = 2
        DWMNCRP_LAST = 3
    End Enum

    ''' <summary>
    ''' These values mirror native window attribute numbers and must not be renumbered. BORDER_COLOR
    ''' and BORDER_COLOR_2 share 34, and SYSTEMBACKDROP_TYPE and CAPTION_COLOR_2 share 38, so
    ''' converting 34 or 38 to a name can give either one.
    ''' </summary>
    Private Enum DWMWINDOWATTRIBUTE As Integer
        DWMWA_NCRENDERING_ENABLED = 1
        DWMWA_NCRENDERING_POLICY = 2
        DWMWA_TRANSITIONS_FORCEDISABLED = 3
        DWMWA_ALLOW_NCPAINT = 4
        DWMWA_CAPTION_BUTTON_BOUNDS = 5
        DWMWA_NONCLIENT_RTL_LAYOUT = 6
        DWMWA_FORCE_ICONIC_REPRESENTATION = 7
        DWMWA_FLIP3D_POLICY = 8
        DWMWA_EXTENDED_FRAME_BOUNDS = 9
        DWMWA_HAS_ICONIC_BITMAP = 10
        DWMWA_DISALLOW_PEEK = 11
        DWMWA_EXCLUDED_FROM_PEEK = 12
        DWMWA_CLOAK = 13
        DWMWA_CLOAKED = 14
        DWMWA_FREEZE_REPRESENTATION = 15
        DWMWA_PASSIVE_UPDATE_MODE = 16
        DWMWA_USE_HOSTBACKDROPBRUSH = 17
        DWMWA_USE_IMMERSIVE_DARK_MODE = 20
        DWMWA_WINDOW_CORNER_PREFERENCE = 33
        DWMWA_BORDER_COLOR = 34
        DWMWA_BORDER_COLOR_2 = 34
        DWMWA_CAPTION_COLOR = 35
        DWMWA_TEXT_COLOR = 36
        DWMWA_VISIBLE_FRAME_BORDER_THICKNESS = 37
        DWMWA_SYSTEMBACKDROP_TYPE = 38
        DWMWA_CAPTION_COLOR_2 = 38
        DWMWA_LAST = 39
        DWMWA_MICA_EFFECT = 1029
        DWMWA_USE_IMMERSIVE_DARK_MODE_BEFORE_20H1 = 19
    End Enum

    Private Enum DWM_SYSTEMBACKDROP_TYPE As Integer
        DWMSBT_AUTO = 0
        DWMSBT_NONE = 1
        DWMSBT_MAINWINDOW = 2
        DWMSBT_TRANSIENTWINDOW = 3
        DWMSBT_TABBEDWINDOW = 4
    End Enum

    ''' <summary>
    ''' DEFAULT is 0, which is the value a new variable of this type holds.
    ''' </summary>
    Private Enum DWM_WINDOW_CORNER_PREFERENCE As Integer
        DWMWCP_DEFAULT = 0
        DWMWCP_DONOTROUND = 1
        DWMWCP_ROUND = 2
        DWMWCP_ROUNDSMALL = 3
    End Enum

    ''' <summary>
    ''' Callback shape: a window handle plus a value chosen by the caller, returning Boolean.
    ''' </summary>
    Private Delegate Function EnumWindowProc(ByVal hWnd As IntPtr, ByVal parameter As IntPtr) As Boolean

    ''' <summary>
    ''' The field order left, right, top, bottom is the marshalled layout, so reordering the fields
    ''' changes what native code reads.
    ''' </summary>
    Private Structure MARGINS
        Public cxLeftWidth As Integer
        Public cxRightWidth As Integer
        Public cyTopHeight As Integer
        Public cyBottomHeight As Integer
    End Structure

    ''' <summary>
    ''' Right and Bottom are edge coordinates, not a size, so the width is Right - Left.
    ''' </summary>
    <Serializable>
    Private Structure RECT
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
    End Structure

End Module
