Imports System.Drawing.Imaging

Partial Module UI


    ''' <summary>
    ''' Builds a copy of the image with each RGB channel shifted by the gap between newColor and
    ''' baseColor. Pixels of exactly baseColor come out as newColor and alpha is kept. Other colours
    ''' move by the same amount and clip at 0 or 255.
    ''' </summary>
    Public Function RecolorImg(image As Image, baseColor As Color, newColor As Color) As Bitmap
        'With this technique you can recolor an image by passing to the method RecolorImg (our image, its existing (recognized) base color (black from the first code), the new color to which we want to to transform the base color
        Dim colorMatrix As New ColorMatrix(New Single()() _
                                            {
                                             New Single() {1, 0, 0, 0, 0},
                                             New Single() {0, 1, 0, 0, 0},
                                             New Single() {0, 0, 1, 0, 0},
                                             New Single() {0, 0, 0, 1, 0},
                                             New Single() {
                                             (CInt(newColor.R) - CInt(baseColor.R)) / 255.0F,
                                             (CInt(newColor.G) - CInt(baseColor.G)) / 255.0F,
                                             (CInt(newColor.B) - CInt(baseColor.B)) / 255.0F,
                                             0, 1
                                             }
                                              })

        ' The fifth matrix row is the translation. For black to (80, 143, 145) it adds 80/255,
        ' 143/255 and 145/255, so black pixels become that colour. CInt comes before subtracting
        ' because Byte minus Byte stays Byte and would overflow when a new channel is below the
        ' base one.
        Dim attributes As New ImageAttributes()
        attributes.SetColorMatrix(colorMatrix)

        ' Same size as the source; the caller gets this new bitmap.
        Dim bitmapImage As New Bitmap(image.Width, image.Height)

        Using g As Graphics = Graphics.FromImage(bitmapImage)
            g.DrawImage(image, New Rectangle(0, 0, image.Width, image.Height), 0, 0, image.Width, image.Height,
            GraphicsUnit.Pixel, attributes)
        End Using
        attributes.Dispose()
        Return bitmapImage
    End Function

    ''' <summary>
    ''' With the default build of -1 every build passes, so only the major version is tested.
    ''' </summary>
    Public Function IsWindows10OrNewer(Optional build As Integer = -1) As Boolean
        Return Environment.OSVersion.Version.Major >= 10 AndAlso
                Environment.OSVersion.Version.Build >= build
    End Function

    Sub GetColorWindow()
        ' 1 reads the light-theme settings; any other value reads the dark ones.
        If SetColorTheme = 1 Then
            Select Case SettingAPP(97)
                Case "" 'System color
                    iWColor = Color.Empty
                Case "0" 'black
                    iWColor = Color.Empty
                Case "1" 'white
                    iWColor = Color.FromArgb(255, 243, 243, 243)
                Case "2" 'nice auzre
                    iWColor = Color.CadetBlue
                Case "3" ' testing
                    iWColor = Color.SteelBlue
                Case "4" 'metro
                    iWColor = Color.Purple
                Case "5" 'own styles
                    ' Strings of five characters or fewer count as unset. The saved value must be
                    ' the signed ARGB integer, e.g. "-16777216" for opaque black. If the
                    ' conversion throws, the colour keeps its previous value.
                    If SettingAPP(98).Trim.Length > 5 Then
                        Try
                            iWColor = Color.FromArgb(Val(SettingAPP(98)))
                        Catch ex As Exception
                        End Try
                        'we have saved like to set the color - add enhenced setting with classic + normal button inside, to chose color
                    Else
                        iWColor = Color.Empty
                    End If
                Case Else
                    iWColor = Color.Empty
            End Select

            ' White leaves the preview box on its default background rather than the near-white
            ' colour.
            If SettingAPP(97) = "1" Then
                Form14.PictureBox6.BackColor = Color.Empty
            Else
                Form14.PictureBox6.BackColor = iWColor
            End If

            Select Case SettingAPP(99) 'Boder color
                Case ""
                    iBcolor = Color.Empty
                Case "0"
                    iBcolor = Color.Empty
                Case "1" 'nice auzre
                    iBcolor = Color.CadetBlue
                Case "2" 'testing
                    iBcolor = Color.SteelBlue
                Case "3" 'metro
                    iBcolor = Color.FromArgb(255, 176, 57, 190)
                Case "4" 'own
                    If SettingAPP(72).Trim.Length > 5 Then
                        Try
                            iBcolor = Color.FromArgb(Val(SettingAPP(72)))
                        Catch ex As Exception
                        End Try
                    Else
                        iBcolor = Color.Empty
                    End If
                Case Else
                    iBcolor = Color.Empty
            End Select
        Else
            'DARK
            Select Case SettingAPP(47)
                Case "" 'System color
                    iWColor = Color.Empty
                Case "0" 'black
                    iWColor = Color.Empty
                Case "1" 'white
                    iWColor = Color.FromArgb(255, 243, 243, 243)
                Case "2" 'nice auzre
                    iWColor = Color.FromArgb(255, 90, 140, 142)
                Case "3" ' testing
                    iWColor = Color.SteelBlue
                Case "4" 'metro
                    iWColor = Color.FromArgb(255, 143, 77, 145)
                Case "5" 'own styles
                    If SettingAPP(86).Trim.Length > 5 Then
                        Try
                            iWColor = Color.FromArgb(Val(SettingAPP(86)))
                        Catch ex As Exception
                        End Try
                        'we have saved like to set the color - add enhenced setting with classic + normal button inside, to chose color
                    Else
                        iWColor = Color.Empty
                    End If
                Case Else
                    iWColor = Color.Empty
            End Select

            If SettingAPP(47) = "1" Then
                Form14.PictureBox6.BackColor = Color.Empty
            Else
                Form14.PictureBox6.BackColor = iWColor
            End If

            Select Case SettingAPP(48) 'Boder color
                Case ""
                    iBcolor = Color.Empty
                Case "0"
                    iBcolor = Color.Empty
                Case "1" 'nice auzre
                    iBcolor = Color.CadetBlue
                Case "2" 'testing
                    iBcolor = Color.SteelBlue
                Case "3" 'metro
                    iBcolor = Color.Purple
                Case "4" 'own
                    If SettingAPP(87).Trim.Length > 5 Then
                        Try
                            iBcolor = Color.FromArgb(Val(SettingAPP(87)))
                        Catch ex As Exception
                        End Try
                        'we have saved like to set the color - add enhenced setting with classic + normal button inside, to chose color
                    Else
                        iBcolor = Color.Empty
                    End If
                Case Else
                    iBcolor = Color.Empty
            End Select
        End If

        ' Applied for both themes once the border colour is chosen.
        Form14.PictureBox7.BackColor = iBcolor

        ' Tints the black parts of the icon, making a new bitmap on every call.
        Dim oldImg As Image = Form14.PictureBox8.BackgroundImage
        If SetColorTheme = 1 Then
            'LIGHT THEME
            Using src As Image = My.Resources.moon
                Form14.PictureBox8.BackgroundImage = RecolorImg(src, Color.Black, Color.FromArgb(255, 80, 143, 145))
            End Using
        Else
            'DARK THEME
            Using src As Image = My.Resources.sun
                Form14.PictureBox8.BackgroundImage = RecolorImg(src, Color.Black, Color.FromArgb(255, 118, 119, 124))
            End Using
        End If
        If oldImg IsNot Nothing Then oldImg.Dispose()

    End Sub

End Module
