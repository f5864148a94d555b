''' <summary>
''' GroupBox that draws a solid border in BorderColor and its caption at 12 points, using the
''' control font's family and style.
''' </summary>
Public Class GroupBoxEx
    Inherits GroupBox

    Private _borderColor As Color = Color.Gainsboro

    Public Sub New()
        _borderColor = Color.Gainsboro
    End Sub

    Public Property BorderColor As Color
        Get
            Return _borderColor
        End Get
        Set(ByVal value As Color)
            _borderColor = value
        End Set
    End Property

    ' Overrides the OnPaint event and draws a custom border that is tweaked so that 
    ' it does not cross the GroupBox's text.
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' find out how big the header is
        Dim headerSize As Size
        Using measureFont As New Font(Font.Name, 12, Font.Style)
            headerSize = TextRenderer.MeasureText(e.Graphics, Text, measureFont, New Size(ClientRectangle.Width, ClientRectangle.Height), TextFormatFlags.EndEllipsis Or TextFormatFlags.LeftAndRightPadding)
        End Using

        ' make a new border rectangle that is adjusted so the header will not overwrite it
        Dim borderRect As Rectangle = ClientRectangle
        ' The border starts halfway down the caption so the line meets the caption's middle. For
        ' example, a 22 px caption gives Y = 11 and a height 12 px shorter.
        borderRect.Y = CInt(borderRect.Y + headerSize.Height / 2)
        borderRect.Height = CInt(borderRect.Height - ((headerSize.Height / 2) + 1))

        ControlPaint.DrawBorder(e.Graphics, borderRect, _borderColor, ButtonBorderStyle.Solid)

        Dim headerRect As Rectangle = ClientRectangle
        headerRect.X = headerRect.X + 6
        headerRect.Width = headerSize.Width
        headerRect.Height = headerSize.Height
        headerRect.Y = headerRect.Y - 4

        ' Filling the caption area with BackColor hides the part of the border behind the text.
        Using backBrush As New SolidBrush(BackColor)
            e.Graphics.FillRectangle(backBrush, headerRect)
        End Using
        Using headerFont As New Font(Font.Name, 12, Font.Style)
            TextRenderer.DrawText(e.Graphics, Text, headerFont, headerRect, ForeColor, Color.Transparent, TextFormatFlags.EndEllipsis Or TextFormatFlags.LeftAndRightPadding)
        End Using
    End Sub
End Class
