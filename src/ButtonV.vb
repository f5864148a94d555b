''' <summary>
''' Flat button whose border takes MouseOverBorder while the pointer is over it and
''' BorderDisabledColor while it is disabled; otherwise FlatAppearance.BorderColor applies.
''' </summary>
Public Class ButtonV
    Inherits Button

    ''' <summary>
    ''' Backing fields of MouseOverBorder and BorderDisabledColor. Both start Gray, which matches
    ''' their DefaultValue attributes. OnMouseEnter and OnMouseLeave set isOver, and OnPaint reads
    ''' it.
    ''' </summary>
    Private overBrdC As Color = Color.Gray
    Private disBrdC As Color = Color.Gray
    Private isOver As Boolean = False

    <System.ComponentModel.DefaultValue(GetType(Color), "Gray")> _
    Public Property MouseOverBorder As Color
        Get
            Return overBrdC
        End Get
        Set(ByVal value As Color)
            ' The control repaints only when the colour really changes, so setting the same colour
            ' again costs no redraw.
            If overBrdC <> value Then
                overBrdC = value
                Me.Invalidate()
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue(GetType(Color), "Gray")> _
    Public Property BorderDisabledColor As Color
        Get
            Return disBrdC
        End Get
        Set(ByVal value As Color)
            If disBrdC <> value Then
                disBrdC = value
                Me.Invalidate()
            End If
        End Set
    End Property

    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        isOver = True
        MyBase.OnMouseEnter(e)
        ' Invalidate comes after the flag changes, so the repaint that follows sees the new isOver
        ' and draws or drops the hover border.
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        isOver = False
        MyBase.OnMouseLeave(e)
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' Only the flat style draws a FlatAppearance border that can be covered. Other styles keep
        ' the base look.
        If Me.FlatStyle <> System.Windows.Forms.FlatStyle.Flat Then Exit Sub
        Dim bs As Integer = Me.FlatAppearance.BorderSize
        If bs < 1 Then Exit Sub
        Dim c As Color
        If Not Me.Enabled Then
            c = disBrdC
        ElseIf isOver Then
            c = overBrdC
        Else
            ' When the button is enabled and not hovered, the base FlatAppearance.BorderColor
            ' stays as it is.
            Exit Sub
        End If
        ' The base already drew the FlatAppearance border; it is covered ring by ring.
        Using pn As New Pen(c, 1)
            For i As Integer = 0 To bs - 1
                ' Ring i is inset i pixels on each side, so BorderSize rings are drawn. For
                ' example, size 2 on an 80x24 button draws 79x23 at (0,0) and 77x21 at (1,1). The
                ' -1 keeps the right and bottom edges inside the control.
                e.Graphics.DrawRectangle(pn, i, i, Me.Width - 1 - 2 * i, Me.Height - 1 - 2 * i)
            Next
        End Using
    End Sub
End Class
