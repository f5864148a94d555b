''' <summary>
''' Process-wide tool strip renderer: colours from MyNamespace.ColorTable (which follows
''' UI.SetColorTheme), drop-down arrows in UI.ToolArrowColor and menu item text in UI.MenuFontColor.
''' </summary>
Public Class MyToolStripRenderer
    Inherits ToolStripProfessionalRenderer

    Public Sub New()
        MyBase.New(New MyNamespace.ColorTable())
    End Sub

    Protected Overrides Sub OnRenderArrow(ByVal e As ToolStripArrowRenderEventArgs)
        e.ArrowColor = UI.ToolArrowColor
        MyBase.OnRenderArrow(e)
    End Sub

    Protected Overrides Sub OnRenderItemText(ByVal e As ToolStripItemTextRenderEventArgs)
        ' Only enabled menu items; other items keep the ForeColor the theme pass gave them.
        If TypeOf e.Item Is ToolStripMenuItem AndAlso e.Item.Enabled Then e.TextColor = UI.MenuFontColor
        MyBase.OnRenderItemText(e)
    End Sub
End Class
