' Repaints a DateTimePicker with a colored border. In up-down mode it also draws the field text, a
' highlight over the clicked date segment and a custom spin button. For WM_PAINT the layout comes
' from DTM_GETDATETIMEPICKERINFO; the default procedure paints only inside the text area through a
' clip region, and the rest is drawn over with the same DC. Message 513 stores the click position
' in seltext for the next paint to pick a segment. UpDownRenderer subclasses the native up-down
' child and paints its two halves with hover shading; when UI.SetColorTheme is 0 every message
' goes to the base class.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Public Class DateTimePickerEx
    Inherits DateTimePicker

    ''' <summary>
    ''' Same layout as the Win32 PAINTSTRUCT, with the reserved fields filling its 32 reserved
    ''' bytes.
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
        Public reserved1 As Int32
        Public reserved2 As Int32
        Public reserved3 As Int32
        Public reserved4 As Int32
        Public reserved5 As Int32
        Public reserved6 As Int32
        Public reserved7 As Int32
        Public reserved8 As Int32
    End Structure
    ''' <summary>
    ''' Mirrors the native DATETIMEPICKERINFO; cbSize must hold the structure size before
    ''' DTM_GETDATETIMEPICKERINFO fills in the check-box and button rectangles and the child window
    ''' handles.
    ''' </summary>
    Public Structure DATETIMEPICKERINFO
        Public cbSize As Integer
        Public rcCheck As RECT
        Public stateCheck As Integer
        Public rcButton As RECT
        Public stateButton As Integer
        Public hwndEdit As IntPtr
        Public hwndUD As IntPtr
        Public hwndDropDown As IntPtr
    End Structure
    Private Const WM_PAINT As Integer = 15
    Private Const DTM_FIRST As Integer = 4096
    Private Const WM_ERASEBKGND As Integer = 20
    Private Const DTM_GETDATETIMEPICKERINFO As Integer = (DTM_FIRST + 14)
    Private Const WM_MOUSEMOVE As Integer = &H200
    Private Const DFC_MENU As Integer = 2
    Private Const DFCS_MENUCHECK As Integer = 1

    <DllImport("user32.dll")> _
    Private Shared Function DrawFrameControl(ByVal hDC As IntPtr, ByRef rect As RECT, ByVal type As Integer, ByVal state As Integer) As Boolean
    End Function

    ''' <summary>
    ''' The ByRef overload lets the control write the info structure straight into the managed
    ''' value.
    ''' </summary>
    <DllImport("user32.dll")> _
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As IntPtr, ByRef info As DATETIMEPICKERINFO) As IntPtr
    End Function

    <DllImport("user32.dll")> _
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As IntPtr, ByVal info As IntPtr) As IntPtr
    End Function

    <DllImport("user32.dll")> Private Shared Function IsWindowEnabled(ByVal hWnd As IntPtr) As Boolean
    End Function

    <DllImport("user32.dll")> _
    Private Shared Function GetWindowRect(ByVal hWnd As IntPtr, ByRef rect As RECT) As Boolean
    End Function

    <DllImport("uxtheme.dll", CharSet:=System.Runtime.InteropServices.CharSet.Unicode, ExactSpelling:=True)> _
    Private Shared Function SetWindowTheme(ByVal hwnd As IntPtr, ByVal pszSubAppName As String, ByVal pszSubIdList As String) As Integer
    End Function

    <DllImport("user32.dll")> _
    Private Shared Function BeginPaint(ByVal hWnd As IntPtr, <System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.OutAttribute()> ByRef lpPaint As PAINTSTRUCT) As IntPtr
    End Function

    <DllImport("user32.dll")> _
    Private Shared Function EndPaint(ByVal hWnd As IntPtr, ByRef lpPaint As PAINTSTRUCT) As Boolean
    End Function

    <DllImport("gdi32.dll")> Public Shared Function SelectClipRgn(ByVal hDC As IntPtr, ByVal hRgn As IntPtr) As Int32
    End Function

    <DllImport("gdi32.dll")> Friend Shared Function DeleteObject(ByVal hObject As IntPtr) As Boolean
    End Function
    <DllImport("gdi32.dll")> _
    Private Shared Function CreateRectRgn(ByVal x1 As Int32, ByVal y1 As Int32, ByVal x2 As Int32, ByVal y2 As Int32) As IntPtr
    End Function

    ''' <summary>
    ''' ScreenToClient converts the point in place.
    ''' </summary>
    <DllImport("user32.dll")> _
    Private Shared Function ScreenToClient(ByVal hWnd As IntPtr, ByRef lpPoint As Point) As Integer
    End Function

    ''' <summary>
    ''' InvalidateRect adds the rectangle to the update region; bErase False requests no background
    ''' erase.
    ''' </summary>
    <DllImport("user32.dll")> _
    Private Shared Function InvalidateRect(ByVal hWnd As IntPtr, ByRef lpRect As RECT, ByVal bErase As Boolean) As Integer
    End Function

    Public Structure RECT
        Public L As Int32
        Public T As Int32
        Public R As Int32
        Public B As Int32
    End Structure

    ''' <summary>
    ''' Wraps the native up-down child with NativeWindow so its messages pass through the WndProc
    ''' below; the parent keeps one instance and sets its colors before each paint.
    ''' </summary>
    Private Class UpDownRenderer
        Inherits System.Windows.Forms.NativeWindow

        Public Sub New(ByVal hwnd As IntPtr)
            AssignHandle(hwnd)
            SetWindowTheme(Me.Handle, String.Empty, String.Empty)
        End Sub

        ''' <summary>
        ''' Queried from Windows on each read, since this wrapper keeps no enabled state of its own.
        ''' </summary>
        Private ReadOnly Property Enabled() As Boolean
            Get
                Return IsWindowEnabled(Me.Handle)
            End Get
        End Property

        Private Function PointToClient(ByVal p As Point) As Point
            Dim m_cPoint As New Point With {.X = p.X, .Y = p.Y}
            ScreenToClient(Me.Handle, m_cPoint)
            Dim ret As New Point(m_cPoint.X, m_cPoint.Y)
            Return ret
        End Function

        ''' <summary>
        ''' Whole window size from GetWindowRect, placed at the origin; a window from (500,300) to
        ''' (515,321) gives (0,0,15,21).
        ''' </summary>
        Private ReadOnly Property ClientRectangle() As Rectangle
            Get
                Dim rect As New RECT
                GetWindowRect(Me.Handle, rect)
                Dim ret As New Rectangle(0, 0, rect.R - rect.L, rect.B - rect.T)
                Return ret
            End Get
        End Property
        Public Property ButtonColor As Color
        Public Property ArrowColor As Color

        ''' <summary>
        ''' Downward triangle around the centre of r. CInt rounds halves to even, so for r =
        ''' (0,10,15,11) the centre is (8,16) and the points are (5,15), (12,15) and (8,19).
        ''' </summary>
        Private Function GetDownArrow(ByVal r As Rectangle) As Point()
            Dim point As New Point(CInt(r.Left + r.Width / 2), CInt(r.Top + r.Height / 2))
            Return New Point() {New Point(point.X - 3, point.Y - 1), New Point(point.X + 4, point.Y - 1), New Point(point.X, point.Y + 3)}
        End Function

        ''' <summary>
        ''' Upward triangle with its base 2 px below the centre and its tip 3 px above.
        ''' </summary>
        Private Function GetUpArrow(ByVal r As Rectangle) As Point()
            Dim point As New Point(CInt(r.Left + r.Width / 2), CInt(r.Top + r.Height / 2))
            Return New Point() {New Point(point.X - 4, point.Y + 2), New Point(point.X + 4, point.Y + 2), New Point(point.X, point.Y - 3)}
        End Function

        ''' <summary>
        ''' The rectangle and button color are worked out for every message; a disabled window gets
        ''' LightGray buttons.
        ''' </summary>
        Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
            Dim rect = Me.ClientRectangle
            Dim button As Color
            If Enabled Then
                button = ButtonColor
            Else
                button = Color.LightGray
            End If

            ' Each mouse move invalidates the whole window without erasing, so the hover shading
            ' follows the cursor between halves.
            If m.Msg = WM_MOUSEMOVE Then
                Dim clientRect = rect
                Dim r As New RECT With {.L = clientRect.Left, .T = clientRect.Top, .R = clientRect.Right, .B = clientRect.Bottom}
                InvalidateRect(Me.Handle, r, False)
            End If

            ' Drawing goes into a BufferedGraphics buffer the size of rect and reaches the screen
            ' in one Render call.
            If m.Msg = WM_PAINT Then
                Dim ps As New PAINTSTRUCT
                BeginPaint(Me.Handle, ps)
                Using g = System.Drawing.Graphics.FromHdc(ps.hdc)
                    Dim context As BufferedGraphicsContext = BufferedGraphicsManager.Current
                    Using bg As BufferedGraphics = context.Allocate(g, rect), buttonBrush As New SolidBrush(button), hoverBrush As New SolidBrush(ControlPaint.Dark(button)), arrowBrush As New SolidBrush(ArrowColor)
                        Dim graphics As Graphics = bg.Graphics
                        ' bottom starts on the same row where top ends and is one pixel taller
                        ' than half. For height 21, CInt(10.5) is 10, so top covers rows 0-9 and
                        ' bottom starts at row 10 with height 12.
                        Dim top As New System.Drawing.Rectangle(0, 0, rect.Width, CInt(rect.Height / 2))
                        Dim bottom As New System.Drawing.Rectangle(0, CInt(rect.Height / 2), rect.Width, CInt(rect.Height / 2 + 1))
                        ' The half under the cursor is filled with ControlPaint.Dark of the button
                        ' color.
                        If top.Contains(PointToClient(System.Windows.Forms.Cursor.Position)) Then
                            graphics.FillRectangle(hoverBrush, top)
                        Else
                            graphics.FillRectangle(buttonBrush, top)
                        End If
                        If bottom.Contains(PointToClient(System.Windows.Forms.Cursor.Position)) Then
                            graphics.FillRectangle(hoverBrush, bottom)
                        Else
                            graphics.FillRectangle(buttonBrush, bottom)
                        End If
                        graphics.FillPolygon(arrowBrush, Me.GetUpArrow(top))
                        graphics.FillPolygon(arrowBrush, Me.GetDownArrow(bottom))
                        bg.Render(g)
                    End Using
                End Using
                ' BeginPaint above has already validated the update region before the base
                ' procedure sees WM_PAINT, and EndPaint closes the pair afterwards.
                m.Result = New IntPtr(1)
                MyBase.WndProc(m)
                EndPaint(Me.Handle, ps)
            Else
                MyBase.WndProc(m)
            End If
        End Sub
    End Class

    ''' <summary>
    ''' updownRenderers serves the current up-down handle only; seltext is the last click position
    ''' in client coordinates.
    ''' </summary>
    Private updownRenderers As UpDownRenderer
    Private seltext As Point
    Private brdColor As Color = Color.DeepSkyBlue
    <DefaultValue(GetType(Color), "DeepSkyBlue")> _
    Public Property BorderColor As Color
        Set(ByVal value As Color)
            If (Me.BorderColor <> value) Then
                Me.brdColor = value
                Me.Invalidate()
            End If
        End Set
        Get
            Return brdColor
        End Get
    End Property

    Public Sub New()
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.DoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
    End Sub

    ''' <summary>
    ''' The text and highlight are drawn in WM_PAINT, so a new value needs a repaint.
    ''' </summary>
    Protected Overrides Sub OnValueChanged(ByVal eventargs As EventArgs)
        MyBase.OnValueChanged(eventargs)
        Me.Invalidate()
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If UI.SetColorTheme = 0 Then MyBase.WndProc(m) : Exit Sub
        Select Case m.Msg
            ' Message 513 records the cursor position, invalidates, and still reaches the base
            ' procedure so the control handles it as usual.
            Case 513
                seltext = Me.PointToClient(System.Windows.Forms.Cursor.Position)
                Me.Invalidate()
                MyBase.WndProc(m)
            ' The background erase is replaced by a two-pixel border drawn into the DC in WParam;
            ' the base procedure is not called for this message.
            Case WM_ERASEBKGND
                Using g = Graphics.FromHdc(m.WParam)
                    Using Pen As New Pen(Me.BorderColor, 2)
                        g.DrawRectangle(Pen, ClientRectangle)
                    End Using
                End Using
            Case WM_PAINT
                Dim i As New DATETIMEPICKERINFO
                i.cbSize = Marshal.SizeOf(i)
                SendMessage(Me.Handle, DTM_GETDATETIMEPICKERINFO, IntPtr.Zero, i)
                Dim r As New Rectangle(0, 0, Me.Width, Me.Height)
                ' The check-box and button rectangles keep their native X and width but span the
                ' full control height.
                Dim buttonBounds As New Rectangle(i.rcButton.L, i.rcButton.T, (i.rcButton.R - i.rcButton.L), r.Height)
                Dim upButtonBounds As Rectangle = buttonBounds
                Dim downButtonBounds As Rectangle = Rectangle.Empty
                Dim checkBoxBounds As New Rectangle(i.rcCheck.L, i.rcCheck.T, (i.rcCheck.R - i.rcCheck.L), r.Height)
                ' textBounds lies between the check box and the button. For a 200 x 22 control
                ' with a 17 px button and a zero-size check-box rectangle, it is (0,1,182,20), and
                ' the region below becomes (1,2)-(182,21).
                Dim textBounds As New Rectangle(checkBoxBounds.Right, 1, r.Width - buttonBounds.Width - checkBoxBounds.Width - (If(ShowCheckBox, 3, 1)), r.Height - 2)

                Dim h As Point = New Point(CInt(upButtonBounds.Left + upButtonBounds.Width / 2), CInt(upButtonBounds.Top + upButtonBounds.Height / 2))
                Dim up As Point() = {New Point(h.X - 3, h.Y - 2), New Point(h.X + 4, h.Y - 2), New Point(h.X, h.Y + 2)}

                ' The border turns Gray while disabled.
                Dim myB As Color = If(Me.Enabled, Me.brdColor, Color.Gray)

                Dim ps As New PAINTSTRUCT
                Dim cp As Boolean = False
                Dim hdc As IntPtr
                ' Without a DC in WParam, BeginPaint supplies one and places it there for the
                ' default procedure; cp records that EndPaint is owed.
                If m.WParam = IntPtr.Zero Then
                    hdc = BeginPaint(Me.Handle, ps)
                    m.WParam = hdc
                    cp = True
                Else
                    hdc = m.WParam
                End If

                ' The default procedure paints only inside textBounds; the clip is then widened to
                ' everything but the outermost ring of pixels.
                Dim rgnup As IntPtr = CreateRectRgn(textBounds.Left + 1, textBounds.Top + 1, textBounds.Right, textBounds.Bottom)
                SelectClipRgn(hdc, rgnup)
                DefWndProc(m)
                DeleteObject(rgnup)
                rgnup = CreateRectRgn(r.Left + 1, r.Top + 1, r.Right - 1, r.Bottom - 1)
                SelectClipRgn(hdc, rgnup)

                Using pg = Graphics.FromHdc(hdc)
                    If ShowUpDown Then
                        ' A renderer is created on first use and again whenever the reported
                        ' up-down handle changes, provided the info reports one.
                        If (updownRenderers Is Nothing OrElse updownRenderers.Handle <> i.hwndUD) AndAlso i.hwndUD <> IntPtr.Zero Then
                            updownRenderers = New UpDownRenderer(i.hwndUD)
                        End If

                        If updownRenderers IsNot Nothing Then
                            ' The spin buttons take the border color and draw black arrows.
                            updownRenderers.ButtonColor = BorderColor
                            updownRenderers.ArrowColor = Color.Black
                        End If

                        ' The whole client area is refilled with CalendarMonthBackground, covering
                        ' the native text, which is drawn again below.
                        Using sb As New Drawing.SolidBrush(CalendarMonthBackground)
                            pg.FillRectangle(sb, Me.ClientRectangle)
                        End Using

                        ' Me.Text must have at least three characters, or Substring throws. The
                        ' first segment is the width of the first three characters minus half the
                        ' width of the third, so the boundary falls mid-separator. For example, 30
                        ' px minus half of 8 px gives 26 px.
                        Dim tsize = TextRenderer.MeasureText(pg, Me.Text.Substring(0, 3), Me.Font, Me.ClientRectangle.Size, TextFormatFlags.Default)
                        tsize.Width = CInt(tsize.Width - (TextRenderer.MeasureText(pg, Me.Text.Substring(2, 1), Me.Font, Me.ClientRectangle.Size, TextFormatFlags.Default).Width / 2))
                        Dim tt = Me.ClientRectangle
                        tt.Width = tsize.Width
                        ' Highlighting happens only while focused. A click inside the first
                        ' segment highlights that segment; any other click point, even one right
                        ' of the second segment, highlights the second.
                        If Me.ContainsFocus Then
                            If tt.Contains(seltext) Then
                                Using sb As New Drawing.SolidBrush(CalendarTitleBackColor)
                                    pg.FillRectangle(sb, New Rectangle(Me.ClientRectangle.Location, New Drawing.Size(tsize.Width, Me.ClientRectangle.Height)))
                                End Using
                            Else
                                ' The second segment starts where the first ends and measures at
                                ' most two characters from index 3; Math.Min keeps Substring
                                ' inside a four-character text. Subtracting half the separator and
                                ' adding 2 gives the width: a 20 px measure with the earlier 8 px
                                ' separator spans 26 to 44.
                                tt = Me.ClientRectangle
                                tt.X += tsize.Width
                                tsize = TextRenderer.MeasureText(pg, Me.Text.Substring(3, Math.Min(2, Me.Text.Length - 3)), Me.Font, Me.ClientRectangle.Size, TextFormatFlags.Default)
                                tt.Width = CInt(tsize.Width - (TextRenderer.MeasureText(pg, Me.Text.Substring(2, 1), Me.Font, Me.ClientRectangle.Size, TextFormatFlags.Default).Width / 2) + 2)
                                Using sb As New Drawing.SolidBrush(CalendarTitleBackColor)
                                    pg.FillRectangle(sb, tt)
                                End Using
                            End If
                        End If

                        ' The full text is drawn 3 px lower with a transparent background so the
                        ' highlight shows through.
                        tt = Me.ClientRectangle
                        tt.Y += 3
                        TextRenderer.DrawText(pg, Me.Text, Me.Font, tt, If(Me.Enabled, Me.CalendarForeColor, UI.DisabledTextColor), Color.Transparent, TextFormatFlags.Default)

                    End If
                    Using m_p As New Pen(myB)
                        pg.DrawRectangle(m_p, 0, 0, Me.ClientRectangle.Width - 1, Me.ClientRectangle.Height - 1)
                    End Using
                End Using
                ' EndPaint runs only after a BeginPaint in this handler; the widened region is
                ' freed last.
                If cp Then EndPaint(Me.Handle, ps)
                DeleteObject(rgnup)
            Case Else
                MyBase.WndProc(m)
        End Select
    End Sub

End Class
