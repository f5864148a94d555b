''' <summary>
''' Owner-draws tooltips as a bordered box with centred text in the font held by CustomeFont. Both
''' constructors enable owner drawing and attach OnDraw to Draw, so the base class calls it for each
''' tooltip shown.
''' </summary>
Public Class ToolTipEx
    Inherits System.Windows.Forms.ToolTip

    Private iFont As New Font("Microsoft Sans Serif", 8.25!)
    <ComponentModel.DefaultValue(GetType(Font), "Microsoft Sans Serif, 8")> _
    Property CustomeFont As Font
        Get
            Return iFont
        End Get
        Set(value As Font)
            iFont = value
        End Set
    End Property

    Sub New()
        MyBase.New()
        Me.OwnerDraw = True
        AddHandler MyBase.Draw, AddressOf OnDraw
    End Sub

    Sub New(ByVal C As ComponentModel.IContainer)
        MyBase.New(C)
        Me.OwnerDraw = True
        AddHandler MyBase.Draw, AddressOf OnDraw
    End Sub

    Private Sub OnDraw(sender As Object, e As DrawToolTipEventArgs)
        e.DrawBackground()
        Dim Rect As Rectangle = e.Bounds
        ' DrawRectangle spans one pixel beyond the given size, so shrinking by 1 keeps the right
        ' and bottom border inside the bounds.
        Rect.Width -= 1
        Rect.Height -= 1

        Using Pen As New Pen(UI.ToolTipBorderColor)
            e.Graphics.DrawRectangle(Pen, Rect)
        End Using
        Dim textRect = Rect
        TextRenderer.DrawText(e.Graphics, e.ToolTipText, iFont, textRect, UI.ToolTipFontColor, UI.ToolTipBgColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)

    End Sub

End Class
