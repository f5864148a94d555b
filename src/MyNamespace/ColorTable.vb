' Supplies the colors a professional ToolStrip renderer uses to paint buttons, menus, separators,
' image margins, strips and overflow buttons. Each property is a getter that builds its color each
' time it is read; nothing is cached. Many getters branch on UI.SetColorTheme: 0 gives system or
' light colors, and 1 gives opaque greys or the UI color members. The value at the moment the
' renderer reads a property decides the color. Several highlight and border properties return
' another property of this class, so changing one target changes every property that points to it.
Namespace MyNamespace
''' <summary>
''' Overrides only getters; every color not overridden here comes from the ProfessionalColorTable
''' base.
''' </summary>
Friend Class ColorTable
    Inherits ProfessionalColorTable
    'Color Table for button border when mouse over
    Public Overrides ReadOnly Property ButtonSelectedHighlight() As System.Drawing.Color
        Get
            ' ButtonSelectedGradientMiddle is overridden below to return Transparent, so the
            ' mouse-over highlight is fully see-through.
            Return ButtonSelectedGradientMiddle
        End Get
    End Property
    'Color Table for button border when mouse over
    Public Overrides ReadOnly Property ButtonSelectedHighlightBorder() As System.Drawing.Color
        Get
            ' Follows ButtonSelectedBorder, which is the system "ButtonShadow" color, so
            ' mouse-over and its highlight share one border color.
            Return ButtonSelectedBorder
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonPressedHighlight() As System.Drawing.Color
        Get
            ' Follows the overridden ButtonPressedGradientMiddle, so the highlight tracks the
            ' theme: "ButtonFace" for theme 0 and other values, and the opaque 75,75,75 grey for
            ' theme 1.
            Return ButtonPressedGradientMiddle
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonPressedHighlightBorder() As System.Drawing.Color
        Get
            ' Resolves through two steps: ButtonPressedBorder returns ButtonSelectedBorder, which
            ' returns "ButtonShadow".
            Return ButtonPressedBorder
        End Get
    End Property
    'Color Table for button border when checked
    Public Overrides ReadOnly Property ButtonCheckedHighlight() As System.Drawing.Color
        Get
            ' ButtonCheckedGradientMiddle is fixed to "ButtonFace", so this highlight does not
            ' change with the theme.
            Return ButtonCheckedGradientMiddle
        End Get
    End Property
    'Color Table for button border when checked
    Public Overrides ReadOnly Property ButtonCheckedHighlightBorder() As System.Drawing.Color
        Get
            ' Reuses the mouse-over border rather than a separate checked border, giving checked,
            ' pressed and selected buttons one border color.
            Return ButtonSelectedBorder
        End Get
    End Property
    'Color Table for button border when clicking
    Public Overrides ReadOnly Property ButtonPressedBorder() As System.Drawing.Color
        Get
            ' Any change to ButtonSelectedBorder also changes the pressed border, the pressed
            ' highlight border and the checked highlight border.
            Return ButtonSelectedBorder
        End Get
    End Property
    'Color Table for button border when mouse over
    Public Overrides ReadOnly Property ButtonSelectedBorder() As System.Drawing.Color
        Get
            ' Named system colors from FromName follow the system's current color settings.
            Return System.Drawing.Color.FromName("ButtonShadow")
        End Get
    End Property
    'Color Table for background in checked button
    Public Overrides ReadOnly Property ButtonCheckedGradientBegin() As System.Drawing.Color
        Get
            ' The checked background runs "ButtonFace", "ButtonFace", "ButtonHighlight", the same
            ' sequence theme 0 uses for a pressed button.
            Return System.Drawing.Color.FromName("ButtonFace")
        End Get
    End Property
    'Color Table for background in checked button
    Public Overrides ReadOnly Property ButtonCheckedGradientMiddle() As System.Drawing.Color
        Get
            Return System.Drawing.Color.FromName("ButtonFace")
        End Get
    End Property
    'Color Table for background in checked button
    Public Overrides ReadOnly Property ButtonCheckedGradientEnd() As System.Drawing.Color
        Get
            Return System.Drawing.Color.FromName("ButtonHighlight")
        End Get
    End Property

    ''' <summary>
    ''' All three mouse-over gradient stops are Transparent, so a hovered button gets no fill of its
    ''' own.
    ''' </summary>
    Public Overrides ReadOnly Property ButtonSelectedGradientBegin() As System.Drawing.Color
        Get
            Return System.Drawing.Color.Transparent
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonSelectedGradientMiddle() As System.Drawing.Color
        Get
            Return System.Drawing.Color.Transparent
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonSelectedGradientEnd() As System.Drawing.Color
        Get
            Return System.Drawing.Color.Transparent
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonPressedGradientBegin() As System.Drawing.Color
        Get
            ' The read happens on every get, so a changed theme value shows on the next paint that
            ' queries this property.
            Select Case UI.SetColorTheme
                Case 0
                    Return System.Drawing.Color.FromName("ButtonFace")
                Case 1
                    ' Alpha 255 makes this grey opaque; the same value is used for every
                    ' pressed-button stop and for pressed menu items and the light separator in
                    ' theme 1.
                    Return System.Drawing.Color.FromArgb(255, 75, 75, 75)
            End Select
            ' Reached for any theme value other than 0 or 1, so such values paint exactly like
            ' theme 0.
            Return System.Drawing.Color.FromName("ButtonFace")
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonPressedGradientMiddle() As System.Drawing.Color
        Get
            Select Case UI.SetColorTheme
                Case 0
                    Return System.Drawing.Color.FromName("ButtonFace")
                Case 1
                    Return System.Drawing.Color.FromArgb(255, 75, 75, 75)
            End Select
            Return System.Drawing.Color.FromName("ButtonFace")
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonPressedGradientEnd() As System.Drawing.Color
        Get
            ' For theme 0 the gradient ends on "ButtonHighlight"; theme 1 uses one grey for all
            ' three stops, giving a flat fill.
            Select Case UI.SetColorTheme
                Case 0
                    Return System.Drawing.Color.FromName("ButtonHighlight")
                Case 1
                    Return System.Drawing.Color.FromArgb(255, 75, 75, 75)
            End Select
            Return System.Drawing.Color.FromName("ButtonHighlight")
        End Get
    End Property

    Public Overrides ReadOnly Property CheckBackground() As System.Drawing.Color
        Get
            ' The three check backgrounds are identical: "Menu" for theme 0 and other values, and
            ' an opaque 95,95,95 grey for theme 1.
            Select Case UI.SetColorTheme
                Case 0
                    Return System.Drawing.Color.FromName("Menu")
                Case 1
                    Return System.Drawing.Color.FromArgb(255, 95, 95, 95)
            End Select
            Return System.Drawing.Color.FromName("Menu")
        End Get
    End Property

    Public Overrides ReadOnly Property CheckSelectedBackground() As System.Drawing.Color
        Get
            Select Case UI.SetColorTheme
                Case 0
                    Return System.Drawing.Color.FromName("Menu")
                Case 1
                    Return System.Drawing.Color.FromArgb(255, 95, 95, 95)
            End Select
            Return System.Drawing.Color.FromName("Menu")
        End Get
    End Property

    Public Overrides ReadOnly Property CheckPressedBackground() As System.Drawing.Color
        Get
            Select Case UI.SetColorTheme
                Case 0
                    Return System.Drawing.Color.FromName("Menu")
                Case 1
                    Return System.Drawing.Color.FromArgb(255, 95, 95, 95)
            End Select
            Return System.Drawing.Color.FromName("Menu")
        End Get
    End Property
    'Color Table for the Background Grip (on tools)
    Public Overrides ReadOnly Property GripDark() As System.Drawing.Color
        Get
            Return System.Drawing.Color.FromName("ControlDark")
        End Get
    End Property
    'Color Table for the Background Grip (on tools)
    Public Overrides ReadOnly Property GripLight() As System.Drawing.Color
        Get
            Return System.Drawing.Color.FromName("ControlLight")
        End Get
    End Property
    'Color Table for the background of images
    Public Overrides ReadOnly Property ImageMarginGradientBegin() As System.Drawing.Color
        Get
            ' The image margin stops are identical within a theme, so the strip behind menu images
            ' is a solid color, not a visible gradient.
            Select Case UI.SetColorTheme
                Case 0
                    Return System.Drawing.Color.FromName("WhiteSmoke")
                Case 1
                    ' Theme 1 takes the color from UI.MenuLeftBarColor as it is at the time of the
                    ' read.
                    Return UI.MenuLeftBarColor
            End Select
            Return System.Drawing.Color.FromName("WhiteSmoke")
        End Get
    End Property
    'Color Table for the background of images
    Public Overrides ReadOnly Property ImageMarginGradientMiddle() As System.Drawing.Color
        Get
            Select Case UI.SetColorTheme
                Case 0
                    Return System.Drawing.Color.FromName("WhiteSmoke")
                Case 1
                    Return UI.MenuLeftBarColor
            End Select
            Return System.Drawing.Color.FromName("WhiteSmoke")
        End Get
    End Property
    'Color Table for the background of images
    Public Overrides ReadOnly Property ImageMarginGradientEnd() As System.Drawing.Color
        Get
            Select Case UI.SetColorTheme
                Case 0
                    Return System.Drawing.Color.FromName("WhiteSmoke")
                Case 1
                    Return UI.MenuLeftBarColor
            End Select
            Return System.Drawing.Color.FromName("WhiteSmoke")
        End Get
    End Property
    'Color Table for the background of images
    Public Overrides ReadOnly Property ImageMarginRevealedGradientBegin() As System.Drawing.Color
        Get
            ' The revealed margin ignores the theme: it goes from "ControlLightLight" to "Menu" in
            ' both themes.
            Return System.Drawing.Color.FromName("ControlLightLight")
        End Get
    End Property
    'Color Table for the background of images
    Public Overrides ReadOnly Property ImageMarginRevealedGradientMiddle() As System.Drawing.Color
        Get
            Return System.Drawing.Color.FromName("ControlLightLight")
        End Get
    End Property
    'Color Table for the background of images
    Public Overrides ReadOnly Property ImageMarginRevealedGradientEnd() As System.Drawing.Color
        Get
            Return System.Drawing.Color.FromName("Menu")
        End Get
    End Property
    'Color Table for the MenuStrip
    Public Overrides ReadOnly Property MenuStripGradientBegin() As System.Drawing.Color
        Get
            Select Case UI.SetColorTheme
                ' Both themes share UI.MenuBgColor here; only a value outside 0 and 1 reaches the
                ' "White" fallback below.
                Case 0, 1
                    Return UI.MenuBgColor
            End Select
            Return System.Drawing.Color.FromName("White")
        End Get
    End Property
    'Color Table for the MenuStrip
    Public Overrides ReadOnly Property MenuStripGradientEnd() As System.Drawing.Color
        Get
            Select Case UI.SetColorTheme
                Case 0, 1
                    Return UI.MenuBgColor
            End Select
            Return System.Drawing.Color.FromName("White")
        End Get
    End Property
    'Color Table for ToolStripMenuItem when it is selected
    Public Overrides ReadOnly Property MenuItemSelected() As System.Drawing.Color
        Get
            Select Case UI.SetColorTheme
                Case 0
                    ' Theme 0 fills a selected menu item with this opaque light color, while its
                    ' selected gradient below uses a different opaque light color.
                    Return System.Drawing.Color.FromArgb(255, 239, 243, 249)
                Case 1
                    Return UI.MenuSelectColor
            End Select
            Return System.Drawing.Color.FromArgb(255, 239, 243, 249)
        End Get
    End Property
    'Color Table for ToolStripMenuItem when it is selected
    Public Overrides ReadOnly Property MenuItemBorder() As System.Drawing.Color
        Get
            Select Case UI.SetColorTheme
                Case 0
                    ' Alpha 0 in every branch makes the selected-item border fully transparent
                    ' regardless of theme, so only the fill marks a selected item.
                    Return System.Drawing.Color.FromArgb(0, 0, 0, 0)
                Case 1
                    Return System.Drawing.Color.FromArgb(0, 0, 0, 0)
            End Select
            Return System.Drawing.Color.FromArgb(0, 0, 0, 0)
        End Get
    End Property
    'Color Table for the menu border
    Public Overrides ReadOnly Property MenuBorder() As System.Drawing.Color
        Get
            Select Case UI.SetColorTheme
                Case 0
                    ' Theme 0 uses this opaque light color for the menu border; theme 1 switches
                    ' to the system "ControlDark" color.
                    Return System.Drawing.Color.FromArgb(255, 175, 212, 233)
                Case 1
                    Return System.Drawing.Color.FromName("ControlDark")
            End Select
            Return System.Drawing.Color.FromArgb(255, 175, 212, 233)
        End Get
    End Property
    'Color Table for ToolStripMenuItem when it is selected
    Public Overrides ReadOnly Property MenuItemSelectedGradientBegin() As System.Drawing.Color
        Get
            Select Case UI.SetColorTheme
                Case 0
                    ' Begin and end are the same value in each theme, so a selected item's
                    ' gradient is a single flat color.
                    Return System.Drawing.Color.FromArgb(255, 196, 225, 255)
                Case 1
                    Return UI.MenuSelectColor
            End Select
            Return System.Drawing.Color.FromArgb(255, 196, 225, 255)
        End Get
    End Property
    'Color Table for ToolStripMenuItem when it is selected
    Public Overrides ReadOnly Property MenuItemSelectedGradientEnd() As System.Drawing.Color
        Get
            Select Case UI.SetColorTheme
                Case 0
                    Return System.Drawing.Color.FromArgb(255, 196, 225, 255)
                Case 1
                    Return UI.MenuSelectColor
            End Select
            Return System.Drawing.Color.FromArgb(255, 196, 225, 255)
        End Get
    End Property
    'Color Table for ToolStripMenuItem when it is pressed
    Public Overrides ReadOnly Property MenuItemPressedGradientBegin() As System.Drawing.Color
        Get
            ' Pressed menu items use "Menu" for all stops in theme 0 and the same 75,75,75 grey as
            ' pressed buttons in theme 1.
            Select Case UI.SetColorTheme
                Case 0
                    Return System.Drawing.Color.FromName("Menu")
                Case 1
                    Return System.Drawing.Color.FromArgb(255, 75, 75, 75)
            End Select
            Return System.Drawing.Color.FromName("Menu")
        End Get
    End Property
    'Color Table for ToolStripMenuItem when it is pressed
    Public Overrides ReadOnly Property MenuItemPressedGradientMiddle() As System.Drawing.Color
        Get
            Select Case UI.SetColorTheme
                Case 0
                    Return System.Drawing.Color.FromName("Menu")
                Case 1
                    Return System.Drawing.Color.FromArgb(255, 75, 75, 75)
            End Select
            Return System.Drawing.Color.FromName("Menu")
        End Get
    End Property
    'Color Table for ToolStripMenuItem when it is pressed
    Public Overrides ReadOnly Property MenuItemPressedGradientEnd() As System.Drawing.Color
        Get
            Select Case UI.SetColorTheme
                Case 0
                    Return System.Drawing.Color.FromName("Menu")
                Case 1
                    Return System.Drawing.Color.FromArgb(255, 75, 75, 75)
            End Select
            Return System.Drawing.Color.FromName("Menu")
        End Get
    End Property

    Public Overrides ReadOnly Property RaftingContainerGradientBegin() As System.Drawing.Color
        Get
            ' Rafting container colors are fixed to "White" and do not depend on the theme.
            Return System.Drawing.Color.FromName("White")
        End Get
    End Property

    Public Overrides ReadOnly Property RaftingContainerGradientEnd() As System.Drawing.Color
        Get
            Return System.Drawing.Color.FromName("White")
        End Get
    End Property

    Public Overrides ReadOnly Property SeparatorDark() As System.Drawing.Color
        Get
            Select Case UI.SetColorTheme
                Case 0
                    Return System.Drawing.Color.FromName("ActiveBorder")
                Case 1
                    ' Theme 1 takes the dark separator line from UI.ToolSeparatorBgColor, read at
                    ' the time of the get.
                    Return UI.ToolSeparatorBgColor
            End Select
            Return System.Drawing.Color.FromName("ActiveBorder")
        End Get
    End Property

    Public Overrides ReadOnly Property SeparatorLight() As System.Drawing.Color
        Get
            Select Case UI.SetColorTheme
                Case 0
                    Return System.Drawing.Color.FromName("Control")
                Case 1
                    ' The light separator line in theme 1 uses the pressed-button grey, so both
                    ' separator lines change together with the theme.
                    Return System.Drawing.Color.FromArgb(255, 75, 75, 75)
            End Select
            Return System.Drawing.Color.FromName("Control")
        End Get
    End Property
    'Color table for status strip
    Public Overrides ReadOnly Property StatusStripGradientBegin() As System.Drawing.Color
        Get
            ' The status strip gradient runs "ControlLight" to "Control" in every theme.
            Return System.Drawing.Color.FromName("ControlLight")
        End Get
    End Property
    'Color table for status strip
    Public Overrides ReadOnly Property StatusStripGradientEnd() As System.Drawing.Color
        Get
            Return System.Drawing.Color.FromName("Control")
        End Get
    End Property

    Public Overrides ReadOnly Property ToolStripBorder() As System.Drawing.Color
        Get
            ' Transparent removes the ToolStrip's outline in every theme.
            Return System.Drawing.Color.Transparent
        End Get
    End Property

    Public Overrides ReadOnly Property ToolStripDropDownBackground() As System.Drawing.Color
        Get
            Select Case UI.SetColorTheme
                ' Drop-down backgrounds use the same UI.MenuBgColor as the menu strip, so menus
                ' and their drop-downs match while the theme is 0 or 1.
                Case 0, 1
                    Return UI.MenuBgColor
            End Select
            Return System.Drawing.Color.FromName("White")
        End Get
    End Property

    Public Overrides ReadOnly Property ToolStripGradientBegin() As System.Drawing.Color
        Get
            ' All three ToolStrip gradient stops are Transparent, so the strip itself adds no fill
            ' in any theme.
            Return System.Drawing.Color.Transparent
        End Get
    End Property

    Public Overrides ReadOnly Property ToolStripGradientMiddle() As System.Drawing.Color
        Get
            Return System.Drawing.Color.Transparent
        End Get
    End Property

    Public Overrides ReadOnly Property ToolStripGradientEnd() As System.Drawing.Color
        Get
            Return System.Drawing.Color.Transparent
        End Get
    End Property

    Public Overrides ReadOnly Property ToolStripContentPanelGradientBegin() As System.Drawing.Color
        Get
            ' Both content panel stops use "AppWorkspace", a flat system color that ignores the
            ' theme.
            Return System.Drawing.Color.FromName("AppWorkspace")
        End Get
    End Property

    Public Overrides ReadOnly Property ToolStripContentPanelGradientEnd() As System.Drawing.Color
        Get
            Return System.Drawing.Color.FromName("AppWorkspace")
        End Get
    End Property

    Public Overrides ReadOnly Property ToolStripPanelGradientBegin() As System.Drawing.Color
        Get
            ' The ToolStrip panel follows the same "ControlLight" to "Control" gradient as the
            ' status strip.
            Return System.Drawing.Color.FromName("ControlLight")
        End Get
    End Property

    Public Overrides ReadOnly Property ToolStripPanelGradientEnd() As System.Drawing.Color
        Get
            Return System.Drawing.Color.FromName("Control")
        End Get
    End Property

    Public Overrides ReadOnly Property OverflowButtonGradientBegin() As System.Drawing.Color
        Get
            ' Overflow button stops all return UI.MenuBgColor for themes 0 and 1, matching the
            ' menu strip; other values fall back to "White".
            Select Case UI.SetColorTheme
                Case 0, 1
                    Return UI.MenuBgColor
            End Select
            Return System.Drawing.Color.FromName("White")
        End Get
    End Property

    Public Overrides ReadOnly Property OverflowButtonGradientMiddle() As System.Drawing.Color
        Get
            Select Case UI.SetColorTheme
                Case 0, 1
                    Return UI.MenuBgColor
            End Select
            Return System.Drawing.Color.FromName("White")
        End Get
    End Property

    Public Overrides ReadOnly Property OverflowButtonGradientEnd() As System.Drawing.Color
        Get
            Select Case UI.SetColorTheme
                Case 0, 1
                    Return UI.MenuBgColor
            End Select
            Return System.Drawing.Color.FromName("White")
        End Get
    End Property
End Class
End Namespace
