' Draws a TabControl whose header is painted by hand from the UI colours when UseTheme is on, and
' which can hide its header strip when ShowTabHeader is off. Painting has two passes:
' OnPaintBackground fills every tab's background, then OnPaint draws each tab's text, icon and
' border over it. The hot tab index comes from a native hit test on mouse move, and changing it
' invalidates the control. OnFontChanged hands the native control a GDI font handle kept in
' hFontCur, which is replaced on each change and freed in Dispose.
Imports WinDraw = System.Drawing
Imports System.Windows.Forms
Imports System.Runtime.InteropServices

Class VTabControl
    Inherits TabControl

    Public Sub New()
        If UseT Then SetStyle(ControlStyles.OptimizedDoubleBuffer Or
                              ControlStyles.UserPaint Or
                              ControlStyles.AllPaintingInWmPaint Or
                              ControlStyles.ResizeRedraw, True)
    End Sub
    ''' <summary>
    ''' Index of the tab under the mouse, or -1 when the pointer is over no tab or has left the
    ''' control.
    ''' </summary>
    Private _hotTabIndex As Integer = -1
    Private Const TCM_ADJUSTRECT As Integer = 4904
    ''' <summary>
    ''' Errors raised anywhere in this handler are ignored because of On Error Resume Next, so a
    ''' failed read or write of the rectangle falls through to the rest of the method.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        On Error Resume Next
        If m.Msg = TCM_ADJUSTRECT Then
            ' The rectangle is rebuilt from the control's own bounds and Margin, not from what the
            ' native control sent. For example, with Left 10, Width 200 and all margins 3, Left
            ' becomes 7 and Right becomes 211.
            Dim r As RECT = CType(m.GetLParam(GetType(RECT)), RECT)
            r.Left = Me.Left - Me.Margin.Left
            r.Right = Me.Right + Me.Margin.Right - 2

            r.Top = Me.Top - Me.Margin.Top + 2
            r.Bottom = Me.Bottom + Me.Margin.Bottom - 1

            ' The edited RECT is written back into the caller's buffer, so the native control
            ' reads the new bounds.
            System.Runtime.InteropServices.Marshal.StructureToPtr(r, m.LParam, True)
        End If

        ' With the header hidden outside the designer, the message gets result 1 and never reaches
        ' the base handler, so the native header area is not applied to the page layout.
        If m.Msg = TCM_ADJUSTRECT And ShowTabs = False And Not Me.DesignMode Then
            m.Result = CType(1, IntPtr)
        Else
            MyBase.WndProc(m)
        End If
    End Sub

    Private ShowTabs As Boolean = True

    ''' <summary>
    ''' Only stores the flag; the change shows when the control next handles TCM_ADJUSTRECT.
    ''' </summary>
    Public Property ShowTabHeader() As Boolean
        Get
            Return ShowTabs
        End Get
        Set(ByVal value As Boolean)
            ShowTabs = value
        End Set
    End Property

    Private UseT As Boolean = False

    Public Property UseTheme() As Boolean
        Get
            Return UseT
        End Get
        Set(ByVal value As Boolean)
            UseT = value
            ' Turning the theme on sets four styles so this class does all painting with double
            ' buffering. Turning it off clears three of them and leaves AllPaintingInWmPaint
            ' unchanged.
            If UseT Then
                SetStyle(ControlStyles.OptimizedDoubleBuffer Or
                         ControlStyles.UserPaint Or
                         ControlStyles.AllPaintingInWmPaint Or
                         ControlStyles.ResizeRedraw, True)
            Else
                SetStyle(ControlStyles.OptimizedDoubleBuffer Or
                         ControlStyles.UserPaint Or
                         ControlStyles.ResizeRedraw, False)
            End If
        End Set
    End Property

    Private Property iHotTab() As Integer
        Get
            Return _hotTabIndex
        End Get
        Set(ByVal value As Integer)
            ' Repaints only when the hot tab really changes, so moving within one tab does not
            ' redraw the header.
            If _hotTabIndex <> value Then
                _hotTabIndex = value
                Me.Invalidate()
            End If
        End Set
    End Property

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        ' Runs the font setup once the window handle exists, so a themed control sends its font to
        ' the native control from the start.
        OnFontChanged(EventArgs.Empty)
    End Sub
    Private Const WM_NULL As Integer = &H0
    Private Const WM_SETFONT As Integer = &H30
    Private Const WM_FONTCHANGE As Integer = &H1D
    Private Const WM_MOUSEDOWN As Integer = &H201

    Private Const TCM_FIRST As Integer = 4864 ' &H1300
    Private Const TCM_HITTEST As Integer = (TCM_FIRST + 13)
    Private Const TCM_SETPADDING As Integer = (TCM_FIRST + 43)
    Private hFontCur As IntPtr = IntPtr.Zero

    Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
        MyBase.OnFontChanged(e)
        If Not UseT Then Exit Sub
        Dim hClipFont As IntPtr = Font.ToHfont

        ' The new handle is set before the previous one is deleted, so the control never holds a
        ' freed font. The lParam of -1 is non-zero, which asks the control to redraw.
        SendMessage(Me.Handle, WM_SETFONT, hClipFont, New IntPtr(-1))
        If hFontCur <> IntPtr.Zero Then DeleteObject(hFontCur)
        hFontCur = hClipFont
        SendMessage(Me.Handle, WM_FONTCHANGE, IntPtr.Zero, IntPtr.Zero)
        Me.UpdateStyles()
    End Sub
    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Returns before the base call, so the MouseMove event is raised only while UseTheme is
        ' on. The same applies to MouseLeave below.
        If Not UseT Then Exit Sub
        MyBase.OnMouseMove(e)
        Dim info As New TCHITTESTINFO(e.X, e.Y)
        ' TCM_HITTEST returns the index of the tab under the point, or -1 when there is none, and
        ' that index becomes the hot tab.
        iHotTab = SendMessage(Me.Handle, TCM_HITTEST, IntPtr.Zero, info)
    End Sub

    Protected Overrides Sub OnMouseLeave(e As EventArgs)
        If Not UseT Then Exit Sub
        MyBase.OnMouseLeave(e)
        iHotTab = -1
    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal pevent As System.Windows.Forms.PaintEventArgs)
        If Not UseT Then Exit Sub
        ' A 4-pixel frame in the form colour covers the client edge. A 1-pixel line rectangle is
        ' then drawn 3 pixels narrower and 1 pixel shorter, so its right and bottom edges stay
        ' inside the client area.
        Dim rec As New WinDraw.Rectangle(Me.ClientRectangle.Location, Me.ClientRectangle.Size)
        Using pen = New WinDraw.Pen(UI.FrmCtlColor, 4)
            pevent.Graphics.DrawRectangle(pen, rec)
        End Using
        rec.Width = rec.Width - 3
        rec.Height = rec.Height - 1
        Using pen = New WinDraw.Pen(UI.TabHeaderLineColor)
            pevent.Graphics.DrawRectangle(pen, rec)
        End Using

        For i = 0 To TabCount - 1
            DrawTabBackground(pevent.Graphics, i)
        Next
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        If Not UseT Then Exit Sub
        MyBase.OnPaint(e)
        For i = 0 To TabCount - 1
            DrawTabContent(e.Graphics, i)
        Next
    End Sub
    Private Sub DrawTabBackground(ByVal graphics As WinDraw.Graphics, ByVal id As Integer)
        ' Each case enlarges the tab rectangle so that neighbouring fills meet. A selected tab is
        ' 3 pixels taller and others 2, and every tab starts 2 pixels higher. For example, a
        ' selected tab at (50,2,60,20) that is not the first becomes (49,0,60,23). The first tab
        ' also reaches 2 pixels further left.
        Dim rec As WinDraw.Rectangle = Me.GetTabRect(id)
        If id = Me.SelectedIndex Then
            rec.Height = rec.Height + 3
            rec.Y = rec.Y - 2
            If id = 0 Then
                rec.X = rec.X - 2
                rec.Width = rec.Width + 2
            Else
                rec.X = rec.X - 1
            End If

            Using br As New WinDraw.SolidBrush(UI.TabHeaderBgSelectColor)
                graphics.FillRectangle(br, rec)
            End Using

        ElseIf id = Me.iHotTab Then
            rec.Height = rec.Height + 2
            rec.Y = rec.Y - 2
            If id = 0 Then
                rec.X = rec.X - 2
                rec.Width = rec.Width + 2
            Else
                rec.X = rec.X - 1
            End If

            Using br As New WinDraw.SolidBrush(UI.TabHeaderMoveBgColor)
                graphics.FillRectangle(br, rec)
            End Using

        Else
            rec.Height = rec.Height + 2
            rec.Y = rec.Y - 2
            If id = 0 Then
                rec.X = rec.X - 2
                rec.Width = rec.Width + 2
            Else
                rec.X = rec.X - 1
            End If

            Using br As New WinDraw.SolidBrush(UI.TabHeaderBgNormalColor)
                graphics.FillRectangle(br, rec)

            End Using
        End If
    End Sub
    Private Sub DrawTabContent(ByVal graphics As WinDraw.Graphics, ByVal id As Integer)
        Dim drawBorder As Boolean = id = Me.SelectedIndex OrElse (id = iHotTab)
        ' Alignment values 2 and 3 are Left and Right, so the tab is laid out horizontally and
        ' rotated afterwards.
        Dim isVert As Boolean = CInt(Me.Alignment) >= 2

        Dim img As WinDraw.Image = Nothing
        If Me.ImageList IsNot Nothing Then
            With Me.TabPages(id)
                If .ImageIndex > -1 AndAlso .ImageIndex < ImageList.Images.Count Then
                    img = ImageList.Images(.ImageIndex)
                End If

                ' When both are set, ImageKey wins, and the image taken by index is disposed
                ' first.
                If .ImageKey.Length > 0 AndAlso Me.ImageList.Images.ContainsKey(.ImageKey) Then
                    If img IsNot Nothing Then img.Dispose()
                    img = ImageList.Images(.ImageKey)
                End If
            End With
        End If

        ' Keeps the original image so that a recoloured copy can be told apart from it and
        ' disposed separately.
        Dim imgSrc As WinDraw.Image = img
        Dim recf As WinDraw.Rectangle = GetTabRect(id)

        ' After the last tab, the rest of the header strip up to the control's width is filled
        ' with the form colour and gets a bottom line, covering what the native control would show
        ' there.
        If id = TabCount - 1 Then
            Dim recThem As WinDraw.Rectangle = recf
            recThem.Height = recThem.Height + 3
            recThem.Y = recThem.Y - 2

            recThem.Width = Me.Width
            recThem.X = recThem.X + recf.Width

            Using br As New WinDraw.SolidBrush(UI.FrmCtlColor)
                graphics.FillRectangle(br, recThem)
            End Using
            Using penLine = New WinDraw.Pen(UI.TabHeaderLineColor)
                With recThem
                    graphics.DrawLine(penLine, .X, .Height - 1, .Width - 3, .Height - 1)
                End With

            End Using

        End If

        ' For vertical tabs the width and height are swapped, so text is drawn horizontally and
        ' the bitmap is rotated into place later.
        Dim dims As WinDraw.Rectangle = If(isVert, _
                                           New WinDraw.Rectangle(0, 0, recf.Height, recf.Width), _
                                            New WinDraw.Rectangle(WinDraw.Point.Empty, recf.Size))
        Dim Margin As Integer = 2

        Dim rec2 As WinDraw.Rectangle = dims
        If img IsNot Nothing Then
            ' The text starts after the icon, the padding and 4 spare pixels. For example, a
            ' 16-pixel icon with Padding.X 6 moves the text to X 26 and makes it 26 pixels
            ' narrower.
            rec2.Width = rec2.Width - (img.Width + Me.Padding.X + 4)
            rec2.X = rec2.X + (img.Width + Me.Padding.X + 4)
        Else
            rec2.X = rec2.X + Me.Padding.X
        End If


        Dim clr As WinDraw.Color = If(id = SelectedIndex, UI.TabHeaderFontSelectColor, UI.TabHeaderFontColor)
        Dim backclr As WinDraw.Color
        ' The text background matches the fill chosen in DrawTabBackground, so the text box blends
        ' with the tab. Text on the selected tab is raised by Margin to match that tab's raised
        ' background.
        If id = Me.iHotTab Then
            If id = SelectedIndex Then
                rec2.Y = rec2.Y - Margin
                backclr = If(id = iHotTab, UI.TabHeaderBgSelectColor, UI.TabHeaderBgNormalColor)
            Else
                backclr = If(id = iHotTab, UI.TabHeaderMoveBgColor, UI.TabHeaderBgNormalColor)
            End If
        Else
            If id = SelectedIndex Then
                rec2.Y = rec2.Y - Margin
            End If
            backclr = If(id = SelectedIndex, UI.TabHeaderBgSelectColor, UI.TabHeaderBgNormalColor)
        End If

        Using bitmask As New WinDraw.Bitmap(dims.Width, dims.Height)
            Using gr As WinDraw.Graphics = WinDraw.Graphics.FromImage(bitmask)
                gr.SmoothingMode = WinDraw.Drawing2D.SmoothingMode.Default
                Dim kte As Boolean = (GlobalVar.iHint = True)
                ' When GlobalVar.iHint is True, anti-aliased grid-fit text rendering is used.
                If kte Then gr.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit


                System.Windows.Forms.TextRenderer.DrawText(gr, Me.TabPages(id).Text, Me.Font, rec2, clr, backclr)
                If drawBorder Then
                End If
                If img IsNot Nothing Then
                    Dim iRect As WinDraw.Rectangle = New WinDraw.Rectangle(Me.Padding.X, 0, img.Width, img.Height)
                    ' Centres the icon vertically, one pixel in from the padding. For example, a
                    ' tab 20 pixels high with a 16-pixel icon gives Y 2, or 0 on the selected tab.
                    iRect.Offset(1, (dims.Height - iRect.Height) \ 2)
                    If id = SelectedIndex Then
                        iRect.Y = iRect.Y - Margin
                        img = UI.RecolorImg(img, UI.TabHeaderImgSelectBaseColor, UI.TabHeaderImgSelectColor)
                    End If
                    gr.DrawImage(img, iRect)
                    ' Disposes only the image returned by UI.RecolorImg, never the source, which
                    ' is disposed after the bitmap is drawn.
                    If img IsNot imgSrc Then img.Dispose()

                End If


            End Using

            If isVert Then
                If Me.Alignment = TabAlignment.Left Then
                    ' Left-aligned tabs are turned 270 degrees and right-aligned tabs 90 degrees,
                    ' so the text runs along the tab.
                    bitmask.RotateFlip(WinDraw.RotateFlipType.Rotate270FlipNone)
                Else
                    bitmask.RotateFlip(WinDraw.RotateFlipType.Rotate90FlipNone)
                End If
            End If

            ' The bitmap is drawn into the tab rectangle. Its size already matches that rectangle
            ' after the swap and rotation.
            graphics.DrawImage(bitmask, recf)
            If imgSrc IsNot Nothing Then imgSrc.Dispose()

            If id = SelectedIndex Then
                ' The outline uses the same growth as the background, except that the first tab
                ' widens by 1 instead of 2, so the border sits on the edge of the fill.
                recf.Height = recf.Height + 3
                recf.Y = recf.Y - 2
                If id = 0 Then
                    recf.X = recf.X - 2
                    recf.Width = recf.Width + 1
                Else
                    recf.X = recf.X - 1
                End If

                Using p As New WinDraw.Pen(UI.TabHeaderLineColor)
                    graphics.DrawRectangle(p, recf)
                End Using

            Else
                recf.Height = recf.Height + 2
                recf.Y = recf.Y - 2
                If id = 0 Then
                    recf.X = recf.X - 2
                    recf.Width = recf.Width + 1
                Else
                    recf.X = recf.X - 1
                End If

                Using p As New WinDraw.Pen(UI.TabHeaderLineColor)
                    graphics.DrawRectangle(p, recf)
                End Using


            End If

        End Using
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The cached font handle is freed after the base dispose and cleared, so a second call
        ' does not delete it again.
        MyBase.Dispose(disposing)
        If hFontCur <> IntPtr.Zero Then
            DeleteObject(hFontCur)
            hFontCur = IntPtr.Zero
        End If
    End Sub

    <DllImport("gdi32.dll")>
    Private Shared Function DeleteObject(ByVal hObject As IntPtr) As Boolean
    End Function

    <DllImport("user32.dll", EntryPoint:="SendMessage")>
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    End Function
    ''' <summary>
    ''' This overload passes the hit-test structure by reference so the native side can fill in its
    ''' flags, and returns the tab index as an Integer.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessage")>
    Private Shared Function SendMessage(ByVal hwnd As IntPtr, msg As Integer, ByVal wParam As IntPtr, ByRef lParam As TCHITTESTINFO) As Integer
    End Function
    ''' <summary>
    ''' The point comes first, then the flags, matching the layout of the native hit-test structure.
    ''' Only the point is set by the constructor.
    ''' </summary>
    Private Structure TCHITTESTINFO
        Public pt As System.Drawing.Point
        Public flags As TCHITTESTFLAGS
        Public Sub New(x As Integer, y As Integer)
            pt = New System.Drawing.Point(x, y)
        End Sub

    End Structure
    ''' <summary>
    ''' The field order matches the Win32 RECT, which the marshalling calls in WndProc depend on.
    ''' </summary>
    Private Structure RECT
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
    End Structure
    <Flags>
    Private Enum TCHITTESTFLAGS
        TCHT_NOWHERE = 1
        TCHT_ONITEMICON = 2
        TCHT_ONITEMLABEL = 4
        ''' <summary>
        ''' TCHT_ONITEM is the combination of the icon and label flags, with the value 6.
        ''' </summary>
        TCHT_ONITEM = TCHT_ONITEMICON Or TCHT_ONITEMLABEL
    End Enum
End Class
