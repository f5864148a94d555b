' Gathers the Win32, DWM and uxtheme imports, shared button images and theme colours that the rest
' of the program reads as module-wide globals, plus two routines that restyle the main form's
' header. The colour fields hold start-up defaults and are plain public state, so code that
' changes a theme writes them here and controls read them when they paint. SetHeaderColor builds
' the header background by running an HSL filter over an embedded image. It takes the filter
' values from SettingAPP and picks one of two setting groups by SetColorTheme. SetPosIX then fixes
' the header height and spaces out the toolbar items on Form1.
Imports System.Runtime.InteropServices

Partial Module UI

    Public Const DWMWA_COLOR_NONE As Integer = -2
    Public Const DWMWA_COLOR_DEFAULT As Integer = -1
    Private Const WM_THEMECHANGED As Integer = 794

    ''' <summary>
    ''' Plain IntPtr overload of SendMessage for messages whose parameters fit in handles or
    ''' integers; SetLastError lets callers read the Win32 error through Marshal.GetLastWin32Error.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=CharSet.Auto, SetLastError:=True)>
    Private Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As UInteger, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    End Function

    ''' <summary>
    ''' Same export, but lParam is passed ByRef, so a header item structure is marshalled to the
    ''' control and any fields the control fills in are copied back into the caller's variable.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=CharSet.Auto, SetLastError:=True)>
    Private Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As UInteger, ByVal wParam As IntPtr, ByRef lParam As ListViewEx.HDITEM) As IntPtr
    End Function

    <DllImport("user32.dll", EntryPoint:="GetWindowRect")>
    Private Function GetWindowRect(ByVal hwnd As HandleRef, <Out()> ByRef lpRect As RECT) As Boolean
    End Function

    <DllImport("dwmapi.dll", EntryPoint:="DwmIsCompositionEnabled")>
    Private Function DwmIsCompositionEnabled(ByRef pfEnabled As Integer) As Integer
    End Function

    <DllImport("DwmApi.dll", EntryPoint:="DwmExtendFrameIntoClientArea")>
    Private Function DwmExtendFrameIntoClientArea(ByVal hwnd As IntPtr, ByRef pMarInset As MARGINS) As Integer
    End Function

    ''' <summary>
    ''' PreserveSig False turns a failing HRESULT into a thrown exception rather than a returned
    ''' code, so callers need error handling instead of checking a result.
    ''' </summary>
    <DllImport("dwmapi.dll", EntryPoint:="DwmSetWindowAttribute", CharSet:=CharSet.Unicode, PreserveSig:=False)>
    Private Function DwmSetWindowAttribute(ByVal hwnd As IntPtr, ByVal attribute As DWMWINDOWATTRIBUTE, ByRef pvAttribute As Integer, ByVal cbAttribute As UInteger) As Object
    End Function

    <DllImport("uxtheme", EntryPoint:="SetWindowTheme", CharSet:=CharSet.Unicode)>
    Friend Function SetWindowTheme(ByVal hWnd As IntPtr, ByVal SubAppName As String, ByVal SubId As String) As Integer
    End Function

    <DllImport("user32", EntryPoint:="EnumChildWindows")>
    Private Function EnumChildWindows(ByVal window As IntPtr, ByVal callback As EnumWindowProc, ByVal i As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' These three uxtheme imports are bound by export ordinal rather than by name, so the function
    ''' names here are only the labels used inside this module.
    ''' </summary>
    <DllImport("uxtheme.dll", EntryPoint:="#133", CharSet:=CharSet.Unicode, SetLastError:=True)>
    Private Function AllowDarkModeForWindow(ByVal hWnd As IntPtr, ByVal parameter As IntPtr) As Integer
    End Function

    <DllImport("uxtheme.dll", EntryPoint:="#135", CharSet:=CharSet.Unicode, SetLastError:=True)>
    Private Function SetPreferredAppMode(ByVal preferredAppMode As Integer) As Integer
    End Function

    <DllImport("uxtheme.dll", EntryPoint:="#136", CharSet:=CharSet.Unicode, SetLastError:=True)>
    Private Sub FlushMenuThemes()
    End Sub

    ''' <summary>
    ''' The 32-bit user32 exports only GetWindowLong and SetWindowLong, while GetWindowLongPtr and
    ''' SetWindowLongPtr exist only in the 64-bit library, so callers must pick the pair that
    ''' matches IntPtr.Size.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="GetWindowLong", CharSet:=CharSet.Auto)>
    Public Function GetWindowLong32(ByVal hWnd As IntPtr, ByVal nIndex As Integer) As IntPtr
    End Function

    <DllImport("user32.dll", EntryPoint:="GetWindowLongPtr", CharSet:=CharSet.Auto)>
    Public Function GetWindowLongPtr64(ByVal hWnd As IntPtr, ByVal nIndex As Integer) As IntPtr
    End Function

    <DllImport("user32.dll", EntryPoint:="SetWindowLong", CharSet:=CharSet.Auto)>
    Public Function SetWindowLongPtr32(ByVal hWnd As IntPtr, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As IntPtr
    End Function

    <DllImport("user32.dll", EntryPoint:="SetWindowLongPtr", CharSet:=CharSet.Auto)>
    Public Function SetWindowLongPtr64(ByVal hWnd As IntPtr, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As IntPtr
    End Function

    ''' <summary>
    ''' Shared button and icon images; they start as Nothing, so each must be assigned before a
    ''' control draws with it.
    ''' </summary>
    Public SelAllBTN As Image
    Public UnSelAllBTN As Image
    Public DeleteBTN As Image
    Public AddBTN As Image
    Public RefreshBTN As Image
    Public FilterBTN As Image
    Public SettBTN As Image
    Public FindBTN As Image
    Public UnBTN As Image
    Public StopBTN As Image
    Public InfImg As Image
    Public ClsBTN As Image
    Public RestoreBTN As Image
    Public CopyBtn As Image
    Public Select16 As Image
    Public UnSelect16 As Image
    Public ListIgn As Image
    Public TimeSchedule As Image
    Public Cart24 As Image

#Region "Theme"

    ''' <summary>
    ''' Theme state shared by all forms; fields with an initializer hold the start-up look, and the
    ''' rest start as Color.Empty until a theme assigns them.
    ''' </summary>
    Public SetColorTheme As Integer = 0
            Public CurTypeTheme As CurTheme = CurTheme.Classic
            Public ModernRect As Boolean = False
            Public ShowLineT As Boolean = False
            Public hColor As Color = Color.WhiteSmoke
            Public iWColor As Color
            Public iBcolor As Color
            Public TxtFontColor As Color
            Public BtnBorderColor As Color
            Public BtnOverColor As Color
            Public BtnDownColor As Color
            Public BtnBgColor As Color
            Public BtnFontColor As Color
            Public PanelBgColor As Color
            Public LblBgColor As Color
            Public LinkLblBgColor As Color
            Public TxtblBgColor As Color
            Public ToolBgColor As Color
            Public TabPageBgColor As Color
            Public StatusBgColor As Color
            Public PbarBgColor As Color
            Public LinkLblFontColor As Color
            Public LinkLblDisableFontColor As Color
            Public TabPageFontColor As Color
            Public StatusFontColor As Color
            Public PbarFontColor As Color
            Public BigBtnNormalBorderColor As Color = Color.Silver
            Public FrmCtlColor As Color = Color.White
            Public DisabledTextColor As Color = Color.DarkGray
            Public LblFontColor As Color = Color.Black
            Public ToolTipBgColor As Color = Color.White
            Public ToolTipFontColor As Color = Color.Black
            Public ToolTipBorderColor As Color = Color.Gainsboro
            Public BtnDisableBorderColor As Color = Color.Gray
            Public BtnOverBorderColor As Color = Color.Gray
            Public ToolSeparatorBgColor As Color = Color.FromName("ActiveBorder")
            Public LVFontColor As Color = Color.Black
            Public LVBgColor As Color = Color.White
            Public LVBgHeaderColor As Color = Color.FromArgb(255, 125, 25, 25)
            Public LVSepHeaderColor As Color = Color.FromArgb(255, 50, 50, 50)
            Public LVFontHeaderColor As Color = Color.White
            Public MenuBgColor As Color = Color.White
            Public MenuFontColor As Color = Color.Black
            Public MenuSelectColor As Color = Color.Black
            Public MenuLeftBarColor As Color = Color.WhiteSmoke
            Public TabHeaderBgNormalColor As Color = Color.LightGray
            Public TabHeaderBgSelectColor As Color = Color.White
            Public TabHeaderMoveBgColor As Color = Color.LightGray
            Public TabHeaderLineColor As Color = Color.Red
            Public TabHeaderFontColor As Color = Color.Black
            Public TabHeaderFontSelectColor As Color = Color.Green
            Public TabHeaderImgSelectColor As Color = Color.White
            Public TabHeaderImgSelectBaseColor As Color = Color.Black
            Public LeftPanelBg As Color = Color.FromArgb(255, 243, 243, 243)
            Public LeftPanelBorderBg As Color = Color.Gainsboro
            Public LeftLinkDefBgColor As Color = Color.White
            Public LeftLinkSelBgColor As Color = Color.FromArgb(255, 138, 188, 151)
            Public LeftLinkMoveBgColor As Color = Color.FromArgb(255, 138, 188, 151)
            Public LeftLinkDefFontColor As Color = Color.Black
            Public LeftLinkSelFontColor As Color = Color.White
            Public LeftLinkImgDefBaseColor As Color = Color.Black
            Public LeftLinkImgDefColor As Color = Color.White
            ''' <summary>
            ''' Copies the value LeftLinkImgDefColor has at module start-up, White, because
            ''' initializers run in declaration order and Color is a structure; changing
            ''' LeftLinkImgDefColor later does not change this field.
            ''' </summary>
            Public LeftLinkImgSelBaseColor As Color = LeftLinkImgDefColor
            Public LeftLinkImgSelColor As Color = Color.White
            Public TrackLine As Color = Color.CadetBlue
            Public TrackThump As Color = Color.CadetBlue
            Public TrackDisable As Color = Color.CadetBlue
            Public LineColor As Color = Color.WhiteSmoke

            Public ToolArrowColor As Color = Color.Black
            Public ComboArrowBgColor As Color = Color.Silver
            Public ComboArrowColor As Color = Color.Black
            Public ComboBgColor As Color = Color.Gray
            Public ComboBorderColor As Color = Color.Silver
            Public ComboSellItemColor As Color = Color.Silver
            Public ComboForeColor As Color = Color.Black
            Public SetLvStyle As String = ""
            Public SetHeaderLvStyle As String = ""
            Public SetCFDStyle As String = ""
             
#End Region


    Public Sub SetHeaderColor()  'Effect of Header Color
        ' With Resume Next, a failed step such as a missing setting index skips only that
        ' statement, leaving the filter property at its previous value, and the routine carries
        ' on.
        On Error Resume Next

        Dim hsl As New HSLFilter()

        ' A SetColorTheme of 1 takes hue, saturation and lightness from SettingAPP 89 to 91; any
        ' other value, including the default 0, uses 68 to 70. Val yields 0 for non-numeric text
        ' and reads only leading digits, so "12px" gives 12.
        If SetColorTheme = 1 Then
            hsl.Hue = Val(SettingAPP(89))
            hsl.Saturation = Val(SettingAPP(90))
            hsl.Lightness = Val(SettingAPP(91))
        Else
            hsl.Hue = Val(SettingAPP(68))
            hsl.Saturation = Val(SettingAPP(69))
            hsl.Lightness = Val(SettingAPP(70))
        End If


        Dim src As Image = My.Resources.MatteBlue
        Dim img As Image = hsl.ExecuteFilter(src)
        ' The source is disposed only when the filter returned a separate image, since otherwise
        ' it is the very bitmap about to be displayed.
        If src IsNot Nothing AndAlso src IsNot img Then src.Dispose()
        Dim oldImg As Image = Form1.PictureBox1.BackgroundImage
        Form1.PictureBox1.BackgroundImage = img
        ' The previous background is freed after the swap, and only if it is neither the new image
        ' nor the source, so nothing still on screen or already disposed is disposed again.
        If oldImg IsNot Nothing AndAlso oldImg IsNot img AndAlso oldImg IsNot src Then oldImg.Dispose()
    End Sub

    Public Sub SetPosIX()
        On Error Resume Next

        Dim i As Integer

        ' o is an extra gap added to the margins, l the base left margin and t the base right
        ' margin; with these values a separator gets 10 pixels on the left and 25 on the right.
        Dim o As Integer = 10
        Dim l As Integer = 0
        Dim t As Integer = 15

        ' The header strip height is fixed at 40 before spacing; the top and bottom margins of
        ' every item are kept as they are.
        Form1.PictureBox1.Height = 40
        For i = 0 To Form1.ToolStrip1.Items.Count - 1
            ' Select Case True runs only the first case whose test holds, so an item whose name
            ' contains both Separator and Button5 receives only the separator margins; Contains is
            ' case-sensitive.
            Select Case True
                Case Form1.ToolStrip1.Items.Item(i).Name.Contains("Separator")
                    Form1.ToolStrip1.Items.Item(i).Margin = New Padding(l + o, Form1.ToolStrip1.Items.Item(i).Margin.Top, t + o, Form1.ToolStrip1.Items.Item(i).Margin.Bottom)
                Case Form1.ToolStrip1.Items.Item(i).Name.Contains("Button5")
                    ' Items whose name contains Button5 keep their own left margin and only gain
                    ' the 25-pixel right gap, which separates them from the items that follow.
                    Form1.ToolStrip1.Items.Item(i).Margin = New Padding(Form1.ToolStrip1.Items.Item(i).Margin.Left, Form1.ToolStrip1.Items.Item(i).Margin.Top, t + o, Form1.ToolStrip1.Items.Item(i).Margin.Bottom)
            End Select


        Next

    End Sub

End Module
