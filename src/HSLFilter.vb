Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Public Class HSLFilter
    Inherits BasicFilter

    ''' <summary>
    ''' The hue shift is in degrees and is always held in [0, 360) by the Hue setter.
    ''' </summary>
    Private _hue As Double = 0
    Private _saturation As Double = 0
    Private _lightness As Double = 0

    Public Property Hue() As Double
        Get
            Return _hue
        End Get
        Set(ByVal value As Double)
            _hue = value
            While _hue < 0
                _hue += 360
            End While
            While _hue >= 360
                _hue -= 360
            End While
        End Set
    End Property

    Public Property Saturation() As Double
        Get
            Return _saturation
        End Get
        Set(ByVal value As Double)
            ' A value outside -100..100 is ignored without error, and the previous value is kept;
            ' Lightness below follows the same rule.
            If value >= -100 And value <= 100 Then _saturation = value
        End Set
    End Property

    Public Property Lightness() As Double
        Get
            Return _lightness
        End Get
        Set(ByVal value As Double)
            If value >= -100 And value <= 100 Then _lightness = value
        End Set
    End Property

    ''' <summary>
    ''' Only 24- and 32-bit RGB images are processed. Every other format, including 16-bit grayscale
    ''' and 48-bit RGB, gets the same input object back, not a copy.
    ''' </summary>
    Public Overrides Function ExecuteFilter(ByVal img As Image) As Image
        Select Case img.PixelFormat
            Case PixelFormat.Format16bppGrayScale
                Return img
            Case PixelFormat.Format24bppRgb, PixelFormat.Format32bppRgb, PixelFormat.Format32bppArgb
                Return ExecuteRgb8(img)
            Case PixelFormat.Format48bppRgb
                Return img
        End Select
        Return img
    End Function

    ''' <summary>
    ''' Works on a copy of the image. It locks the copy's bits in the source format and copies them
    ''' into a managed array. Each pixel goes from RGB to HSL on a 0–255 scale, gets the three
    ''' shifts, and goes back to RGB. The array is then written back and the new bitmap is returned.
    ''' </summary>
    Private Function ExecuteRgb8(ByVal img As Image) As Image
        Dim bmp As New Bitmap(img)
        bmp.SetResolution(img.HorizontalResolution, img.VerticalResolution)
        Dim bmpData As BitmapData = bmp.LockBits(New Rectangle(0, 0, bmp.Width, bmp.Height), ImageLockMode.ReadWrite, img.PixelFormat)
        ' This gives 3 bytes per pixel for 24bpp and 4 for 32bpp; the fourth byte (index + 3) is
        ' never touched, so alpha is kept.
        Dim pixelSize As Integer = Image.GetPixelFormatSize(img.PixelFormat) \ 8
        Dim ptr As IntPtr = bmpData.Scan0
        ' Stride includes any row padding, so pixels are addressed as row * Stride rather than row
        ' * Width * pixelSize.
        Dim bytes As Integer = bmpData.Stride * bmp.Height
        Dim rgbValues(bytes - 1) As Byte
        Dim index As Integer
        Dim red, green, blue, h, sat, lum, t, minC, maxC, delta, total, hueBase, hueDiff, m1, m2, mDiff As Double
        ' These lines map a percentage of -100..100 onto -127..127 on the 0–255 scale; for
        ' example, Saturation 50 gives a shift of 63.5.
        Dim satShift As Double = 127 * _saturation / 100
        Dim lumShift As Double = 127 * _lightness / 100
        Marshal.Copy(ptr, rgbValues, 0, bytes)
        For row As Integer = 0 To bmp.Height - 1
            For col As Integer = 0 To bmp.Width - 1
                index = row * bmpData.Stride + col * pixelSize
                ' These formats store pixels in memory in blue, green, red order, so red is at
                ' offset 2 and blue at offset 0.
                red = rgbValues(index + 2)
                green = rgbValues(index + 1)
                blue = rgbValues(index + 0)
                minC = red
                If green < minC Then minC = green
                If blue < minC Then minC = blue
                maxC = red
                ' hueBase and hueDiff follow whichever channel is largest: red gives 0 with green
                ' - blue, green gives 120, blue gives 240. Because the tests are strict, a tie
                ' goes to red, then green.
                hueBase = 0
                hueDiff = green - blue
                If green > maxC Then
                    maxC = green
                    hueBase = 120
                    hueDiff = blue - red
                End If
                If blue > maxC Then
                    maxC = blue
                    hueBase = 240
                    hueDiff = red - green
                End If
                delta = maxC - minC
                total = maxC + minC
                lum = 0.5 * total
                If delta = 0 Then
                    h = 0
                    sat = 0
                Else
                    ' Example: the pixel (200,100,50) has max 200, min 50, delta 150, total 250
                    ' and lum 125. Since lum is below 127.5, sat = 255*150/250 = 153 and h = 0 +
                    ' 60*50/150 = 20.
                    If lum < 127.5 Then
                        sat = 255 * delta / total
                    Else
                        sat = 255 * delta / (510 - total)
                    End If
                    h = hueBase + 60 * hueDiff / delta
                    If h < 0 Then h += 360
                    If h >= 360 Then h -= 360
                End If
                ' Both h and _hue are below 360, so the sum is below 720 and one subtraction
                ' always wraps it.
                h += _hue
                If h >= 360 Then h -= 360
                sat += satShift
                If sat < 0 Then sat = 0
                If sat > 255 Then sat = 255
                lum += lumShift
                If lum < 0 Then lum = 0
                If lum > 255 Then lum = 255
                ' Zero saturation means grey, so all three channels take the lightness value.
                If sat = 0 Then
                    red = lum
                    green = lum
                    blue = lum
                Else
                    ' The factor is 1/255. Continuing the example: m2 = 125*(255+153)/255 = 200,
                    ' m1 = 250 - 200 = 50, and mDiff = 150.
                    If lum < 127.5 Then
                        m2 = 0.00392156862745098 * lum * (255 + sat)
                    Else
                        m2 = lum + sat - 0.00392156862745098 * sat * lum
                    End If
                    m1 = 2 * lum - m2
                    mDiff = m2 - m1
                    ' Each channel reads the same curve at its own offset: +120 for red, 0 for
                    ' green, -120 for blue. The curve rises from m1 over 0–60, stays at m2 until
                    ' 180, falls until 240, then stays at m1. In the example, red reads t = 140
                    ' and gets 200, green reads t = 20 and gets 100, and blue reads t = 260 and
                    ' gets 50.
                    t = h + 120
                    If t >= 360 Then t -= 360
                    If t < 60 Then
                        red = m1 + mDiff * t * 0.016666666666666666
                    ElseIf t < 180 Then
                        red = m2
                    ElseIf t < 240 Then
                        red = m1 + mDiff * (4 - t * 0.016666666666666666)
                    Else
                        red = m1
                    End If
                    t = h
                    If t < 60 Then
                        green = m1 + mDiff * t * 0.016666666666666666
                    ElseIf t < 180 Then
                        green = m2
                    ElseIf t < 240 Then
                        green = m1 + mDiff * (4 - t * 0.016666666666666666)
                    Else
                        green = m1
                    End If
                    t = h - 120
                    If t < 0 Then t += 360
                    If t < 60 Then
                        blue = m1 + mDiff * t * 0.016666666666666666
                    ElseIf t < 180 Then
                        blue = m2
                    ElseIf t < 240 Then
                        blue = m1 + mDiff * (4 - t * 0.016666666666666666)
                    Else
                        blue = m1
                    End If
                End If
                ' Because sat and lum are clamped to 0–255, m1 and m2 stay within 0..255, so every
                ' channel fits in CByte, which rounds to the nearest whole number.
                rgbValues(index + 2) = CByte(red)
                rgbValues(index + 1) = CByte(green)
                rgbValues(index + 0) = CByte(blue)
            Next
        Next
        ' The bytes are copied back before UnlockBits because Scan0 only points at the pixel data
        ' while the bits are locked.
        Marshal.Copy(rgbValues, 0, ptr, bytes)
        bmp.UnlockBits(bmpData)
        Return bmp
    End Function
End Class
