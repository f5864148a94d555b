''' <summary>
''' Replaces Label painting whenever UI.SetColorTheme is not 0. It clears to BackColor unless that
''' is Transparent, maps each TextAlign value to matching TextRenderer flags, and draws word-wrapped
''' text, using UI.DisabledTextColor while disabled.
''' </summary>
Public Class LabelEx
    Inherits Label

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim flags As TextFormatFlags
        If UI.SetColorTheme = 0 Then MyBase.OnPaint(e) : Exit Sub
        If Me.BackColor <> Color.Transparent Then e.Graphics.Clear(Me.BackColor)
        Select Case Me.TextAlign
            Case Drawing.ContentAlignment.TopLeft : flags = TextFormatFlags.Default
            Case Drawing.ContentAlignment.TopCenter : flags = TextFormatFlags.HorizontalCenter
            Case Drawing.ContentAlignment.TopRight : flags = TextFormatFlags.Right
            Case Drawing.ContentAlignment.MiddleLeft : flags = TextFormatFlags.VerticalCenter
            Case Drawing.ContentAlignment.MiddleCenter : flags = TextFormatFlags.VerticalCenter Or TextFormatFlags.HorizontalCenter
            Case Drawing.ContentAlignment.MiddleRight : flags = TextFormatFlags.VerticalCenter Or TextFormatFlags.Right
            Case Drawing.ContentAlignment.BottomLeft : flags = TextFormatFlags.Bottom
            Case Drawing.ContentAlignment.BottomCenter : flags = TextFormatFlags.Bottom Or TextFormatFlags.HorizontalCenter
            Case Drawing.ContentAlignment.BottomRight : flags = TextFormatFlags.Bottom Or TextFormatFlags.Right
        End Select
        Try
            ' Grid-fit anti-aliasing is turned on only when GlobalVar.iHint is set. Any exception
            ' from these two calls is caught and ignored, so the paint ends quietly.
            If GlobalVar.iHint Then e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
            TextRenderer.DrawText(e.Graphics, Me.Text, Me.Font, Me.ClientRectangle, If(Me.Enabled, Me.ForeColor, UI.DisabledTextColor), Color.Transparent, flags Or TextFormatFlags.WordBreak)
        Catch ex As Exception

        End Try
    End Sub
End Class
