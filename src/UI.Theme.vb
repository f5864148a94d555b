' Applies a light or dark visual theme to a given form. It records the theme in CurTypeTheme and
' SetColorTheme (0 light, 1 dark) and fills module-level colour and image variables. It then
' rebuilds Form1's image lists and icons, restyles every control on the form by its type, and
' finishes with adjustments for that particular form. The palette has to be filled before the
' control loop and the per-form block run, because both read those same variables. StopUpdStyle
' suppresses the restyling and StopCtlMove suppresses the position and size changes. The
' window-theme class names chosen along the way are passed to SetWindowTheme for list views, their
' headers, text boxes and combo boxes.
Imports System.Runtime.InteropServices

Imports Microsoft.Win32
Imports System.Security.Cryptography

Partial Module UI

#Region "Theme"

    ''' <summary>
    ''' Takes the form to theme, the requested CurTheme value, and a flag that, when True, also
    ''' rebuilds Form1's DC and startup image lists. Control passes through four stages in order.
    ''' First come the theme bookkeeping and the palette fill. Next come button bitmaps, the
    ''' toolstrip renderer and a restyle of each control. Then the window-theme class names are
    ''' chosen. Last is a Select on the form's lowercase name for extra tweaks. A CurTheme value
    ''' outside the five handled ones leaves SetColorTheme and the palette unchanged but still
    ''' reaches the later stages.
    ''' </summary>
    Public Function SetTheme(ByVal Frm As Form, ByVal Theme As CurTheme, Optional ByVal isSetThemeIfLoadApp As Boolean = False) As Boolean
        ' Stored before any early exit, so it holds the requested theme even when only the header
        ' is refreshed; the Form1 branch later reads it to place Button9.
        CurTypeTheme = Theme
        ' Shortcut for light themes. Forms other than form1, form14, form15 and form8 need only a
        ' header refresh when the palette is already light. Example: SetTheme(Form10,
        ' CurTheme.Modern) with SetColorTheme = 0 calls SetHeaderApp(Form10, Modern) and returns,
        ' skipping the palette, the control loop and the form10 block. With SetColorTheme = 1 the
        ' same call runs the full path, because the palette must switch from dark to light.
        If Theme = CurTheme.Classic Or Theme = CurTheme.Modern Then
            Select Case Frm.Name.ToLower
                Case "form1"
                Case "form14"
                Case "form15"
                Case "form8"
                Case Else
                    If SetColorTheme = 0 Then
                        Select Case Theme
                            Case CurTheme.Classic
                                SetHeaderApp(Frm, CurTheme.Classic)
                            Case CurTheme.Modern
                                SetHeaderApp(Frm, CurTheme.Modern)
                        End Select
                        ' Nothing after this point runs in the shortcut case, including the
                        ' per-form block in the final Select.
                        Exit Function
                    End If
            End Select
        End If

        ' Second pass over the theme decides light versus dark. Only the five listed values have
        ' arms; any other CurTheme value skips both, so SetColorTheme and every palette variable
        ' keep whatever the previous call left.
        Select Case Theme
            Case CurTheme.Classic, CurTheme.Modern
                ' SetColorTheme is the shared light/dark switch: 0 here, 1 in the dark arm. Every
                ' later SetColorTheme test in this method depends on it, and so does the shortcut
                ' at the top of the next call.
                SetColorTheme = 0
                Select Case Theme
                    Case CurTheme.Classic
                        ' Classic shows Form1.PictureBox1 and Modern hides it, whatever form was
                        ' passed, because Form1 is reached through its default instance. In the
                        ' left-panel layouts PictureBox1's height later sets Panel3.Top when
                        ' ModernRect is False.
                        Form1.PictureBox1.Visible = True
                        SetHeaderApp(Frm, CurTheme.Classic)
                    Case CurTheme.Modern
                        Form1.PictureBox1.Visible = False
                        SetHeaderApp(Frm, CurTheme.Modern)
                End Select
                ' When StopUpdStyle is True the palette is not refilled and the control loop is
                ' skipped too. The per-form block near the end still runs and then reads colour
                ' variables that hold the previous theme's values.
                If StopUpdStyle = False Then
                    ' Only Form1 owns these image lists, list views and icons; a theme applied to
                    ' any other form fills just the shared palette below.
                    If Frm Is Form1 Then
                        ' TabControl1.UseTheme is False for the light themes and True for the dark
                        ' ones.
                        Form1.TabControl1.UseTheme = False
                        ' The tab image list is emptied and reset to 24x24, 32-bit, before it is
                        ' refilled, so repeated theme switches never accumulate images.
                        Form1.ImageListTab.Images.Clear()

                        Form1.ImageListTab.ImageSize = New Size(24, 24)
                        Form1.ImageListTab.TransparentColor = Color.Transparent
                        Form1.ImageListTab.ColorDepth = ColorDepth.Depth32Bit

                        ' Each tab icon passes through RecolorImg with Black and a per-tab grey;
                        ' the dark branch fills the same positions with CadetBlue targets.
                        ' Positions 0 to 8 must keep this order because tab pages pick their icons
                        ' by index.
                        Form1.ImageListTab.Images.Add(RecolorImg(My.Resources.tab0a, Color.Black, Color.FromArgb(255, 138, 139, 144)))
                        Form1.ImageListTab.Images.Add(RecolorImg(My.Resources.tab1, Color.Black, Color.Black))
                        Form1.ImageListTab.Images.Add(RecolorImg(My.Resources.tab2b, Color.Black, Color.FromArgb(255, 98, 99, 104)))
                        Form1.ImageListTab.Images.Add(RecolorImg(My.Resources.tab3b, Color.Black, Color.FromArgb(255, 148, 149, 154)))
                        Form1.ImageListTab.Images.Add(RecolorImg(My.Resources.tab4b, Color.Black, Color.FromArgb(255, 108, 109, 114)))
                        Form1.ImageListTab.Images.Add(RecolorImg(My.Resources.tab5, Color.Black, Color.FromArgb(255, 108, 109, 114)))
                        Form1.ImageListTab.Images.Add(RecolorImg(My.Resources.tab6b, Color.Black, Color.FromArgb(255, 118, 119, 124)))
                        Form1.ImageListTab.Images.Add(My.Resources.tab8)
                        Form1.ImageListTab.Images.Add(My.Resources.tab9)
                        ' Tab pages 0 through 6 get image indices 0 through 6. The tab8 and tab9
                        ' entries at indices 7 and 8 are loaded, but no tab page is pointed at
                        ' them here. TabControl1 needs at least seven pages, or Item(6) throws.
                        Form1.TabControl1.TabPages.Item(0).ImageIndex = 0
                        Form1.TabControl1.TabPages.Item(1).ImageIndex = 1
                        Form1.TabControl1.TabPages.Item(2).ImageIndex = 2
                        Form1.TabControl1.TabPages.Item(3).ImageIndex = 3
                        Form1.TabControl1.TabPages.Item(4).ImageIndex = 4
                        Form1.TabControl1.TabPages.Item(5).ImageIndex = 5
                        Form1.TabControl1.TabPages.Item(6).ImageIndex = 6


                        ' The list views that share these image lists are detached before the list
                        ' is cleared and reattached once it is rebuilt, so none of them points at
                        ' an emptied list in between.
                        Form1.ListView1.SmallImageList = Nothing
                        Form1.ListView3.SmallImageList = Nothing
                        Form1.ListView7.SmallImageList = Nothing
                        Form1.ListView9.SmallImageList = Nothing
                        Form1.ImageList2.Images.Clear()

                        Form1.ImageList2.ImageSize = New Size(20, 20)
                        Form1.ImageList2.TransparentColor = Color.Transparent
                        Form1.ImageList2.ColorDepth = ColorDepth.Depth32Bit

                        ' ImageList2 is rebuilt with 18 icons in a fixed order, and items that
                        ' refer to icons by index depend on these positions. Indices 0 and 1 both
                        ' hold app20, and indices 8 and 14 both hold hl20. The dark branch adds
                        ' its b variants in exactly the same slots, so item icons stay correct
                        ' across a theme switch.
                        Form1.ImageList2.Images.Add(My.Resources.app20)
                        Form1.ImageList2.Images.Add(My.Resources.app20)
                        Form1.ImageList2.Images.Add(My.Resources.ac20)
                        Form1.ImageList2.Images.Add(My.Resources.Ft20)
                        Form1.ImageList2.Images.Add(My.Resources.ap20)
                        Form1.ImageList2.Images.Add(My.Resources.su20)
                        Form1.ImageList2.Images.Add(My.Resources.Sd20)
                        Form1.ImageList2.Images.Add(My.Resources.un20)
                        Form1.ImageList2.Images.Add(My.Resources.hl20)
                        Form1.ImageList2.Images.Add(My.Resources.w20)
                        Form1.ImageList2.Images.Add(My.Resources.Fn20)
                        Form1.ImageList2.Images.Add(My.Resources.hp20)
                        Form1.ImageList2.Images.Add(My.Resources.so20)
                        Form1.ImageList2.Images.Add(My.Resources.ds20)
                        Form1.ImageList2.Images.Add(My.Resources.hl20)
                        Form1.ImageList2.Images.Add(My.Resources.tab8)
                        Form1.ImageList2.Images.Add(My.Resources.tab9)
                        Form1.ImageList2.Images.Add(My.Resources.reg20)

                        ' Runs only on the startup call. The DC lists get the same content in both
                        ' themes, so later theme switches reuse them and only choose which one to
                        ' attach.
                        If isSetThemeIfLoadApp Then
                            Form1.ImageListDC.Images.Clear()
                            Form1.ImageListDC.ImageSize = New Size(20, 20)
                            Form1.ImageListDC.TransparentColor = Color.Transparent
                            Form1.ImageListDC.ColorDepth = ColorDepth.Depth32Bit
                            ' ImageListDC receives Ft20 at index 0 followed by six images fetched
                            ' by name, seven in all.
                            Form1.ImageListDC.Images.Add(My.Resources.Ft20)
                            ' The names are built as dc20_0 through dc20_5 and looked up in the
                            ' resource manager by that exact string, so the compiler does not
                            ' check them and a renamed resource must be renamed here as well.
                            For a = 0 To 5
                                Form1.ImageListDC.Images.Add(My.Resources.ResourceManager.GetObject("dc20_" & a.ToString))
                            Next

                            Form1.ImageListDCB.Images.Clear()
                            Form1.ImageListDCB.ImageSize = New Size(20, 20)
                            Form1.ImageListDCB.TransparentColor = Color.Transparent
                            Form1.ImageListDCB.ColorDepth = ColorDepth.Depth32Bit
                            ' ImageListDCB mirrors ImageListDC, with ft20b first and dc20B_0 to
                            ' dc20B_5 after it, keeping the same seven indices.
                            Form1.ImageListDCB.Images.Add(My.Resources.ft20b)
                            For a = 0 To 5
                                Form1.ImageListDCB.Images.Add(My.Resources.ResourceManager.GetObject("dc20B_" & a.ToString))
                            Next

                            ' The startup list is emptied, and both startup lists are set to
                            ' 20x20, 32-bit with a transparent key; this method adds no images to
                            ' either.
                            Form1.ImageList5ForSrartUp.Images.Clear()
                            Form1.ImageList5ForSrartUp.ImageSize = New Size(20, 20)
                            Form1.ImageList5ForSrartUp.ColorDepth = ColorDepth.Depth32Bit
                            Form1.ImageList5ForSrartUp.TransparentColor = Color.Transparent

                            Form1.ImageList5ForSrartUpB.ImageSize = New Size(20, 20)
                            Form1.ImageList5ForSrartUpB.ColorDepth = ColorDepth.Depth32Bit
                            Form1.ImageList5ForSrartUpB.TransparentColor = Color.Transparent
                        End If

                        ' Light themes attach the plain lists: ImageList2 to the three general
                        ' views, ImageListDC to ListView9, and the non-B icon-file and startup
                        ' lists to ListView5 and ListView4.
                        Form1.ListView1.SmallImageList = Form1.ImageList2
                        Form1.ListView3.SmallImageList = Form1.ImageList2
                        Form1.ListView7.SmallImageList = Form1.ImageList2
                        Form1.ListView9.SmallImageList = Form1.ImageListDC
                        Form1.ListView5.SmallImageList = Form1.ImageList5IconFile
                        Form1.ListView4.SmallImageList = Form1.ImageList5ForSrartUp


                        ' Light themes turn owner drawing off for the six Form1 list views so the
                        ' system draws them; the dark branch turns it on for the same six.
                        Form1.ListView1.OwnerDraw = False
                        Form1.ListView3.OwnerDraw = False
                        Form1.ListView7.OwnerDraw = False
                        Form1.ListView9.OwnerDraw = False
                        Form1.ListView5.OwnerDraw = False
                        Form1.ListView4.OwnerDraw = False

                        ' These module-level images hold the unmodified resources in light themes
                        ' and recoloured copies in dark ones. The per-form block below assigns
                        ' them to buttons on Form1, Form7, Form12, Form15 and Form16, so they must
                        ' be set before it runs.
                        SelAllBTN = My.Resources.checkV2_34
                        UnSelAllBTN = My.Resources.cancel_34
                        DeleteBTN = My.Resources.del

                        AddBTN = My.Resources.add_34


                        RefreshBTN = My.Resources.refresh_34
                        FilterBTN = My.Resources.filter_34
                        SettBTN = My.Resources.fset
                        FindBTN = My.Resources.Find2

                        UnBTN = My.Resources.un
                        StopBTN = My.Resources.stop_34

                        InfImg = My.Resources.Info2
                        ClsBTN = My.Resources.si2

                        RestoreBTN = My.Resources.restore_34
                        CopyBtn = My.Resources.cp

                        ' ToolArrowColor is Black for light themes and Peru for dark ones; this
                        ' method only stores it.
                        ToolArrowColor = Color.Black


                        ' Form1's labels switch between the plain 24-pixel resources here and
                        ' their b variants in the dark branch.
                        Form1.Label10.Image = My.Resources.hl24
                        Form1.Label5.Image = My.Resources.ft24
                        Form1.Label15.Image = My.Resources.ds24
                        Form1.Label6.Image = My.Resources.ap24
                        Form1.Label9.Image = My.Resources.un24
                        Form1.Label11.Image = My.Resources.w24
                        Form1.Label4.Image = My.Resources.ac24
                        Form1.Label8.Image = My.Resources.sd24
                        Form1.Label12.Image = My.Resources.fn24
                        Form1.Label13.Image = My.Resources.hp24
                        Form1.Label14.Image = My.Resources.so24
                        Form1.Label7.Image = My.Resources.su24


                        ' Button4, Button1 and Button2 take tool2, tool3 and tool1 respectively;
                        ' the numbers do not pair up.
                        Form1.Button4.Image = My.Resources.tool2
                        Form1.Button1.Image = My.Resources.tool3
                        Form1.Button2.Image = My.Resources.tool1

                        ' Select16 and UnSelect16 later go to Form1's menu items and Form14's
                        ' select links. ListIgn and TimeSchedule go to Form14 links, and Cart24
                        ' goes to Form10.
                        Select16 = My.Resources.sel16
                        UnSelect16 = My.Resources.unsel

                        ListIgn = My.Resources.el
                        TimeSchedule = My.Resources.time
                        Cart24 = My.Resources.cart24
                        ' Both branches set the same 140x33 item size.
                        Form1.TabControl1.ItemSize = New Size(140, 33)
                    End If
                    ' From here the palette is filled whenever StopUpdStyle is False, whichever
                    ' form was passed. These variables are shared module state that the control
                    ' loop and per-form block below read.
                    DisabledTextColor = Color.Gray
                    hColor = Color.FromArgb(255, 243, 243, 243)

                    TabHeaderBgNormalColor = Color.WhiteSmoke
                    TabHeaderBgSelectColor = Color.White
                    TabHeaderMoveBgColor = Color.Gainsboro
                    TabHeaderLineColor = Color.WhiteSmoke
                    TabHeaderFontColor = Color.Black
                    TabHeaderFontSelectColor = Color.Black
                    TabHeaderImgSelectBaseColor = Color.Black
                    TabHeaderImgSelectColor = Color.Black

                    ' The list-view header colours are dark grey with a WhiteSmoke font even in
                    ' the light themes.
                    LVBgHeaderColor = Color.FromArgb(255, 55, 55, 55)
                    LVSepHeaderColor = Color.FromArgb(255, 70, 70, 70)
                    LVFontHeaderColor = Color.WhiteSmoke
                    MenuBgColor = Color.White
                    MenuFontColor = Color.Black
                    MenuSelectColor = Color.FromArgb(255, 196, 225, 255)
                    MenuLeftBarColor = Color.WhiteSmoke

                    FrmCtlColor = Color.White
                    LVBgColor = Color.White
                    PanelBgColor = Color.White
                    LblBgColor = Color.White
                    LinkLblBgColor = Color.White
                    BtnBgColor = Color.White
                    TxtblBgColor = Color.White
                    ' ActiveBorder is a named system colour, so the light toolbar separator
                    ' follows the Windows setting instead of a fixed value.
                    ToolSeparatorBgColor = Color.FromName("ActiveBorder")
                    TabPageBgColor = Color.White

                    StatusBgColor = Color.FromArgb(255, 243, 243, 243)
                    PbarBgColor = Color.White
                    ' Form8's toolbar gets the same light grey as the status bar and other forms
                    ' get white; the dark branch makes no such exception.
                    If Frm Is Form8 Then
                        ToolBgColor = Color.FromArgb(255, 243, 243, 243)
                    Else
                        ToolBgColor = Color.White
                    End If
                    ToolTipBgColor = Color.FromArgb(255, 249, 249, 249)
                    ToolTipFontColor = Color.FromArgb(255, 80, 80, 80)
                    ToolTipBorderColor = Color.Gainsboro

                    BtnBorderColor = Color.DarkGray
                    BtnOverColor = Color.WhiteSmoke
                    BtnDownColor = Color.WhiteSmoke
                    BigBtnNormalBorderColor = Color.Silver

                    LblFontColor = Color.Black
                    LinkLblFontColor = Color.FromArgb(255, 0, 0, 0)
                    LinkLblDisableFontColor = Color.FromArgb(255, 133, 133, 133)
                    BtnFontColor = Color.Black
                    LVFontColor = Color.Black
                    TxtFontColor = Color.Black
                    TabPageFontColor = Color.Black
                    StatusFontColor = Color.Black
                    PbarFontColor = Color.DimGray

                    ' The panel border and the default link background are copied from
                    ' LeftPanelBg, so changing its value here changes all three.
                    LeftPanelBg = Color.FromArgb(255, 243, 243, 243)
                    LeftPanelBorderBg = LeftPanelBg
                    LeftLinkDefBgColor = LeftPanelBg
                    LeftLinkSelBgColor = Color.FromArgb(255, 128, 178, 161)
                    LeftLinkMoveBgColor = Color.FromArgb(255, 233, 233, 233)
                    LeftLinkDefFontColor = Color.FromArgb(255, 38, 38, 38)
                    LeftLinkSelFontColor = Color.White
                    LeftLinkImgDefBaseColor = Color.Black
                    LeftLinkImgDefColor = Color.FromArgb(255, 80, 75, 100)
                    ' LeftLinkImgSelBaseColor copies LeftLinkImgDefColor (80,75,100 here,
                    ' CadetBlue in the dark branch) instead of having its own value.
                    LeftLinkImgSelBaseColor = LeftLinkImgDefColor
                    LeftLinkImgSelColor = Color.FromArgb(255, 255, 255, 255)

                    TrackLine = Color.CadetBlue
                    TrackThump = Color.CadetBlue
                    TrackDisable = Color.DarkGray
                    LineColor = Color.Gainsboro

                    ComboArrowColor = Color.Black
                    ComboBgColor = Color.White
                    ComboBorderColor = Color.Silver
                    ComboArrowBgColor = Color.Gray
                    ComboSellItemColor = Color.CadetBlue
                    ComboForeColor = Color.Black

                    BtnDisableBorderColor = Color.LightGray
                    BtnOverBorderColor = Color.Silver
                End If
            ' Dark arm. ClassicDark shows PictureBox1 and gets its own header. ModernDark and
            ' ModernGame both hide it and share the ModernDark header, and SetHeaderApp receives
            ' True as a third argument. From here on ModernGame is handled exactly like
            ' ModernDark.
            Case CurTheme.ClassicDark, CurTheme.ModernDark, CurTheme.ModernGame
                SetColorTheme = 1
                Select Case Theme
                    Case CurTheme.ClassicDark
                        Form1.PictureBox1.Visible = True
                        SetHeaderApp(Frm, CurTheme.ClassicDark, True)
                    Case CurTheme.ModernDark, CurTheme.ModernGame
                        Form1.PictureBox1.Visible = False
                        SetHeaderApp(Frm, CurTheme.ModernDark, True)
                End Select

                If StopUpdStyle = False Then
                    If Frm Is Form1 Then
                        Form1.TabControl1.UseTheme = True
                        Form1.ImageListTab.Images.Clear()

                        Form1.ImageListTab.ImageSize = New Size(24, 24)
                        Form1.ImageListTab.TransparentColor = Color.Transparent
                        Form1.ImageListTab.ColorDepth = ColorDepth.Depth32Bit


                        ' Dark tab icons use CadetBlue targets except the fourth, which uses a
                        ' teal of 70,133,135. Several resource variants differ from the light set
                        ' (tab0b, tab1b, tab5b, tab6a).
                        Form1.ImageListTab.Images.Add(RecolorImg(My.Resources.tab0b, Color.Black, Color.CadetBlue))
                        Form1.ImageListTab.Images.Add(RecolorImg(My.Resources.tab1b, Color.Black, Color.CadetBlue))
                        Form1.ImageListTab.Images.Add(RecolorImg(My.Resources.tab2b, Color.Black, Color.CadetBlue))
                        Form1.ImageListTab.Images.Add(RecolorImg(My.Resources.tab3b, Color.Black, Color.FromArgb(255, 70, 133, 135)))
                        Form1.ImageListTab.Images.Add(RecolorImg(My.Resources.tab4b, Color.Black, Color.CadetBlue))
                        Form1.ImageListTab.Images.Add(RecolorImg(My.Resources.tab5b, Color.Black, Color.CadetBlue))
                        Form1.ImageListTab.Images.Add(RecolorImg(My.Resources.tab6a, Color.Black, Color.CadetBlue))
                        Form1.ImageListTab.Images.Add(My.Resources.tab8)
                        Form1.ImageListTab.Images.Add(My.Resources.tab9)

                        Form1.TabControl1.TabPages.Item(0).ImageIndex = 0
                        Form1.TabControl1.TabPages.Item(1).ImageIndex = 1
                        Form1.TabControl1.TabPages.Item(2).ImageIndex = 2
                        Form1.TabControl1.TabPages.Item(3).ImageIndex = 3
                        Form1.TabControl1.TabPages.Item(4).ImageIndex = 4
                        Form1.TabControl1.TabPages.Item(5).ImageIndex = 5
                        Form1.TabControl1.TabPages.Item(6).ImageIndex = 6


                        Form1.ListView1.SmallImageList = Nothing
                        Form1.ListView3.SmallImageList = Nothing
                        Form1.ListView7.SmallImageList = Nothing
                        Form1.ListView9.SmallImageList = Nothing
                        Form1.ImageList2.Images.Clear()

                        Form1.ImageList2.ImageSize = New Size(20, 20)
                        Form1.ImageList2.TransparentColor = Color.Transparent
                        Form1.ImageList2.ColorDepth = ColorDepth.Depth32Bit
                        Form1.ImageList2.Images.Add(My.Resources.app20b)
                        Form1.ImageList2.Images.Add(My.Resources.app20b)
                        Form1.ImageList2.Images.Add(My.Resources.ac20b)
                        Form1.ImageList2.Images.Add(My.Resources.ft20b)
                        Form1.ImageList2.Images.Add(My.Resources.ap20b)
                        Form1.ImageList2.Images.Add(My.Resources.su20)
                        Form1.ImageList2.Images.Add(My.Resources.sd20b)
                        Form1.ImageList2.Images.Add(My.Resources.un20b)
                        Form1.ImageList2.Images.Add(My.Resources.hl20b)
                        Form1.ImageList2.Images.Add(My.Resources.w20b)
                        Form1.ImageList2.Images.Add(My.Resources.fn20b)
                        Form1.ImageList2.Images.Add(My.Resources.hp20b)
                        Form1.ImageList2.Images.Add(My.Resources.so20b)
                        Form1.ImageList2.Images.Add(My.Resources.ds20b)
                        Form1.ImageList2.Images.Add(My.Resources.hl20b)
                        Form1.ImageList2.Images.Add(My.Resources.tab8)
                        Form1.ImageList2.Images.Add(My.Resources.tab9)
                        Form1.ImageList2.Images.Add(My.Resources.reg20)

                        If isSetThemeIfLoadApp Then
                            Form1.ImageListDC.Images.Clear()
                            Form1.ImageListDC.ImageSize = New Size(20, 20)
                            Form1.ImageListDC.TransparentColor = Color.Transparent
                            Form1.ImageListDC.ColorDepth = ColorDepth.Depth32Bit
                            Form1.ImageListDC.Images.Add(My.Resources.Ft20)
                            For a = 0 To 5
                                Form1.ImageListDC.Images.Add(My.Resources.ResourceManager.GetObject("dc20_" & a.ToString))
                            Next

                            Form1.ImageListDCB.Images.Clear()
                            Form1.ImageListDCB.ImageSize = New Size(20, 20)
                            Form1.ImageListDCB.TransparentColor = Color.Transparent
                            Form1.ImageListDCB.ColorDepth = ColorDepth.Depth32Bit
                            Form1.ImageListDCB.Images.Add(My.Resources.ft20b)
                            For a = 0 To 5
                                Form1.ImageListDCB.Images.Add(My.Resources.ResourceManager.GetObject("dc20B_" & a.ToString))
                            Next

                            Form1.ImageList5ForSrartUp.Images.Clear()
                            Form1.ImageList5ForSrartUp.ImageSize = New Size(20, 20)
                            Form1.ImageList5ForSrartUp.ColorDepth = ColorDepth.Depth32Bit
                            Form1.ImageList5ForSrartUp.TransparentColor = Color.Transparent

                            Form1.ImageList5ForSrartUpB.ImageSize = New Size(20, 20)
                            Form1.ImageList5ForSrartUpB.ColorDepth = ColorDepth.Depth32Bit
                            Form1.ImageList5ForSrartUpB.TransparentColor = Color.Transparent
                        End If

                        Form1.ListView1.SmallImageList = Form1.ImageList2
                        Form1.ListView3.SmallImageList = Form1.ImageList2
                        Form1.ListView7.SmallImageList = Form1.ImageList2
                        ' Dark themes attach ImageListDCB to ListView9 and the B icon-file and
                        ' startup lists to ListView5 and ListView4.
                        Form1.ListView9.SmallImageList = Form1.ImageListDCB
                        Form1.ListView5.SmallImageList = Form1.ImageList5IconFileB
                        Form1.ListView4.SmallImageList = Form1.ImageList5ForSrartUpB


                        Form1.ListView1.OwnerDraw = True
                        Form1.ListView3.OwnerDraw = True
                        Form1.ListView7.OwnerDraw = True
                        Form1.ListView9.OwnerDraw = True
                        Form1.ListView5.OwnerDraw = True
                        Form1.ListView4.OwnerDraw = True

                        ' Each dark button image passes through RecolorImg with a source colour
                        ' specific to that resource (76,76,76 for the check and cancel icons,
                        ' Black for Find2 and un) and an accent target. StopBTN alone keeps the
                        ' raw resource in both themes.
                        SelAllBTN = RecolorImg(My.Resources.checkV2_34, Color.FromArgb(255, 76, 76, 76), Color.CadetBlue)
                        UnSelAllBTN = RecolorImg(My.Resources.cancel_34, Color.FromArgb(255, 76, 76, 76), Color.CadetBlue)
                        DeleteBTN = RecolorImg(My.Resources.del, Color.FromArgb(255, 88, 135, 107), Color.FromArgb(255, 122, 178, 143))
                        AddBTN = RecolorImg(My.Resources.add_34, Color.FromArgb(255, 133, 133, 133), Color.FromArgb(255, 55, 128, 110))

                        RefreshBTN = RecolorImg(My.Resources.refresh_34, Color.FromArgb(255, 160, 220, 170), Color.Pink)
                        FilterBTN = RecolorImg(My.Resources.filter_34, Color.FromArgb(255, 101, 101, 101), Color.Peru)
                        SettBTN = RecolorImg(My.Resources.fset, Color.FromArgb(255, 70, 70, 70), Color.LightPink)
                        FindBTN = RecolorImg(My.Resources.Find2, Color.Black, Color.CadetBlue)

                        UnBTN = RecolorImg(My.Resources.un, Color.Black, Color.CadetBlue)
                        StopBTN = My.Resources.stop_34

                        InfImg = RecolorImg(My.Resources.Info2, Color.FromArgb(255, 15, 15, 15), Color.FromArgb(230, 190, 55, 100))
                        ' ClsBTN uses the si2b resource with identical source and target colours,
                        ' while the light theme uses si2 directly.
                        ClsBTN = RecolorImg(My.Resources.si2b, Color.FromArgb(255, 160, 220, 170), Color.FromArgb(255, 160, 220, 170))

                        RestoreBTN = RecolorImg(My.Resources.restore_34, Color.FromArgb(255, 101, 101, 101), Color.CadetBlue)
                        CopyBtn = RecolorImg(My.Resources.cp, Color.FromArgb(255, 207, 242, 245), Color.CadetBlue)


                        ToolArrowColor = Color.Peru


                        Form1.Label10.Image = My.Resources.hl24b
                        Form1.Label5.Image = My.Resources.ft24b
                        Form1.Label15.Image = My.Resources.ds24b
                        Form1.Label6.Image = My.Resources.ap24b
                        Form1.Label9.Image = My.Resources.un24b
                        Form1.Label11.Image = My.Resources.w24b
                        Form1.Label4.Image = My.Resources.ac24b
                        Form1.Label8.Image = My.Resources.sd24b
                        Form1.Label12.Image = My.Resources.fn24b
                        Form1.Label13.Image = My.Resources.hp24b
                        Form1.Label14.Image = My.Resources.so24b


                        Form1.Button4.Image = My.Resources.tool2b
                        Form1.Button1.Image = My.Resources.tool3b
                        Form1.Button2.Image = My.Resources.tool1b

                        ' Select16, UnSelect16, ListIgn, TimeSchedule and Cart24 all get a
                        ' CadetBlue target, each from its own source grey.
                        Select16 = RecolorImg(My.Resources.sel16, Color.FromArgb(255, 81, 81, 81), Color.CadetBlue)
                        UnSelect16 = RecolorImg(My.Resources.unsel, Color.FromArgb(255, 81, 81, 81), Color.CadetBlue)
                        ListIgn = RecolorImg(My.Resources.el, Color.FromArgb(255, 155, 155, 155), Color.CadetBlue)
                        TimeSchedule = RecolorImg(My.Resources.time, Color.FromArgb(255, 4, 4, 4), Color.CadetBlue)
                        Cart24 = RecolorImg(My.Resources.cart24, Color.FromArgb(255, 0, 0, 0), Color.CadetBlue)

                        Form1.TabControl1.ItemSize = New Size(140, 33)
                    End If

                    ' Dark palette layers: surfaces at 25,25,25, bars and panels at 32,32,32, and
                    ' selected or header areas at 55,55,55. Fonts sit between 200 and 235 grey.
                    DisabledTextColor = Color.FromArgb(255, 125, 125, 125)
                    hColor = Color.FromArgb(255, 32, 32, 32)

                    TabHeaderBgNormalColor = Color.FromArgb(255, 32, 32, 32)
                    TabHeaderBgSelectColor = Color.FromArgb(255, 55, 55, 55)
                    TabHeaderMoveBgColor = Color.FromArgb(255, 45, 45, 45)
                    TabHeaderLineColor = Color.FromArgb(255, 75, 75, 75)
                    TabHeaderFontColor = Color.FromArgb(255, 220, 220, 220)
                    TabHeaderFontSelectColor = Color.FromArgb(255, 235, 235, 235)
                    TabHeaderImgSelectBaseColor = Color.CadetBlue
                    TabHeaderImgSelectColor = Color.FromArgb(255, 53, 190, 200)

                    LVBgHeaderColor = Color.FromArgb(255, 55, 55, 55)
                    LVSepHeaderColor = Color.FromArgb(255, 70, 70, 70)
                    LVFontHeaderColor = Color.FromArgb(255, 235, 235, 235)
                    MenuBgColor = Color.FromArgb(255, 25, 25, 25)
                    MenuFontColor = Color.FromArgb(255, 220, 220, 220)
                    MenuSelectColor = Color.FromArgb(255, 50, 50, 50)
                    MenuLeftBarColor = Color.FromArgb(255, 37, 37, 37)

                    FrmCtlColor = Color.FromArgb(255, 25, 25, 25)
                    LVBgColor = Color.FromArgb(255, 25, 25, 25)
                    PanelBgColor = Color.FromArgb(255, 25, 25, 25)
                    LblBgColor = Color.FromArgb(255, 25, 25, 25)
                    LinkLblBgColor = Color.FromArgb(255, 25, 25, 25)
                    BtnBgColor = Color.FromArgb(255, 25, 25, 25)
                    TxtblBgColor = Color.FromArgb(255, 25, 25, 25)
                    ToolBgColor = Color.FromArgb(255, 25, 25, 25)
                    ToolSeparatorBgColor = Color.FromArgb(255, 25, 25, 25)
                    TabPageBgColor = Color.FromArgb(255, 25, 25, 25)
                    StatusBgColor = Color.FromArgb(255, 32, 32, 32)
                    PbarBgColor = Color.FromArgb(255, 25, 25, 25)

                    BtnBorderColor = Color.FromArgb(255, 90, 90, 90)
                    BtnOverColor = Color.FromArgb(255, 40, 40, 40)
                    BtnDownColor = Color.FromArgb(255, 30, 30, 30)

                    ToolTipBgColor = Color.FromArgb(255, 32, 32, 32)
                    ToolTipFontColor = Color.FromArgb(255, 220, 220, 220)
                    ToolTipBorderColor = Color.FromArgb(255, 70, 70, 70)

                    BigBtnNormalBorderColor = Color.FromArgb(255, 95, 95, 95)

                    ' iHint lowers four foreground colours from 210 to 200 grey: labels, list
                    ' views, default left links and combo text.
                    If iHint Then
                        LblFontColor = Color.FromArgb(255, 200, 200, 200)
                    Else
                        LblFontColor = Color.FromArgb(255, 210, 210, 210)
                    End If

                    LinkLblFontColor = Color.FromArgb(255, 220, 220, 220)
                    LinkLblDisableFontColor = Color.FromArgb(255, 133, 133, 133)
                    BtnFontColor = Color.FromArgb(255, 220, 220, 220)
                    If iHint Then
                        LVFontColor = Color.FromArgb(255, 200, 200, 200)
                    Else
                        LVFontColor = Color.FromArgb(255, 210, 210, 210)
                    End If

                    TxtFontColor = Color.FromArgb(255, 220, 220, 220)
                    TabPageFontColor = Color.FromArgb(255, 220, 220, 220)
                    StatusFontColor = Color.FromArgb(255, 220, 220, 220)
                    ' Given as one packed ARGB integer rather than separate components; Form11's
                    ' progress bar uses the same literal.
                    PbarFontColor = Color.FromArgb(-5933386)

                    LeftPanelBg = Color.FromArgb(255, 32, 32, 32)
                    LeftPanelBorderBg = LeftPanelBg
                    LeftLinkDefBgColor = LeftPanelBg
                    LeftLinkSelBgColor = Color.FromArgb(255, 55, 55, 55)
                    LeftLinkMoveBgColor = Color.FromArgb(255, 42, 42, 42)

                    If iHint Then
                        LeftLinkDefFontColor = Color.FromArgb(255, 200, 200, 200)
                    Else
                        LeftLinkDefFontColor = Color.FromArgb(255, 210, 210, 210)
                    End If

                    LeftLinkSelFontColor = Color.FromArgb(255, 235, 235, 235)
                    LeftLinkImgDefBaseColor = Color.Black
                    LeftLinkImgDefColor = Color.CadetBlue
                    LeftLinkImgSelBaseColor = LeftLinkImgDefColor
                    LeftLinkImgSelColor = Color.FromArgb(255, 53, 190, 200)

                    TrackLine = Color.FromArgb(255, 75, 75, 75)
                    TrackThump = Color.FromArgb(255, 100, 100, 100)
                    TrackDisable = Color.FromArgb(255, 55, 55, 55)
                    LineColor = Color.FromArgb(255, 70, 70, 70)

                    ComboArrowColor = Color.FromArgb(255, 173, 173, 173)
                    ComboBgColor = Color.FromArgb(255, 51, 51, 51)
                    ComboBorderColor = Color.FromArgb(255, 155, 155, 155)
                    ComboArrowBgColor = Color.FromArgb(255, 51, 51, 51)
                    ComboSellItemColor = Color.FromArgb(255, 85, 85, 85)
                    If iHint Then
                        ComboForeColor = Color.FromArgb(255, 200, 200, 200)
                    Else
                        ComboForeColor = Color.FromArgb(255, 210, 210, 210)
                    End If

                    BtnDisableBorderColor = Color.FromArgb(255, 70, 70, 70)
                    ' In dark themes the hover border equals the normal border, while light themes
                    ' use Silver over DarkGray.
                    BtnOverBorderColor = BtnBorderColor
                End If

        End Select

        ' Runs only when restyling is allowed. It rebuilds the two button bitmaps, sets the form
        ' background, installs the renderer and walks every control.
        If StopUpdStyle = False Then
            ' BtnNormal and BtnMove are 100x100 solid fills: BtnNormal takes BtnDownColor and
            ' BtnMove takes BtnOverColor, so in the light palette both are WhiteSmoke. The
            ' Graphics object is disposed after each Clear.
            BtnNormal = New Bitmap(100, 100)
            Dim pg As Graphics = Graphics.FromImage(BtnNormal)
            pg.Clear(BtnDownColor)
            pg.Dispose()
            BtnMove = New Bitmap(100, 100)
            pg = Graphics.FromImage(BtnMove)
            pg.Clear(BtnOverColor)
            pg.Dispose()

            ' ToolStripManager.Renderer is process-wide. Assigning a new MyToolStripRenderer
            ' affects every ToolStrip that uses ManagerRenderMode, not just this form's.
            Frm.BackColor = FrmCtlColor
            ToolStripManager.Renderer = New MyToolStripRenderer

#Region "General"

            Dim Control As Control
            Dim s As String
            Dim i As Integer
            ' Controls listed here keep their own colours during the loop. Each key is the
            ' lowercase form name, a dot and the lowercase control name, matching the string built
            ' from Frm.Name and Control.Name. The array has 19 slots, and form1.linklabel1
            ' occupies two of them. An entry takes effect only when its form prefix is the form
            ' being themed.
            Dim o() As String = New String(18) _
                {"form1.linklabel1",
                "form1.button6", "form1.button7", "form1.button8", "form1.button15", "form1.button31",
                "form9.linklabel9",
                "form14.linklabel19", "form14.linklabel20", "form14.linklabel22", "form14.linklabel24", "form14.linklabel40",
                "form14.linklabel5", "form14.linklabel3", "form1.button9", "form14.groupbox4",
                "form17.button10",
                "form1.button12", "form1.linklabel1"}
            ' The loop body reads only palette variables, so it must come after the palette fill.
            For Each Control In Module1.EnumerateAllControlsOnAForm(Frm)
                For i = 0 To o.Length - 1
                    If o(i) = (Frm.Name + "." + Control.Name).ToLower Then
                        ' -7 is a sentinel for a match: without a match the For leaves i at
                        ' o.Length, which is 19. Example: theming Form1 and reaching Button6
                        ' builds form1.button6, which matches index 1, so i becomes -7 and Button6
                        ' is skipped.
                        i = -7
                        Exit For
                    End If
                Next
                If i <> -7 Then
                    ' Dispatch is on the exact lowercased runtime type name. A subclass whose
                    ' class name differs from those listed matches no case and stays unstyled,
                    ' even if it derives from Button or Label.
                    s = Control.GetType.Name.ToLower
                    Select Case s
                        Case "button"
                            DirectCast(Control, Button).FlatAppearance.BorderColor = BtnBorderColor
                            DirectCast(Control, Button).FlatAppearance.MouseOverBackColor = BtnOverColor
                            DirectCast(Control, Button).FlatAppearance.MouseDownBackColor = BtnDownColor
                            Control.BackColor = BtnBgColor
                            Control.ForeColor = BtnFontColor
                        ' ButtonV gets the Button treatment plus its own disabled-border and
                        ' hover-border colours.
                        Case "buttonv"
                            DirectCast(Control, ButtonV).FlatAppearance.BorderColor = BtnBorderColor
                            DirectCast(Control, ButtonV).FlatAppearance.MouseOverBackColor = BtnOverColor
                            DirectCast(Control, ButtonV).FlatAppearance.MouseDownBackColor = BtnDownColor
                            DirectCast(Control, ButtonV).BorderDisabledColor = BtnDisableBorderColor
                            DirectCast(Control, ButtonV).MouseOverBorder = BtnOverBorderColor
                            Control.BackColor = BtnBgColor
                            Control.ForeColor = BtnFontColor

                        Case "checkboxex", "radiobuttonex"
                            Control.BackColor = LblBgColor
                            Control.ForeColor = LblFontColor
                        Case "label", "labelex"
                            Control.BackColor = LblBgColor
                            Control.ForeColor = LblFontColor
                        Case "linklabel"
                            Control.BackColor = LinkLblBgColor
                            Control.ForeColor = LinkLblFontColor
                            DirectCast(Control, LinkLabel).LinkColor = LinkLblFontColor
                            DirectCast(Control, LinkLabel).VisitedLinkColor = LinkLblFontColor
                            DirectCast(Control, LinkLabel).ActiveLinkColor = LinkLblFontColor
                            DirectCast(Control, LinkLabel).DisabledLinkColor = LinkLblDisableFontColor
                        Case "listview", "listviewex"
                            Control.BackColor = LVBgColor
                            Control.ForeColor = LVFontColor
                        Case "treeviewex"
                            If StopUpdStyle = False Then
                                Control.BackColor = LVBgColor
                                Control.ForeColor = LVFontColor
                            End If
                        ' Each direct child of a panel gets the panel background, whatever that
                        ' child's type.
                        Case "panel"
                            Control.BackColor = PanelBgColor
                            Control.ForeColor = LblFontColor
                            Dim cx As Control
                            For Each cx In Control.Controls
                                cx.BackColor = PanelBgColor
                            Next
                        Case "groupboxex"
                            Control.BackColor = PanelBgColor
                            Control.ForeColor = LblFontColor
                            ' The GroupBoxEx border takes the form background colour, so the
                            ' border blends into the form.
                            DirectCast(Control, GroupBoxEx).BorderColor = FrmCtlColor
                        Case "tabpage"
                            Control.BackColor = TabPageBgColor
                            Control.ForeColor = TabPageFontColor
                        Case "combobox", "numericupdownex"
                            Control.BackColor = LblBgColor
                            Control.ForeColor = LblFontColor
                        ' Toolstrip items all first get ToolBgColor, then a colour by item type.
                        ' ToolStripLabel7 keeps the toolbar background and every other label takes
                        ' the status background. Buttons keep the toolbar colour, and separators
                        ' use the separator colour for both back and fore.
                        Case "toolstrip"
                            Control.BackColor = ToolBgColor
                            Dim cx As Control
                            For Each cx In Control.Controls
                                cx.BackColor = ToolBgColor
                            Next
                            For Each it0 As ToolStripItem In DirectCast(Control, ToolStrip).Items
                                it0.BackColor = ToolBgColor
                                Dim SType As String = it0.GetType.Name.ToLower
                                Select Case SType
                                    Case "toolstriplabel"
                                        Dim sq As String = it0.Name.ToLower
                                        Select Case sq
                                            Case "toolstriplabel7"
                                                it0.BackColor = ToolBgColor
                                                it0.ForeColor = LblFontColor
                                            Case Else
                                                it0.BackColor = StatusBgColor
                                                it0.ForeColor = LblFontColor
                                        End Select
                                    Case "toolstripbutton"
                                        it0.BackColor = ToolBgColor
                                        it0.ForeColor = LblFontColor
                                    Case "toolstripseparator"
                                        it0.BackColor = ToolSeparatorBgColor
                                        it0.ForeColor = ToolSeparatorBgColor
                                End Select
                            Next
                        ' Status strip items all share the strip's background and font colours.
                        Case "statusstrip"
                            Control.BackColor = StatusBgColor
                            Control.ForeColor = StatusFontColor
                            For Each it1 As ToolStripItem In DirectCast(Control, StatusStrip).Items
                                it1.BackColor = StatusBgColor
                                it1.ForeColor = StatusFontColor
                            Next
                        Case "contextmenustrip"
                            Control.BackColor = MenuBgColor
                            Control.ForeColor = MenuFontColor
                        Case "textbox", "textboxj", "richtextbox"
                            Control.BackColor = TxtblBgColor
                            Control.ForeColor = TxtFontColor
                        ' Only the background of pbar controls is themed here; PbarFontColor is
                        ' not applied.
                        Case "pbar"
                            Control.BackColor = PbarBgColor
                    End Select

                End If
            Next
#End Region
        End If

        ' These three names are visual-style class names that the per-form block hands to
        ' SetWindowTheme: one for list views and text boxes, one for headers, one for combo boxes.
        ' They follow SetColorTheme, so they are refreshed even when StopUpdStyle is True.
        If SetColorTheme = 1 Then
            SetLvStyle = "DarkMode_Explorer"
            SetHeaderLvStyle = "DarkMode_ItemsView"
            SetCFDStyle = "DarkMode_CFD"
        Else
            SetLvStyle = "Explorer"
            SetHeaderLvStyle = "Explorer"
            SetCFDStyle = "Explorer"
        End If


        ' Per-form adjustments keyed on the form's lowercase Name. This block runs regardless of
        ' StopUpdStyle, with some steps gated individually, and it reads the palette and shared
        ' images filled above.
        Select Case Frm.Name.ToLower
            Case "form1" 'Home
                If StopUpdStyle = False Then
                    ' Theming Form1 also calls Module1.SetWinStyle for six EnWin windows, passing
                    ' False each time.
                    Module1.SetWinStyle(EnWin.Home, False)
                    Module1.SetWinStyle(EnWin.ArchCertif, False)
                    Module1.SetWinStyle(EnWin.FunNotif, False)
                    Module1.SetWinStyle(EnWin.HelpProg, False)
                    Module1.SetWinStyle(EnWin.Monitoring, False)
                    Module1.SetWinStyle(EnWin.WinReg, False)
                End If
                ' These seven tab pages get the form background, which has the same value as
                ' TabPageBgColor in both palettes.
                Form1.TabPage1.BackColor = FrmCtlColor
                Form1.TabPage2.BackColor = FrmCtlColor
                Form1.TabPage3.BackColor = FrmCtlColor
                Form1.TabPage7.BackColor = FrmCtlColor
                Form1.TabPage8.BackColor = FrmCtlColor
                Form1.TabPage10.BackColor = FrmCtlColor
                Form1.TabPage12.BackColor = FrmCtlColor
                ' BtnIcon is a shared slot. It is set to FindBTN here and in the form15 branch,
                ' then copied onto ScanButton, Button39, Button40 and Form15.Button32.
                BtnIcon = FindBTN
                Form1.Button25.Image = UnBTN
                Form1.ToolStripButton5.Image = SelAllBTN
                Form1.ToolStripButton6.Image = UnSelAllBTN
                Form1.ToolStripButton4.Image = AddBTN
                Form1.ToolStripButton3.Image = RefreshBTN
                Form1.ToolStripButton1.Image = DeleteBTN
                Form1.ToolStripButton7.Image = SettBTN
                Form1.ToolStripDropDownButton1.Image = FilterBTN
                Form1.ToolStripDropDownButton2.Image = FilterBTN
                Form1.ToolStripDropDownButton3.Image = FilterBTN
                Form1.ToolStripDropDownButton4.Image = FilterBTN
                Form1.ToolStripLabel7.Image = InfImg
                Form1.ToolStripMenuItem11.Image = Select16
                Form1.ToolStripMenuItem12.Image = UnSelect16
                ' The four context menus take the menu palette directly.
                Form1.ContextMenuStrip1.BackColor = MenuBgColor
                Form1.ContextMenuStrip2.BackColor = MenuBgColor
                Form1.ContextMenuStrip4.BackColor = MenuBgColor
                Form1.ContextMenuStrip3.BackColor = MenuBgColor
                Form1.ContextMenuStrip1.ForeColor = MenuFontColor
                Form1.ContextMenuStrip2.ForeColor = MenuFontColor
                Form1.ContextMenuStrip4.ForeColor = MenuFontColor
                Form1.ContextMenuStrip3.ForeColor = MenuFontColor

                If SetColorTheme = 1 Then
                    ' The tooltip is hidden before its text is replaced. The dark branch uses
                    ' LanguageBD entry 179 and the light branch uses entry 180.
                    Form1.ToolTip1.Hide(Form1.Button12)
                    Form1.ToolTip1.SetToolTip(Form1.Button12, LanguageBD(179))
                    ' Button31 is on the exclusion list and is styled here. Dark gives it a black
                    ' border, a transparent pressed colour and a 55-grey hover. Light gives it a
                    ' white border and pressed colour with a LightGray hover.
                    Form1.Button31.BackgroundImage = ClsBTN
                    Form1.Button31.FlatAppearance.BorderColor = Color.Black
                    Form1.Button31.FlatAppearance.MouseDownBackColor = Color.Transparent
                    Form1.Button31.FlatAppearance.MouseOverBackColor = Color.FromArgb(255, 55, 55, 55)
                    Form1.Button31.BackColor = BtnBgColor
                    Form1.Button31.ForeColor = BtnFontColor

                    ' Button9 shows close3 in dark themes and close2 in light ones.
                    Form1.Button9.BackgroundImage = My.Resources.close3
                    Form1.ToolStripMenuItem5.Image = RecolorImg(My.Resources.LinkLabel3, Color.Black, Color.CadetBlue)
                Else
                    Form1.ToolTip1.Hide(Form1.Button12)
                    Form1.ToolTip1.SetToolTip(Form1.Button12, LanguageBD(180))
                    Form1.Button31.BackgroundImage = ClsBTN
                    Form1.Button31.FlatAppearance.BorderColor = Color.White
                    Form1.Button31.FlatAppearance.MouseDownBackColor = Color.White
                    Form1.Button31.FlatAppearance.MouseOverBackColor = Color.LightGray
                    Form1.Button31.BackColor = BtnBgColor
                    Form1.Button31.ForeColor = BtnFontColor

                    ' Only the light branch sets Button1, Button2 and Button4 to 64 grey; in dark
                    ' themes they keep BtnFontColor from the loop.
                    Form1.Button1.ForeColor = Color.FromArgb(255, 64, 64, 64)
                    Form1.Button2.ForeColor = Color.FromArgb(255, 64, 64, 64)
                    Form1.Button4.ForeColor = Color.FromArgb(255, 64, 64, 64)

                    Form1.Button9.BackgroundImage = My.Resources.close2
                    Form1.ToolStripMenuItem5.Image = RecolorImg(My.Resources.LinkLabel3, Color.Black, Color.FromArgb(255, 80, 80, 80))
                End If


                ' Each CheckOk flag equal to 1 puts checkbox11 on the picture box 19 places
                ' higher: CheckOk(0) goes to PictureBox19 and CheckOk(11) to PictureBox30. Dark
                ' themes pass the image through RecolorImg with Black and 120 grey first. A flag
                ' with any other value leaves its picture box unchanged.
                If GlobalVar.CheckOk(0) = 1 Then Form1.PictureBox19.Image = If(SetColorTheme = 1, RecolorImg(My.Resources.checkbox11, Color.Black, Color.FromArgb(255, 120, 120, 120)), My.Resources.checkbox11)
                If GlobalVar.CheckOk(1) = 1 Then Form1.PictureBox20.Image = If(SetColorTheme = 1, RecolorImg(My.Resources.checkbox11, Color.Black, Color.FromArgb(255, 120, 120, 120)), My.Resources.checkbox11)
                If GlobalVar.CheckOk(2) = 1 Then Form1.PictureBox21.Image = If(SetColorTheme = 1, RecolorImg(My.Resources.checkbox11, Color.Black, Color.FromArgb(255, 120, 120, 120)), My.Resources.checkbox11)
                If GlobalVar.CheckOk(3) = 1 Then Form1.PictureBox22.Image = If(SetColorTheme = 1, RecolorImg(My.Resources.checkbox11, Color.Black, Color.FromArgb(255, 120, 120, 120)), My.Resources.checkbox11)
                If GlobalVar.CheckOk(4) = 1 Then Form1.PictureBox23.Image = If(SetColorTheme = 1, RecolorImg(My.Resources.checkbox11, Color.Black, Color.FromArgb(255, 120, 120, 120)), My.Resources.checkbox11)
                If GlobalVar.CheckOk(5) = 1 Then Form1.PictureBox24.Image = If(SetColorTheme = 1, RecolorImg(My.Resources.checkbox11, Color.Black, Color.FromArgb(255, 120, 120, 120)), My.Resources.checkbox11)
                If GlobalVar.CheckOk(6) = 1 Then Form1.PictureBox25.Image = If(SetColorTheme = 1, RecolorImg(My.Resources.checkbox11, Color.Black, Color.FromArgb(255, 120, 120, 120)), My.Resources.checkbox11)
                If GlobalVar.CheckOk(7) = 1 Then Form1.PictureBox26.Image = If(SetColorTheme = 1, RecolorImg(My.Resources.checkbox11, Color.Black, Color.FromArgb(255, 120, 120, 120)), My.Resources.checkbox11)
                If GlobalVar.CheckOk(8) = 1 Then Form1.PictureBox27.Image = If(SetColorTheme = 1, RecolorImg(My.Resources.checkbox11, Color.Black, Color.FromArgb(255, 120, 120, 120)), My.Resources.checkbox11)
                If GlobalVar.CheckOk(9) = 1 Then Form1.PictureBox28.Image = If(SetColorTheme = 1, RecolorImg(My.Resources.checkbox11, Color.Black, Color.FromArgb(255, 120, 120, 120)), My.Resources.checkbox11)
                If GlobalVar.CheckOk(10) = 1 Then Form1.PictureBox29.Image = If(SetColorTheme = 1, RecolorImg(My.Resources.checkbox11, Color.Black, Color.FromArgb(255, 120, 120, 120)), My.Resources.checkbox11)
                If GlobalVar.CheckOk(11) = 1 Then Form1.PictureBox30.Image = If(SetColorTheme = 1, RecolorImg(My.Resources.checkbox11, Color.Black, Color.FromArgb(255, 120, 120, 120)), My.Resources.checkbox11)

                ' ScanButton is styled first because Button39, Button40 and Button25 copy its
                ' ForeColor instead of reading BtnFontColor; reordering these blocks would copy a
                ' stale colour.
                Form1.ScanButton.Image = BtnIcon
                Form1.ScanButton.ForeColor = BtnFontColor
                Form1.ScanButton.Padding = New Padding(0, 0, 5, 2)
                Form1.ScanButton.FlatAppearance.BorderSize = 1
                Form1.ScanButton.FlatAppearance.BorderColor = BtnBorderColor
                Form1.ScanButton.FlatAppearance.MouseOverBackColor = BtnOverColor
                Form1.ScanButton.FlatAppearance.MouseDownBackColor = BtnDownColor

                Form1.Button39.Image = BtnIcon
                Form1.Button39.ForeColor = Form1.ScanButton.ForeColor
                Form1.Button39.Padding = New Padding(0, 0, 5, 2)
                Form1.Button39.FlatAppearance.BorderSize = 1
                Form1.Button39.FlatAppearance.BorderColor = BtnBorderColor
                Form1.Button39.FlatAppearance.MouseOverBackColor = BtnOverColor
                Form1.Button39.FlatAppearance.MouseDownBackColor = BtnDownColor

                Form1.Button40.Image = BtnIcon
                Form1.Button40.ForeColor = Form1.ScanButton.ForeColor
                Form1.Button40.Padding = New Padding(0, 0, 5, 2)
                Form1.Button40.FlatAppearance.BorderSize = 1
                Form1.Button40.FlatAppearance.BorderColor = BtnBorderColor
                Form1.Button40.FlatAppearance.MouseOverBackColor = BtnOverColor
                Form1.Button40.FlatAppearance.MouseDownBackColor = BtnDownColor

                Form1.Button25.ForeColor = Form1.ScanButton.ForeColor
                Form1.Button25.Padding = New Padding(0, 0, 5, 2)
                Form1.Button25.FlatAppearance.BorderSize = 1
                Form1.Button25.FlatAppearance.BorderColor = BtnBorderColor
                Form1.Button25.FlatAppearance.MouseOverBackColor = BtnOverColor
                Form1.Button25.FlatAppearance.MouseDownBackColor = BtnDownColor

                ' Button15 is on the exclusion list. Here its hover and pressed colours are
                ' transparent and its border uses BigBtnNormalBorderColor.
                Form1.Button15.FlatAppearance.BorderColor = BigBtnNormalBorderColor
                Form1.Button15.FlatAppearance.MouseOverBackColor = Color.Transparent
                Form1.Button15.FlatAppearance.MouseDownBackColor = Color.Transparent
                Form1.Button15.BackColor = BtnBgColor
                Form1.Button15.ForeColor = BtnFontColor

                ' Label1 takes the status-bar colours, while Label16 and LinkLabel1 become
                ' transparent.
                Form1.Label16.BackColor = Color.Transparent
                Form1.LinkLabel1.BackColor = Color.Transparent
                Form1.Label1.BackColor = StatusBgColor
                Form1.Label1.ForeColor = LblFontColor

                ' Button6, Button7, Button8 and Button12 are excluded from the loop and get a
                ' transparent background here.
                Form1.Button6.BackColor = Color.Transparent
                Form1.Button7.BackColor = Color.Transparent
                Form1.Button8.BackColor = Color.Transparent
                Form1.Button12.BackColor = Color.Transparent

                ' Button9's vertical position depends on theme and layout. Modern or Classic gives
                ' 90 with layout 2 and 126 with any other layout. Any dark theme gives 130, and a
                ' CurTypeTheme outside the five handled values gives 90. Skipped when StopCtlMove
                ' is True.
                If StopCtlMove = False Then
                    Dim y As Integer
                    Select Case CurTypeTheme
                        Case CurTheme.Classic, CurTheme.Modern
                            If GlobalVar.SettingAPP(51) = "2" Then
                                y = 90
                            Else
                                y = 126
                            End If
                        Case CurTheme.ClassicDark, CurTheme.ModernDark, CurTheme.ModernGame
                            y = 130
                        Case Else
                            y = 90
                    End Select
                    Form1.Button9.Top = y
                End If

#Region "Menu"
                ' All seven menu links use one colour for normal, link, visited, active and
                ' disabled states, so a state change never changes the text colour. Their
                ' backgrounds are transparent.
                Form1.LinkLabelEx1.BackColor = Color.Transparent
                Form1.LinkLabelEx1.ForeColor = LeftLinkDefFontColor
                Form1.LinkLabelEx1.LinkColor = LeftLinkDefFontColor
                Form1.LinkLabelEx1.VisitedLinkColor = LeftLinkDefFontColor
                Form1.LinkLabelEx1.ActiveLinkColor = LeftLinkDefFontColor
                Form1.LinkLabelEx1.DisabledLinkColor = LeftLinkDefFontColor


                Form1.LinkLabelEx2.BackColor = Color.Transparent
                Form1.LinkLabelEx2.ForeColor = LeftLinkDefFontColor
                Form1.LinkLabelEx2.LinkColor = LeftLinkDefFontColor
                Form1.LinkLabelEx2.VisitedLinkColor = LeftLinkDefFontColor
                Form1.LinkLabelEx2.ActiveLinkColor = LeftLinkDefFontColor
                Form1.LinkLabelEx2.DisabledLinkColor = LeftLinkDefFontColor

                Form1.LinkLabelEx3.BackColor = Color.Transparent
                Form1.LinkLabelEx3.ForeColor = LeftLinkDefFontColor
                Form1.LinkLabelEx3.LinkColor = LeftLinkDefFontColor
                Form1.LinkLabelEx3.VisitedLinkColor = LeftLinkDefFontColor
                Form1.LinkLabelEx3.ActiveLinkColor = LeftLinkDefFontColor
                Form1.LinkLabelEx3.DisabledLinkColor = LeftLinkDefFontColor

                Form1.LinkLabelEx4.BackColor = Color.Transparent
                Form1.LinkLabelEx4.ForeColor = LeftLinkDefFontColor
                Form1.LinkLabelEx4.LinkColor = LeftLinkDefFontColor
                Form1.LinkLabelEx4.VisitedLinkColor = LeftLinkDefFontColor
                Form1.LinkLabelEx4.ActiveLinkColor = LeftLinkDefFontColor
                Form1.LinkLabelEx4.DisabledLinkColor = LeftLinkDefFontColor


                Form1.LinkLabelEx5.BackColor = Color.Transparent
                Form1.LinkLabelEx5.ForeColor = LeftLinkDefFontColor
                Form1.LinkLabelEx5.LinkColor = LeftLinkDefFontColor
                Form1.LinkLabelEx5.VisitedLinkColor = LeftLinkDefFontColor
                Form1.LinkLabelEx5.ActiveLinkColor = LeftLinkDefFontColor
                Form1.LinkLabelEx5.DisabledLinkColor = LeftLinkDefFontColor


                Form1.LinkLabelEx6.BackColor = Color.Transparent
                Form1.LinkLabelEx6.ForeColor = LeftLinkDefFontColor
                Form1.LinkLabelEx6.LinkColor = LeftLinkDefFontColor
                Form1.LinkLabelEx6.VisitedLinkColor = LeftLinkDefFontColor
                Form1.LinkLabelEx6.ActiveLinkColor = LeftLinkDefFontColor
                Form1.LinkLabelEx6.DisabledLinkColor = LeftLinkDefFontColor


                Form1.LinkLabelEx7.BackColor = Color.Transparent
                Form1.LinkLabelEx7.ForeColor = LeftLinkDefFontColor
                Form1.LinkLabelEx7.LinkColor = LeftLinkDefFontColor
                Form1.LinkLabelEx7.VisitedLinkColor = LeftLinkDefFontColor
                Form1.LinkLabelEx7.ActiveLinkColor = LeftLinkDefFontColor
                Form1.LinkLabelEx7.DisabledLinkColor = LeftLinkDefFontColor

                ' LinkLabel2 uses the general link palette in every state.
                Form1.LinkLabel2.ForeColor = LinkLblFontColor
                Form1.LinkLabel2.LinkColor = LinkLblFontColor
                Form1.LinkLabel2.VisitedLinkColor = LinkLblFontColor
                Form1.LinkLabel2.ActiveLinkColor = LinkLblFontColor
                Form1.LinkLabel2.DisabledLinkColor = LinkLblFontColor

                ' LinkArea(0, 0) makes the link region empty, so no part of the text acts as a
                ' hyperlink.
                If StopCtlMove = False Then
                    Form1.LinkLabelEx1.LinkArea = New LinkArea(0, 0)
                    Form1.LinkLabelEx2.LinkArea = New LinkArea(0, 0)
                    Form1.LinkLabelEx3.LinkArea = New LinkArea(0, 0)
                    Form1.LinkLabelEx4.LinkArea = New LinkArea(0, 0)
                    Form1.LinkLabelEx5.LinkArea = New LinkArea(0, 0)
                    Form1.LinkLabelEx6.LinkArea = New LinkArea(0, 0)
                    Form1.LinkLabelEx7.LinkArea = New LinkArea(0, 0)
                End If
#End Region

                ' SettingAPP(51) holds the layout as a string. 0 hides the menu links, 1 lays them
                ' out in a horizontal row on the form, and 2 and 3 stack them inside Panel3 on the
                ' left. Any other value uses the full-width arrangement without touching link
                ' visibility.
                Select Case GlobalVar.SettingAPP(51)
                    Case "0"
                        ' GlobalVar.PBh is 46 for the full-width layouts and 50 for those that
                        ' show the menu links; this method only stores it.
                        GlobalVar.PBh = 46
                        Form1.Panel3.Visible = False
                        Form1.LinkLabelEx1.Visible = False
                        Form1.LinkLabelEx2.Visible = False
                        Form1.LinkLabelEx3.Visible = False
                        Form1.LinkLabelEx4.Visible = False
                        Form1.LinkLabelEx5.Visible = False
                        Form1.LinkLabelEx6.Visible = False
                        Form1.LinkLabelEx7.Visible = False
                        If StopCtlMove = False Then
                            Form1.TabControl1.Left = -1
                            Form1.TabControl1.Width = Form1.Width - 12
                            Form1.TabPage1.Padding = New Padding(0, 0, 0, 0)
                            Form1.TabPage2.Padding = New Padding(0, 0, 0, 0)
                            Form1.TabPage3.Padding = New Padding(0, 0, 0, 0)
                            Form1.TabPage12.Padding = New Padding(0, 0, 0, 0)
                            Form1.TabPage7.Padding = New Padding(0, 0, 0, 0)
                            Form1.TabPage8.Padding = New Padding(0, 0, 0, 0)
                            Form1.TabPage10.Padding = New Padding(0, 0, 0, 0)
                            ' List views start 11 pixels left of their tab page and are 11 pixels
                            ' wider. With a 900-pixel page, ListView1 spans -11 to 900, so its
                            ' left edge is hidden.
                            Form1.ListView1.Left = -11
                            Form1.ListView1.Width = Form1.TabPage1.Width + 11
                            Form1.ListView9.Left = -11
                            Form1.ListView9.Width = Form1.TabPage2.Width + 11
                            Form1.ListView7.Left = -11
                            Form1.ListView7.Width = Form1.TabPage3.Width + 11
                            Form1.ListView3.Left = -11
                            Form1.ListView3.Width = Form1.TabPage12.Width + 11
                            Form1.ListView4.Left = -11
                            Form1.ListView4.Width = Form1.TabPage7.Width + 11
                            Form1.ListView5.Left = -11
                            Form1.ListView5.Width = Form1.TabPage8.Width + 11
                            Form1.ToolStrip1.Left = 6
                            Form1.ToolStrip1.Width = Form1.Width - 12
                            ' Only the left padding of StatusStrip1 is replaced, with 1; top,
                            ' right and bottom are kept.
                            Form1.StatusStrip1.Padding = New Padding(1, Form1.StatusStrip1.Padding.Top, Form1.StatusStrip1.Padding.Right, Form1.StatusStrip1.Padding.Bottom)

                        End If
                        Form1.Panel3.BackColor = LeftPanelBg
                        Form1.StatusStrip1.BackColor = StatusBgColor


                        ShowLineT = False
                        Form1.LinkLabel1.UseCompatibleTextRendering = False
                        Form1.LinkLabel2.UseCompatibleTextRendering = False
                        ' The minimum size drops to 1075x607. Once the UI is shown, a window 1254
                        ' or less wide is reset to 1075x607: 1254 becomes 1075, while 1300 is left
                        ' alone. 1254 is also the width minimum used by the left-panel layouts.
                        Form1.MinimumSize = New Size(1075, 607)
                        If GlobalVar.UiIsShow Then
                            If Form1.Width <= 1254 Then
                                Form1.Width = 1075
                                Form1.Height = 607
                            End If
                        End If
                    Case "1"
                        GlobalVar.PBh = 50

                        If SetColorTheme = 1 Then
                            ' Row-layout icons pass through RecolorImg from
                            ' LeftLinkImgDefBaseColor. Dark themes target CadetBlue (teal for the
                            ' fourth); light themes target one of two greys.
                            Form1.LinkLabelEx1.Image = RecolorImg(My.Resources.tab0a, LeftLinkImgDefBaseColor, Color.CadetBlue)
                            Form1.LinkLabelEx2.Image = RecolorImg(My.Resources.tab1b, LeftLinkImgDefBaseColor, Color.CadetBlue)
                            Form1.LinkLabelEx3.Image = RecolorImg(My.Resources.tab2, LeftLinkImgDefBaseColor, Color.CadetBlue)
                            Form1.LinkLabelEx4.Image = RecolorImg(My.Resources.tab3b, LeftLinkImgDefBaseColor, Color.FromArgb(255, 70, 133, 135))
                            Form1.LinkLabelEx5.Image = RecolorImg(My.Resources.tab4b, LeftLinkImgDefBaseColor, Color.CadetBlue)
                            Form1.LinkLabelEx6.Image = RecolorImg(My.Resources.tab5b, LeftLinkImgDefBaseColor, Color.CadetBlue)
                            Form1.LinkLabelEx7.Image = RecolorImg(My.Resources.tab6b, LeftLinkImgDefBaseColor, Color.CadetBlue)
                        Else
                            Form1.LinkLabelEx1.Image = RecolorImg(My.Resources.tab0a, LeftLinkImgDefBaseColor, Color.FromArgb(255, 138, 139, 144))
                            Form1.LinkLabelEx2.Image = RecolorImg(My.Resources.tab1b, LeftLinkImgDefBaseColor, Color.FromArgb(255, 118, 119, 124))
                            Form1.LinkLabelEx3.Image = RecolorImg(My.Resources.tab2, LeftLinkImgDefBaseColor, Color.FromArgb(255, 118, 119, 124))
                            Form1.LinkLabelEx4.Image = RecolorImg(My.Resources.tab3b, LeftLinkImgDefBaseColor, Color.FromArgb(255, 138, 139, 144))
                            Form1.LinkLabelEx5.Image = RecolorImg(My.Resources.tab4b, LeftLinkImgDefBaseColor, Color.FromArgb(255, 118, 119, 124))
                            Form1.LinkLabelEx6.Image = RecolorImg(My.Resources.tab5b, LeftLinkImgDefBaseColor, Color.FromArgb(255, 118, 119, 124))
                            Form1.LinkLabelEx7.Image = RecolorImg(My.Resources.tab6b, LeftLinkImgDefBaseColor, Color.FromArgb(255, 118, 119, 124))
                        End If

                        ' Compatible GDI+ text rendering is turned on for the row links and
                        ' LinkLabel2 only in light themes.
                        If SetColorTheme = 1 Then
                            Form1.LinkLabelEx1.UseCompatibleTextRendering = False
                            Form1.LinkLabelEx2.UseCompatibleTextRendering = False
                            Form1.LinkLabelEx3.UseCompatibleTextRendering = False
                            Form1.LinkLabelEx4.UseCompatibleTextRendering = False
                            Form1.LinkLabelEx5.UseCompatibleTextRendering = False
                            Form1.LinkLabelEx6.UseCompatibleTextRendering = False
                            Form1.LinkLabelEx7.UseCompatibleTextRendering = False
                            Form1.LinkLabel2.UseCompatibleTextRendering = False
                        Else
                            Form1.LinkLabelEx1.UseCompatibleTextRendering = True
                            Form1.LinkLabelEx2.UseCompatibleTextRendering = True
                            Form1.LinkLabelEx3.UseCompatibleTextRendering = True
                            Form1.LinkLabelEx4.UseCompatibleTextRendering = True
                            Form1.LinkLabelEx5.UseCompatibleTextRendering = True
                            Form1.LinkLabelEx6.UseCompatibleTextRendering = True
                            Form1.LinkLabelEx7.UseCompatibleTextRendering = True
                            Form1.LinkLabel2.UseCompatibleTextRendering = True
                        End If

                        If StopCtlMove = False Then
                            ' In this layout the links are parented to the form itself, so Left
                            ' and Top below are form coordinates.
                            Form1.LinkLabelEx1.Parent = Form1
                            Form1.LinkLabelEx2.Parent = Form1
                            Form1.LinkLabelEx3.Parent = Form1
                            Form1.LinkLabelEx4.Parent = Form1
                            Form1.LinkLabelEx5.Parent = Form1
                            Form1.LinkLabelEx6.Parent = Form1
                            Form1.LinkLabelEx7.Parent = Form1
                            ' Each link's font is rebuilt as Regular from LinkLabelEx1's font,
                            ' which is updated first, so all seven share its family and size.
                            Form1.LinkLabelEx1.Font = New Font(Form1.LinkLabelEx1.Font, FontStyle.Regular)
                            Form1.LinkLabelEx2.Font = New Font(Form1.LinkLabelEx1.Font, FontStyle.Regular)
                            Form1.LinkLabelEx3.Font = New Font(Form1.LinkLabelEx1.Font, FontStyle.Regular)
                            Form1.LinkLabelEx4.Font = New Font(Form1.LinkLabelEx1.Font, FontStyle.Regular)
                            Form1.LinkLabelEx5.Font = New Font(Form1.LinkLabelEx1.Font, FontStyle.Regular)
                            Form1.LinkLabelEx6.Font = New Font(Form1.LinkLabelEx1.Font, FontStyle.Regular)
                            Form1.LinkLabelEx7.Font = New Font(Form1.LinkLabelEx1.Font, FontStyle.Regular)
                            ' The row starts at 9,36, and every link shares that Top.
                            Form1.LinkLabelEx1.Left = 9
                            Form1.LinkLabelEx1.Top = 36
                            Form1.LinkLabelEx2.Top = Form1.LinkLabelEx1.Top
                            Form1.LinkLabelEx3.Top = Form1.LinkLabelEx1.Top
                            Form1.LinkLabelEx4.Top = Form1.LinkLabelEx1.Top
                            Form1.LinkLabelEx5.Top = Form1.LinkLabelEx1.Top
                            Form1.LinkLabelEx6.Top = Form1.LinkLabelEx1.Top
                            Form1.LinkLabelEx7.Top = Form1.LinkLabelEx1.Top

                            ' AutoSize, fonts and the 29-pixel left padding must be in place
                            ' before the Left chain below, because that chain reads each link's
                            ' current Width.
                            Form1.LinkLabelEx1.AutoSize = True
                            Form1.LinkLabelEx2.AutoSize = True
                            Form1.LinkLabelEx3.AutoSize = True
                            Form1.LinkLabelEx4.AutoSize = True
                            Form1.LinkLabelEx5.AutoSize = True
                            Form1.LinkLabelEx6.AutoSize = True
                            Form1.LinkLabelEx7.AutoSize = True

                            ' The row style turns the hover and selection rectangles off and the
                            ' underline flag on; the left-panel layouts use the opposite settings.
                            Form1.LinkLabelEx1.ShowMoveRect = False
                            Form1.LinkLabelEx2.ShowMoveRect = False
                            Form1.LinkLabelEx3.ShowMoveRect = False
                            Form1.LinkLabelEx4.ShowMoveRect = False
                            Form1.LinkLabelEx5.ShowMoveRect = False
                            Form1.LinkLabelEx6.ShowMoveRect = False
                            Form1.LinkLabelEx7.ShowMoveRect = False
                            Form1.LinkLabelEx1.ShowSelectRect = False
                            Form1.LinkLabelEx2.ShowSelectRect = False
                            Form1.LinkLabelEx3.ShowSelectRect = False
                            Form1.LinkLabelEx4.ShowSelectRect = False
                            Form1.LinkLabelEx5.ShowSelectRect = False
                            Form1.LinkLabelEx6.ShowSelectRect = False
                            Form1.LinkLabelEx7.ShowSelectRect = False
                            Form1.LinkLabelEx1.ShowUnderlineG = True
                            Form1.LinkLabelEx2.ShowUnderlineG = True
                            Form1.LinkLabelEx3.ShowUnderlineG = True
                            Form1.LinkLabelEx4.ShowUnderlineG = True
                            Form1.LinkLabelEx5.ShowUnderlineG = True
                            Form1.LinkLabelEx6.ShowUnderlineG = True
                            Form1.LinkLabelEx7.ShowUnderlineG = True

                            Form1.LinkLabelEx1.Padding = New Padding(29, 8, 0, 8)
                            Form1.LinkLabelEx2.Padding = New Padding(29, 8, 0, 8)
                            Form1.LinkLabelEx3.Padding = New Padding(29, 8, 0, 8)
                            Form1.LinkLabelEx4.Padding = New Padding(29, 8, 0, 8)
                            Form1.LinkLabelEx5.Padding = New Padding(29, 8, 0, 8)
                            Form1.LinkLabelEx6.Padding = New Padding(29, 8, 0, 8)
                            Form1.LinkLabelEx7.Padding = New Padding(29, 8, 0, 8)


                            ' Each link sits 30 pixels right of the previous one's right edge.
                            ' Example: if LinkLabelEx1 is 120 wide, LinkLabelEx2.Left = 9 + 120 +
                            ' 30 = 159; if that link is 100 wide, LinkLabelEx3.Left = 289.
                            Form1.LinkLabelEx2.Left = Form1.LinkLabelEx1.Left + Form1.LinkLabelEx1.Width + 30
                            Form1.LinkLabelEx3.Left = Form1.LinkLabelEx2.Left + Form1.LinkLabelEx2.Width + 30
                            Form1.LinkLabelEx4.Left = Form1.LinkLabelEx3.Left + Form1.LinkLabelEx3.Width + 30
                            Form1.LinkLabelEx5.Left = Form1.LinkLabelEx4.Left + Form1.LinkLabelEx4.Width + 30
                            Form1.LinkLabelEx6.Left = Form1.LinkLabelEx5.Left + Form1.LinkLabelEx5.Width + 30
                            Form1.LinkLabelEx7.Left = Form1.LinkLabelEx6.Left + Form1.LinkLabelEx6.Width + 30

                        End If

                        ' The selected tab index, 0 to 6, chooses which link SetLeftTopBTN marks,
                        ' by lowercase link name; any other index, such as -1, makes no call.
                        Select Case Form1.TabControl1.SelectedIndex
                            Case 0
                                Form1.SetLeftTopBTN("linklabelex1", False)
                            Case 1
                                Form1.SetLeftTopBTN("linklabelex2", False)
                            Case 2
                                Form1.SetLeftTopBTN("linklabelex3", False)
                            Case 3
                                Form1.SetLeftTopBTN("linklabelex4", False)
                            Case 4
                                Form1.SetLeftTopBTN("linklabelex5", False)
                            Case 5
                                Form1.SetLeftTopBTN("linklabelex6", False)
                            Case 6
                                Form1.SetLeftTopBTN("linklabelex7", False)
                        End Select

                        Form1.LinkLabelEx1.Visible = True
                        Form1.LinkLabelEx2.Visible = True
                        Form1.LinkLabelEx3.Visible = True
                        Form1.LinkLabelEx4.Visible = True
                        Form1.LinkLabelEx5.Visible = True
                        Form1.LinkLabelEx6.Visible = True
                        Form1.LinkLabelEx7.Visible = True

                        ' Panel3 is coloured but kept hidden in this layout, since the links live
                        ' on the form.
                        Form1.Panel3.BackColor = LeftPanelBg
                        Form1.StatusStrip1.BackColor = StatusBgColor
                        Form1.Panel3.Visible = False
                        If StopCtlMove = False Then

                            Form1.TabControl1.Left = -1
                            Form1.TabControl1.Width = Form1.Width - 12
                            Form1.TabPage1.Padding = New Padding(0, 0, 0, 0)
                            Form1.TabPage2.Padding = New Padding(0, 0, 0, 0)
                            Form1.TabPage3.Padding = New Padding(0, 0, 0, 0)
                            Form1.TabPage12.Padding = New Padding(0, 0, 0, 0)
                            Form1.TabPage7.Padding = New Padding(0, 0, 0, 0)
                            Form1.TabPage8.Padding = New Padding(0, 0, 0, 0)
                            Form1.TabPage10.Padding = New Padding(0, 0, 0, 0)
                            ' Here list views start 7 pixels left of the page but are only 3
                            ' pixels wider. A 900-pixel page therefore gives a span of -7 to 896,
                            ' ending 4 pixels short of the page edge.
                            Form1.ListView1.Left = -7
                            Form1.ListView1.Width = Form1.TabPage1.Width + 3
                            Form1.ListView9.Left = -7
                            Form1.ListView9.Width = Form1.TabPage2.Width + 3
                            Form1.ListView7.Left = -7
                            Form1.ListView7.Width = Form1.TabPage3.Width + 3
                            Form1.ListView3.Left = -7
                            Form1.ListView3.Width = Form1.TabPage12.Width + 3
                            Form1.ListView4.Left = -7
                            Form1.ListView4.Width = Form1.TabPage7.Width + 3
                            Form1.ListView5.Left = -7
                            Form1.ListView5.Width = Form1.TabPage8.Width + 3
                            Form1.ToolStrip1.Left = 6
                            Form1.ToolStrip1.Width = Form1.Width - 12
                            Form1.StatusStrip1.Padding = New Padding(1, Form1.StatusStrip1.Padding.Top, Form1.StatusStrip1.Padding.Right, Form1.StatusStrip1.Padding.Bottom)

                        End If
                        ' Same minimum size and shrink rule as layout 0.
                        ShowLineT = False
                        Form1.MinimumSize = New Size(1075, 607)
                        If GlobalVar.UiIsShow Then
                            If Form1.Width <= 1254 Then
                                Form1.Width = 1075
                                Form1.Height = 607
                            End If
                        End If
                    Case "2", "3"
                        GlobalVar.PBh = 50

                        If SetColorTheme = 1 Then
                            ' Left-panel icons come from the LinkLabelEx resources and are
                            ' recoloured the same way as in the row layout.
                            Form1.LinkLabelEx1.Image = RecolorImg(My.Resources.LinkLabelEx1, LeftLinkImgDefBaseColor, Color.CadetBlue)
                            Form1.LinkLabelEx2.Image = RecolorImg(My.Resources.LinkLabelEx2, LeftLinkImgDefBaseColor, Color.CadetBlue)
                            Form1.LinkLabelEx3.Image = RecolorImg(My.Resources.LinkLabelEx3, LeftLinkImgDefBaseColor, Color.CadetBlue)
                            Form1.LinkLabelEx4.Image = RecolorImg(My.Resources.LinkLabelEx4, LeftLinkImgDefBaseColor, Color.FromArgb(255, 70, 133, 135))
                            Form1.LinkLabelEx5.Image = RecolorImg(My.Resources.LinkLabelEx5, LeftLinkImgDefBaseColor, Color.CadetBlue)
                            Form1.LinkLabelEx6.Image = RecolorImg(My.Resources.LinkLabelEx6, LeftLinkImgDefBaseColor, Color.CadetBlue)
                            Form1.LinkLabelEx7.Image = RecolorImg(My.Resources.LinkLabelEx7, LeftLinkImgDefBaseColor, Color.CadetBlue)
                        Else
                            Form1.LinkLabelEx1.Image = RecolorImg(My.Resources.LinkLabelEx1, LeftLinkImgDefBaseColor, Color.FromArgb(255, 138, 139, 144))
                            Form1.LinkLabelEx2.Image = RecolorImg(My.Resources.LinkLabelEx2, LeftLinkImgDefBaseColor, Color.FromArgb(255, 118, 119, 124))
                            Form1.LinkLabelEx3.Image = RecolorImg(My.Resources.LinkLabelEx3, LeftLinkImgDefBaseColor, Color.FromArgb(255, 118, 119, 124))
                            Form1.LinkLabelEx4.Image = RecolorImg(My.Resources.LinkLabelEx4, LeftLinkImgDefBaseColor, Color.FromArgb(255, 138, 139, 144))
                            Form1.LinkLabelEx5.Image = RecolorImg(My.Resources.LinkLabelEx5, LeftLinkImgDefBaseColor, Color.FromArgb(255, 118, 119, 124))
                            Form1.LinkLabelEx6.Image = RecolorImg(My.Resources.LinkLabelEx6, LeftLinkImgDefBaseColor, Color.FromArgb(255, 118, 119, 124))
                            Form1.LinkLabelEx7.Image = RecolorImg(My.Resources.LinkLabelEx7, LeftLinkImgDefBaseColor, Color.FromArgb(255, 118, 119, 124))
                        End If

                        ' In the left-panel layouts, compatible text rendering follows
                        ' IsModernLeft instead of the light/dark switch.
                        If GlobalVar.IsModernLeft Then
                            Form1.LinkLabelEx1.UseCompatibleTextRendering = True
                            Form1.LinkLabelEx2.UseCompatibleTextRendering = True
                            Form1.LinkLabelEx3.UseCompatibleTextRendering = True
                            Form1.LinkLabelEx4.UseCompatibleTextRendering = True
                            Form1.LinkLabelEx5.UseCompatibleTextRendering = True
                            Form1.LinkLabelEx6.UseCompatibleTextRendering = True
                            Form1.LinkLabelEx7.UseCompatibleTextRendering = True
                        Else
                            Form1.LinkLabelEx1.UseCompatibleTextRendering = False
                            Form1.LinkLabelEx2.UseCompatibleTextRendering = False
                            Form1.LinkLabelEx3.UseCompatibleTextRendering = False
                            Form1.LinkLabelEx4.UseCompatibleTextRendering = False
                            Form1.LinkLabelEx5.UseCompatibleTextRendering = False
                            Form1.LinkLabelEx6.UseCompatibleTextRendering = False
                            Form1.LinkLabelEx7.UseCompatibleTextRendering = False

                        End If
                        ' Layout 3 gives LinkLabel2 a transparent background and sets its
                        ' rendering the way layout 1 does; layout 2 always turns compatible
                        ' rendering off.
                        If GlobalVar.SettingAPP(51) = "3" Then
                            If SetColorTheme = 1 Then
                                Form1.LinkLabel2.UseCompatibleTextRendering = False
                            Else
                                Form1.LinkLabel2.UseCompatibleTextRendering = True
                            End If
                            Form1.LinkLabel2.BackColor = Color.Transparent
                        Else
                            Form1.LinkLabel2.UseCompatibleTextRendering = False
                        End If
                        If StopCtlMove = False Then

                            ' Links become fixed 211x34 boxes with AutoSize off, a 36-pixel left
                            ' inset and the hover and selection rectangles on.
                            Form1.LinkLabelEx1.AutoSize = False
                            Form1.LinkLabelEx2.AutoSize = False
                            Form1.LinkLabelEx3.AutoSize = False
                            Form1.LinkLabelEx4.AutoSize = False
                            Form1.LinkLabelEx5.AutoSize = False
                            Form1.LinkLabelEx6.AutoSize = False
                            Form1.LinkLabelEx7.AutoSize = False

                            Form1.LinkLabelEx1.ShowMoveRect = True
                            Form1.LinkLabelEx2.ShowMoveRect = True
                            Form1.LinkLabelEx3.ShowMoveRect = True
                            Form1.LinkLabelEx4.ShowMoveRect = True
                            Form1.LinkLabelEx5.ShowMoveRect = True
                            Form1.LinkLabelEx6.ShowMoveRect = True
                            Form1.LinkLabelEx7.ShowMoveRect = True
                            Form1.LinkLabelEx1.ShowSelectRect = True
                            Form1.LinkLabelEx2.ShowSelectRect = True
                            Form1.LinkLabelEx3.ShowSelectRect = True
                            Form1.LinkLabelEx4.ShowSelectRect = True
                            Form1.LinkLabelEx5.ShowSelectRect = True
                            Form1.LinkLabelEx6.ShowSelectRect = True
                            Form1.LinkLabelEx7.ShowSelectRect = True

                            Form1.LinkLabelEx1.ShowUnderlineG = False
                            Form1.LinkLabelEx2.ShowUnderlineG = False
                            Form1.LinkLabelEx3.ShowUnderlineG = False
                            Form1.LinkLabelEx4.ShowUnderlineG = False
                            Form1.LinkLabelEx5.ShowUnderlineG = False
                            Form1.LinkLabelEx6.ShowUnderlineG = False
                            Form1.LinkLabelEx7.ShowUnderlineG = False

                            Form1.LinkLabelEx1.Padding = New Padding(36, 6, 0, 6)
                            Form1.LinkLabelEx2.Padding = New Padding(36, 6, 0, 6)
                            Form1.LinkLabelEx3.Padding = New Padding(36, 6, 0, 6)
                            Form1.LinkLabelEx4.Padding = New Padding(36, 6, 0, 6)
                            Form1.LinkLabelEx5.Padding = New Padding(36, 6, 0, 6)
                            Form1.LinkLabelEx6.Padding = New Padding(36, 6, 0, 6)
                            Form1.LinkLabelEx7.Padding = New Padding(36, 6, 0, 6)

                            Form1.LinkLabelEx1.Size = New Size(211, 34)
                            Form1.LinkLabelEx2.Size = New Size(211, 34)
                            Form1.LinkLabelEx3.Size = New Size(211, 34)
                            Form1.LinkLabelEx4.Size = New Size(211, 34)
                            Form1.LinkLabelEx5.Size = New Size(211, 34)
                            Form1.LinkLabelEx6.Size = New Size(211, 34)
                            Form1.LinkLabelEx7.Size = New Size(211, 34)

                            ' Reparenting into Panel3 makes Left 21 and the Top values below panel
                            ' coordinates.
                            Form1.LinkLabelEx1.Parent = Form1.Panel3
                            Form1.LinkLabelEx2.Parent = Form1.Panel3
                            Form1.LinkLabelEx3.Parent = Form1.Panel3
                            Form1.LinkLabelEx4.Parent = Form1.Panel3
                            Form1.LinkLabelEx5.Parent = Form1.Panel3
                            Form1.LinkLabelEx6.Parent = Form1.Panel3
                            Form1.LinkLabelEx7.Parent = Form1.Panel3

                            Form1.LinkLabelEx1.Left = 21
                            Form1.LinkLabelEx2.Left = 21
                            Form1.LinkLabelEx3.Left = 21
                            Form1.LinkLabelEx4.Left = 21
                            Form1.LinkLabelEx5.Left = 21
                            Form1.LinkLabelEx6.Left = 21
                            Form1.LinkLabelEx7.Left = 21
                            If GlobalVar.SettingAPP(51) = "3" Then
                                Form1.LinkLabelEx1.Top = 14
                            Else
                                Form1.LinkLabelEx1.Top = 14
                            End If
                            ' Links stack 42 pixels apart starting at 14: 14, 56, 98, 140, 182,
                            ' 224 and 266, which leaves 8 pixels between the 34-pixel boxes.
                            Form1.LinkLabelEx2.Top = Form1.LinkLabelEx1.Top + 42
                            Form1.LinkLabelEx3.Top = Form1.LinkLabelEx2.Top + 42
                            Form1.LinkLabelEx4.Top = Form1.LinkLabelEx3.Top + 42
                            Form1.LinkLabelEx5.Top = Form1.LinkLabelEx4.Top + 42
                            Form1.LinkLabelEx6.Top = Form1.LinkLabelEx5.Top + 42
                            Form1.LinkLabelEx7.Top = Form1.LinkLabelEx6.Top + 42
                        End If

                        Select Case Form1.TabControl1.SelectedIndex
                            Case 0
                                Form1.SetLeftTopBTN("linklabelex1", False)
                            Case 1
                                Form1.SetLeftTopBTN("linklabelex2", False)
                            Case 2
                                Form1.SetLeftTopBTN("linklabelex3", False)
                            Case 3
                                Form1.SetLeftTopBTN("linklabelex4", False)
                            Case 4
                                Form1.SetLeftTopBTN("linklabelex5", False)
                            Case 5
                                Form1.SetLeftTopBTN("linklabelex6", False)
                            Case 6
                                Form1.SetLeftTopBTN("linklabelex7", False)
                        End Select

                        ' With IsModernLeft the panel and status strip are transparent, and each
                        ' status item copies the strip's BackColor. Otherwise the panel uses
                        ' LeftPanelBg, and only layout 3 makes the status strip transparent.
                        If GlobalVar.IsModernLeft Then
                            Form1.Panel3.BackColor = Color.Transparent
                            Form1.StatusStrip1.BackColor = Color.Transparent

                            For i = 0 To Form1.StatusStrip1.Items.Count - 1
                                Form1.StatusStrip1.Items.Item(i).BackColor = Form1.StatusStrip1.BackColor
                            Next
                        Else

                            Form1.Panel3.BackColor = LeftPanelBg

                            If GlobalVar.SettingAPP(51) = "3" Then
                                Form1.StatusStrip1.BackColor = Color.Transparent
                                For i = 0 To Form1.StatusStrip1.Items.Count - 1
                                    Form1.StatusStrip1.Items.Item(i).BackColor = Form1.StatusStrip1.BackColor
                                Next
                            Else
                                Form1.StatusStrip1.BackColor = StatusBgColor
                            End If

                        End If

                        ' Panel3 and all seven links are made visible only after their parent,
                        ' size and colours are set.
                        Form1.Panel3.Visible = True
                        Form1.LinkLabelEx1.Visible = True
                        Form1.LinkLabelEx2.Visible = True
                        Form1.LinkLabelEx3.Visible = True
                        Form1.LinkLabelEx4.Visible = True
                        Form1.LinkLabelEx5.Visible = True
                        Form1.LinkLabelEx6.Visible = True
                        Form1.LinkLabelEx7.Visible = True

                        If StopCtlMove = False Then
                            ' Panel3 starts at the form's left edge. With ModernRect it begins at
                            ' 80 and is 79 pixels plus the toolbar height shorter than the form.
                            ' Otherwise it starts below PictureBox1. Example: a 672-high form with
                            ' a 70-high PictureBox1 and a 22-high status strip gives Top 70 and
                            ' Height 580.
                            Dim PtR As Integer = Form1.PictureBox1.Height
                            Form1.Panel3.Left = 0

                            If ModernRect Then
                                Form1.Panel3.Top = 80
                                Form1.Panel3.Height = Form1.Height - 79 - Form1.ToolStrip1.Height
                            Else
                                Form1.Panel3.Top = PtR
                                Form1.Panel3.Height = Form1.Height - PtR - Form1.StatusStrip1.Height
                            End If
                            ' The 254-pixel panel pushes the tab control right. Example: a
                            ' 1254-wide form puts TabControl1 at 254 with width 1254 - 254 - 16 =
                            ' 984, and ToolStrip1 at 266 with width 972.
                            Form1.Panel3.Width = 254
                            Form1.TabControl1.Left = Form1.Panel3.Width
                            Form1.TabControl1.Width = Form1.Width - Form1.Panel3.Width - 16
                            ' Each tab page gets 12 pixels of left padding. List views sit at 3
                            ' and are 4 pixels narrower than their page, so they no longer
                            ' overhang it as in the full-width layouts.
                            Form1.TabPage1.Padding = New Padding(12, 0, 0, 0)
                            Form1.TabPage2.Padding = New Padding(12, 0, 0, 0)
                            Form1.TabPage3.Padding = New Padding(12, 0, 0, 0)
                            Form1.TabPage12.Padding = New Padding(12, 0, 0, 0)
                            Form1.TabPage7.Padding = New Padding(12, 0, 0, 0)
                            Form1.TabPage8.Padding = New Padding(12, 0, 0, 0)
                            Form1.TabPage10.Padding = New Padding(12, 0, 0, 0)
                            Form1.ListView1.Left = 3
                            Form1.ListView1.Width = Form1.TabPage1.Width - 4
                            Form1.ListView9.Left = 3
                            Form1.ListView9.Width = Form1.TabPage2.Width - 4
                            Form1.ListView7.Left = 3
                            Form1.ListView7.Width = Form1.TabPage3.Width - 4
                            Form1.ListView3.Left = 3
                            Form1.ListView3.Width = Form1.TabPage12.Width - 4
                            Form1.ListView4.Left = 3
                            Form1.ListView4.Width = Form1.TabPage7.Width - 4
                            Form1.ListView5.Left = 3
                            Form1.ListView5.Width = Form1.TabPage8.Width - 4
                            Form1.ToolStrip1.Left = Form1.Panel3.Width + 12
                            Form1.ToolStrip1.Width = (Form1.Width - Form1.Panel3.Width - 16) - 12
                            ' The status strip's left padding is the panel width plus one (255),
                            ' so its items start to the right of Panel3.
                            Form1.StatusStrip1.Padding = New Padding(Form1.Panel3.Width + 1, Form1.StatusStrip1.Padding.Top, Form1.StatusStrip1.Padding.Right, Form1.StatusStrip1.Padding.Bottom)

                        End If

                        ShowLineT = True
                        ' The left-panel layouts need at least 1254x672. A shown window narrower
                        ' than 1254 is set to exactly that size, so a width of 1100 becomes 1254.
                        Form1.MinimumSize = New Size(1254, 672)
                        If GlobalVar.UiIsShow Then
                            If Form1.Width < 1254 Then
                                Form1.Width = 1254
                                Form1.Height = 672
                            End If
                        End If
                    ' Unknown layout values behave like layout 0, except that link visibility is
                    ' left as it was. The panel and status colours are also set only when
                    ' StopCtlMove is False.
                    Case Else
                        GlobalVar.PBh = 46
                        Form1.Panel3.Visible = False
                        If StopCtlMove = False Then

                            Form1.TabControl1.Left = -1
                            Form1.TabControl1.Width = Form1.Width - 12
                            Form1.TabPage1.Padding = New Padding(0, 0, 0, 0)
                            Form1.TabPage2.Padding = New Padding(0, 0, 0, 0)
                            Form1.TabPage3.Padding = New Padding(0, 0, 0, 0)
                            Form1.TabPage12.Padding = New Padding(0, 0, 0, 0)
                            Form1.TabPage7.Padding = New Padding(0, 0, 0, 0)
                            Form1.TabPage8.Padding = New Padding(0, 0, 0, 0)
                            Form1.TabPage10.Padding = New Padding(0, 0, 0, 0)
                            Form1.ListView1.Left = -11
                            Form1.ListView1.Width = Form1.TabPage1.Width + 11
                            Form1.ListView9.Left = -11
                            Form1.ListView9.Width = Form1.TabPage2.Width + 11
                            Form1.ListView7.Left = -11
                            Form1.ListView7.Width = Form1.TabPage3.Width + 11
                            Form1.ListView3.Left = -11
                            Form1.ListView3.Width = Form1.TabPage12.Width + 11
                            Form1.ListView4.Left = -11
                            Form1.ListView4.Width = Form1.TabPage7.Width + 11
                            Form1.ListView5.Left = -11
                            Form1.ListView5.Width = Form1.TabPage8.Width + 11
                            Form1.ToolStrip1.Left = 6
                            Form1.ToolStrip1.Width = Form1.Width - 12

                            Form1.Panel3.BackColor = LeftPanelBg
                            Form1.StatusStrip1.BackColor = StatusBgColor
                            Form1.StatusStrip1.Padding = New Padding(1, Form1.StatusStrip1.Padding.Top, Form1.StatusStrip1.Padding.Right, Form1.StatusStrip1.Padding.Bottom)


                        End If
                        ShowLineT = False
                        Form1.LinkLabel2.UseCompatibleTextRendering = False
                        Form1.MinimumSize = New Size(1075, 607)
                        If GlobalVar.UiIsShow Then
                            If Form1.Width <= 1254 Then
                                Form1.Width = 1075
                                Form1.Height = 607
                            End If
                        End If
                End Select

#Region "AccessNoAccess"
                ' After the layout, Form1's ResizedForm and ChangeBTNstate run, and the tooltip
                ' takes the palette colours.
                Form1.ResizedForm()
                Form1.ToolTip1.BackColor = ToolTipBgColor
                Form1.ToolTip1.ForeColor = ToolTipFontColor
                Form1.ChangeBTNstate()
#End Region

            ' On Form14, window-theme names are applied only when StopUpdStyle is False.
            Case "form14" 'Settings
                If StopUpdStyle = False Then
                    Dim hwnd As IntPtr
                    ' LVM_GETHEADER returns the handle of the list view's header control, which is
                    ' themed separately with the header class name. Passing Nothing as the id list
                    ' sets only the application name.
                    hwnd = SendMessage(Form14.ListView1.Handle, LVM_GETHEADER, IntPtr.Zero, IntPtr.Zero)
                    SetWindowTheme(Form14.ListView1.Handle, SetLvStyle, Nothing)
                    SetWindowTheme(hwnd, SetHeaderLvStyle, Nothing)

                    hwnd = SendMessage(Form14.ListView8.Handle, LVM_GETHEADER, IntPtr.Zero, IntPtr.Zero)
                    SetWindowTheme(Form14.ListView8.Handle, SetLvStyle, Nothing)
                    SetWindowTheme(hwnd, SetHeaderLvStyle, Nothing)

                    SetWindowTheme(Form14.TreeView1.Handle, SetLvStyle, Nothing)

                    ' Ten combo boxes receive the combo-box class name chosen above.
                    SetWindowTheme(Form14.ComboBox1.Handle, SetCFDStyle, Nothing)
                    SetWindowTheme(Form14.ComboBox3.Handle, SetCFDStyle, Nothing)
                    SetWindowTheme(Form14.ComboBox4.Handle, SetCFDStyle, Nothing)
                    SetWindowTheme(Form14.ComboBox6.Handle, SetCFDStyle, Nothing)
                    SetWindowTheme(Form14.ComboBox7.Handle, SetCFDStyle, Nothing)
                    SetWindowTheme(Form14.ComboBox2.Handle, SetCFDStyle, Nothing)
                    SetWindowTheme(Form14.ComboBox5.Handle, SetCFDStyle, Nothing)
                    SetWindowTheme(Form14.ComboBox8.Handle, SetCFDStyle, Nothing)
                    SetWindowTheme(Form14.ComboBox9.Handle, SetCFDStyle, Nothing)
                    SetWindowTheme(Form14.ComboBox10.Handle, SetCFDStyle, Nothing)
                End If

                ' IsModernLeft makes GroupBox4 and its border transparent and turns on compatible
                ' rendering for its seven links; otherwise it takes the left-panel colours.
                If GlobalVar.IsModernLeft Then
                    Form14.GroupBox4.BackColor = Color.Transparent
                    Form14.GroupBox4.BorderColor = Color.Transparent
                    Form14.LinkLabel19.UseCompatibleTextRendering = True
                    Form14.LinkLabel20.UseCompatibleTextRendering = True
                    Form14.LinkLabel22.UseCompatibleTextRendering = True
                    Form14.LinkLabel24.UseCompatibleTextRendering = True
                    Form14.LinkLabel40.UseCompatibleTextRendering = True
                    Form14.LinkLabel5.UseCompatibleTextRendering = True
                    Form14.LinkLabel3.UseCompatibleTextRendering = True
                Else
                    Form14.GroupBox4.BackColor = LeftPanelBg
                    Form14.GroupBox4.BorderColor = LeftPanelBorderBg
                    Form14.LinkLabel19.UseCompatibleTextRendering = False
                    Form14.LinkLabel20.UseCompatibleTextRendering = False
                    Form14.LinkLabel22.UseCompatibleTextRendering = False
                    Form14.LinkLabel24.UseCompatibleTextRendering = False
                    Form14.LinkLabel40.UseCompatibleTextRendering = False
                    Form14.LinkLabel5.UseCompatibleTextRendering = False
                    Form14.LinkLabel3.UseCompatibleTextRendering = False
                End If
                ' PictureBox9 shows only for layouts 2 and 3. Its icon gets a 120-grey target in
                ' dark themes or 170,173,175 in light ones, over a transparent or LeftPanelBg
                ' background.
                If GlobalVar.SettingAPP(51) = "2" Or GlobalVar.SettingAPP(51) = "3" Then
                    If SetColorTheme = 1 Then
                        Form14.PictureBox9.Image = RecolorImg(My.Resources.allsett38, Color.Black, Color.FromArgb(255, 120, 120, 120))
                    Else
                        Form14.PictureBox9.Image = RecolorImg(My.Resources.allsett38, Color.Black, Color.FromArgb(255, 170, 173, 175))
                    End If

                    If GlobalVar.IsModernLeft Then
                        Form14.PictureBox9.BackColor = Color.Transparent
                    Else
                        Form14.PictureBox9.BackColor = LeftPanelBg
                    End If
                    Form14.PictureBox9.Visible = True
                Else
                    Form14.PictureBox9.Visible = False
                End If

                ' These divider picture boxes take LineColor.
                Form14.PictureBox4.BackColor = LineColor
                Form14.PictureBox1.BackColor = LineColor
                Form14.PictureBox43.BackColor = LineColor
                Form14.PictureBox2.BackColor = LineColor
                Form14.PictureBox3.BackColor = LineColor
                Form14.PictureBox5.BackColor = LineColor
                Form14.PictureBox10.BackColor = LineColor

                Form14.LinkLabel1b.Image = Select16
                Form14.LinkLabel2b.Image = UnSelect16
                Form14.LinkLabel21.Image = ListIgn
                Form14.LinkLabel45.Image = ListIgn
                Form14.LinkLabel6.Image = TimeSchedule
                ' Form14's own SetUpdTheme runs after the shared images are assigned, and then
                ' SetLeftBTN is called with an empty name and True.
                Form14.SetUpdTheme()

#Region "AccessNoAccess"
                Form14.SetLeftBTN("", True)
#End Region

                ' Light: the list views and tree view are drawn by the system, with ImgListDC on
                ' the tree and 3D spin-box borders. LinkLabel7 and LinkLabel8 become CadetBlue
                ' with white text in every link state.
                If SetColorTheme = 0 Then
                    Form14.ListView1.OwnerDraw = False
                    Form14.ListView8.OwnerDraw = False
                    Form14.TreeView1.DrawMode = TreeViewDrawMode.Normal
                    Form14.TreeView1.ImageList = Form14.ImgListDC
                    Form14.NumericUpDown1.BorderStyle = BorderStyle.Fixed3D
                    Form14.NumericUpDown2.BorderStyle = BorderStyle.Fixed3D
                    Form14.LinkLabel7.BackColor = Color.CadetBlue
                    Form14.LinkLabel7.ForeColor = Color.White
                    Form14.LinkLabel7.LinkColor = Color.White
                    Form14.LinkLabel7.VisitedLinkColor = Color.White
                    Form14.LinkLabel7.ActiveLinkColor = Color.White
                    Form14.LinkLabel7.DisabledLinkColor = Color.White
                    Form14.LinkLabel8.BackColor = Color.CadetBlue
                    Form14.LinkLabel8.ForeColor = Color.White
                    Form14.LinkLabel8.LinkColor = Color.White
                    Form14.LinkLabel8.VisitedLinkColor = Color.White
                    Form14.LinkLabel8.ActiveLinkColor = Color.White
                    Form14.LinkLabel8.DisabledLinkColor = Color.White
                Else
                    Form14.ListView1.OwnerDraw = True
                    Form14.ListView8.OwnerDraw = True
                    ' Dark sets the tree view back to Normal before swapping in ImgListDCB and
                    ' only then to OwnerDrawAll, so the image list changes while drawing is in
                    ' normal mode.
                    Form14.TreeView1.DrawMode = TreeViewDrawMode.Normal
                    Form14.TreeView1.ImageList = Form14.ImgListDCB
                    Form14.TreeView1.DrawMode = TreeViewDrawMode.OwnerDrawAll
                    Form14.NumericUpDown1.BorderStyle = BorderStyle.FixedSingle
                    Form14.NumericUpDown2.BorderStyle = BorderStyle.FixedSingle
                    Form14.LinkLabel7.BackColor = Color.FromArgb(255, 45, 108, 110)
                    Form14.LinkLabel7.ForeColor = Color.FromArgb(255, 240, 240, 240)
                    Form14.LinkLabel7.LinkColor = Color.FromArgb(255, 240, 240, 240)
                    Form14.LinkLabel7.VisitedLinkColor = Color.FromArgb(255, 240, 240, 240)
                    Form14.LinkLabel7.ActiveLinkColor = Color.FromArgb(255, 240, 240, 240)
                    Form14.LinkLabel7.DisabledLinkColor = Color.FromArgb(255, 240, 240, 240)
                    Form14.LinkLabel8.BackColor = Color.FromArgb(255, 45, 108, 110)
                    Form14.LinkLabel8.ForeColor = Color.FromArgb(255, 240, 240, 240)
                    Form14.LinkLabel8.LinkColor = Color.FromArgb(255, 240, 240, 240)
                    Form14.LinkLabel8.VisitedLinkColor = Color.FromArgb(255, 240, 240, 240)
                    Form14.LinkLabel8.ActiveLinkColor = Color.FromArgb(255, 240, 240, 240)
                    Form14.LinkLabel8.DisabledLinkColor = Color.FromArgb(255, 240, 240, 240)

                End If

            ' Form10: PictureBox2 and LinkLabel9 use green and CadetBlue in light themes and
            ' darker variants in dark ones; Cart24 is applied in both.
            Case "form10" 'Pay
                If SetColorTheme = 0 Then
                    Form10.PictureBox2.BackColor = Color.FromArgb(255, 102, 169, 130)
                    Form10.LinkLabel9.BackColor = Color.CadetBlue
                    Form10.LinkLabel9.ForeColor = Color.White
                    Form10.LinkLabel9.LinkColor = Color.White
                    Form10.LinkLabel9.VisitedLinkColor = Color.White
                    Form10.LinkLabel9.ActiveLinkColor = Color.White
                    Form10.LinkLabel9.DisabledLinkColor = Color.White
                    Form10.PictureBox7.Image = My.Resources.p
                    Form10.PictureBox5.Image = My.Resources.pay
                Else
                    Form10.PictureBox2.BackColor = Color.FromArgb(255, 52, 110, 80)
                    Form10.LinkLabel9.BackColor = Color.FromArgb(255, 45, 108, 110)
                    Form10.LinkLabel9.ForeColor = Color.FromArgb(255, 240, 240, 240)
                    Form10.LinkLabel9.LinkColor = Color.FromArgb(255, 240, 240, 240)
                    Form10.LinkLabel9.VisitedLinkColor = Color.FromArgb(255, 240, 240, 240)
                    Form10.LinkLabel9.ActiveLinkColor = Color.FromArgb(255, 240, 240, 240)
                    Form10.LinkLabel9.DisabledLinkColor = Color.FromArgb(255, 240, 240, 240)
                    Form10.PictureBox7.Image = RecolorImg(My.Resources.p, Color.FromArgb(255, 157, 207, 123), Color.FromArgb(255, 70, 130, 80))
                    Form10.PictureBox5.Image = My.Resources.payB
                End If
                Form10.LinkLabel41.Image = Cart24

            ' Unlike form14, the list-view theming here is not gated by StopUpdStyle.
            Case "form11" 'Monitoring
                Dim hwnd As IntPtr
                hwnd = SendMessage(Form11.ListView1.Handle, LVM_GETHEADER, IntPtr.Zero, IntPtr.Zero)
                SetWindowTheme(Form11.ListView1.Handle, SetLvStyle, Nothing)
                SetWindowTheme(hwnd, SetHeaderLvStyle, Nothing)

                If SetColorTheme = 0 Then
                    Form11.ListView1.OwnerDraw = False
                    Form11.PBar1.BackColor = Color.FromArgb(255, 242, 242, 242)
                    Form11.PBar1.ForeColor = Color.DimGray
                    Form11.PictureBox4.BackColor = Color.Gray
                    Form11.PictureBox5.BackColor = Color.FromArgb(255, 242, 242, 242)

                Else
                    Form11.ListView1.OwnerDraw = True
                    Form11.PBar1.BackColor = Color.FromArgb(255, 55, 55, 55)
                    Form11.PBar1.ForeColor = Color.FromArgb(-5933386)
                    ' In dark themes PictureBox4 copies PBar1's new ForeColor, so the two stay
                    ' identical; light themes use Gray and DimGray instead.
                    Form11.PictureBox4.BackColor = Form11.PBar1.ForeColor
                    Form11.PictureBox5.BackColor = Color.FromArgb(255, 55, 55, 55)

                End If

                ' InfImg and the LineColor backgrounds apply in both themes.
                Form11.PictureBox3.BackgroundImage = InfImg
                Form11.PictureBox1.BackColor = LineColor
                Form11.PictureBox2.BackColor = LineColor

            ' Form12.SetWinStyle(EnWin.CopyMove) runs before the list header is themed. The tab
            ' control and both list views switch theming and owner drawing with SetColorTheme.
            Case "form12" 'CopyMove
                Form12.SetWinStyle(EnWin.CopyMove)
                Dim hwnd As IntPtr
                hwnd = SendMessage(Form12.ListView2.Handle, LVM_GETHEADER, IntPtr.Zero, IntPtr.Zero)
                SetWindowTheme(Form12.ListView2.Handle, SetLvStyle, Nothing)
                SetWindowTheme(hwnd, SetHeaderLvStyle, Nothing)

                If SetColorTheme = 0 Then
                    Form12.TabControl1.UseTheme = False
                    Form12.ListView1.OwnerDraw = False
                    Form12.ListView2.OwnerDraw = False
                Else
                    Form12.TabControl1.UseTheme = True
                    Form12.ListView1.OwnerDraw = True
                    Form12.ListView2.OwnerDraw = True
                End If

                Form12.PictureBox2.BackgroundImage = InfImg
                Form12.PictureBox1.BackColor = LineColor
                Form12.LinkLabel1.Image = RestoreBTN
            ' Besides ListView1 and its header, TextBox1 receives the list-view class name.
            ' PictureBox2 is 32 grey in both themes, and the dl and elnk link icons are recoloured
            ' only in dark themes.
            Case "form13" 'HelpProg
                Dim hwnd As IntPtr
                hwnd = SendMessage(Form13.ListView1.Handle, LVM_GETHEADER, IntPtr.Zero, IntPtr.Zero)
                SetWindowTheme(Form13.ListView1.Handle, SetLvStyle, Nothing)
                SetWindowTheme(hwnd, SetHeaderLvStyle, Nothing)
                SetWindowTheme(Form13.TextBox1.Handle, SetLvStyle, Nothing)

                If SetColorTheme = 0 Then
                    Form13.TabControl1.UseTheme = False
                    Form13.ListView1.OwnerDraw = False
                Else
                    Form13.TabControl1.UseTheme = True
                    Form13.ListView1.OwnerDraw = True
                    Form13.LinkLabel2.Image = RecolorImg(My.Resources.dl, Color.FromArgb(255, 123, 130, 140), Color.CadetBlue)
                    Form13.LinkLabel4.Image = RecolorImg(My.Resources.dl, Color.FromArgb(255, 123, 130, 140), Color.CadetBlue)
                    Form13.LinkLabel3.Image = RecolorImg(My.Resources.elnk, Color.FromArgb(255, 123, 130, 140), Color.CadetBlue)
                End If
                Form13.PictureBox40.BackColor = LineColor
                Form13.PictureBox2.BackColor = Color.FromArgb(255, 32, 32, 32)
                Form13.Label1.ForeColor = LblFontColor
                Form13.Label1.BackColor = Color.Transparent
            ' Form15's own SetWinStyle and its combo theming are gated by StopUpdStyle; the rest
            ' of this branch runs every time.
            Case "form15" 'FindFilesDirs
                If StopUpdStyle = False Then
                    Form15.SetWinStyle(EnWin.FindFilesDirs)
                    SetWindowTheme(Form15.ComboBox1.Handle, SetCFDStyle, Nothing)
                    SetWindowTheme(Form15.ComboBox2.Handle, SetCFDStyle, Nothing)
                    SetWindowTheme(Form15.ComboBox5.Handle, SetCFDStyle, Nothing)
                End If

                If SetColorTheme = 0 Then
                    Form15.ListView6.OwnerDraw = False
                    ' Dark switches the three combo boxes to OwnerDrawFixed and light switches
                    ' them back to Normal; the colour properties below are set either way.
                    Form15.ComboBox1.DrawMode = DrawMode.Normal
                    Form15.ComboBox2.DrawMode = DrawMode.Normal
                    Form15.ComboBox5.DrawMode = DrawMode.Normal

                    Form15.PictureBox1.Image = RecolorImg(My.Resources.tab0c, Color.Black, Color.FromArgb(255, 138, 139, 144))
                Else
                    Form15.ListView6.OwnerDraw = True
                    Form15.ComboBox1.DrawMode = DrawMode.OwnerDrawFixed
                    Form15.ComboBox2.DrawMode = DrawMode.OwnerDrawFixed
                    Form15.ComboBox5.DrawMode = DrawMode.OwnerDrawFixed

                    Form15.PictureBox1.Image = RecolorImg(My.Resources.tab0c, Color.Black, Color.FromArgb(255, 65, 128, 130))
                End If

                ' All six colour settings of each combo box come from the Combo palette entries
                ' filled above.
                Form15.ComboBox1.BackColor = ComboBgColor
                Form15.ComboBox1.ArrowBGColor = ComboArrowBgColor
                Form15.ComboBox1.ArrowColor = ComboArrowColor
                Form15.ComboBox1.BorderColor = ComboBorderColor
                Form15.ComboBox1.SelectItemColor = ComboSellItemColor
                Form15.ComboBox1.ForeColor = ComboForeColor
                Form15.ComboBox2.BackColor = ComboBgColor
                Form15.ComboBox2.ArrowBGColor = ComboArrowBgColor
                Form15.ComboBox2.ArrowColor = ComboArrowColor
                Form15.ComboBox2.BorderColor = ComboBorderColor
                Form15.ComboBox2.SelectItemColor = ComboSellItemColor
                Form15.ComboBox2.ForeColor = ComboForeColor
                Form15.ComboBox5.BackColor = ComboBgColor
                Form15.ComboBox5.ArrowBGColor = ComboArrowBgColor
                Form15.ComboBox5.ArrowColor = ComboArrowColor
                Form15.ComboBox5.BorderColor = ComboBorderColor
                Form15.ComboBox5.SelectItemColor = ComboSellItemColor
                Form15.ComboBox5.ForeColor = ComboForeColor

                ' This branch also sets Form1.Button25's image and reuses BtnIcon, so theming
                ' Form15 changes Form1 as well.
                BtnIcon = FindBTN
                Form1.Button25.Image = UnBTN
                Form15.ToolStripButton2.Image = SelAllBTN
                Form15.ToolStripButton3.Image = UnSelAllBTN
                Form15.ToolStripButton1.Image = DeleteBTN
                Form15.ToolStripDropDownButton1.Image = SettBTN
                Form15.ToolStripSplitButton1.Image = ClsBTN
                Form15.Button32.Image = BtnIcon
                Form15.Button32.ForeColor = BtnFontColor
                Form15.Button32.Padding = New Padding(0, 0, 5, 2)
                Form15.Button32.FlatAppearance.BorderSize = 1
                Form15.Button32.FlatAppearance.BorderColor = BtnBorderColor

                Form15.ToolTipEx1.BackColor = ToolTipBgColor
                Form15.ToolTipEx1.ForeColor = ToolTipFontColor

                ' Form15's progress bar copies Form1.ProgressBar2's fore colour instead of a
                ' palette value.
                Form15.ProgressBar1.ForeColor = Form1.ProgressBar2.ForeColor

            ' Form16 runs its own SetWinStyle and gives ComboBox1 the combo class name.
            ' ListView2's owner drawing follows the theme, and the toolbar icons and tooltip come
            ' from the shared images and palette.
            Case "form16" 'RegWin
                Form16.SetWinStyle(EnWin.Reg)
                SetWindowTheme(Form16.ComboBox1.Handle, SetCFDStyle, Nothing)

                If SetColorTheme = 0 Then
                    Form16.ListView2.OwnerDraw = False
                Else
                    Form16.ListView2.OwnerDraw = True
                End If

                Form16.ToolStripButton4.Image = SelAllBTN
                Form16.ToolStripButton5.Image = UnSelAllBTN
                Form16.ToolStripButton1.Image = DeleteBTN
                Form16.PictureBox35.Image = FilterBTN
                Form16.ToolStripLabel1.Image = InfImg
                Form16.ToolStripButton3.Image = RestoreBTN

                Form16.ToolTipEx1.BackColor = ToolTipBgColor
                Form16.ToolTipEx1.ForeColor = ToolTipFontColor
            ' ComboBox1 gets the combo class name, while TextBox3 and RichTextBox1 get the
            ' list-view name. Only the dark branch colours the two radio buttons and replaces
            ' Button6's background image.
            Case "form17" 'AnalyzeHl
                SetWindowTheme(Form17.ComboBox1.Handle, SetCFDStyle, Nothing)
                SetWindowTheme(Form17.TextBox3.Handle, SetLvStyle, Nothing)
                SetWindowTheme(Form17.RichTextBox1.Handle, SetLvStyle, Nothing)
                If SetColorTheme = 0 Then
                    Form17.TextBox3.BorderColor = Color.Silver
                    Form17.TextBox1.BorderColor = Color.Silver
                    Form17.Panel1.BackColor = Color.WhiteSmoke
                    Form17.Panel2.BackColor = Color.WhiteSmoke
                    Form17.BackColor = Color.White
                    Form17.Button6.BackColor = Color.White
                    Form17.Button10.FlatAppearance.MouseOverBackColor = Color.LightGray

                Else
                    Form17.TextBox3.BorderColor = Color.Gray
                    Form17.TextBox1.BorderColor = Color.Gray
                    Form17.Panel1.BackColor = Color.FromArgb(255, 25, 25, 25)
                    Form17.Panel2.BackColor = Color.FromArgb(255, 25, 25, 25)
                    Form17.BackColor = Color.FromArgb(255, 32, 32, 32)
                    Form17.Button6.BackColor = Color.FromArgb(255, 32, 32, 32)
                    Form17.RadioButton1.BackColor = Color.FromArgb(255, 32, 32, 32)
                    Form17.RadioButton2.BackColor = Color.FromArgb(255, 32, 32, 32)
                    Form17.Button10.FlatAppearance.MouseOverBackColor = Color.FromArgb(255, 75, 75, 75)
                    Form17.Button6.BackgroundImage = RecolorImg(My.Resources.refresh_34, Color.FromArgb(255, 160, 220, 170), Color.Pink)
                End If
                ' Button10 is on the exclusion list, and its image is CopyBtn in both themes.
                Form17.Button10.Image = CopyBtn

            ' Dark gives LinkLabel1 a pink-purple colour in four link states and darkens the
            ' backgrounds; light only resets the backgrounds.
            Case "form18" 'CntMon
                If SetColorTheme = 0 Then
                    Form18.BackColor = Color.WhiteSmoke
                    Form18.Label2.BackColor = Color.White
                    Form18.Label1.BackColor = Color.White
                    Form18.LinkLabel1.BackColor = Color.White
                    Form18.LinkLabel2.BackColor = Color.White
                    Form18.LinkLabel3.BackColor = Color.White
                    Form18.LinkLabel4.BackColor = Color.White
                Else
                    Form18.BackColor = Color.FromArgb(255, 25, 25, 25)
                    Form18.Label2.BackColor = Color.FromArgb(255, 32, 32, 32)
                    Form18.LinkLabel1.LinkColor = Color.FromArgb(255, 190, 75, 140)
                    Form18.LinkLabel1.DisabledLinkColor = Color.FromArgb(255, 190, 75, 140)
                    Form18.LinkLabel1.VisitedLinkColor = Color.FromArgb(255, 190, 75, 140)
                    Form18.LinkLabel1.ActiveLinkColor = Color.FromArgb(255, 190, 75, 140)

                    Form18.Label1.BackColor = Color.FromArgb(255, 32, 32, 32)
                    Form18.LinkLabel1.BackColor = Color.FromArgb(255, 32, 32, 32)
                    Form18.LinkLabel2.BackColor = Color.FromArgb(255, 32, 32, 32)
                    Form18.LinkLabel3.BackColor = Color.FromArgb(255, 32, 32, 32)
                    Form18.LinkLabel4.BackColor = Color.FromArgb(255, 32, 32, 32)
                End If


            ' Form19's two combo boxes switch draw mode and take the Combo palette. The form and
            ' Label1 to Label3 alternate between white and 32 grey, while Label4 and Label5
            ' alternate between WhiteSmoke and 25 grey.
            Case "form19" 'FindFilesDirsDel
                SetWindowTheme(Form19.ComboBox1.Handle, SetCFDStyle, Nothing)
                SetWindowTheme(Form19.ComboBox2.Handle, SetCFDStyle, Nothing)

                If SetColorTheme = 0 Then
                    Form19.ComboBox1.DrawMode = DrawMode.Normal
                    Form19.ComboBox2.DrawMode = DrawMode.Normal
                    Form19.BackColor = Color.White
                    Form19.Label5.BackColor = Color.WhiteSmoke
                    Form19.Label4.BackColor = Color.WhiteSmoke
                    Form19.Label1.BackColor = Color.White
                    Form19.Label2.BackColor = Color.White
                    Form19.Label3.BackColor = Color.White
                Else
                    Form19.ComboBox1.DrawMode = DrawMode.OwnerDrawFixed
                    Form19.ComboBox2.DrawMode = DrawMode.OwnerDrawFixed
                    Form19.BackColor = Color.FromArgb(255, 32, 32, 32)
                    Form19.Label5.BackColor = Color.FromArgb(255, 25, 25, 25)
                    Form19.Label4.BackColor = Color.FromArgb(255, 25, 25, 25)
                    Form19.Label1.BackColor = Color.FromArgb(255, 32, 32, 32)
                    Form19.Label2.BackColor = Color.FromArgb(255, 32, 32, 32)
                    Form19.Label3.BackColor = Color.FromArgb(255, 32, 32, 32)
                End If

                Form19.ComboBox1.BackColor = ComboBgColor
                Form19.ComboBox1.ArrowBGColor = ComboArrowBgColor
                Form19.ComboBox1.ArrowColor = ComboArrowColor
                Form19.ComboBox1.BorderColor = ComboBorderColor
                Form19.ComboBox1.SelectItemColor = ComboSellItemColor
                Form19.ComboBox1.ForeColor = ComboForeColor
                Form19.ComboBox2.BackColor = ComboBgColor
                Form19.ComboBox2.ArrowBGColor = ComboArrowBgColor
                Form19.ComboBox2.ArrowColor = ComboArrowColor
                Form19.ComboBox2.BorderColor = ComboBorderColor
                Form19.ComboBox2.SelectItemColor = ComboSellItemColor
                Form19.ComboBox2.ForeColor = ComboForeColor

            ' Form2's two labels are CadetBlue in light themes and 32 grey in dark ones;
            ' LinkLabel42 gets Find2 either raw or recoloured.
            Case "form2" 'Search
                If SetColorTheme = 0 Then
                    Form2.Label1.BackColor = Color.CadetBlue
                    Form2.Label3.BackColor = Color.CadetBlue
                    Form2.LinkLabel42.Image = My.Resources.Find2
                Else
                    Form2.Label1.BackColor = Color.FromArgb(255, 32, 32, 32)
                    Form2.Label3.BackColor = Color.FromArgb(255, 32, 32, 32)
                    Form2.LinkLabel42.Image = RecolorImg(My.Resources.Find2, Color.Black, Color.CadetBlue)
                End If
            ' RichTextBox1 takes the list-view class name. LinkLabel1 has CadetBlue text in every
            ' state, on WhiteSmoke in light themes or the form colour in dark ones.
            Case "form20" 'HelpHash
                SetWindowTheme(Form20.RichTextBox1.Handle, SetLvStyle, Nothing)
                If SetColorTheme = 0 Then
                    Form20.LinkLabel1.BackColor = Color.WhiteSmoke
                    Form20.LinkLabel1.ForeColor = Color.CadetBlue
                    Form20.LinkLabel1.LinkColor = Color.CadetBlue
                    Form20.LinkLabel1.DisabledLinkColor = Color.CadetBlue
                    Form20.LinkLabel1.VisitedLinkColor = Color.CadetBlue
                    Form20.LinkLabel1.ActiveLinkColor = Color.CadetBlue
                Else
                    Form20.LinkLabel1.BackColor = FrmCtlColor
                    Form20.LinkLabel1.ForeColor = Color.CadetBlue
                    Form20.LinkLabel1.LinkColor = Color.CadetBlue
                    Form20.LinkLabel1.DisabledLinkColor = Color.CadetBlue
                    Form20.LinkLabel1.VisitedLinkColor = Color.CadetBlue
                    Form20.LinkLabel1.ActiveLinkColor = Color.CadetBlue
                End If
            ' Form3 switches its background and labels between white and 32 grey, and PictureBox2
            ' between WhiteSmoke and the form colour.
            Case "form3" 'HelpResCntMon
                If SetColorTheme = 0 Then
                    Form3.BackColor = Color.White
                    Form3.Label1.BackColor = Color.White
                    Form3.Label2.BackColor = Color.White
                    Form3.PictureBox2.BackColor = Color.WhiteSmoke
                Else
                    Form3.BackColor = Color.FromArgb(255, 32, 32, 32)
                    Form3.Label1.BackColor = Color.FromArgb(255, 32, 32, 32)
                    Form3.Label2.BackColor = Color.FromArgb(255, 32, 32, 32)
                    Form3.PictureBox2.BackColor = FrmCtlColor
                End If
            ' Form4's one combo box switches draw mode and takes the Combo palette; PictureBox2
            ' becomes WhiteSmoke or the form colour.
            Case "form4" 'CntTime
                SetWindowTheme(Form4.ComboBox1.Handle, SetCFDStyle, Nothing)
                If SetColorTheme = 0 Then
                    Form4.ComboBox1.DrawMode = DrawMode.Normal
                    Form4.BackColor = Color.White
                    Form4.PictureBox2.BackColor = Color.WhiteSmoke
                    Form4.Label1.BackColor = Color.White
                    Form4.Label2.BackColor = Color.White
                Else
                    Form4.ComboBox1.DrawMode = DrawMode.OwnerDrawFixed
                    Form4.BackColor = Color.FromArgb(255, 32, 32, 32)
                    Form4.PictureBox2.BackColor = FrmCtlColor
                    Form4.Label1.BackColor = Color.FromArgb(255, 32, 32, 32)
                    Form4.Label2.BackColor = Color.FromArgb(255, 32, 32, 32)
                End If

                Form4.ComboBox1.BackColor = ComboBgColor
                Form4.ComboBox1.ArrowBGColor = ComboArrowBgColor
                Form4.ComboBox1.ArrowColor = ComboArrowColor
                Form4.ComboBox1.BorderColor = ComboBorderColor
                Form4.ComboBox1.SelectItemColor = ComboSellItemColor
                Form4.ComboBox1.ForeColor = ComboForeColor
            ' Form5 themes ListView1, its header and TextBox1, toggles owner drawing with the
            ' theme, and shows InfImg in both themes.
            Case "form5" 'ExSS
                Dim hwnd As IntPtr
                hwnd = SendMessage(Form5.ListView1.Handle, LVM_GETHEADER, IntPtr.Zero, IntPtr.Zero)
                SetWindowTheme(Form5.ListView1.Handle, SetLvStyle, Nothing)
                SetWindowTheme(hwnd, SetHeaderLvStyle, Nothing)
                SetWindowTheme(Form5.TextBox1.Handle, SetLvStyle, Nothing)

                If SetColorTheme = 0 Then
                    Form5.ListView1.OwnerDraw = False
                Else
                    Form5.ListView1.OwnerDraw = True
                End If

                Form5.PictureBox34.BackgroundImage = InfImg

            ' The light branch is empty, so light themes leave Form6 as it is. Dark sets the panel
            ' and labels to 55 grey, removes the panel's background image and recolours three link
            ' icons.
            Case "form6" 'CleanBin
                If SetColorTheme = 0 Then
                Else
                    Form6.Panel1.BackColor = Color.FromArgb(255, 55, 55, 55)
                    Form6.Label3.BackColor = Color.FromArgb(255, 55, 55, 55)
                    Form6.Label2.BackColor = Color.FromArgb(255, 55, 55, 55)
                    Form6.Panel1.BackgroundImage = Nothing
                    Form6.LinkLabel31.Image = RecolorImg(My.Resources.tab0a, Color.Black, Color.FromArgb(255, 50, 113, 115))
                    Form6.LinkLabel32.Image = RecolorImg(My.Resources.tab1b, Color.Black, Color.FromArgb(255, 65, 128, 130))
                    Form6.LinkLabel33.Image = RecolorImg(My.Resources.tab2b, Color.Black, Color.FromArgb(255, 65, 128, 130))
                End If
            ' Form7 runs its own SetWinStyle, toggles owner drawing, and takes four shared toolbar
            ' images and the tooltip colours.
            Case "form7" 'SearchB
                Form7.SetWinStyle(EnWin.SearchB)
                If SetColorTheme = 0 Then
                    Form7.ListView1.OwnerDraw = False
                Else
                    Form7.ListView1.OwnerDraw = True
                End If

                Form7.ToolStripButton2.Image = SelAllBTN
                Form7.ToolStripButton3.Image = UnSelAllBTN
                Form7.ToolStripButton1.Image = DeleteBTN
                Form7.ToolStripButton4.Image = AddBTN

                Form7.ToolTipEx1.BackColor = ToolTipBgColor
                Form7.ToolTipEx1.ForeColor = ToolTipFontColor
            ' Form8 calls Module1.SetWinStyle for three EnWin windows. Only light themes set
            ' Panel1 to 243 grey, and PictureBox1 takes LineColor in both.
            Case "form8"
                Module1.SetWinStyle(EnWin.SelIcon, False)
                Module1.SetWinStyle(EnWin.HelpHash, False)
                Module1.SetWinStyle(EnWin.ParseCmd, False)

                If SetColorTheme = 0 Then
                    Form8.Panel1.BackColor = Color.FromArgb(255, 243, 243, 243)
                End If
                Form8.PictureBox1.BackColor = LineColor
            ' A form named colordlg, and any form not listed, gets no per-form work beyond the
            ' shared steps above.
            Case "colordlg"
            Case Else


        End Select


    End Function

#End Region

End Module
