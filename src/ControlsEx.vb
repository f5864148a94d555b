' Supplies four WinForms controls that paint themselves in the application's colour theme whenever
' UI.SetColorTheme is nonzero, and use normal system painting when it is 0. TreeViewEx draws each
' node in its DrawNode handler, placing glyph, selection bar, check box, image and text left to
' right with one running offset. CheckBoxEx and RadioButtonEx replace OnPaint with a box or circle
' at the left edge and text 18 px to its right. NumericUpDownEx draws an optional border and
' attaches a NativeWindow to its first child control, taking over that window's paint and
' background-erase messages. Colours come from the shared UI settings, and GlobalVar.iHint
' switches the text rendering hint in every control.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices

''' <summary>
''' Tree view whose node drawing happens in TreeViewEx_DrawNode and which turns on native double
''' buffering once its window handle exists.
''' </summary>
Public Class TreeViewEx
	Inherits TreeView

#Region "3. Treeview-Ex "
	''' <summary>
	''' Used only by OnHandleCreated to send the tree view extended-style message.
	''' </summary>
	<DllImport("user32.dll", EntryPoint:="SendMessage")>
	Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wp As IntPtr, ByVal lp As IntPtr) As IntPtr
	End Function
		''' <summary>
		''' Win32 TV_FIRST (&amp;H1100) plus 44 gives the message that sets tree view extended
		''' styles.
		''' </summary>
		Const TVM_SETEXTENDEDSTYLE As Integer = &H1100 + 44
		''' <summary>
		''' Extended style bit that asks the native tree view to double buffer its own drawing.
		''' </summary>
		Const TVS_EX_DOUBLEBUFFER As Integer = &H4
		
		Public Sub New()
			' Managed buffering flags that reduce flicker when the whole tree is invalidated, as
			' the expand, collapse and check handlers below do.
			SetStyle(ControlStyles.DoubleBuffer Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
		End Sub
		
		Protected Overrides Sub OnCreateControl()
			MyBase.OnCreateControl()
		End Sub
		
		Protected Overrides Sub Dispose(ByVal disposing As Boolean)
			MyBase.Dispose(disposing)
		End Sub
		
		''' <summary>
		''' Painting order matters: glyph, then selection bar, then check box, image and text, so
		''' later items draw over the bar. Any exception is caught and ignored, so a failing node
		''' may be only partly drawn.
		''' </summary>
		Private Sub TreeViewEx_DrawNode(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawTreeNodeEventArgs) Handles Me.DrawNode
			If UI.SetColorTheme = 0 Then Exit Sub
            Using st = New StringFormat
                Dim sig = 0
                Try
                    Dim bound = e.Bounds
                    Dim tSize As Size = Size.Empty
                    Dim odbound As Rectangle

                    odbound = e.Bounds
                    ' sig is the running x offset for glyph, image and text. Example: level 2,
                    ' Indent 19 and 16 px images give 2*19+16 = 54. With no ImageList the image
                    ' width counts as 0.
                    sig += e.Node.Level * e.Node.TreeView.Indent + If(e.Node.TreeView.ImageList Is Nothing, 0, e.Node.TreeView.ImageList.ImageSize.Width)

                    tSize = Size.Empty
                    ' The measured width is used only to size the selection bar, and its height to
                    ' centre the text.
                    tSize = TextRenderer.MeasureText(e.Graphics, e.Node.Text, e.Node.NodeFont, bound.Size, TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix Or TextFormatFlags.PreserveGraphicsTranslateTransform)

                    ' An expanded node gets a downward V. Collapsed nodes with children get a
                    ' right-pointing arrow, and leaves get no glyph.
                    If e.Node.IsExpanded Then
                        Dim rect = New Rectangle(odbound.Location, New Size(8, 8))
                        ' Example: level 1, Indent 19, 16 px images give sig 35, so the glyph box
                        ' starts 5+35-22 = 18 px right of the node bounds.
                        rect.X += 5 + sig - 22
                        ' Centres the 8 px box vertically, then moves it up 1. For a 20 px row
                        ' this gives 10-4-1 = 5.
                        rect.Y += (odbound.Height \ 2) - (rect.Height \ 2) - 1

                        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
                        Using penplus As Pen = New Pen(Color.FromArgb(&HFF, 110, 110, 110), 2)
                            ' Points run from mid-left to bottom-centre to mid-right of the 8x8
                            ' box, which forms a V opening upward.
                            e.Graphics.DrawLines(penplus, New Point() {
                                New Point(rect.Left, rect.Bottom - CInt(rect.Height / 2)),
                                New Point(rect.Left + CInt(rect.Width / 2), rect.Bottom),
                                New Point(rect.Right, rect.Top + CInt(rect.Height / 2))
                                })
                        End Using
                        ' Resetting the smoothing mode stops the selection bar and check box below
                        ' from being anti-aliased.
                        e.Graphics.SmoothingMode = SmoothingMode.Default
                    ElseIf e.Node.Nodes.Count > 0 Then
                        Dim rect = New Rectangle(odbound.Location, New Size(8, 8))
                        ' Shifted 2 px further left than the expanded glyph. Points bottom-centre,
                        ' mid-right and top-centre form a chevron pointing right.
                        rect.X += 5 + sig - 24
                        rect.Y += (odbound.Height \ 2) - (rect.Height \ 2) - 1

                        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
                        Using penplus As Pen = New Pen(Color.FromArgb(&HFF, 110, 110, 110), 2)
                            e.Graphics.DrawLines(penplus, New Point() {
                                New Point(rect.Left + CInt(rect.Width / 2), rect.Bottom),
                                New Point(rect.Right, rect.Top + CInt(rect.Height / 2)),
                                New Point(rect.Left + CInt(rect.Height / 2), rect.Top)
                                })
                        End Using
                        e.Graphics.SmoothingMode = SmoothingMode.Default
                    End If

                    ' The selection bar starts at the image offset and reaches 50 px past the text
                    ' width. A 60 px label gives a 110 px dark bar.
                    If (e.State And TreeNodeStates.Selected) <> 0 Then
                        odbound = e.Bounds
                        odbound.X += sig
                        odbound.Width = tSize.Width + 50
                        Using brush As SolidBrush = New SolidBrush(Color.FromArgb(255, 50, 50, 50))
                            e.Graphics.FillRectangle(DirectCast(brush, Brush), odbound)
                        End Using
                    End If

                    ' With check boxes the image and text move 25 px right. Without them they move
                    ' only 10.
                    If CheckBoxes Then
                        ' Only the size of the themed glyph is used; the box itself is drawn by
                        ' hand below.
                        Dim gSize As Size = CheckBoxRenderer.GetGlyphSize(e.Graphics, System.Windows.Forms.VisualStyles.CheckBoxState.UncheckedNormal)
                        odbound = e.Bounds
                        odbound.X += sig + 3
                        ' Centres the glyph vertically and lifts it 1 px, using the same formula
                        ' as CheckBoxEx and RadioButtonEx.
                        odbound.Y += (odbound.Height \ 2) - (gSize.Height \ 2) - 1
                        odbound.Width = gSize.Width
                        odbound.Width = gSize.Width
                        sig += 25

                        Dim tckBox As Rectangle = New Rectangle(odbound.Location, gSize)
                        Dim tckRec As Rectangle = New Rectangle(
                                                    odbound.Location.X,
                                                    odbound.Location.Y,
                                                    gSize.Width,
                                                    gSize.Height)

                        ' Filling with BackColor clears whatever the selection bar left under the
                        ' box.
                        Using brush As SolidBrush = New SolidBrush(Me.BackColor)
                            e.Graphics.FillRectangle(DirectCast(brush, Brush), tckRec)
                        End Using

                        Using nmPen As Pen = New Pen(Color.SteelBlue, 1)
                        If Not e.Node.Checked Then
                            e.Graphics.DrawRectangle(nmPen, tckBox)
                        Else
                            e.Graphics.DrawRectangle(nmPen, tckBox)

                            ' The tick area is inset 4 px from the box's top-left and is 7 px
                            ' narrower and 9 px shorter. A 13x13 glyph gives a 6x4 area.
                            odbound = tckBox
                            odbound.Width = tckBox.Width - 7
                            odbound.Height = tckBox.Height - 9
                            odbound.X += 4
                            odbound.Y += 4

                            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
                            Using npen As Pen = New Pen(Color.AliceBlue, 1)
                                ' Tick points for that 6x4 area: (Left, Bottom-2), (Left+2,
                                ' Bottom), (Right, Top). Both rounded offsets come out as 2.
                                e.Graphics.DrawLines(npen, New Point() {
                                                                  New Point(odbound.Left, odbound.Bottom - CInt(odbound.Height / 2)),
                                                                  New Point(odbound.Left + CInt(odbound.Width / 3), odbound.Bottom),
                                                                  New Point(odbound.Right, odbound.Top)
                                                                  })

                            End Using
                            e.Graphics.SmoothingMode = SmoothingMode.Default
                        End If
                        End Using
                    Else
                        sig += 10
                    End If

                    odbound = e.Bounds
                    ' The image sits 7 px left of the current offset. Example: sig 35 plus 25 for
                    ' check boxes gives +53.
                    odbound.X += sig - 7
                    ' Example: node height 20 and 16 px images give Y += 10 - 8 - 2, so no shift.
                    odbound.Y += (odbound.Height \ 2) - (If(e.Node.TreeView.ImageList Is Nothing, 0, e.Node.TreeView.ImageList.ImageSize.Height) \ 2) - 2

                    ' Adds 20 px for the image slot, whether or not an image is drawn, so text
                    ' stays aligned across nodes.
                    sig += 20
                    ' Nodes with ImageIndex -1, or trees without an ImageList, draw no image but
                    ' keep the 20 px gap.
                    If (e.Node.ImageIndex > -1) AndAlso e.Node.TreeView.ImageList IsNot Nothing Then
                        e.Node.TreeView.ImageList.Draw(e.Graphics, New Point(odbound.X, odbound.Y), e.Node.ImageIndex)
                    End If

                    ' Only the node's height is taken from its bounds. The text rectangle starts
                    ' from e.Bounds and keeps that width, so long text is cut with an ellipsis.
                    odbound = e.Node.Bounds
                    bound.X += sig + 1
                    bound.Y += (odbound.Height \ 2) - (tSize.Height \ 2) - 1

                    If GlobalVar.iHint Then e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
                    ' Text is drawn in UI.LVFontColor on a transparent background, so the
                    ' selection bar shows through behind it.
                    TextRenderer.DrawText(e.Graphics, e.Node.Text, e.Node.NodeFont, bound, UI.LVFontColor, Color.Transparent, TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix Or TextFormatFlags.PreserveGraphicsTranslateTransform)
                Catch ex As Exception

                End Try
            End Using
		End Sub
		
		Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
			' Mask and value are both the double-buffer bit, so only that extended style changes.
			' It is sent before the base call, so HandleCreated subscribers see the style already
			' set.
			SendMessage(Me.Handle, TVM_SETEXTENDEDSTYLE, New IntPtr(TVS_EX_DOUBLEBUFFER), New IntPtr(TVS_EX_DOUBLEBUFFER))
			MyBase.OnHandleCreated(e)
		End Sub
		
		''' <summary>
		''' The expand, collapse and check handlers repaint the whole tree, because the glyphs and
		''' ticks exist only in DrawNode output.
		''' </summary>
		Private Sub TreeViewEx_BeforeExpand(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles Me.BeforeExpand
			Invalidate()
		End Sub
		
		Private Sub TreeViewEx_BeforeCollapse(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles Me.BeforeCollapse
			Invalidate()
		End Sub
		
		Private Sub TreeViewEx_AfterCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Me.AfterCheck
			Invalidate()
		End Sub
#End Region
'//End of treeview-ex-----------------------------------------------------------------
		
	End Class

''' <summary>
''' Check box that paints its own square, tick and text when a colour theme is active.
''' </summary>
Public Class CheckBoxEx
	Inherits CheckBox
		
		Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim tAlign As TextFormatFlags
            ' Theme 0 leaves painting entirely to the base control.
            If UI.SetColorTheme = 0 Then
                MyBase.OnPaint(e)
                Exit Sub
            End If
            e.Graphics.Clear(Me.BackColor)

            ' TextFormatFlags.Top and Left are zero, so for example TopCenter needs only
            ' HorizontalCenter. Any value not listed would leave tAlign at 0, which is top-left.
            Select Case Me.TextAlign
                Case System.Drawing.ContentAlignment.TopLeft
                    tAlign = TextFormatFlags.Top Or TextFormatFlags.Left
                Case System.Drawing.ContentAlignment.TopCenter
                    tAlign = TextFormatFlags.HorizontalCenter
                Case System.Drawing.ContentAlignment.TopRight
                    tAlign = TextFormatFlags.Right
                Case System.Drawing.ContentAlignment.MiddleLeft
                    tAlign = TextFormatFlags.VerticalCenter
                Case System.Drawing.ContentAlignment.MiddleCenter
                    tAlign = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter
                Case System.Drawing.ContentAlignment.MiddleRight
                    tAlign = TextFormatFlags.Right Or TextFormatFlags.VerticalCenter
                Case System.Drawing.ContentAlignment.BottomLeft
                    tAlign = TextFormatFlags.Bottom
                Case System.Drawing.ContentAlignment.BottomCenter
                    tAlign = TextFormatFlags.Bottom Or TextFormatFlags.HorizontalCenter
                Case System.Drawing.ContentAlignment.BottomRight
                    tAlign = TextFormatFlags.Bottom Or TextFormatFlags.Right
            End Select

            Using st = New StringFormat
                Dim sig = 0
                Try
                    Dim bound As Rectangle
                    ' The themed glyph size decides the box size. The box is drawn by hand.
                    Dim gSize As Size = CheckBoxRenderer.GetGlyphSize(e.Graphics, System.Windows.Forms.VisualStyles.CheckBoxState.UncheckedNormal)
                    bound = Me.ClientRectangle
                    bound.X += sig
                    ' Example: control height 24 and a 13 px glyph give Y = 12-6-1 = 5.
                    bound.Y += (bound.Height \ 2) - (gSize.Height \ 2) - 1
                    bound.Width = gSize.Width
                    bound.Width = gSize.Width
                    Dim tckBox As Rectangle = New Rectangle(bound.Location, gSize)
                    Dim tckRec As Rectangle = New Rectangle(
                                                bound.Location.X,
                                                bound.Location.Y,
                                                gSize.Width,
                                                gSize.Height)

                    Using brush As SolidBrush = New SolidBrush(Me.BackColor)
                        e.Graphics.FillRectangle(DirectCast(brush, Brush), tckRec)
                    End Using

                    ' Disabled controls draw the box outline in UI.DisabledTextColor instead of
                    ' SteelBlue.
                    Using nmPen As Pen = New Pen(If(Me.Enabled, Color.SteelBlue, UI.DisabledTextColor), 1)
                    If Not Me.Checked Then
                        e.Graphics.DrawRectangle(nmPen, tckBox)
                    Else
                        e.Graphics.DrawRectangle(nmPen, tckBox)

                        ' Uses the same tick geometry as TreeViewEx: inset 4 px, 7 px narrower and
                        ' 9 px shorter than the box.
                        bound = tckBox
                        bound.Width = tckBox.Width - 7
                        bound.Height = tckBox.Height - 9
                        bound.X += 4
                        bound.Y += 4

                        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
                        Using npen As Pen = New Pen(Color.AliceBlue, 1)
                            e.Graphics.DrawLines(npen, New Point() {
                                                              New Point(bound.Left, bound.Bottom - CInt(bound.Height / 2)),
                                                              New Point(bound.Left + CInt(bound.Width / 3), bound.Bottom),
                                                              New Point(bound.Right, bound.Top)
                                                              })

                        End Using
                        e.Graphics.SmoothingMode = SmoothingMode.Default
                    End If
                    End Using

                    Dim txtBound = Me.ClientRectangle
                    Dim tSize = Size.Empty
                    tSize = TextRenderer.MeasureText(e.Graphics, Me.Text, Me.Font, txtBound.Size, tAlign Or TextFormatFlags.SingleLine)
                    bound = Me.ClientRectangle
                    ' sig stays 0 here, so the text always starts 18 px from the left edge, just
                    ' past the glyph.
                    txtBound.X += sig + 18
                    txtBound.Y += -1

                    If GlobalVar.iHint Then e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
                    ' Text colour follows Enabled, so it matches the outline colour chosen above.
                    TextRenderer.DrawText(e.Graphics, Me.Text, Me.Font, txtBound, If(Me.Enabled, UI.LblFontColor, UI.DisabledTextColor), Color.Transparent, tAlign Or TextFormatFlags.SingleLine)
                Catch ex As Exception

                End Try
            End Using
        End Sub
	End Class

''' <summary>
''' Radio button drawn as a circle with a filled centre dot, using the check box glyph size for the
''' circle.
''' </summary>
Public Class RadioButtonEx
	Inherits RadioButton
		
		Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
			If UI.SetColorTheme = 0 Then
				MyBase.OnPaint(e)
				Exit Sub
			End If
			e.Graphics.Clear(Me.BackColor)
			Using st = New StringFormat
				Dim sig = 0
				Try
					Dim bound As Rectangle
					Dim txtBound = Me.ClientRectangle
					Dim tSize = Size.Empty
					' The check box glyph size also serves as the radio circle's size, so both
					' controls line up when stacked.
					Dim gSize As Size = CheckBoxRenderer.GetGlyphSize(e.Graphics, System.Windows.Forms.VisualStyles.CheckBoxState.UncheckedNormal)
					bound = Me.ClientRectangle
					bound.X += sig
					bound.Y += (bound.Height \ 2) - (gSize.Height \ 2) - 1
					bound.Width = gSize.Width
					bound.Width = gSize.Width
					
					Dim tckBox As Rectangle = New Rectangle(bound.Location, gSize)
					Dim tckRec As Rectangle = New Rectangle(
					bound.Location.X,
					bound.Location.Y,
					gSize.Width,
					gSize.Height)
					
					Using brush As SolidBrush = New SolidBrush(Me.BackColor)
						e.Graphics.FillRectangle(DirectCast(brush, Brush), tckRec)
					End Using
					
					' One anti-aliasing switch covers both the outline and the dot, and it is
					' reset before the text is drawn.
					e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
					If Not Me.Checked Then
						Using cpen As Pen = New Pen(If(Me.Enabled, Color.SteelBlue, UI.DisabledTextColor), 1)
							e.Graphics.DrawEllipse(cpen, tckBox)
						End Using
					Else
						Using cpen As Pen = New Pen(If(Me.Enabled, Color.SteelBlue, UI.DisabledTextColor), 1)
							e.Graphics.DrawEllipse(cpen, tckBox)
						End Using
						
						' The dot is 8 px smaller than the circle and centred in it. A 13x13
						' circle gives a 5x5 dot offset by CInt(6.5-2.5) = 4 px.
						bound = tckBox
						bound.Width = tckBox.Width - 8
						bound.Height = tckBox.Height - 8
						bound.X = CInt(bound.X + ((tckBox.Width / 2) - (bound.Width / 2)))
						bound.Y = CInt(bound.Y + ((tckBox.Height / 2) - (bound.Height / 2)))
						e.Graphics.FillEllipse(Brushes.SteelBlue, bound)
					End If
					e.Graphics.SmoothingMode = SmoothingMode.Default
					
					bound = Me.ClientRectangle
					txtBound.X += sig + 18
					' bound and txtBound are both the client rectangle, so the centring terms
					' cancel and the text always moves down exactly 1 px.
					txtBound.Y += (bound.Height \ 2) - (txtBound.Height \ 2) + 1
					If GlobalVar.iHint Then e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
					TextRenderer.DrawText(e.Graphics, Me.Text, Me.Font, txtBound, If(Me.Enabled, UI.LblFontColor, UI.DisabledTextColor), Color.Transparent, TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix Or TextFormatFlags.PreserveGraphicsTranslateTransform)
				Catch ex As Exception
					
				End Try
			End Using
		End Sub
	End Class
	
''' <summary>
''' Numeric up-down control that can draw a coloured border and custom-painted spin buttons.
''' </summary>
Public Class NumericUpDownEx
	Inherits NumericUpDown
	
	''' <summary>
	''' Colours read by the button renderer: default fill, hover highlight and disabled fill.
	''' brdColor is used only for the border.
	''' </summary>
	Private brdColor As Color = Color.WhiteSmoke, btnHLColor As Color = Color.Gray, btnDfColor As Color = Color.Gray
	Private btnDisableColor As Color = Color.DimGray
	
	''' <summary>
	''' Each DefaultValue matches its field's initial colour, so the designer treats an unchanged
	''' colour as the default.
	''' </summary>
	<DefaultValue(GetType(Color), "WhiteSmoke")>
	Public Property BorderColor() As Color
		Get
			Return brdColor
		End Get
		Set(ByVal value As Color)
			' Repaints only when the colour really changes. The same pattern is used by the other
			' colour properties.
			If Me.BorderColor <> value Then
				brdColor = value
				Invalidate()
			End If
		End Set
	End Property
	
	<DefaultValue(GetType(Color), "Gray")>
	Public Property ButtonDefColor() As Color
		Get
			Return btnDfColor
		End Get
		Set(ByVal value As Color)
			If Me.ButtonDefColor <> value Then
				btnDfColor = value
				Invalidate()
			End If
		End Set
	End Property
	
	<DefaultValue(GetType(Color), "Gray")>
	Public Property ButtonHighlightColor() As Color
		Get
			Return btnHLColor
		End Get
		Set(ByVal value As Color)
			If Me.ButtonHighlightColor <> value Then
				btnHLColor = value
				Invalidate()
			End If
		End Set
	End Property
	
	<DefaultValue(GetType(Color), "DimGray")>
	Public Property ButtonDisableColor() As Color
		Get
			Return btnDisableColor
		End Get
		Set(ByVal value As Color)
			If Me.ButtonDisableColor <> value Then
				btnDisableColor = value
				Invalidate()
			End If
		End Set
	End Property
	
   Public Sub New()
		' The renderer hooks the first child window through its constructor. Nothing stores the
		' instance.
		Dim Renderer As New UpDownButtonRenderer(Me.Controls(0))
	End Sub
	
	Protected Overrides ReadOnly Property CreateParams() As CreateParams
		Get
			Dim Params As CreateParams = MyBase.CreateParams
			' &H02000000 is WS_EX_COMPOSITED, which paints the control and its children together
			' through one buffer.
			Params.ExStyle = Params.ExStyle Or &H02000000
			Return Params
		End Get
	End Property
	
	''' <summary>
	''' The border is drawn after the base paint so it lies on top, and only for FixedSingle.
	''' </summary>
	Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
		MyBase.OnPaint(e)
		If UI.SetColorTheme = 0 Then Exit Sub
		If Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle Then
			Using Pen As New Pen(Me.BorderColor, 1)
				' Subtracting 1 keeps the right and bottom edges inside the client area.
				e.Graphics.DrawRectangle(Pen, Me.ClientRectangle.Left, Me.ClientRectangle.Top, Me.ClientRectangle.Width - 1, Me.ClientRectangle.Height - 1)
			End Using
		End If
	End Sub
	
	''' <summary>
	''' Subclasses the spin-button child window to replace how it paints and erases its background.
	''' </summary>
	Private Class UpDownButtonRenderer
		Inherits NativeWindow
		
		<StructLayout(LayoutKind.Sequential)>
		Structure PAINTSTRUCT
			Dim hdc As IntPtr
			Dim fErase As Boolean
			Dim rcPaint_left As Integer
			Dim rcPaint_top As Integer
			Dim rcPaint_right As Integer
			Dim rcPaint_bottom As Integer
			Dim fRestore As Boolean
			Dim fIncUpdate As Boolean
			Dim reserved1 As Integer
			Dim reserved2 As Integer
			Dim reserved3 As Integer
			Dim reserved4 As Integer
			Dim reserved5 As Integer
			Dim reserved6 As Integer
			Dim reserved7 As Integer
			Dim reserved8 As Integer
		End Structure
		
		<DllImport("user32.dll", EntryPoint:="BeginPaint", CharSet:=CharSet.Auto, ExactSpelling:=True)>
		Private Shared Function IntBeginPaint(ByVal hWnd As IntPtr, <[In](), Out()> ByRef lpPaint As PAINTSTRUCT) As IntPtr
		End Function
		
		<DllImport("user32.dll", EntryPoint:="EndPaint", CharSet:=CharSet.Auto, ExactSpelling:=True)>
		Private Shared Function IntEndPaint(ByVal hWnd As IntPtr, ByRef lpPaint As PAINTSTRUCT) As Boolean
		End Function
		
		Public updown As Control
		
		''' <summary>
		''' If the child has no handle yet, hooking waits for HandleCreated, so the renderer works
		''' whether it is built before or after handle creation.
		''' </summary>
		Public Sub New(ByVal c As Control)
			updown = c
			If updown.IsHandleCreated Then
				AssignHandle(updown.Handle)
			Else
				AddHandler updown.HandleCreated, Sub(s, e) AssignHandle(updown.Handle)
			End If
		End Sub
		
		''' <summary>
		''' Triangle pointing down around the rectangle's centre. For a 16x10 rectangle, centre
		''' (8,5) gives points (5,3), (12,3), (8,7).
		''' </summary>
		Private Function GetDownArrow(ByVal r As Rectangle) As Point()
			Dim centre As New Point(CInt(r.Left + r.Width / 2), CInt(r.Top + r.Height / 2))
			Return New Point() {New Point(centre.X - 3, centre.Y - 2), New Point(centre.X + 4, centre.Y - 2), New Point(centre.X, centre.Y + 2)} ' Small arrow
		End Function
		
		''' <summary>
		''' Matching upward triangle: base 2 px below centre, tip 3 px above it.
		''' </summary>
		Private Function GetUpArrow(ByVal r As Rectangle) As Point()
			Dim centre As New Point(CInt(r.Left + r.Width / 2), CInt(r.Top + r.Height / 2))
			Return New Point() {New Point(centre.X - 4, centre.Y + 2), New Point(centre.X + 4, centre.Y + 2), New Point(centre.X, centre.Y - 3)} ' Small arrow
		End Function
		
		Protected Overrides Sub WndProc(ByRef m As Message)
			' &HF is WM_PAINT. Custom drawing applies only when the owning NumericUpDownEx has a
			' FixedSingle border.
			If m.Msg = &HF AndAlso DirectCast(updown.Parent, NumericUpDownEx).BorderStyle = BorderStyle.FixedSingle Then
				Dim ps As New PAINTSTRUCT
				' BeginPaint supplies the device context, and the same PAINTSTRUCT must be passed
				' to EndPaint afterwards.
				IntBeginPaint(updown.Handle, ps)
				Using g As Graphics = Graphics.FromHdc(ps.hdc)
					Dim enabled As Boolean = updown.Enabled
					' The halves use VB rounding. With a height of 21, CInt(10.5) = 10 makes the
					' upper half 10 px, and the lower half starts at 10 with CInt(11.5) = 12 px.
					Dim upper As New Rectangle(0, 0, updown.Width, CInt(updown.Height / 2))
					Dim lower As New Rectangle(0, CInt(updown.Height / 2), updown.Width, CInt(updown.Height / 2 + 1))
					' Mouse position in button coordinates decides which half is highlighted.
					Dim p As Point = updown.PointToClient(Control.MousePosition)
					Using b As New SolidBrush(If(enabled, DirectCast(updown.Parent, NumericUpDownEx).btnDfColor, DirectCast(updown.Parent, NumericUpDownEx).btnDisableColor))
						g.FillRectangle(b, upper)
						g.FillRectangle(b, lower)
					End Using
					' The hovered half is filled again in the highlight colour. Any point not in
					' the upper half counts as the lower half.
					If enabled AndAlso updown.ClientRectangle.Contains(p) Then
						Using b As New SolidBrush(DirectCast(updown.Parent, NumericUpDownEx).ButtonHighlightColor)
							If upper.Contains(p) Then
								g.FillRectangle(b, upper)
							Else
								g.FillRectangle(b, lower)
							End If
						End Using
					End If
					g.FillPolygon(Brushes.Black, GetUpArrow(upper))
					g.FillPolygon(Brushes.Black, GetDownArrow(lower))
				End Using
				' The base procedure still receives the message before EndPaint releases the paint
				' context.
				m.Result = New IntPtr(1)
				MyBase.WndProc(m)
				IntEndPaint(updown.Handle, ps)
			ElseIf m.Msg = &H14 Then
				Using g As Graphics = Graphics.FromHdcInternal(m.WParam)
					g.FillRectangle(Brushes.White, updown.ClientRectangle)
				End Using
				m.Result = New IntPtr(1)
			Else
				MyBase.WndProc(m)
			End If
		End Sub
	End Class
End Class
