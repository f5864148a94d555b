''' <summary>
''' Stretches an image to the set Width and Height by drawing it onto a new bitmap using the
''' inherited Interpolation mode, without keeping the aspect ratio. If either source or either
''' target dimension is zero or negative, the input image is returned unchanged.
''' </summary>
Public Class ResizeFilter
    Inherits BasicFilter

    Private _width As Integer = 0
    Private _height As Integer = 0

    Public Property Width() As Integer
        Get
            Return _width
        End Get
        Set(ByVal value As Integer)
            _width = value
        End Set
    End Property

    Public Property Height() As Integer
        Get
            Return _height
        End Get
        Set(ByVal value As Integer)
            _height = value
        End Set
    End Property

    Public Overrides Function ExecuteFilter(ByVal img As Image) As Image
        If img.Width <= 0 Or img.Height <= 0 Or _width <= 0 Or _height <= 0 Then
            Return img
        Else
            Dim bmp As New Bitmap(_width, _height)
            Dim g As Graphics = Graphics.FromImage(bmp)
            g.InterpolationMode = Interpolation
            g.DrawImage(img, 0, 0, _width, _height)
            g.Dispose()
            Return bmp
        End If
    End Function
End Class
