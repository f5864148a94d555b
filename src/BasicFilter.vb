Imports System.Drawing.Drawing2D

''' <summary>
''' Abstract base for image filters: subclasses supply ExecuteFilter, and all of them share the
''' background colour and interpolation settings held here.
''' </summary>
Public MustInherit Class BasicFilter
    Implements IFilter

    ''' <summary>
    ''' The default is fully transparent black, with an alpha of 0.
    ''' </summary>
    Private _bgColor As Color = Color.FromArgb(0, 0, 0, 0)
    ''' <summary>
    ''' The default is high-quality bicubic; ResizeFilter applies this value to its Graphics object
    ''' when it scales.
    ''' </summary>
    Private _interpolation As InterpolationMode = InterpolationMode.HighQualityBicubic

    Public MustOverride Function ExecuteFilter(ByVal img As Image) As Image Implements IFilter.ExecuteFilter

    Public Property BackgroundColor() As Color
        Get
            Return _bgColor
        End Get
        Set(ByVal value As Color)
            _bgColor = value
        End Set
    End Property

    Public Property Interpolation() As InterpolationMode
        Get
            Return _interpolation
        End Get
        Set(ByVal value As InterpolationMode)
            _interpolation = value
        End Set
    End Property
End Class
