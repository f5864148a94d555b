' Fills one settings page of the form from the stored settings, chosen by the page number passed
' in, and does it only once per page. Each case reads values out of SettingAPP (and, for some
' pages, the language tables, INI file or scan lists) and pushes them into check boxes, combo
' boxes, list views or a tree. PageSetIsLoad records which pages are already filled, so a later
' call for the same page returns early. LoadCopleteV is 0 while a page is being filled and 1 once
' the call is finished. The cleaning-page case also builds two parallel icon lists whose indices
' must stay in step for the tree nodes.
Imports ALNOTOR.Module1
Imports ALNOTOR.UI
Imports MS.WindowsAPICodePack.Internal
Imports System.Security.AccessControl
Imports ALNOTOR.AppSearchDB

Partial Public Class Form14
    Inherits Form

    ''' <summary>
    ''' Loads the controls for page Ploads, defaulting to page 0; values of Ploads with no matching
    ''' case only reset and then set LoadCopleteV. On Error Resume Next means a failing step, such
    ''' as a missing setting index or a combo index out of range, is skipped and the rest of the
    ''' page still loads.
    ''' </summary>
    Sub GetSetting(Optional Ploads As Integer = 0)
        On Error Resume Next
        Dim b1 As Integer
        ' Cleared here and set back to 1 before every Exit Sub and at the end, so it is 0 only
        ' while this call is running.
        LoadCopleteV = 0
        Select Case Ploads
            Case 0
                ' Page already filled once; report completion and leave the controls untouched.
                If PageSetIsLoad(0) = 1 Then
                    LoadCopleteV = 1
                    Exit Sub
                End If
                ' Refreshes the shared settings before the page reads SettingAPP.
                Form1.GetSet2()

                ' Fills LanguageList from the files under the Data\Language folder next to the
                ' application.
                Call GetLanguage(AppPath() & "Data\Language")

                Dim I1 As Integer
                Dim Lang1 As Boolean = False
                I1 = UBound(LanguageList)
                For b1 = 0 To I1
                    ComboBox6.Items.Add(LanguageList(b1))
                Next

                If ComboBox6.Items.Count > 0 Then
                    For b1 = 0 To ComboBox6.Items.Count - 1
                        ' Case-insensitive match of each language name against the saved language
                        ' in SettingAPP(0).
                        If LCase(ComboBox6.Items(b1).ToString) = LCase(SettingAPP(0)) Then
                            ComboBox6.SelectedIndex = b1
                            Lang1 = True
                            Exit For
                        End If
                    Next
                Else
                    ComboBox6.SelectedIndex = 0
                End If

                ' No saved language matched, so the first entry is used.
                If Lang1 = False Then ComboBox6.SelectedIndex = 0

                If Form1.Text.Length > 10 Then Form1.LinkLabel2.Visible = True

                ' CheckBox16 is enabled only when option 2 is on, and only then is its own saved
                ' value meaningful.
                If SettingAPP(2) = "1" Then
                    CheckBox29.CheckState = CheckState.Checked
                    CheckBox16.Enabled = True
                End If

                If SettingAPP(3) = "1" Then CheckBox16.CheckState = CheckState.Checked
                If SettingAPP(19) = "1" Then CheckBox13.CheckState = CheckState.Checked

                ' LinkLabel4 shows only when BackupTyped lies strictly between these two bounds;
                ' otherwise LinkLabel114 is moved up to LinkLabel4's position.
                If BackupTyped > 96.847 And BackupTyped < 96.8507 Then
                    LinkLabel4.Visible = True
                Else
                    LinkLabel114.Top = LinkLabel4.Top
                End If

                ' Marks page 0 as filled so later calls take the early exit.
                PageSetIsLoad(0) = 1

            Case 1
                ' Unlike page 0, the settings are refreshed before the already-loaded test.
                Form1.GetSet2()
                If PageSetIsLoad(1) = 1 Then
                    LoadCopleteV = 1
                    Exit Sub
                End If

                ' List items 0 to 11 are checked from SettingAPP(4) to SettingAPP(15) in order,
                ' for example SettingAPP(9) = "1" checks item 5.
                If SettingAPP(4) = "1" Then ListView1.Items.Item(0).Checked = True
                If SettingAPP(5) = "1" Then
                    ' Items 1 and 11 stay unchecked whenever DeleteItemsErr is True, whatever
                    ' their saved value.
                    If DeleteItemsErr = True Then
                    Else
                        ListView1.Items.Item(1).Checked = True
                    End If
                End If
                If SettingAPP(6) = "1" Then ListView1.Items.Item(2).Checked = True
                If SettingAPP(7) = "1" Then ListView1.Items.Item(3).Checked = True
                If SettingAPP(8) = "1" Then ListView1.Items.Item(4).Checked = True
                If SettingAPP(9) = "1" Then ListView1.Items.Item(5).Checked = True
                If SettingAPP(10) = "1" Then ListView1.Items.Item(6).Checked = True
                If SettingAPP(11) = "1" Then ListView1.Items.Item(7).Checked = True
                If SettingAPP(12) = "1" Then ListView1.Items.Item(8).Checked = True
                If SettingAPP(13) = "1" Then ListView1.Items.Item(9).Checked = True
                If SettingAPP(14) = "1" Then ListView1.Items.Item(10).Checked = True
                If SettingAPP(15) = "1" Then
                    If DeleteItemsErr = True Then
                    Else
                        ListView1.Items.Item(11).Checked = True
                    End If
                End If

                Call PremApp()

                If SettingAPP(18) = "1" Then CheckBox31.CheckState = CheckState.Checked
                If SettingAPP(55) = "1" Then CheckBox3.CheckState = CheckState.Checked

                'Если признак 65 = 1 то включаем включаем Топ20
                If SettingAPP(65) = "1" Then CheckBox5.CheckState = CheckState.Checked

                'процесоры
                Dim I5, B5 As Integer
                ' One combo entry per count in SettingAPP(21), capped at 8; Str gives each number
                ' a leading space, so 4 yields " 1" to " 4".
                I5 = CInt(Val(SettingAPP(21)))
                For B5 = 1 To I5
                    ComboBox7.Items.Add(Str(B5))
                    If B5 >= 8 Then Exit For
                Next
                ' A count of zero or a non-numeric value leaves the list empty, so a single "1"
                ' entry is added.
                If Not ComboBox7.Items.Count > 0 Then ComboBox7.Items.Add("1")

                If Form1.Text.Length > 10 Then Form1.LinkLabel2.Visible = True

                ' Saved values 1 to 7 are used directly as the index; anything else, including 0,
                ' selects the first entry. With " 1" to " 4" listed, a saved 2 selects index 2,
                ' the third entry " 3".
                If Val(SettingAPP(20)) > 0 And Val(SettingAPP(20)) < 8 Then
                    ComboBox7.SelectedIndex = CInt(Val(SettingAPP(20)))
                Else
                    ComboBox7.SelectedIndex = 0
                End If

                PageSetIsLoad(1) = 1

            Case 2
                Form1.GetSet3()
                ' Set when the list must be rebuilt; the tree and both icon lists are emptied and
                ' the page is filled again even if it was loaded before.
                If RefreshListAfrerUPD = True Then
                    RefreshListAfrerUPD = False
                    TreeView1.Nodes.Clear()
                    ImgListDC.Images.Clear()
                    ImgListDCB.Images.Clear()
                Else
                    If PageSetIsLoad(2) = 1 Then
                        LoadCopleteV = 1
                        Exit Sub
                    End If
                End If

                ' Layout and drawing are held off until EndUpdate and ResumeLayout at the end of
                ' this case, so the many node additions repaint once.
                TreeView1.SuspendLayout()
                TreeView1.BeginUpdate()

                Dim bmi As Bitmap
                Dim g As Graphics
                Dim im As Image
                Dim pt As New Point(5, 0)
                Dim sz As New Size(25, 20)

                ' Theme 1 shows the alternate icon list; both lists are filled identically in size
                ' and order, so the same ImageIndex works with either.
                If UI.SetColorTheme = 1 Then
                    TreeView1.ImageList = ImgListDCB
                Else
                    TreeView1.ImageList = ImgListDC
                End If

                ' Both lists use 25x20 32-bit images; icons are drawn at x = 5 inside each bitmap,
                ' leaving a 5-pixel left margin.
                ImgListDC.ImageSize = sz
                ImgListDC.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
                ImgListDC.TransparentColor = System.Drawing.Color.Transparent
                ImgListDCB.ImageSize = sz
                ImgListDCB.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
                ImgListDCB.TransparentColor = System.Drawing.Color.Transparent

                ' Indices 0 to 5 of each list hold the fixed icons from resources dc20_0..dc20_5
                ' and dc20B_0..dc20B_5; the root and drive nodes below use indices 2, 3 and 4.
                For b1 = 0 To 5
                    bmi = New Bitmap(sz.Width, sz.Height)
                    g = Graphics.FromImage(bmi)
                    g.DrawImage(My.Resources.ResourceManager.GetObject("dc20_" & b1.ToString), pt)
                    g.Dispose()
                    ImgListDC.Images.Add(bmi)

                    bmi = New Bitmap(sz.Width, sz.Height)
                    g = Graphics.FromImage(bmi)
                    g.DrawImage(My.Resources.ResourceManager.GetObject("dc20B_" & b1.ToString), pt)
                    ImgListDCB.Images.Add(bmi)

                    g.Dispose()
                Next

                ' Each ScanDiskList entry is "id|flag|label": field 0 goes into the node Tag with
                ' the entry index appended, a flag of 0 leaves the node unchecked, and field 2 is
                ' the initial text.
                Dim ScanDiskLine() As String

                ' Entry 0 becomes the first root node, keyed "soft", which later holds the
                ' application entries.
                ScanDiskLine = Split(ScanDiskList(0), "|")
                TreeView1.Nodes.Add("soft", ScanDiskLine(2))
                TreeView1.Nodes(0).Tag = ScanDiskLine(0) & "|0"
                TreeView1.Nodes.Item(0).Checked = IIf(Val(ScanDiskLine(1)) = 0, False, True)
                TreeView1.Nodes.Item(0).ImageIndex = 2
                TreeView1.Nodes.Item(0).SelectedImageIndex = 2

                ' Entry 1 becomes the second root node, keyed "hdrive", under which the remaining
                ' entries are listed.
                ScanDiskLine = Split(ScanDiskList(1), "|")
                TreeView1.Nodes.Add("hdrive", ScanDiskLine(2))
                TreeView1.Nodes(1).Tag = ScanDiskLine(0) & "|1"
                TreeView1.Nodes.Item(1).Checked = IIf(Val(ScanDiskLine(1)) = 0, False, True)
                TreeView1.Nodes.Item(1).ImageIndex = 3
                TreeView1.Nodes.Item(1).SelectedImageIndex = 3

                ' Entries from index 2 on become children of the second root; empty slots are
                ' skipped. For example "X|1|Label" at index 3 gets Tag "X|3", is checked and uses
                ' icon 4.
                For b1 = 0 To UBound(ScanDiskList)
                    Select Case b1
                        Case 0
                        Case 1
                        Case Is > 1
                            If ScanDiskList(b1) Is Nothing = False Then
                                ScanDiskLine = Split(ScanDiskList(b1), "|")
                                TreeView1.Nodes(1).Nodes.Add("drive", ScanDiskLine(2))
                                TreeView1.Nodes.Item(1).Nodes(TreeView1.Nodes(1).Nodes.Count - 1).Tag = ScanDiskLine(0) & "|" & b1.ToString
                                TreeView1.Nodes.Item(1).Nodes(TreeView1.Nodes(1).Nodes.Count - 1).Checked = IIf(Val(ScanDiskLine(1)) = 0, False, True)
                                TreeView1.Nodes.Item(1).Nodes(TreeView1.Nodes(1).Nodes.Count - 1).ImageIndex = 4
                                TreeView1.Nodes.Item(1).Nodes(TreeView1.Nodes(1).Nodes.Count - 1).SelectedImageIndex = 4
                            End If
                    End Select
                Next

                'Загружаем базу Пользователя
                If OneUPDAppDB = False Then
                    ' The application database is read only once per session; rebuilding the tree
                    ' later reuses theAPP.
                    GetDB()
                    OneUPDAppDB = True
                End If

                ' tDef holds the fields of a ";"-separated description: field 0 a LanguageAPP
                ' index for the label, field 1 the icon data, field 2 the icon data for the
                ' alternate list.
                Dim tDef() As String
                ' AppName and PR hold the lower-cased App_id and iDataName last turned into nodes,
                ' so consecutive rows of the same application or data group add no duplicate
                ' nodes.
                Dim AppName, PR As String
                ' LN is the icon index for the node being added; LNr keeps the parent
                ' application's icon index for child rows that have no icon of their own.
                Dim LN, LNr As Integer

                AppName = ""
                PR = ""

                For Each item As AppDB In theAPP
                    With item
                        'Определяем что юзер может это ставить для сканировании или удаления
                        'Начинаем с первой строки это родительская строка где проверяем совпадение с App_id ib AppID
                        If .App_id.ToLower = .AppID.ToLower Then

                            ' Applications flagged to show child data get a parent node plus one
                            ' child per data group; others get only a single node, in the Else
                            ' branch.
                            If .iShowChildData.ToLower = "true" Then
                                If AppName <> LCase(.App_id) Then
                                    ' Normalises tDef to at least three fields: empty or
                                    ' single-field text becomes three empty fields, and two fields
                                    ' get an empty third, so "12;data" becomes "12", "data", "".
                                    If .iLngA.Trim = "" Then
                                        ReDim tDef(2)
                                        tDef(0) = ""
                                        tDef(1) = ""
                                        tDef(2) = ""
                                    Else
                                        tDef = Split(.iLngA, ";")
                                    End If
                                    If tDef.Length < 2 Then
                                        ReDim tDef(2)
                                        tDef(0) = ""
                                        tDef(1) = ""
                                        tDef(2) = ""
                                    End If
                                    If tDef.Length = 2 Then
                                        ReDim Preserve tDef(2)
                                        tDef(2) = ""
                                    End If
                                    AppName = LCase(.App_id)
                                    PR = ""
                                    ' The label is the LanguageAPP text at the index in field 0
                                    ' when that index is below LanguageAPP.Length and the text is
                                    ' not blank; otherwise App_name is used. For example field 0 =
                                    ' "12" with 300 entries uses LanguageAPP(12) if it has text.
                                    If tDef(0).Trim.Length > 0 Then
                                        If Val(tDef(0)) < LanguageAPP.Length Then
                                            If LanguageAPP(tDef(0)) Is Nothing Then LanguageAPP(tDef(0)) = ""
                                            If LanguageAPP(CInt(Val(tDef(0)))).Trim.Length > 0 Then
                                                TreeView1.Nodes(0).Nodes.Add("FromDB" & .iDefA, LanguageAPP(CInt(Val(tDef(0)))))
                                            Else
                                                TreeView1.Nodes(0).Nodes.Add("FromDB" & .iDefA, .App_name)
                                            End If
                                        Else
                                            TreeView1.Nodes(0).Nodes.Add("FromDB" & .iDefA, .App_name)
                                        End If
                                    Else
                                        TreeView1.Nodes(0).Nodes.Add("FromDB" & .iDefA, .App_name)
                                    End If
                                    ' The node Tag is the App_id; its checked state comes from the
                                    ' "DBapp" section of the INI file, key App_id, defaulting to
                                    ' "1" (checked).
                                    TreeView1.Nodes.Item(0).Nodes(TreeView1.Nodes(0).Nodes.Count - 1).Tag = .App_id
                                    TreeView1.Nodes.Item(0).Nodes(TreeView1.Nodes(0).Nodes.Count - 1).Checked = IIf(Val(Iniwork.sGetINI(AppPath(False) & ConfPatch, "DBapp", .App_id, "1")) = 0, False, True)
                                    ' Icon data longer than 30 characters counts as present;
                                    ' GetPicDB turns it into an image that is drawn into a new
                                    ' 25x20 bitmap and appended to the first list.
                                    If tDef(1).Trim.Length > 30 Then
                                        im = GetPicDB(tDef(1))
                                        bmi = New Bitmap(sz.Width, sz.Height)
                                        g = Graphics.FromImage(bmi)
                                        g.DrawImage(im, pt)
                                        g.Dispose()
                                        im.Dispose()
                                        ImgListDC.Images.Add(bmi)
                                        ' The new icon is the last entry of the first list, and
                                        ' LNr remembers it for this application's children.
                                        LN = ImgListDC.Images.Count - 1
                                        LNr = LN
                                        ' Whenever the first list gets an icon, the alternate list
                                        ' gets one too, so both keep the same count. Field 2
                                        ' supplies its own image if present, otherwise the same
                                        ' bitmap is used, recoloured from white to a light grey.
                                        If tDef(2).Trim.Length > 30 Then
                                            im = GetPicDB(tDef(2))
                                            bmi = New Bitmap(sz.Width, sz.Height)
                                            g = Graphics.FromImage(bmi)
                                            g.DrawImage(im, pt)
                                            im.Dispose()
                                            ImgListDCB.Images.Add(UI.RecolorImg(bmi, Color.White, Color.FromArgb(255, 235, 235, 235)))
                                        Else
                                            ImgListDCB.Images.Add(UI.RecolorImg(bmi, Color.White, Color.FromArgb(255, 235, 235, 235)))
                                        End If

                                        g.Dispose()
                                    Else
                                        ' Without icon data the node uses index 0 of the fixed
                                        ' icons.
                                        LN = 0
                                        LNr = 0
                                    End If
                                    TreeView1.Nodes.Item(0).Nodes(TreeView1.Nodes(0).Nodes.Count - 1).ImageIndex = LN
                                    TreeView1.Nodes.Item(0).Nodes(TreeView1.Nodes(0).Nodes.Count - 1).SelectedImageIndex = LN
                                End If

                                ' Runs for every row of the current application, including the row
                                ' that just created its parent, so the first row adds both the
                                ' parent and its first child.
                                If AppName = LCase(.App_id) Then
                                    ' A new child node is added only when the data name differs
                                    ' from the previous row's.
                                    If PR <> LCase(.iDataName) Then
                                        ' Child labels and icons come from iLng, normalised the
                                        ' same way as iLngA above.
                                        If .iLng.Trim = "" Then
                                            ReDim tDef(2)
                                            tDef(0) = ""
                                            tDef(1) = ""
                                            tDef(2) = ""
                                        Else
                                            tDef = Split(.iLng, ";")
                                        End If
                                        If tDef.Length < 2 Then
                                            ReDim tDef(2)
                                            tDef(0) = ""
                                            tDef(1) = ""
                                            tDef(2) = ""
                                        End If
                                        If tDef.Length = 2 Then
                                            ReDim Preserve tDef(2)
                                            tDef(2) = ""
                                        End If
                                        AppName = LCase(.App_id)
                                        PR = LCase(.iDataName)
                                        If tDef(0).Trim.Length > 0 Then
                                            If Val(tDef(0)) < LanguageAPP.Length Then
                                                If LanguageAPP(tDef(0)) Is Nothing Then LanguageAPP(tDef(0)) = ""
                                                If LanguageAPP(CInt(Val(tDef(0)))).Trim.Length > 0 Then
                                                    ' Children are added under the last node of the
                                                    ' first root, which is the parent just created or
                                                    ' matched for this App_id.
                                                    TreeView1.Nodes.Item(0).Nodes.Item(TreeView1.Nodes(0).Nodes.Count - 1).Nodes.Add("FromDB" & .iDef, LanguageAPP(CInt(Val(tDef(0)))))
                                                Else
                                                    TreeView1.Nodes.Item(0).Nodes.Item(TreeView1.Nodes(0).Nodes.Count - 1).Nodes.Add("FromDB" & .iDef, .iDataName)
                                                End If
                                            Else
                                                TreeView1.Nodes.Item(0).Nodes.Item(TreeView1.Nodes(0).Nodes.Count - 1).Nodes.Add("FromDB" & .iDef, .iDataName)
                                            End If
                                        Else
                                            TreeView1.Nodes.Item(0).Nodes.Item(TreeView1.Nodes(0).Nodes.Count - 1).Nodes.Add("FromDB" & .iDef, .iDataName)
                                        End If
                                        ' The child Tag joins App_id and iDataID; its checked
                                        ' state follows SelForFind, where 0 means unchecked.
                                        TreeView1.Nodes.Item(0).Nodes.Item(TreeView1.Nodes.Item(0).Nodes.Count - 1).Nodes.Item(TreeView1.Nodes.Item(0).Nodes.Item(TreeView1.Nodes.Item(0).Nodes.Count - 1).Nodes.Count - 1).Tag = .App_id & .iDataID
                                        TreeView1.Nodes.Item(0).Nodes.Item(TreeView1.Nodes.Item(0).Nodes.Count - 1).Nodes.Item(TreeView1.Nodes.Item(0).Nodes.Item(TreeView1.Nodes.Item(0).Nodes.Count - 1).Nodes.Count - 1).Checked = IIf(Val(.SelForFind) = 0, False, True)
                                        If tDef(1).Trim.Length > 30 Then
                                            im = GetPicDB(tDef(1))
                                            bmi = New Bitmap(sz.Width, sz.Height)
                                            g = Graphics.FromImage(bmi)
                                            g.DrawImage(im, pt)
                                            g.Dispose()
                                            im.Dispose()
                                            ImgListDC.Images.Add(bmi)
                                            LN = ImgListDC.Images.Count - 1
                                            ' Same pairing as for the parent: the alternate list
                                            ' receives either field 2's image or a recoloured copy
                                            ' of the same bitmap, keeping both lists in step.
                                            If tDef(2).Trim.Length > 30 Then
                                                im = GetPicDB(tDef(2))
                                                bmi = New Bitmap(sz.Width, sz.Height)
                                                g = Graphics.FromImage(bmi)
                                                g.DrawImage(im, pt)
                                                im.Dispose()
                                                ImgListDCB.Images.Add(UI.RecolorImg(bmi, Color.White, Color.FromArgb(255, 235, 235, 235)))
                                            Else
                                                ImgListDCB.Images.Add(UI.RecolorImg(bmi, Color.White, Color.FromArgb(255, 235, 235, 235)))
                                            End If

                                            g.Dispose()
                                        Else
                                            ' AppName and PR were just set from this row, so these
                                            ' comparisons match and a child without icon data
                                            ' takes LNr, its parent's icon index.
                                            If LCase(AppName) = LCase(.App_id) Then
                                                If LCase(PR) = LCase(.iDataName) Then
                                                    LN = LNr
                                                Else
                                                    LN = 0
                                                End If
                                            Else
                                                LN = 0
                                            End If
                                        End If
                                        TreeView1.Nodes.Item(0).Nodes.Item(TreeView1.Nodes.Item(0).Nodes.Count - 1).Nodes.Item(TreeView1.Nodes.Item(0).Nodes.Item(TreeView1.Nodes.Item(0).Nodes.Count - 1).Nodes.Count - 1).ImageIndex = LN
                                        TreeView1.Nodes.Item(0).Nodes.Item(TreeView1.Nodes.Item(0).Nodes.Count - 1).Nodes.Item(TreeView1.Nodes.Item(0).Nodes.Item(TreeView1.Nodes.Item(0).Nodes.Count - 1).Nodes.Count - 1).SelectedImageIndex = LN
                                    End If
                                End If
                            Else
                                ' Applications without child data get one node per consecutive
                                ' App_id; PR and LNr are left unchanged here.
                                If AppName <> LCase(.App_id) Then

                                    If .iLngA.Trim = "" Then
                                        ReDim tDef(2)
                                        tDef(0) = ""
                                        tDef(1) = ""
                                        tDef(2) = ""
                                    Else
                                        tDef = Split(.iLngA, ";")
                                    End If
                                    If tDef.Length < 2 Then
                                        ReDim tDef(2)
                                        tDef(0) = ""
                                        tDef(1) = ""
                                        tDef(2) = ""
                                    End If
                                    If tDef.Length = 2 Then
                                        ReDim Preserve tDef(2)
                                        tDef(2) = ""
                                    End If
                                    AppName = LCase(.App_id)
                                    If tDef(0).Trim.Length > 0 Then
                                        If Val(tDef(0)) < LanguageAPP.Length Then
                                            If LanguageAPP(tDef(0)) Is Nothing Then LanguageAPP(tDef(0)) = ""
                                            If LanguageAPP(CInt(Val(tDef(0)))).Trim.Length > 0 Then
                                                TreeView1.Nodes.Item(0).Nodes.Add("FromDB" & .iDefA, LanguageAPP(CInt(Val(tDef(0)))))
                                            Else
                                                TreeView1.Nodes.Item(0).Nodes.Add("FromDB" & .iDefA, .App_name)
                                            End If
                                        Else
                                            TreeView1.Nodes.Item(0).Nodes.Add("FromDB" & .iDefA, .App_name)
                                        End If
                                    Else
                                        TreeView1.Nodes.Item(0).Nodes.Add("FromDB" & .iDefA, .App_name)
                                    End If
                                    TreeView1.Nodes.Item(0).Nodes.Item(TreeView1.Nodes.Item(0).Nodes.Count - 1).Tag = .App_id
                                    ' Here the checked state comes from the row's SelForFind, not
                                    ' from the INI file as for applications with child data.
                                    TreeView1.Nodes.Item(0).Nodes.Item(TreeView1.Nodes.Item(0).Nodes.Count - 1).Checked = IIf(Val(.SelForFind) = 0, False, True)
                                    If tDef(1).Trim.Length > 30 Then
                                        im = GetPicDB(tDef(1))
                                        bmi = New Bitmap(sz.Width, sz.Height)
                                        g = Graphics.FromImage(bmi)
                                        g.DrawImage(im, pt)
                                        g.Dispose()
                                        im.Dispose()
                                        ImgListDC.Images.Add(bmi)
                                        LN = ImgListDC.Images.Count - 1
                                        If tDef(2).Trim.Length > 30 Then
                                            im = GetPicDB(tDef(2))
                                            bmi = New Bitmap(sz.Width, sz.Height)
                                            g = Graphics.FromImage(bmi)
                                            g.DrawImage(im, pt)
                                            im.Dispose()
                                            ImgListDCB.Images.Add(UI.RecolorImg(bmi, Color.White, Color.FromArgb(255, 235, 235, 235)))
                                        Else
                                            ImgListDCB.Images.Add(UI.RecolorImg(bmi, Color.White, Color.FromArgb(255, 235, 235, 235)))
                                        End If

                                        g.Dispose()
                                    Else
                                        LN = 0
                                    End If
                                    TreeView1.Nodes.Item(0).Nodes.Item(TreeView1.Nodes.Item(0).Nodes.Count - 1).ImageIndex = LN
                                    TreeView1.Nodes.Item(0).Nodes.Item(TreeView1.Nodes.Item(0).Nodes.Count - 1).SelectedImageIndex = LN
                                End If
                            End If
                        End If
                    End With
                Next

                ' Both roots are opened and the first is scrolled into view.
                TreeView1.Nodes(0).Expand()
                TreeView1.Nodes(1).Expand()

                TreeView1.Nodes(0).EnsureVisible()

                ' Root labels are replaced by localised texts, overriding the labels taken from
                ' ScanDiskList.
                TreeView1.Nodes(0).Text = LanguageBD(299)
                TreeView1.Nodes(1).Text = LanguageBD(300)

                ' When the "WinExp" key in the "DiskCleaner" section is 1 (the default), the first
                ' application node is expanded too.
                If Val(Iniwork.sGetINI(AppPath(False) & ConfPatch, "DiskCleaner", "WinExp", "1")) = 1 Then
                    If TreeView1.Nodes.Item(0).Nodes.Count > 0 Then
                        TreeView1.Nodes.Item(0).Nodes.Item(0).Expand()
                    End If
                End If

                ' Ends the batched update started before the icons were built.
                TreeView1.EndUpdate()
                TreeView1.ResumeLayout()

                ' Marks the cleaning page filled; the next call returns early unless
                ' RefreshListAfrerUPD is set again.
                PageSetIsLoad(2) = 1

            Case 3
                Form1.GetSet4()
                If PageSetIsLoad(3) = 1 Then
                    LoadCopleteV = 1
                    Exit Sub
                End If

                ' Sixteen history entries plus "Others Software" make 17 items, indices 0 to 16,
                ' matching the 17 check flags read below.
                For b1 = 0 To 15
                    ListView8.Items.Add(ScanHistoryList(b1) & "  ")
                Next
                ListView8.Items.Add("Others Software  ")

                For b1 = 0 To 16
                    If ScanHistoryCheck(b1) = "1" Then
                        ListView8.Items(b1).Checked = True
                    End If
                Next

                For b1 = 0 To ListView8.Items.Count - 1
                    ' Every history item uses icon 6 of the list view's image list.
                    ListView8.Items(b1).ImageIndex = 6
                Next

                PageSetIsLoad(3) = 1

                ' Called only on the first fill of this page, after the loaded flag is set.
                Call SetWinStyleS(8, True)

            Case 4
                ' Pages 4 to 6 have no controls to fill here; the call only records that they were
                ' visited.
                If PageSetIsLoad(4) = 1 Then
                    LoadCopleteV = 1
                    Exit Sub
                End If

                PageSetIsLoad(4) = 1

            Case 5
                If PageSetIsLoad(5) = 1 Then
                    LoadCopleteV = 1
                    Exit Sub
                End If

                PageSetIsLoad(5) = 1

            Case 6
                If PageSetIsLoad(6) = 1 Then
                    LoadCopleteV = 1
                    Exit Sub
                End If

                PageSetIsLoad(6) = 1

            ' The colour page picks its preset names and setting slots by theme: theme 1 reads
            ' slots 88 to 91, other themes read 50 and 68 to 70.
            Case 9

                If UI.SetColorTheme = 1 Then
                    ComboBox1.Items.Clear()
                    ComboBox1.Items.Add("Default")
                    ComboBox1.Items.Add("Brown")
                    ComboBox1.Items.Add("Green")
                    ComboBox1.Items.Add("Purple")
                    ComboBox1.Items.Add("USER")
                    ' Presets 1 to 3 select that entry and restore the three slider values; 4 is
                    ' the user colour; anything else selects the default.
                    Select Case Val(SettingAPP(88))
                        Case 1 To 3
                            ComboBox1.SelectedIndex = CInt(Val(SettingAPP(88)))
                            TrackBar1.Value = CInt(Val(SettingAPP(89)))
                            TrackBar2.Value = CInt(Val(SettingAPP(90)))
                            TrackBar3.Value = CInt(Val(SettingAPP(91)))
                        Case 4
                            ' The user preset is restored only when at least one of the three
                            ' stored slider values is not "0"; all zeros fall back to the default
                            ' entry.
                            If Not (SettingAPP(89) = "0" And SettingAPP(90) = "0" And SettingAPP(91) = "0") Then
                                ' IsSlideCng is 1 only while the combo moves to the user entry,
                                ' and is cleared again before the sliders are set.
                                IsSlideCng = 1
                                ComboBox1.SelectedIndex = 4
                                IsSlideCng = 0
                                TrackBar1.Value = CInt(Val(SettingAPP(89)))
                                TrackBar2.Value = CInt(Val(SettingAPP(90)))
                                TrackBar3.Value = CInt(Val(SettingAPP(91)))
                            Else
                                ComboBox1.SelectedIndex = 0
                            End If
                        Case Else
                            ComboBox1.SelectedIndex = 0
                    End Select
                Else
                    ComboBox1.Items.Clear()
                    ComboBox1.Items.Add("Default")
                    ComboBox1.Items.Add("Flat Gray")
                    ComboBox1.Items.Add("Green")
                    ComboBox1.Items.Add("Purple")
                    ComboBox1.Items.Add("USER")

                    Select Case Val(SettingAPP(50))
                        Case 1 To 3
                            ComboBox1.SelectedIndex = CInt(Val(SettingAPP(50)))
                            TrackBar1.Value = CInt(Val(SettingAPP(68)))
                            TrackBar2.Value = CInt(Val(SettingAPP(69)))
                            TrackBar3.Value = CInt(Val(SettingAPP(70)))
                        Case 4
                            If Not (SettingAPP(68) = "0" And SettingAPP(69) = "0" And SettingAPP(70) = "0") Then
                                IsSlideCng = 1
                                ComboBox1.SelectedIndex = 4
                                IsSlideCng = 0
                                TrackBar1.Value = CInt(Val(SettingAPP(68)))
                                TrackBar2.Value = CInt(Val(SettingAPP(69)))
                                TrackBar3.Value = CInt(Val(SettingAPP(70)))
                            Else
                                ComboBox1.SelectedIndex = 0
                            End If
                        Case Else
                            ComboBox1.SelectedIndex = 0
                    End Select

                End If

                ' ComboBox2 accepts saved values 1 to 3; anything else selects the first entry.
                Select Case Val(SettingAPP(51))
                    Case 1 To 3
                        ComboBox2.SelectedIndex = CInt(Val(SettingAPP(51)))
                    Case Else
                        ComboBox2.SelectedIndex = 0
                End Select

                ' The remaining combo boxes also read theme-specific slots: 95, 97 and 99 for
                ' theme 1, otherwise 82, 47 and 48.
                If UI.SetColorTheme = 1 Then

                    Select Case Val(SettingAPP(95))
                        Case 1 To 3
                            ComboBox4.SelectedIndex = CInt(Val(SettingAPP(95)))
                        Case 4
                            ComboBox4.SelectedIndex = 4
                        Case Else
                            ComboBox4.SelectedIndex = 0
                    End Select

                    ComboBox5.Items.Clear()
                    ComboBox5.Items.Add("System")
                    ComboBox5.Items.Add("Dark")
                    ' Theme 1 offers only two entries, so only 0 and 1 are accepted.
                    Select Case Val(SettingAPP(97))
                        Case 0 To 1
                            ComboBox5.SelectedIndex = CInt(Val(SettingAPP(97)))
                        Case Else
                            ComboBox5.SelectedIndex = 0
                    End Select

                    Select Case Val(SettingAPP(99))
                        Case 1 To 3
                            ComboBox8.SelectedIndex = CInt(Val(SettingAPP(99)))
                        Case 4
                            ComboBox8.SelectedIndex = 4
                        Case Else
                            ComboBox8.SelectedIndex = 0
                    End Select
                Else

                    Select Case Val(SettingAPP(82))
                        Case 1 To 3
                            ComboBox4.SelectedIndex = CInt(Val(SettingAPP(82)))
                        Case 4
                            ComboBox4.SelectedIndex = 4
                        Case Else
                            ComboBox4.SelectedIndex = 0
                    End Select

                    ComboBox5.Items.Clear()
                    ComboBox5.Items.Add("System")
                    ComboBox5.Items.Add("Gray")
                    ComboBox5.Items.Add("Green")
                    ComboBox5.Items.Add("Blue")
                    ComboBox5.Items.Add("Purple")
                    ComboBox5.Items.Add("USER")
                    ' Other themes offer six entries, so 1 to 5 are accepted and anything else
                    ' selects "System".
                    Select Case Val(SettingAPP(47))
                        Case 1 To 4
                            ComboBox5.SelectedIndex = CInt(Val(SettingAPP(47)))
                        Case 5
                            ComboBox5.SelectedIndex = 5
                        Case Else
                            ComboBox5.SelectedIndex = 0
                    End Select

                    Select Case Val(SettingAPP(48))
                        Case 1 To 3
                            ComboBox8.SelectedIndex = CInt(Val(SettingAPP(48)))
                        Case 4
                            ComboBox8.SelectedIndex = 4
                        Case Else
                            ComboBox8.SelectedIndex = 0
                    End Select

                End If

                ' When the Windows version check fails, the combo is cut to its first two entries
                ' and a saved choice above 1 is reset to "0", so the selection below stays in
                ' range.
                If Not IsWindows10OrNewer(22000) Then
                    If ComboBox10.Items.Count > 4 Then
                        ' Removed from the highest index down, so each RemoveAt still points at
                        ' the intended entry; removing index 2 first would shift the others.
                        ComboBox10.Items.RemoveAt(4)
                        ComboBox10.Items.RemoveAt(3)
                        ComboBox10.Items.RemoveAt(2)
                    End If
                    If Val(SettingAPP(84)) > 1 Then SettingAPP(84) = "0"
                End If

                ' Saved values 0 to 2 are used as the index; anything else selects the first
                ' entry.
                Select Case Val(SettingAPP(71))
                    Case 0 To 2
                        ComboBox9.SelectedIndex = CInt(Val(SettingAPP(71)))
                    Case Else
                        ComboBox9.SelectedIndex = 0
                End Select

                ' Accepts 0 to 4; where the list was shortened above, the reset keeps the value at
                ' 0 or 1.
                Select Case Val(SettingAPP(84))
                    Case 0 To 4
                        ComboBox10.SelectedIndex = CInt(Val(SettingAPP(84)))
                    Case Else
                        ComboBox10.SelectedIndex = 0
                End Select

                If SettingAPP(66) = "1" Then CheckBox6.CheckState = CheckState.Checked
                If SettingAPP(46) = "1" Then CheckBox1.CheckState = CheckState.Checked

                ' Written after the sliders are restored, so the label shows the loaded hue,
                ' saturation and lightness values.
                Label5.Text = "H: " & TrackBar1.Value.ToString & ";  S: " & TrackBar2.Value.ToString & ";  L: " & TrackBar3.Value.ToString & ";"

                ' The colour page records its loaded state in slot 7 of PageSetIsLoad.
                PageSetIsLoad(7) = 1

        End Select
        ' Reached after every case, and for page numbers with no case, so callers waiting on
        ' LoadCopleteV see 1.
        LoadCopleteV = 1
    End Sub

End Class
