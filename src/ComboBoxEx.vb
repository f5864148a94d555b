' Draws a ComboBox in flat colors: a one-pixel outer border, a filled drop-down button with a
' chevron, and owner-drawn items in the selection color. For WM_PAINT the native control paints
' only inside a clip region over the text area, and the border and button are then drawn over the
' rest with the same device context. Disabling a DropDown box swaps it to DropDownList and appends
' its text as a selected item; enabling reverses this. isDropDown, set when the handle is created,
' decides whether that swap happens. When UI.SetColorTheme is 0, painting and item drawing go
' straight to the base class.
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Public Class ComboBoxEx
    Inherits ComboBox

    ''' <summary>
    ''' Sequential layout matching the Win32 PAINTSTRUCT that BeginPaint fills and EndPaint reads;
    ''' Boolean fields marshal as four-byte BOOL values, and the rcPaint rectangle is flattened into
    ''' four Int32 fields.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> Public Structure PAINTSTRUCT
        Public hdc As IntPtr
        Public fErase As Boolean
        Public rcPaint_left As Int32
        Public rcPaint_top As Int32
        Public rcPaint_right As Int32
        Public rcPaint_bottom As Int32
        Public fRestore As Boolean
        Public fIncUpdate As Boolean
        ''' <summary>
        ''' The eight reserved Int32 fields fill the 32 reserved bytes at the end of the native
        ''' structure, so the managed size matches what BeginPaint writes.
        ''' </summary>
        Public reserved1 As Int32
        Public reserved2 As Int32
        Public reserved3 As Int32
        Public reserved4 As Int32
        Public reserved5 As Int32
        Public reserved6 As Int32
        Public reserved7 As Int32
        Public reserved8 As Int32
    End Structure

    Public Structure RECT
        Public L As Int32
        Public T As Int32
        Public R As Int32
        Public B As Int32
    End Structure

    ''' <summary>
    ''' Mirrors the native COMBOBOXINFO; cbSize has to hold the structure size before
    ''' GetComboBoxInfo will fill it.
    ''' </summary>
    Private Structure COMBOBOXINFO
        Public cbSize As Integer
        Public rcItem As RECT
        Public rcButton As RECT
        Public stateButton As UInteger
        Public hwndCombo As IntPtr
        Public hwndItem As IntPtr
        Public hwndList As IntPtr
    End Structure
    ''' <summary>
    ''' Return codes of GDI region calls such as SelectClipRgn and GetUpdateRgn.
    ''' </summary>
    Public Enum RegionFlags As Integer
        [ERROR] = 0
        NULLREGION = 1
        SIMPLEREGION = 2
        COMPLEXREGION = 3
    End Enum
    ''' <summary>
    ''' Of these message numbers, only WM_PAINT is acted on in WndProc below; every other message
    ''' goes to the base class.
    ''' </summary>
    Private Const WM_PAINT As Integer = 15
    Private Const WM_ERASEBKGND As Integer = 20
    Private Const WM_NC_PAINT As Integer = 133
    Private Const WM_PRINTCLIENT As Integer = 792

    Private Const CB_SETCUEBANNER As Int32 = &H1703
    Private Const EM_SETCUEBANNER As Int32 = &H1501

    ''' <summary>
    ''' BeginPaint validates the update region and returns a DC clipped to it; each call must be
    ''' paired with EndPaint on the same handle and PAINTSTRUCT.
    ''' </summary>
    <DllImport("user32.dll")> _
    Private Shared Function BeginPaint(ByVal hWnd As IntPtr, <System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.OutAttribute()> ByRef lpPaint As PAINTSTRUCT) As IntPtr
    End Function

    <DllImport("user32.dll")> _
    Private Shared Function EndPaint(ByVal hWnd As IntPtr, ByRef lpPaint As PAINTSTRUCT) As Boolean
    End Function

    ''' <summary>
    ''' SelectClipRgn keeps its own copy of the region, so WndProc can delete the region handle
    ''' right after selecting it.
    ''' </summary>
    <DllImport("gdi32.dll")> Public Shared Function SelectClipRgn(ByVal hDC As IntPtr, ByVal hRgn As IntPtr) As Int32
    End Function

    <DllImport("user32.dll")> Public Shared Function GetUpdateRgn(ByVal hwnd As IntPtr, ByVal hrgn As IntPtr, ByVal fErase As Boolean) As Int32
    End Function


    <DllImport("gdi32.dll")> Friend Shared Function DeleteObject(ByVal hObject As IntPtr) As Boolean
    End Function
    ''' <summary>
    ''' The right and bottom coordinates are not part of the created region.
    ''' </summary>
    <DllImport("gdi32.dll")> _
    Private Shared Function CreateRectRgn(ByVal x1 As Int32, ByVal y1 As Int32, ByVal x2 As Int32, ByVal y2 As Int32) As IntPtr
    End Function


    <DllImport("user32.dll", CharSet:=CharSet.Auto)> Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Int32, ByVal wParam As Int32, <MarshalAs(UnmanagedType.LPWStr)> ByVal lParam As String) As Int32
    End Function

    <DllImport("User32.dll")> _
    Private Shared Function GetComboBoxInfo(ByVal hwnd As IntPtr, ByRef pcbi As COMBOBOXINFO) As Boolean
    End Function

    ''' <summary>
    ''' Backing fields for the color properties; WndProc reads brdC directly rather than through
    ''' BorderColor.
    ''' </summary>
    Private brdC As Color = Color.Gray
    Private ArrowBgC As Color = Color.Gray
    Private ArrowC As Color = Color.LightGray
    Private SellItemC As Color = Color.CadetBlue

    <System.ComponentModel.DefaultValue(GetType(Color), "Gray")> _
