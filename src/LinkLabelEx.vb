''' <summary>
''' Extends the link label with painted highlight states: a selected state and a mouse-hover state,
''' each shown as a filled background rectangle or as a short thick bar along the bottom edge. The
''' Boolean properties choose which look applies, and the mouse handlers keep the hover flag
''' current. Background painting draws the chosen highlight first. OnPaint then picks the text
''' rendering hint before the base class draws the text.
''' </summary>
Public Class LinkLabelEx
    Inherits System.Windows.Forms.LinkLabel

    ''' <summary>
    ''' iMove is the hover flag set by the mouse handlers; the rest back the public properties
    ''' below.
    ''' </summary>
    Private iMove, iSelected, iShowUnderline, iUnderlineLeft, iShowMoveRect, iShowSelectRect As Boolean

    Private iMoveRectColor As Color = Color.Gray

    Private iSelecRectColor As Color = Color.Gray

    <ComponentModel.DefaultValue(GetType(Boolean), "False")>
    Public Property isSelectedItem() As Boolean
        Get
            Return iSelected
        End Get
        Set(value As Boolean)
            ' Comparing first means assigning the current value causes no repaint; every setter
            ' here follows this pattern.
            If isSelectedItem <> value Then
                iSelected = value
                Me.Invalidate()
            End If
        End Set
    End Property

    <ComponentModel.DefaultValue(GetType(Boolean), "False")>
    Public Property ShowUnderlineG() As Boolean
        Get
            Return iShowUnderline
        End Get
        Set(value As Boolean)
            If ShowUnderlineG <> value Then
                iShowUnderline = value
                Me.Invalidate()
            End If
        End Set
    End Property

    <ComponentModel.DefaultValue(GetType(Boolean), "False")>
    Public Property UnderlineLeft() As Boolean
        Get
            Return iUnderlineLeft
        End Get
        Set(value As Boolean)
            If UnderlineLeft <> value Then
                iUnderlineLeft = value
                Me.Invalidate()
            End If
        End Set
    End Property

    <ComponentModel.DefaultValue(GetType(Boolean), "False")>
    Public Property ShowMoveRect() As Boolean
        Get
            Return iShowMoveRect
        End Get
        Set(value As Boolean)
            If ShowMoveRect <> value Then
                iShowMoveRect = value
                Me.Invalidate()
            End If
        End Set
    End Property

    <ComponentModel.DefaultValue(GetType(Boolean), "False")>
    Public Property ShowSelectRect() As Boolean
        Get
            Return iShowSelectRect
        End Get
        Set(value As Boolean)
            If ShowSelectRect <> value Then
                iShowSelectRect = value
                Me.Invalidate()
            End If
        End Set
    End Property

    <ComponentModel.DefaultValue(GetType(Color), "Gray")>
    Public Property MoveRectColor() As Color
        Get
            Return iMoveRectColor
        End Get
        Set(value As Color)
            If Me.MoveRectColor <> value Then
                iMoveRectColor = value
                Me.Invalidate()
            End If
        End Set
    End Property

    <ComponentModel.DefaultValue(GetType(Color), "Gray")>
    Public Property SelecRectColor() As Color
        Get
            Return iSelecRectColor
        End Get
        Set(value As Color)
            If Me.SelecRectColor <> value Then
                iSelecRectColor = value
                Me.Invalidate()
            End If
        End Set
    End Property

    Protected Overrides Sub OnMouseMove(e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseMove(e)
        ' Runs on each movement inside the control, so it repaints repeatedly while the pointer
        ' moves, not only on entry.
        iMove = True
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        MyBase.OnMouseLeave(e)
        iMove = False
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnPaintBackground(pevent As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaintBackground(pevent)
        ' Selection takes priority, so while selected the hover flag is ignored and the item looks
        ' the same with or without the pointer over it.
        If iSelected Then
            If iShowSelectRect Then
                Using br As New SolidBrush(UI.LeftLinkSelBgColor)
                    pevent.Graphics.FillRectangle(br, Me.ClientRectangle)
                End Using
                ' The fill covers the whole client rectangle, so the Image is drawn again on top
                ' of it at its usual alignment.
                If Me.Image IsNot Nothing Then Me.DrawImage(pevent.Graphics, Me.Image, Me.ClientRectangle, Me.ImageAlign)
            End If
            If iShowUnderline Then
                ' The 7-pixel pen is centred on y equal to the client height, so only the upper
                ' half of the bar lies inside the control; the left variant is a fixed span from x
                ' 32 to 50.
                If iUnderlineLeft Then
                    Using br As New Pen(Color.SteelBlue, 7)
                        pevent.Graphics.DrawLine(br, 32, Me.ClientSize.Height, 50, Me.ClientSize.Height)
                    End Using
                Else
                    Using br As New Pen(Color.SteelBlue, 7)
                        ' Centred variant, 18 pixels around x = Width \ 2 + 13; for a width of
                        ' 100, 100 \ 2 - 15 = 35, plus 28 gives 63, so the bar spans 54 to 72.
                        pevent.Graphics.DrawLine(br, 28 + (Me.ClientSize.Width \ 2 - 15) - 9, Me.ClientSize.Height, 28 + (Me.ClientSize.Width \ 2 - 15) + 9, Me.ClientSize.Height)
                    End Using
                End If
            End If
        Else
            If iMove Then
                ' On hover the filled rectangle and the underline exclude each other; with
                ' ShowMoveRect set, ShowUnderlineG has no effect.
                If iShowMoveRect Then
                    Using br As New SolidBrush(UI.LeftLinkMoveBgColor)
                        pevent.Graphics.FillRectangle(br, Me.ClientRectangle)
                    End Using
                    If Me.Image IsNot Nothing Then Me.DrawImage(pevent.Graphics, Me.Image, Me.ClientRectangle, Me.ImageAlign)
                Else
                    If iShowUnderline Then
                        ' The hover bar is SteelBlue in the left layout, like selection, but Gray
                        ' in the centred layout below.
                        If iUnderlineLeft Then
                            Using br As New Pen(Color.SteelBlue, 7)
                                pevent.Graphics.DrawLine(br, 32, Me.ClientSize.Height, 50, Me.ClientSize.Height)
                            End Using
                        Else
                            Using br As New Pen(Color.Gray, 7)
                                pevent.Graphics.DrawLine(br, 28 + (Me.ClientSize.Width \ 2 - 15) - 9, Me.ClientSize.Height, 28 + (Me.ClientSize.Width \ 2 - 15) + 9, Me.ClientSize.Height)
                            End Using
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
        Try
            ' Compatible rendering gets AntiAliasGridFit; otherwise theme value 1 gets
            ' AntiAliasGridFit and any other value gets ClearTypeGridFit, set before the base call
            ' so it applies to the drawn text.
            If Me.UseCompatibleTextRendering Then
                e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
            Else
                If UI.SetColorTheme = 1 Then
                    e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
                Else
                    e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
                End If
            End If
            MyBase.OnPaint(e)
        Catch ex As Exception
        Finally
        End Try
    End Sub

End Class
