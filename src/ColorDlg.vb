''' <summary>
''' Small themed colour picker: a 6x4 grid of preset colours (PictureBox1), R/G/B fields and a
''' preview (PictureBox2). Color is set before ShowDialog and read after DialogResult.OK; it is
''' always opaque and unnamed, so callers can compare it with Color.FromArgb values.
''' </summary>
Public Class ColorDlg

    ''' <summary>
    ''' Grid geometry shared by painting and hit-testing. Six columns of 28-pixel cells hold the 24
    ''' palette entries in 4 rows.
    ''' </summary>
    Private Const CellSize As Integer = 28
    Private Const CellCols As Integer = 6
    ''' <summary>
    ''' The colours are listed row by row, six per row, in the same order the cells are laid out.
    ''' </summary>
    Private ReadOnly Palette() As Color = {
        Color.FromArgb(255, 255, 255), Color.FromArgb(224, 224, 224), Color.FromArgb(192, 192, 192),
        Color.FromArgb(128, 128, 128), Color.FromArgb(64, 64, 64), Color.FromArgb(0, 0, 0),
        Color.FromArgb(192, 0, 0), Color.FromArgb(255, 0, 0), Color.FromArgb(255, 128, 0),
        Color.FromArgb(255, 192, 0), Color.FromArgb(255, 255, 0), Color.FromArgb(128, 64, 0),
        Color.FromArgb(0, 128, 0), Color.FromArgb(0, 192, 0), Color.FromArgb(128, 255, 128),
        Color.FromArgb(46, 139, 87), Color.FromArgb(60, 179, 113), Color.FromArgb(0, 128, 128),
        Color.FromArgb(0, 0, 192), Color.FromArgb(0, 112, 192), Color.FromArgb(0, 176, 240),
        Color.FromArgb(120, 170, 175), Color.FromArgb(112, 48, 160), Color.FromArgb(255, 0, 255)}

    Public Property Color As Color
        Get
            ' The colour is built from the three fields with alpha 255. The result is opaque and
            ' not a named colour, even when its values equal a known one.
            Return Drawing.Color.FromArgb(255, CInt(NumericUpDown1.Value), CInt(NumericUpDown2.Value), CInt(NumericUpDown3.Value))
        End Get
        Set(ByVal value As Color)
            ' Alpha is dropped. Each change raises ValueChanged, which refreshes the preview. The
            ' last line also covers the case where no field changed and no event fired.
            NumericUpDown1.Value = value.R
            NumericUpDown2.Value = value.G
            NumericUpDown3.Value = value.B
            PictureBox2.BackColor = Me.Color
        End Set
    End Property

    Private Sub ColorDlg_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        UI.SetTheme(Me, UI.CurTypeTheme, False)
    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles PictureBox1.Paint
        For i As Integer = 0 To Palette.Length - 1
            ' Each swatch is inset 2 pixels inside its cell, so a gap separates neighbours. For
            ' example, index 7 is column 1, row 1, drawn at (30,30) with size 24x24.
            Dim r As New Rectangle((i Mod CellCols) * CellSize + 2, (i \ CellCols) * CellSize + 2, CellSize - 4, CellSize - 4)
            Using br As New SolidBrush(Palette(i))
                e.Graphics.FillRectangle(br, r)
            End Using
            e.Graphics.DrawRectangle(Pens.Gray, r)
        Next
    End Sub

    Private Sub PictureBox1_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBox1.MouseClick
        ' Maps a click to a cell: (60,35) gives row 1, column 2, index 8. The X check rejects
        ' clicks right of the sixth column, which would otherwise wrap into the next row. Clicks
        ' in the 2-pixel gaps still pick that cell.
        Dim i As Integer = (e.Y \ CellSize) * CellCols + e.X \ CellSize
        If e.X < CellCols * CellSize AndAlso i < Palette.Length Then Me.Color = Palette(i)
    End Sub

    Private Sub NumericUpDown_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles NumericUpDown1.ValueChanged, NumericUpDown2.ValueChanged, NumericUpDown3.ValueChanged
        ' One handler for all three fields keeps the preview in step with typed or spun values.
        PictureBox2.BackColor = Me.Color
    End Sub
End Class
