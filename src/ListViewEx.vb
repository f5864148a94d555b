' Owner-draws a ListView: column headers, items in non-Details views and each cell in Details view
' are painted with UI colours and fixed pixel offsets. Window-message handling also hides the
' horizontal scroll bar on request, enforces column width limits and subclasses the native header
' window. OnCreateControl records once whether checkboxes, a small image list or a non-Details
' view are in use, and the draw handlers read those flags to place checkbox, icon and text.
' WM_CREATE attaches a HeaderLV to the header handle and WM_DESTROY releases it. The three draw
' handlers fire only while OwnerDraw is set, as ListView requires.
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.VisualStyles
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Drawing.Text


Public Class ListViewEx
    Inherits ListView

    ''' <summary>
    ''' Mirrors the Win32 header item layout field by field so Marshal.PtrToStructure can read the
    ''' item that a header notification points to; only mask and cxy are read here.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Structure HDITEM
        Public mask As Integer
        Public cxy As Integer
        Public pszText As IntPtr
        Public hbm As IntPtr
        Public cchTextMax As Integer
        Public fmt As Integer
        Public lParam As IntPtr
        Public iImage As Integer
        Public iOrder As Integer
        Public type As Integer
        Public pvFilter As IntPtr
    End Structure

    ''' <summary>
    ''' Common prefix of every WM_NOTIFY payload; reading it first yields the code that decides
    ''' whether the larger NMHEADER layout applies.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Structure NMHDR
        Public hwndFrom As IntPtr
        Public idFrom As IntPtr
        Public code As Integer
    End Structure

    ''' <summary>
    ''' Header-control notification payload; pHDITEM points to an HDITEM that describes the proposed
    ''' change.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Structure NMHEADER
        Public nhdr As NMHDR
        Public iItem As Integer
        Public iButton As Integer
        Public pHDITEM As IntPtr
    End Structure

    Private Const WM_CREATE As Integer = &H1
    Private Const WM_DESTROY As Integer = &H2
    Private Const WM_SETCURSOR As Integer = &H20
    Private Const WM_NOTIFY As Integer = &H4E
    Private Const WM_LBUTTONDBLCLICK As Integer = &H203

    Private Const LVM_GETHEADER As Integer = &H100F

    ''' <summary>
    ''' Header notification codes count down from -300, so the HDN_FIRST - 20 tested in HandleNotify
    ''' is -320.
    ''' </summary>
    Private Const HDN_FIRST As Integer = -300
    Private Const HDN_BEGINTRACK As Integer = (HDN_FIRST - 26)

    Private Const WM_NCCALCSIZE As Integer = &H83
    ''' <summary>
    ''' Style bit for the horizontal scroll bar, read and written through the GWL_STYLE index.
    ''' </summary>
    Private Const WS_HSCROLL As Integer = &H100000
    Private Const GWL_STYLE As Integer = (-16)

    ''' <summary>
    ''' HandleNotify resolves the header index through this after range-checking it, so an override
    ''' changes which column's limits apply.
    ''' </summary>
    Public Overridable Function GetColumn(ByVal index As Integer) As ColumnHeader
        Return Me.Columns(index)
    End Function

    ''' <summary>
    ''' Backs ShowHScrol and starts True, matching the DefaultValue attribute, so the scroll bar is
    ''' shown until turned off.
    ''' </summary>
    Dim iHs As Boolean = True

    <DefaultValue(GetType(Boolean), "True")> Property ShowHScrol As Boolean
        Get
            Return iHs
        End Get
        Set(value As Boolean)
            ' Assigning the current value returns early, so no non-client recalculation is sent
            ' for a no-op.
            If ShowHScrol = value Then
                Return
            End If
            iHs = value
            ' WM_NCCALCSIZE goes through WndProc, which strips WS_HSCROLL while iHs is False
            ' before the base handler recomputes the frame; reading Handle creates the window if
            ' it does not exist yet.
            Module2API.SendMessage(Me.Handle, WM_NCCALCSIZE, IntPtr.Zero, IntPtr.Zero)
            Me.Invalidate()
        End Set
    End Property

    Protected Overrides Sub WndProc(ByRef m As Message)

        On Error Resume Next

        Select Case m.Msg
            ' The header wrapper is detached and dropped here, so the next WM_CREATE attaches a
            ' fresh one to the new header window. The base handler then runs its own cleanup.
            Case WM_DESTROY
                If (mHeader IsNot Nothing) Then
                    mHeader.ReleaseHandle()
                End If
                mHeader = Nothing
                MyBase.WndProc(m)

            Case WM_NOTIFY
                ' A notification that HandleNotify answers keeps its result and never reaches the
                ' base handler; any other notification is processed normally.
                If Not HandleNotify(m) Then
                    MyBase.WndProc(m)

                End If
            Case WM_NCCALCSIZE
                ' The style is checked on every non-client recalculation, not once, so WS_HSCROLL
                ' is removed whenever it is present at that moment and no scroll bar area is
                ' reserved.
                If Not iHs Then
                    Dim Style As Integer = UI.GetWindowLong(Me.Handle, GWL_STYLE)
                    If (Style And WS_HSCROLL) <> 0 Then
                        UI.SetWindowLong(Me.Handle, GWL_STYLE, Style And (Not WS_HSCROLL))
                    End If
                End If

                MyBase.WndProc(m)

            Case Else
                MyBase.WndProc(m)

                ' The base handler runs first so the native header already exists; LVM_GETHEADER
                ' then returns its handle.
                If (m.Msg = WM_CREATE) Then
                    Dim h As IntPtr = Module2API.SendMessage(Me.Handle, LVM_GETHEADER, IntPtr.Zero, IntPtr.Zero)

                    ' A wrapper already on this handle is kept; one on a different handle is
                    ' released and reattached; with none, a new HeaderLV is created.
                    If (mHeader Is Nothing OrElse mHeader.Handle <> h) Then
                        If (mHeader IsNot Nothing) Then
                            mHeader.ReleaseHandle()
                        Else
                            mHeader = New HeaderLV()
                        End If

                        mHeader.AssignHandle(h)
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Returns True only after setting m.Result to cancel a header width change; with the defaults,
    ''' a proposed width of 20 on column 0 (limit 30) gives Result 1 and the old width stays.
    ''' </summary>
    Private Function HandleNotify(ByRef m As Message) As Boolean
        Dim bHandled As Boolean = False

        Dim hdr As NMHDR = m.GetLParam(GetType(NMHDR))

        ' HDN_FIRST - 20 is the Unicode item-changing notification, sent before a header item
        ' changes, which is the point where a change can still be refused.
        If (hdr.code = (HDN_FIRST - 20)) Then
            Dim header As NMHEADER = m.GetLParam(GetType(NMHEADER))

            ' Out-of-range indices are skipped, so GetColumn is only asked for columns that exist.
            If (header.iItem >= 0 AndAlso header.iItem < Me.Columns.Count) Then
                Dim item As HDITEM = Marshal.PtrToStructure(header.pHDITEM, GetType(HDITEM))
                Dim column As ColumnHeader = GetColumn(header.iItem)

                If (CheckRange(item, column)) Then
                    m.Result = New IntPtr(1) ' True - cancels the change
                    bHandled = True
                End If

            End If
        End If

        Return bHandled
    End Function

    ''' <summary>
    ''' Column 0 is checked against FirstColMinWidth and the others against colMinWidth; True means
    ''' the proposed width breaks a limit.
    ''' </summary>
    Private Function CheckRange(ByVal hdi As HDITEM, ByVal col As ColumnHeader) As Boolean
        Dim w As Integer
        If (col.Index = 0) Then
            w = Me.FirstColMinWidth
        Else
            w = colMinWidth
        End If

        ' Mask bit 1 (HDI_WIDTH) means cxy holds a new width; changes without it, such as text or
        ' format, are never refused.
        If (hdi.mask And 1) <> 1 Then Return False

        ' With colMinWidth and colMaxWidth at -1, other columns accept any width; column 0 at the
        ' default 30 refuses 29 and accepts 30.
        Return hdi.cxy < w OrElse (colMaxWidth <> -1 AndAlso hdi.cxy > colMaxWidth)
    End Function

    ''' <summary>
    ''' Wraps the native header window through NativeWindow so its messages can be filtered before
    ''' default handling.
    ''' </summary>
    Private Class HeaderLV
        Inherits NativeWindow

        Public Sub New()
            MyBase.New()
        End Sub

        Protected Overrides Sub WndProc(ByRef m As Message)

            ' When UI.SetColorTheme is 1, left double-clicks on the header are dropped before the
            ' default header handler sees them; every other message passes through.
            If UI.SetColorTheme = 1 Then
                If (m.Msg = WM_LBUTTONDBLCLICK) Then

                    Return
                End If
            End If

            MyBase.WndProc(m)
        End Sub

    End Class

    Public Sub New()

        ' Double buffering and full redraw on resize let the owner-draw handlers repaint without
        ' flicker.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw Or ControlStyles.DoubleBuffer Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor, True)

    End Sub

    ''' <summary>
    ''' Minimum width for column 0; OnCreateControl adds 30 each for checkboxes and a small image
    ''' list, so with both it becomes 90.
    ''' </summary>
    Private FirstColMinWidth As Integer = 30
    ''' <summary>
    ''' -1 in colMinWidth means no width falls below the minimum; -1 in colMaxWidth means no upper
    ''' limit.
    ''' </summary>
    Private colMinWidth As Integer = -1
    Private colMaxWidth As Integer = -1

    Private mHeader As HeaderLV

    ''' <summary>
    ''' Set once in OnCreateControl; vs = 1 marks a non-Details view, the only case _DrawItem
    ''' paints.
    ''' </summary>
    Private iCbox As Boolean = False
    Private iIcon As Boolean = False
    Private vs As Integer = 0

    Private Sub _DrawColumnHeader(sender As Object, e As DrawListViewColumnHeaderEventArgs) Handles Me.DrawColumnHeader
        Dim rect As Rectangle = e.Bounds

        Using fillBrush As New SolidBrush(UI.LVBgHeaderColor)
            e.Graphics.FillRectangle(fillBrush, rect)
        End Using

        Using sepPen As New Pen(UI.LVSepHeaderColor)
            ' Moving X left by 2 puts the separator 2 pixels inside the right edge and also shifts
            ' rs, so the text lands 3 pixels in from the bounds.
            rect.X -= 2
            e.Graphics.DrawLine(sepPen, rect.Right, rect.Y + 1, rect.Right, rect.Bottom)
        End Using

        Dim rs As Rectangle = rect
        Dim textSize As Size = Size.Empty

        textSize = TextRenderer.MeasureText(
            e.Graphics,
            e.Header.Text,
            e.Font,
            rs.Size,
            (TextFormatFlags.EndEllipsis Or
            TextFormatFlags.NoPrefix Or
            TextFormatFlags.SingleLine Or
            TextFormatFlags.PreserveGraphicsTranslateTransform))

        ' Y comes from the height alone, not from the bounds' Y; a 24-pixel header with 15-pixel
        ' text gives 12 - 7 - 1 = 4.
        rs.Y = rs.Height \ 2 - textSize.Height \ 2 - 1

        rs.X = rs.X + 5

        ' The anti-aliased hint is applied only when GlobalVar.iHint is set.
        If (GlobalVar.iHint) Then
            e.Graphics.TextRenderingHint = TextRenderingHint.AntiAliasGridFit
        End If

        TextRenderer.DrawText(e.Graphics,
                              e.Header.Text,
                              e.Font,
                              rs,
                              UI.LVFontHeaderColor,
                              Color.Transparent,
                              (TextFormatFlags.EndEllipsis Or
                               TextFormatFlags.NoPrefix Or
                               TextFormatFlags.SingleLine Or
                               TextFormatFlags.PreserveGraphicsTranslateTransform))
    End Sub

    ''' <summary>
    ''' Right maps to Far, Center to Center, and Left or anything else to Near; text stays on one
    ''' line and is trimmed at a character.
    ''' </summary>
    Private Function GetStringFormat(ByVal ha As HorizontalAlignment) As StringFormat
        Dim sa As StringAlignment

        Select Case ha
            Case HorizontalAlignment.Right : sa = StringAlignment.Far
            Case HorizontalAlignment.Center : sa = StringAlignment.Center
            Case Else : sa = StringAlignment.Near
        End Select

        Return New StringFormat() With {
            .Alignment = sa,
            .LineAlignment = StringAlignment.Near,
            .Trimming = StringTrimming.Character,
            .FormatFlags = StringFormatFlags.NoWrap
        }
    End Function


    ''' <summary>
    ''' The flags and width additions reflect CheckBoxes, SmallImageList and View as they are when
    ''' the control is created.
    ''' </summary>
    Protected Overrides Sub OnCreateControl()

        MyBase.OnCreateControl()

        If Me.CheckBoxes Then
            iCbox = True
            FirstColMinWidth += 30
        End If


        If Not Me.SmallImageList Is Nothing Then
            iIcon = True
            FirstColMinWidth += 30
        End If

        If Me.View <> View.Details Then vs = 1

    End Sub

    ''' <summary>
    ''' Any exception thrown by the base disposal is caught and discarded, so Dispose does not
    ''' propagate it.
    ''' </summary>
    Protected Overrides Overloads Sub Dispose(disposing As Boolean)

        Try
            MyBase.Dispose(disposing)
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Paints whole items only in non-Details views (vs = 1); in Details view it draws nothing and
    ''' _DrawSubItem paints each cell.
    ''' </summary>
    Private Sub _DrawItem(sender As Object, e As DrawListViewItemEventArgs) Handles Me.DrawItem

        If vs = 1 Then

            Dim flag As TextFormatFlags = TextFormatFlags.Default
            Dim sf As StringFormat = New StringFormat()
            Dim iCol As Integer = 0

            Try
                Dim r As Rectangle = e.Bounds


                ' Selected items get a dark fill as wide as GetItemRect reports for the item.
                If (e.State And ListViewItemStates.Selected) <> 0 Then
                    If e.Item.Selected Then
                        r = e.Bounds
                        r.X += iCol
                        r.Width = GetItemRect(e.ItemIndex).Width - iCol
                        Using fillBrush As New SolidBrush(Color.FromArgb(255, 50, 50, 50))
                            e.Graphics.FillRectangle(fillBrush, r)
                        End Using
                    End If

                End If

                Dim rs As Rectangle = e.Bounds
                Dim textSize As Size = Size.Empty

                ' iCol holds the running horizontal offset: 25 after a checkbox or 10 without one,
                ' then 15 after an icon; with both, the box sits at X+3, the icon at X+20 and the
                ' text at X+40.
                If iCbox = True Then
                    ' The glyph is measured only for its size; the box itself is drawn by hand
                    ' below.
                    Dim cs As Size = CheckBoxRenderer.GetGlyphSize(e.Graphics, CheckBoxState.UncheckedNormal)

                    r = e.Bounds
                    r.X += iCol + 3
                    ' Centres the box vertically, one pixel high; a 13-pixel glyph in a 21-pixel
                    ' row moves down 10 - 6 - 1 = 3.
                    r.Y += ((rs.Height \ 2) - (cs.Height \ 2)) - 1
                    r.Width = cs.Width
                    r.Width = cs.Width
                    iCol += 25

                    Dim Crect As New Rectangle(r.Location, cs)
                    Dim Crect1 As New Rectangle(r.Location.X, r.Location.Y, cs.Width, cs.Height)

                    ' Filling with BackColor first clears whatever lies under the box before the
                    ' SteelBlue outline is drawn.
                    Using fillBrush As New SolidBrush(Me.BackColor)
                        e.Graphics.FillRectangle(fillBrush, Crect1)
                    End Using

                    Dim boxPen As New Pen(System.Drawing.Color.SteelBlue, 1)


                    If Not e.Item.Checked Then
                        e.Graphics.DrawRectangle(boxPen, Crect)
                    Else
                        e.Graphics.DrawRectangle(boxPen, Crect)
                        r = Crect
                        ' The check mark sits in a box inset 4 and shrunk by 7 in width and 9 in
                        ' height; a 13x13 glyph gives 6x4, with points at mid-left, a third across
                        ' the bottom, and top-right.
                        r.Width = Crect.Width - 7
                        r.Height = Crect.Height - 9
                        r.X += 4
                        r.Y += 4
                        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
                        Using pen1 As New Pen(System.Drawing.Color.AliceBlue, 1)
                            e.Graphics.DrawLines(pen1, New Point() {
                                            New Point(r.Left, r.Bottom - r.Height / 2),
                                            New Point(r.Left + r.Width / 3, r.Bottom),
                                            New Point(r.Right, r.Top)
                                   })
                        End Using

                        ' Restores the default so later drawing on the shared Graphics is not
                        ' anti-aliased.
                        e.Graphics.SmoothingMode = SmoothingMode.Default
                    End If

                Else
                    iCol += 10
                End If

                If iIcon = True Then
                    r = e.Bounds
                    r.X += iCol - 5
                    r.Y -= r.Height \ 2 - e.Item.ImageList.ImageSize.Height \ 2
                    iCol += 15
                    e.Item.ImageList.Draw(e.Graphics, New Point(r.X, r.Y), e.Item.ImageIndex)
                End If

                r = e.Bounds
                Dim ts As Size = Size.Empty

                ' Text is measured against the full bounds; only its height is used, to centre it
                ' vertically.
                ts = TextRenderer.MeasureText(
                                e.Graphics,
                                e.Item.Text,
                                e.Item.Font,
                                rs.Size,
                                (TextFormatFlags.EndEllipsis Or
                                TextFormatFlags.NoPrefix Or
                                TextFormatFlags.SingleLine Or
                                TextFormatFlags.PreserveGraphicsTranslateTransform))


                rs.X += iCol
                rs.Y += ((r.Height \ 2) - (ts.Height \ 2)) - 1

                If (GlobalVar.iHint) Then
                    e.Graphics.TextRenderingHint = TextRenderingHint.AntiAliasGridFit
                End If

                TextRenderer.DrawText(e.Graphics,
                       e.Item.Text,
                       e.Item.Font,
                       rs,
                       UI.LVFontColor,
                       Color.Transparent,
                        (TextFormatFlags.EndEllipsis Or
                        TextFormatFlags.NoPrefix Or
                        TextFormatFlags.SingleLine Or
                        TextFormatFlags.PreserveGraphicsTranslateTransform))

            Catch ex As Exception
            Finally

                ' Runs whether drawing succeeded or an exception was swallowed by the empty Catch.
                sf.Dispose()
            End Try


        End If
    End Sub


    ''' <summary>
    ''' Paints each Details-view cell: later columns get text only, while column 0 gets the
    ''' selection fill, checkbox, icon and text; column 0 outside Details falls back to e.DrawText.
    ''' </summary>
    Private Sub _DrawSubItem(sender As Object, e As DrawListViewSubItemEventArgs) Handles Me.DrawSubItem

        Dim flag As TextFormatFlags = TextFormatFlags.Default
        Dim sf As StringFormat = New StringFormat()
        Dim iCol As Integer = 0

        Try
            Dim r As Rectangle = e.Bounds
            If iIcon = True Then
                ' Indentation shifts column 0 content by IndentCount image widths; an indent of 2
                ' with 16-pixel images starts it at 32.
                iCol += e.Item.IndentCount * e.Item.ImageList.ImageSize.Width
            End If


            If (e.ItemState And ListViewItemStates.Selected) <> 0 Then
                If e.Item.Selected Then
                    ' Only column 0 paints the selection, over the full item width from
                    ' GetItemRect, so one fill spans the row and the later cells draw their text
                    ' on top.
                    If e.ColumnIndex = 0 Then
                        r = e.Bounds
                        r.X += iCol
                        r.Width = GetItemRect(e.ItemIndex).Width - iCol
                        Using fillBrush As New SolidBrush(Color.FromArgb(255, 50, 50, 50))
                            e.Graphics.FillRectangle(fillBrush, r)
                        End Using
                    End If
                End If

            End If

            Dim rs As Rectangle = e.Bounds
            Dim textSize As Size = Size.Empty

            If e.ColumnIndex > 0 Then
                r = e.Bounds
                textSize = TextRenderer.MeasureText(e.Graphics,
                                                    e.SubItem.Text,
                                                    e.Item.Font,
                                                    rs.Size,
                                                    TextFormatFlags.EndEllipsis Or
                                                    TextFormatFlags.NoPrefix Or
                                                    TextFormatFlags.SingleLine Or
                                                    TextFormatFlags.PreserveGraphicsTranslateTransform)

                ' Text starts 5 pixels in and ends 20 pixels before the cell's right edge, so the
                ' ellipsis appears before the next column.
                rs.X += 5
                rs.Width -= 25
                rs.Y += ((r.Height \ 2) - (textSize.Height \ 2)) - 1

                If (GlobalVar.iHint) Then
                    e.Graphics.TextRenderingHint = TextRenderingHint.AntiAliasGridFit
                End If

                TextRenderer.DrawText(e.Graphics,
                      e.SubItem.Text,
                      e.Item.Font,
                      rs,
                      UI.LVFontColor,
                      Color.Transparent,
                       (
                       TextFormatFlags.EndEllipsis Or
                       TextFormatFlags.NoPrefix Or
                       TextFormatFlags.SingleLine Or
                       TextFormatFlags.PreserveGraphicsTranslateTransform))
            Else

                If Me.View = View.Details Then
                    ' Column 0 uses its own spacing: with both checkbox and icon and no indent,
                    ' the box is at X+4, the icon at X+25 and the text at X+48 with width reduced
                    ' by 73.
                    If iCbox = True Then
                        Dim cs As Size = CheckBoxRenderer.GetGlyphSize(e.Graphics, CheckBoxState.UncheckedNormal)

                        r = e.Bounds
                        r.X += iCol + 4
                        r.Y += ((rs.Height \ 2) - (cs.Height \ 2)) - 1
                        r.Width = cs.Width
                        r.Width = cs.Width
                        iCol += 30

                        Dim Crect As New Rectangle(r.Location, cs)
                        Dim Crect1 As New Rectangle(r.Location.X, r.Location.Y, cs.Width, cs.Height)

                        Using fillBrush As New SolidBrush(Me.BackColor)
                            e.Graphics.FillRectangle(fillBrush, Crect1)
                        End Using

                        Dim boxPen As New Pen(System.Drawing.Color.SteelBlue, 1)


                        If Not e.Item.Checked Then
                            e.Graphics.DrawRectangle(boxPen, Crect)
                        Else
                            e.Graphics.DrawRectangle(boxPen, Crect)
                            r = Crect
                            r.Width = Crect.Width - 7
                            r.Height = Crect.Height - 9
                            r.X += 4
                            r.Y += 4
                            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
                            Using pen1 As New Pen(System.Drawing.Color.AliceBlue, 1)
                                e.Graphics.DrawLines(pen1, New Point() {
                                            New Point(r.Left, r.Bottom - r.Height / 2),
                                            New Point(r.Left + r.Width / 3, r.Bottom),
                                            New Point(r.Right, r.Top)
                                   })
                            End Using

                            e.Graphics.SmoothingMode = SmoothingMode.Default
                        End If

                    Else
                        iCol += 10
                    End If

                    If iIcon = True Then
                        r = e.Bounds
                        r.X += iCol - 5
                        r.Y -= r.Height \ 2 - e.Item.ImageList.ImageSize.Height \ 2
                        iCol += 18
                        e.Item.ImageList.Draw(e.Graphics, New Point(r.X, r.Y), e.Item.ImageIndex)
                    End If

                    r = e.Bounds
                    Dim tsize As Size = Size.Empty

                    tsize = TextRenderer.MeasureText(
                        e.Graphics,
                        e.SubItem.Text,
                        e.Item.Font,
                        rs.Size,
                        (TextFormatFlags.EndEllipsis Or
                        TextFormatFlags.NoPrefix Or
                        TextFormatFlags.SingleLine Or
                        TextFormatFlags.PreserveGraphicsTranslateTransform))

                    rs.X += iCol
                    rs.Width -= iCol + 25
                    rs.Y += ((r.Height \ 2) - (tsize.Height \ 2)) - 1

                    If (GlobalVar.iHint) Then
                        e.Graphics.TextRenderingHint = TextRenderingHint.AntiAliasGridFit
                    End If

                    TextRenderer.DrawText(e.Graphics,
                          e.SubItem.Text,
                          e.Item.Font,
                          rs,
                          UI.LVFontColor,
                          Color.Transparent,
                           (
                           TextFormatFlags.EndEllipsis Or
                           TextFormatFlags.NoPrefix Or
                           TextFormatFlags.SingleLine Or
                           TextFormatFlags.PreserveGraphicsTranslateTransform))
                Else
                    ' Outside Details view, column 0 uses the ListView's default text drawing.
                    e.DrawText()

                End If
            End If


        Catch ex As Exception
        Finally
            sf.Dispose()
        End Try

    End Sub
End Class