Public Property BorderColor As Color
        Set(ByVal value As Color)
            ' The setter compares through the getter and invalidates only on a real change, so
            ' assigning the same color does not repaint; the other color properties follow the
            ' same pattern.
            If (Me.BorderColor <> value) Then
                Me.brdC = value
                Me.Invalidate()
            End If
        End Set
        Get
            Return brdC
        End Get
    End Property
    <System.ComponentModel.DefaultValue(GetType(Color), "Gray")> _
    Public Property ArrowBGColor As Color
        Set(ByVal value As Color)
            If (Me.ArrowBGColor <> value) Then
                Me.ArrowBgC = value
                Me.Invalidate()
            End If
        End Set
        Get
            Return ArrowBgC
        End Get
    End Property
    <System.ComponentModel.DefaultValue(GetType(Color), "LightGray")> _
    Public Property ArrowColor As Color
        Set(ByVal value As Color)
            If (Me.ArrowColor <> value) Then
                Me.ArrowC = value
                Me.Invalidate()
            End If
        End Set
        Get
            Return ArrowC
        End Get
    End Property
    <System.ComponentModel.DefaultValue(GetType(Color), "LightGray")> _
    Public Property SelectItemColor As Color
        Set(ByVal value As Color)
            If (Me.SelectItemColor <> value) Then
                Me.SellItemC = value
                Me.Invalidate()
            End If
        End Set
        Get
            Return SellItemC
        End Get
    End Property
    ''' <summary>
    ''' savedText carries the displayed text across the style swap in OnEnabledChanged.
    ''' </summary>
    Private isDropDown As Boolean = False
    Private savedText As String
    Public Sub New()
        ' UserPaint is not among these styles, so the native control still paints and WndProc
        ' layers its drawing on top. ResizeRedraw repaints on every resize, which matters because
        ' all border and button positions depend on the client size.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.DoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor, True)
    End Sub
    ''' <summary>
    ''' The flag is only ever set to True, so a box that started as DropDown stays marked after
    ''' OnEnabledChanged turns it into DropDownList.
    ''' </summary>
    Protected Overrides Sub OnHandleCreated(ByVal e As System.EventArgs)
        MyBase.OnHandleCreated(e)
        If Me.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown Then
            isDropDown = True
        End If
    End Sub
    ''' <summary>
    ''' Runs only in an owner-draw DrawMode. Index -1 (no item) leaves the text empty. The edit
    ''' portion is refilled with BackColor, so it never shows the selection color even when Selected
    ''' is also set. The final base call raises DrawItem, letting handlers draw on top.
    ''' </summary>
    Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
        If UI.SetColorTheme = 0 Then MyBase.OnDrawItem(e) : Exit Sub
        Dim s As String = ""
        If e.Index > -1 Then s = Me.GetItemText(Me.Items(e.Index))
        If (e.State And DrawItemState.Selected) <> 0 Then
            e.Graphics.FillRectangle(New SolidBrush(Me.SelectItemColor), e.Bounds)
        Else
            e.Graphics.FillRectangle(New SolidBrush(Me.BackColor), e.Bounds)
        End If
        If (e.State And DrawItemState.ComboBoxEdit) <> 0 Then e.Graphics.FillRectangle(New SolidBrush(Me.BackColor), e.Bounds)
        TextRenderer.DrawText(e.Graphics, s, Me.Font, e.Bounds, If(Me.Enabled, e.ForeColor, UI.DisabledTextColor), TextFormatFlags.TextBoxControl)

        MyBase.OnDrawItem(e)
    End Sub
    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        MyBase.OnEnabledChanged(e)
        ' The text is captured before DropDownStyle changes so it can be put back after the
        ' switch.
        savedText = Me.Text
        If isDropDown Then
            If Me.Enabled Then
                ' Re-enabling restores the editable style and the text; the last list item is
                ' removed only when it is blank after trimming.
                Me.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
                Me.Text = savedText
                If Me.Items.Count > 0 Then
                    If Me.Items(Me.Items.Count - 1).ToString.Trim = "" Then Me.Items.RemoveAt(Me.Items.Count - 1)
                End If
            Else
                ' A DropDownList box can only show one of its items, so the current text is
                ' appended and selected to stay visible while disabled; setting SelectedIndex
                ' raises the usual selection events.
                Me.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
                Items.Add(savedText)
                Me.SelectedIndex = Items.Count - 1
            End If

        End If

    End Sub
    ''' <summary>
    ''' Custom painting applies to WM_PAINT in the DropDown and DropDownList styles only; the Simple
    ''' style uses the base procedure.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If UI.SetColorTheme = 0 Then MyBase.WndProc(m) : Exit Sub
        Select Case m.Msg
            Case WM_PAINT
                If Me.DropDownStyle <> ComboBoxStyle.Simple Then
                    Dim clientRect As System.Drawing.Rectangle = Me.ClientRectangle
                    Dim w As Int32 = SystemInformation.HorizontalScrollBarArrowWidth

                    ' For a 121 x 21 client with w = 17: outerBorder is (0,0,120,20), innerBorder
                    ' (1,1,101,18), innerInnerBorder (2,2,99,16) and buttonBounds (103,1,17,19),
                    ' so the button ends where the outer border is drawn. The minus one is needed
                    ' because DrawRectangle covers Width + 1 pixels.
                    Dim outerBorder As New System.Drawing.Rectangle(clientRect.Location, New System.Drawing.Size(clientRect.Width - 1, clientRect.Height - 1))
                    Dim innerBorder As New System.Drawing.Rectangle(outerBorder.X + 1, outerBorder.Y + 1, outerBorder.Width - w - 2, outerBorder.Height - 2)
                    Dim innerInnerBorder As New System.Drawing.Rectangle(innerBorder.X + 1, innerBorder.Y + 1, innerBorder.Width - 2, innerBorder.Height - 2)
                    Dim buttonBounds As New Rectangle(innerBorder.Right + 1, innerBorder.Y, w, innerBorder.Height + 1)
                    ' Right-to-left mirrors each rectangle as X = client width - Right; in the
                    ' example the button becomes (1,1,18,19) once its extra pixel of width is
                    ' added.
                    If Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes Then
                        innerBorder.X = clientRect.Width - innerBorder.Right
                        innerInnerBorder.X = clientRect.Width - innerInnerBorder.Right
                        buttonBounds.X = clientRect.Width - buttonBounds.Right
                        buttonBounds.Width += 1
                    End If

                    Dim backColor As System.Drawing.Color = If(Me.Enabled, Me.BackColor, Me.BackColor)
                    ' Disabling changes only the border and arrow colors, to UI.ComboBorderColor
                    ' and UI.DisabledTextColor.
                    Dim outerBorderColor As System.Drawing.Color = If(Me.Enabled, Me.brdC, UI.ComboBorderColor)
                    Dim buttonColor As System.Drawing.Color = If(Me.Enabled, Me.ArrowBGColor, Me.ArrowBGColor)
                    Dim arrowColor As System.Drawing.Color = If(Me.Enabled, Me.ArrowColor, UI.DisabledTextColor)

                    ' An 8 x 8 arrow box sits 5 px into the button, centred vertically and raised
                    ' 1 px; for the example button its top is 1 + 9 - 4 - 1 = 5.
                    Dim arrowBounds As New Rectangle(buttonBounds.Location, New Size(8, 8))
                    arrowBounds.X = arrowBounds.X + 5
                    arrowBounds.Y += buttonBounds.Height \ 2 - arrowBounds.Height \ 2 - 1

                    Dim ps As New PAINTSTRUCT
                    Dim cp As Boolean = False
                    Dim hdc As IntPtr
                    ' A zero WParam means no DC came with the message, so BeginPaint is called
                    ' here and its DC is placed in WParam for the default procedure to draw into;
                    ' cp records that EndPaint is owed.
                    If m.WParam = IntPtr.Zero Then
                        hdc = BeginPaint(Me.Handle, ps)
                        m.WParam = hdc
                        cp = True
                    Else
                        hdc = m.WParam
                    End If
                    ' Native painting is clipped to the inside of innerInnerBorder, so the
                    ' control's own frame and button are not drawn; in the example the region is
                    ' (3,3)-(101,18).
                    Dim rgnup As IntPtr = CreateRectRgn(innerInnerBorder.Left + 1, innerInnerBorder.Top + 1, innerInnerBorder.Right, innerInnerBorder.Bottom)
                    SelectClipRgn(hdc, rgnup)
                    DefWndProc(m)
                    DeleteObject(rgnup)
                    rgnup = CreateRectRgn(clientRect.Left, clientRect.Top, clientRect.Right, clientRect.Bottom)
                    SelectClipRgn(hdc, rgnup)


                    Using g = Graphics.FromHdc(hdc)
                        Using br As New SolidBrush(buttonColor)
                            g.FillRectangle(br, buttonBounds)
                        End Using

                        Using pn As New Pen(arrowColor, 2)
                            ' The chevron runs from left mid-height to bottom centre to right
                            ' mid-height of arrowBounds; with the example button these points are
                            ' (108,9), (112,13) and (116,9).
                            g.DrawLines(pn, New Point() {New Point(arrowBounds.Left, arrowBounds.Bottom - CInt(arrowBounds.Height / 2)), New Point(arrowBounds.Left + CInt(arrowBounds.Width / 2), arrowBounds.Bottom), New Point(arrowBounds.Right, arrowBounds.Top + CInt(arrowBounds.Height / 2))})
                        End Using
                        ' Two one-pixel rectangles in the back color form a two-pixel band between
                        ' the outer border and the natively painted area, covering any native edge
                        ' there.
                        Using pn As New Pen(backColor, 1)
                            g.DrawRectangle(pn, innerBorder)
                            g.DrawRectangle(pn, innerInnerBorder)
                        End Using
                        Using pn As New Pen(outerBorderColor)
                            g.DrawRectangle(pn, outerBorder)
                        End Using
                    End Using

                    ' EndPaint is called only when BeginPaint ran in this handler, since a DC
                    ' passed in WParam belongs to the sender; the widened region is freed
                    ' afterwards.
                    If cp Then EndPaint(Me.Handle, ps)
                    DeleteObject(rgnup)
                Else
                    MyBase.WndProc(m)
                End If

            Case Else
                MyBase.WndProc(m)
        End Select
    End Sub
End Class
