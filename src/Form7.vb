''' <summary>
''' Shows a dialog that edits one of three lists, chosen by CurentIgnoreType: the registry ignore
''' list in RegIgnore.jc (0), the file-system ignore list in FSIgnore.jc (1), or the scan file types
''' (2). The file types are the built-in ScanFileTypeList plus user extensions kept as keys of the
''' DCUserFileType INI section. Load builds the columns, localizes the controls, fills the list and
''' sets the button states. The toolstrip buttons then add, check all, uncheck all and remove
''' entries, each persisting its change through AddInIgnore, writeINI or file deletion. After the
''' list changes, SetWinStyle re-themes the ListView starting from the extended style that Load
''' saved in LVDefStyle.
''' </summary>
Public Class Form7
    ''' <summary>
    ''' Ignore file name under the Data folder, set in Load only for types 0 and 1; Remove and Add
    ''' combine it with AppPath to get the full path.
    ''' </summary>
    Private FileNameIgn As String
    ''' <summary>
    ''' Extended ListView style read before this form changes it, so SetWinStyle can return to it
    ''' when the list is empty or add its extra bits to it.
    ''' </summary>
    Private LVDefStyle As Integer
    Private Sub Form7_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        Me.Icon = Form1.Icon
        ' Captured first, so the value is the style the ListView had before any theming by
        ' SetWinStyle.
        LVDefStyle = CInt(SendMessage(ListView1.Handle, LVM_GETEXTENDEDLISTVIEWSTYLE, 0, 0))
        ListView1.Columns.Clear()
        ListView1.Columns.Add(New ColHeader("Name", 264, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
        ' Types 0 and 1 get a second Type column, and type 2 keeps only the Name column, which is
        ' why Resize reads Columns(1) only for types 0 and 1.
        Select Case CurentIgnoreType
            Case 0
                Me.Text = LanguageBD(103)
                ListView1.Columns.Add(New ColHeader("Type", 97, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
                FileNameIgn = "RegIgnore.jc"
                ListView1.Columns(1).Text = LanguageBD(92)
                ListView1.Columns(0).Text = LanguageBD(89)
            Case 1
                Me.Text = LanguageBD(103)
                ListView1.Columns.Add(New ColHeader("Type", 97, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
                FileNameIgn = "FSIgnore.jc"
                ListView1.Columns(0).Text = LanguageBD(297)
                ListView1.Columns(1).Text = LanguageBD(92)
                RadioButton2.Visible = False
                RadioButton3.Visible = False
            Case 2
                ' Tagging RadioButton1 here makes the localization loop below give it the text of
                ' entry 127, to which Case 2 of the second Select later appends entry 430.
                RadioButton1.Tag = "127"
                Me.Text = LanguageBD(296)
                ListView1.Columns(0).Text = LanguageBD(390)
                RadioButton2.Visible = False
                RadioButton3.Visible = False
                ToolStripButton1.Enabled = False
        End Select

        ' Any control whose Tag holds a number gets the LanguageBD entry at that number as its
        ' text, unless that entry is blank, in which case the designer text stays.
        For Each ctl As Control In EnumerateAllControlsOnAForm(Me)
            If ctl.Tag <> "" Then
                If Trim(LanguageBD(Val(ctl.Tag))) <> "" Then
                    ctl.Text = LanguageBD(Val(ctl.Tag))
                End If
            End If
        Next
        ToolStripButton4.Text = LanguageBD(127)
        ToolStripButton2.Text = LanguageBD(101)
        ToolStripButton3.Text = LanguageBD(102)
        ToolStripButton1.Text = LanguageBD(121)

        ListView1.SmallImageList = Form1.ImageList2

        ListView1.Items.Clear()
        Select Case CurentIgnoreType
            Case 0
                GetIgnore(AppPath(False) & "Data\RegIgnore.jc", IgnoredLoad.InListView, 0, False)
            Case 1
                GetIgnore(AppPath(False) & "Data\FSIgnore.jc", IgnoredLoad.InListView, 1, False)
                ' Runs after the localization loop, so for type 1 it overrides whatever text
                ' RadioButton1 got from its tag.
                RadioButton1.Text = LanguageBD(295)
            Case 2 'File Types
                ListView1.SmallImageList = Form14.ImageList14
                RadioButton1.Text = String.Concat(RadioButton1.Text, ". ", LanguageBD(430))
                ' Built-in types are added first, so they take the lowest indices; ItemCheck and
                ' Remove treat indices 0 to 7 as built-in entries and higher indices as user
                ' entries.
                For i As Integer = 0 To UBound(ScanFileTypeList)
                    ListView1.Items.Add(ScanFileTypeList(i), 1)
                    ListView1.Items(ListView1.Items.Count - 1).IndentCount = 1
                Next
                ' ScanFileTypeCheck is matched to items by index and holds "1" for a checked type,
                ' the same string that ItemCheck stores there.
                For i As Integer = 0 To UBound(ScanFileTypeCheck)
                    If ScanFileTypeCheck(i) = "1" Then
                        ListView1.Items(i).Checked = True
                    End If
                Next
                ' Appends the user extensions after the built-in ones.
                GetUserFileType()
        End Select

        If OStype = 5 Then
            ListView1.Width = ListView1.Width + XPsize
        End If
        ' Called directly so the column widths match the list width after the possible widening
        ' above.
        Form7_Resize(sender, e)
        TextBox1.TabIndex = 0
        ' Remove and Uncheck are enabled only when something is checked, and Check All only when
        ' nothing is checked but the list has items; ItemChecked and Remove repeat this rule.
        If ListView1.CheckedItems.Count > 0 Then
            ToolStripButton1.Enabled = True
            ToolStripButton3.Enabled = True 'cancel
        Else
            ToolStripButton1.Enabled = False
            ToolStripButton3.Enabled = False 'cancel
            If ListView1.Items.Count > 0 Then
                ToolStripButton2.Enabled = True 'check all
            Else
                ToolStripButton2.Enabled = False 'check all
            End If
        End If

        SetTheme(Me, CurTypeTheme, False)
        SetFont(7, CInt(Val(SettingAPP(71))), CInt(Val(SettingAPP(84))))

        ' The radio buttons are placed after their texts are final, each starting 25 pixels past
        ' the right edge of the one before.
        RadioButton2.Left = RadioButton1.Left + RadioButton1.Width + 25
        RadioButton3.Left = RadioButton2.Left + RadioButton2.Width + 25
    End Sub

    Private Sub ListView1_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' Sorting is left to LVSorts, with the clicked column header and its index.
        LVSorts(ListView1, ListView1.Columns(e.Column), e.Column, True, False)
    End Sub

    Private Sub ListView1_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles ListView1.ItemChecked
        On Error Resume Next
        ' Check changes update the buttons only for the two ignore lists; for file types,
        ' ItemCheck persists the new state instead.
        If CurentIgnoreType < 2 Then
            If ListView1.CheckedItems.Count > 0 Then
                ToolStripButton1.Enabled = True
                ToolStripButton3.Enabled = True 'cancel
            Else
                ToolStripButton1.Enabled = False
                ToolStripButton3.Enabled = False 'cancel
                If ListView1.Items.Count > 0 Then
                    ToolStripButton2.Enabled = True 'check all
                Else
                    ToolStripButton2.Enabled = False 'check all
                End If
            End If
        End If
    End Sub

    Private Sub Form7_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        ' When OStype is above 5, each ListView placed directly on the form with no border gets a
        ' 2-pixel frame in LineColor drawn over its bounds.
        If OStype > 5 Then
            Dim gr As Graphics = e.Graphics
            Dim p As Pen = New Pen(LineColor, 2)
            For Each ct As Control In Me.Controls
                If TypeOf ct Is ListView Then
                    If DirectCast(ct, ListView).BorderStyle = BorderStyle.None Then
                        gr.DrawRectangle(p, New Rectangle(ct.Location, ct.Size))
                    End If
                End If
            Next
            p.Dispose()
        End If
    End Sub

    Private Sub Form7_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        Select Case CurentIgnoreType
            Case 0 To 1
                ' Column 0 takes the width left after the Type column and a 30-pixel margin, e.g.
                ' a 400-pixel list with the 97-pixel Type column gives 273.
                ListView1.Columns(0).Width = ListView1.Width - ListView1.Columns(1).Width - 30
            Case 2 'File Types
                ListView1.Columns(0).Width = ListView1.Width - 20
        End Select
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        On Error Resume Next
        ' Add is disabled for blank input.
        If Trim(TextBox1.Text) = "" Then
            ToolStripButton4.Enabled = False 'add to list
        Else
            ToolStripButton4.Enabled = True 'add to list
        End If
        ' For file types it is also disabled when the trimmed text already matches an item,
        ' ignoring case, so "TXT" is treated as a duplicate of "txt".
        If CurentIgnoreType = 2 Then
            For i As Integer = 0 To ListView1.Items.Count - 1
                If ListView1.Items(i).Text.ToLower = TextBox1.Text.Trim.ToLower Then
                    ToolStripButton4.Enabled = False 'add to list
                    Exit For
                End If
            Next
        End If
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Dim v As Integer
        Select Case CurentIgnoreType
            Case 0 To 1
                ' Runs from the last index down, so removing an item does not shift the indices of
                ' items not yet visited.
                For v = ListView1.Items.Count - 1 To 0 Step -1
                    If ListView1.Items(v).Checked = True Then
                        ListView1.Items(v).Remove()
                    End If
                Next
                ' An empty list removes the ignore file itself, once InitFileEX returns True for
                ' its path.
                If ListView1.Items.Count = 0 Then
                    If InitFileEX(AppPath(False) & "Data\" & FileNameIgn) Then
                        My.Computer.FileSystem.DeleteFile(AppPath(False) & "Data\" & FileNameIgn)
                    End If
                Else
                    Select Case CurentIgnoreType
                        Case 0
                            ' The remaining items are written back one at a time with their Tag as
                            ' type; only the first call passes True as the fourth argument, the
                            ' rest pass False.
                            For i = 0 To ListView1.Items.Count - 1
                                If i = 0 Then
                                    AddInIgnore(AppPath(False) & "Data\" & FileNameIgn, ListView1.Items(i).Text, CStr(ListView1.Items(i).Tag), True, False, 0)
                                Else
                                    AddInIgnore(AppPath(False) & "Data\" & FileNameIgn, ListView1.Items(i).Text, CStr(ListView1.Items(i).Tag), False, False, 0)
                                End If
                            Next
                        Case 1
                            For i = 0 To ListView1.Items.Count - 1
                                If i = 0 Then
                                    AddInIgnore(AppPath(False) & "Data\" & FileNameIgn, ListView1.Items(i).Text, CStr(ListView1.Items(i).Tag), True, False, 1)
                                Else
                                    AddInIgnore(AppPath(False) & "Data\" & FileNameIgn, ListView1.Items(i).Text, CStr(ListView1.Items(i).Tag), False, False, 1)
                                End If
                            Next
                    End Select
                End If
            Case 2
                ' For file types, Remove acts on the single selected item rather than on checked
                ' ones, and only on user entries (index above 7).
                If ListView1.SelectedItems.Count = 1 Then
                    If ListView1.SelectedItems(0).Index > 7 Then
                        ' The key is stored with "=" turned into ":", the same mapping ItemCheck
                        ' uses, so writeINI receives the name the entry has in the file.
                        writeINI(AppPath(False) & ConfPatch,
                                 "DCUserFileType",
                                 Replace(ListView1.Items(ListView1.SelectedItems(0).Index).Text, "=", ":"), "", True)
                        ListView1.Items(ListView1.SelectedItems(0).Index).Remove()
                        ToolStripButton1.Enabled = False
                    End If
                End If
        End Select
        ' Re-themes the list, since it may have become empty.
        SetWinStyle(0)
        If ListView1.CheckedItems.Count > 0 Then
            ToolStripButton1.Enabled = True
            ToolStripButton3.Enabled = True 'cancel
        Else
            ToolStripButton1.Enabled = False
            ToolStripButton3.Enabled = False 'cancel
            If ListView1.Items.Count > 0 Then
                ToolStripButton2.Enabled = True 'mark all
            Else
                ToolStripButton2.Enabled = False 'mark all
            End If
        End If

    End Sub

    ''' <summary>
    ''' Checking items raises ItemChecked for each one, and for file types also ItemCheck, which
    ''' persists every new state.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Dim i As Integer
        For i = 0 To ListView1.Items.Count - 1
            ListView1.Items(i).Checked = True
        Next
        If ListView1.CheckedItems.Count > 0 Then
            ToolStripButton1.Enabled = True
            ToolStripButton3.Enabled = True 'cancel
        Else
            ToolStripButton1.Enabled = False
            ToolStripButton3.Enabled = False 'cancel
        End If
    End Sub

    ''' <summary>
    ''' Unchecking disables Remove and Uncheck directly, whatever state ItemChecked left them in.
    ''' </summary>
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        Dim i As Integer
        For i = 0 To ListView1.Items.Count - 1
            ListView1.Items(i).Checked = False
        Next
        ToolStripButton1.Enabled = False
        ToolStripButton3.Enabled = False 'cancel
    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        Dim ex As Integer
        Dim items As String = ""
        Dim ArrItemsBD() As String
        Select Case CurentIgnoreType
            Case 2 'File Types
                Try
                    ' Input containing any of \ / : < > * | ? or a double quote is rejected as a
                    ' whole; because ":" is refused, every ":" stored in a DCUserFileType key
                    ' comes from an "=" typed by the user.
                    If InStr(TextBox1.Text, "\") Or
                    InStr(TextBox1.Text, "/") Or
                    InStr(TextBox1.Text, ":") Or
                    InStr(TextBox1.Text, "<") Or
                    InStr(TextBox1.Text, ">") Or
                    InStr(TextBox1.Text, "*") Or
                    InStr(TextBox1.Text, "|") Or
                    InStr(TextBox1.Text, "?") Or
                    InStr(TextBox1.Text, Chr(34)) Then
                        MessageBoxEx.Show(LanguageBD(433), "JCleaner", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    Dim ArrItemsFiles() As String
                    ' Extensions the program already handles; a user entry ending in any of them
                    ' is refused.
                    ArrItemsBD = Split(".exe;.dll;.ocx;.sys;.386;.adv;.ani;.bcd;.cpl;.cur;.dev;.ico;.lnk;.ini;.vxd;.doc;.docx;.fla;.xls;.xlsx;.xml;.htm;.html;.csv;.pdf;.xltm;.xltx;.mht;.mhtml;.xlsb;.xlsm;.prm;.docm;.dotx;.bat;.rtf;.wps;.gif;.bmp;.jpg;.psd;.bas;.vbp;.frm;.ctl;.bin;.mp3;.wav;.ogg;.flac;.wma;.avi;.mpg;.png;.cls;.ctx;.res;.vob;.chm;.theme;.msstyles;.mid;.oca;.dat;.scr;.msc;.inf;.acm;.ax;.h;.ime;.nls;.manifest;.hlp;.vbs;.rom;.rs;drv;.cab;.zip;.rar;.tar;.img;.sln;.suo;.cd;.vb;.resx;.vbproj;.user;.settings;.myapp;.config;.cs;.csproj;.vspscc;.pfx;.7z", ";")
                    ArrItemsFiles = Split(TextBox1.Text, ";")
                    If ArrItemsFiles Is Nothing Then
                    Else
                        For i = 0 To UBound(ArrItemsFiles)
                            ' Each entry is trimmed and "=" becomes ":", since an INI key cannot
                            ' hold "=", the character that separates key from value.
                            ArrItemsFiles(i) = Replace(Trim(ArrItemsFiles(i)), "=", ":")
                            For f As Integer = 0 To UBound(ArrItemsBD)
                                ' The length test keeps EndsWith from being tried on entries
                                ' shorter than the extension; the comparison ignores case, so
                                ' "Report.PDF" is refused.
                                If Len(ArrItemsFiles(i)) >= Len(ArrItemsBD(f)) Then
                                    If ArrItemsFiles(i).ToLower.EndsWith(ArrItemsBD(f).ToLower) Then
                                        MessageBoxEx.Show(LanguageBD(434), "JCleaner", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End If
                                End If
                            Next
                            ' An entry needs a dot with at least one character after it: ".log"
                            ' gives ex=1 with length 4 and passes, while "abc." (ex=4, length 4)
                            ' and "log" (ex=0) are refused; an empty entry, such as one after a
                            ' trailing ";", also fails and rejects the whole input.
                            ex = InStr(ArrItemsFiles(i), ".")
                            If Len(ArrItemsFiles(i)) > ex And ex > 0 Then
                            Else
                                MessageBoxEx.Show(LanguageBD(435), "JCleaner", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                        Next
                        ' Writing starts only after every entry has passed, so an input is either
                        ' added in full or not at all; new keys get "0", and the items are added
                        ' unchecked.
                        For i = 0 To UBound(ArrItemsFiles)
                            If Len(Trim(ArrItemsFiles(i))) > 0 Then
                                writeINI(AppPath(False) & "Data\Config.set", "DCUserFileType", ArrItemsFiles(i), "0", False)
                                ListView1.Items.Add(ArrItemsFiles(i), 1)
                                ListView1.Items(ListView1.Items.Count - 1).IndentCount = 1
                                TextBox1.Text = ""
                            End If
                        Next
                    End If
                Catch ex1 As Exception
                End Try
            Case 0 To 1
                ' The label of the checked radio button is used only for the duplicate test below.
                If RadioButton1.Checked = True Then items = "Key"
                If RadioButton2.Checked = True Then items = "Value name"
                If RadioButton3.Checked = True Then items = "Data"
                Select Case CurentIgnoreType
                    Case 0
                        ' A registry entry counts as a duplicate only when both its name and its
                        ' Type text match; a file-system entry, only when its name matches.
                        ' Duplicates are dropped without a message.
                        For i = 0 To ListView1.Items.Count - 1
                            If ListView1.Items(i).Text = TextBox1.Text And ListView1.Items(i).SubItems(1).Text = items Then
                                Exit Sub
                            End If
                        Next
                    Case 1
                        For i = 0 To ListView1.Items.Count - 1
                            If ListView1.Items(i).Text = TextBox1.Text Then
                                Exit Sub
                            End If
                        Next
                End Select
                Select Case CurentIgnoreType
                    Case 0
                        ' Registry entries are added with type "1", "2" or "3" for the checked
                        ' radio button; file-system entries always use "all".
                        If RadioButton1.Checked = True Then AddInIgnore(AppPath(False) & "Data\" & FileNameIgn, TextBox1.Text, "1", False, True, 0)
                        If RadioButton2.Checked = True Then AddInIgnore(AppPath(False) & "Data\" & FileNameIgn, TextBox1.Text, "2", False, True, 0)
                        If RadioButton3.Checked = True Then AddInIgnore(AppPath(False) & "Data\" & FileNameIgn, TextBox1.Text, "3", False, True, 0)
                    Case 1
                        AddInIgnore(AppPath(False) & "Data\" & FileNameIgn, TextBox1.Text, "all", False, True, 1)
                End Select
        End Select
        If ListView1.Items.Count > 0 Then
            SetWinStyle(0)
        End If
    End Sub

    ''' <summary>
    ''' Reads every key of the DCUserFileType section, turns ":" back into "=" for display, and
    ''' checks the item when the key's value is "1"; blank keys are skipped, and On Error Resume
    ''' Next covers a section that returns no array.
    ''' </summary>
    Sub GetUserFileType()
        On Error Resume Next
        Dim ExtendStr() As String
        ExtendStr = sGetINIAllKeyInSection(AppPath(False) & "Data\Config.set", "DCUserFileType")
        For i As Integer = 0 To UBound(ExtendStr)
            ExtendStr(i) = Trim(ExtendStr(i))
            If Trim(ExtendStr(i)) <> "" Then
                ListView1.Items.Add(Replace(Trim(ExtendStr(i)), ":", "="), 1)
                ListView1.Items(ListView1.Items.Count + -1).IndentCount = 1
                If sGetINI(AppPath(False) & "Data\Config.set", "DCUserFileType", ExtendStr(i), "0") = "1" Then
                    ListView1.Items(ListView1.Items.Count + -1).Checked = True
                End If
            End If
        Next i
    End Sub

    Private Sub ListView1_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles ListView1.ItemCheck
        On Error Resume Next
        ' Check changes are persisted only when AppLoadComplete equals 7.
        If AppLoadComplete = 7 Then
            ' Indices 0 to 7 are stored under DiskCleaner as 10000 plus the index, so index 3
            ' becomes key "10003", and are mirrored into ScanFileTypeCheck. Later items are stored
            ' under their own DCUserFileType key; CStr of the new CheckState gives "1" or "0".
            If e.Index < 8 Then
                writeINI(AppPath(False) & ConfPatch, "DiskCleaner", CStr(10000 + e.Index), CStr(e.NewValue), False)
                ScanFileTypeCheck(e.Index) = CStr(e.NewValue)
            Else
                writeINI(AppPath(False) & ConfPatch,
                         "DCUserFileType",
                         Replace(ListView1.Items(e.Index).Text, "=", ":"), CStr(e.NewValue), False)
            End If
        End If
    End Sub

    Private Sub ToolStripButton4_MouseHover(sender As Object, e As EventArgs) Handles ToolStripButton4.MouseHover
        Dim ToolTipText As String = ToolStripButton4.Text
        Dim ToolCurX As Int32
        Dim rect As Rectangle = ToolStripButton4.Bounds
        Dim WC As Size = TextRenderer.MeasureText(ToolTipText, ToolTipEx1.CustomeFont)
        If HowShowTooltip = 0 Then
            Dim point As Point = New Point(PointToClient(MousePosition).X, PointToClient(MousePosition).Y)
            ' In cursor mode the two half-width terms cancel, so the tip starts 5 pixels left of
            ' the cursor relative to the toolstrip, and is raised by the text height plus the
            ' button height less 23.
            ToolCurX = (point.X + (WC.Width \ 2) - (WC.Width \ 2)) - ToolStrip1.Left - 5
            ToolTipEx1.Show(ToolTipText, ToolStrip1, ToolCurX, point.Y - WC.Height - rect.Height + 23, 3000)
        Else
            ' Otherwise the tip is centred under the button, 3 pixels below it: a button at X 50
            ' and 24 wide with text 60 wide gives X = 50 + 12 - 30 - 4 = 28.
            ToolCurX = (rect.X + (rect.Width \ 2) - (WC.Width \ 2)) - 4
            Dim ToolCurY As Int32 = rect.Y + rect.Height + 3
            ToolTipEx1.Show(ToolTipText, ToolStrip1, ToolCurX, ToolCurY, 3000)
        End If
    End Sub

    Private Sub ToolStripButton4_MouseLeave(sender As Object, e As EventArgs) Handles ToolStripButton4.MouseLeave
        ToolTipEx1.Hide(ToolStrip1)
    End Sub

    ''' <summary>
    ''' Same tooltip placement as for ToolStripButton4, using this button's text and bounds.
    ''' </summary>
    Private Sub ToolStripButton2_MouseHover(sender As Object, e As EventArgs) Handles ToolStripButton2.MouseHover
        Dim ToolTipText As String = ToolStripButton2.Text
        Dim ToolCurX As Int32
        Dim rect As Rectangle = ToolStripButton2.Bounds
        Dim WC As Size = TextRenderer.MeasureText(ToolTipText, ToolTipEx1.CustomeFont)
        If HowShowTooltip = 0 Then
            Dim point As Point = New Point(PointToClient(MousePosition).X, PointToClient(MousePosition).Y)
            ToolCurX = (point.X + (WC.Width \ 2) - (WC.Width \ 2)) - ToolStrip1.Left - 5
            ToolTipEx1.Show(ToolTipText, ToolStrip1, ToolCurX, point.Y - WC.Height - rect.Height + 23, 3000)
        Else
            ToolCurX = (rect.X + (rect.Width \ 2) - (WC.Width \ 2)) - 4
            Dim ToolCurY As Int32 = rect.Y + rect.Height + 3
            ToolTipEx1.Show(ToolTipText, ToolStrip1, ToolCurX, ToolCurY, 3000)
        End If
    End Sub

    Private Sub ToolStripButton2_MouseLeave(sender As Object, e As EventArgs) Handles ToolStripButton2.MouseLeave
        ToolTipEx1.Hide(ToolStrip1)
    End Sub

    ''' <summary>
    ''' Same tooltip placement as for ToolStripButton4, using this button's text and bounds.
    ''' </summary>
    Private Sub ToolStripButton3_MouseHover(sender As Object, e As EventArgs) Handles ToolStripButton3.MouseHover
        Dim ToolTipText As String = ToolStripButton3.Text
        Dim ToolCurX As Int32
        Dim rect As Rectangle = ToolStripButton3.Bounds
        Dim WC As Size = TextRenderer.MeasureText(ToolTipText, ToolTipEx1.CustomeFont)
        If HowShowTooltip = 0 Then
            Dim point As Point = New Point(PointToClient(MousePosition).X, PointToClient(MousePosition).Y)
            ToolCurX = (point.X + (WC.Width \ 2) - (WC.Width \ 2)) - ToolStrip1.Left - 5
            ToolTipEx1.Show(ToolTipText, ToolStrip1, ToolCurX, point.Y - WC.Height - rect.Height + 23, 3000)
        Else
            ToolCurX = (rect.X + (rect.Width \ 2) - (WC.Width \ 2)) - 4
            Dim ToolCurY As Int32 = rect.Y + rect.Height + 3
            ToolTipEx1.Show(ToolTipText, ToolStrip1, ToolCurX, ToolCurY, 3000)
        End If
    End Sub

    Private Sub ToolStripButton3_MouseLeave(sender As Object, e As EventArgs) Handles ToolStripButton3.MouseLeave
        ToolTipEx1.Hide(ToolStrip1)
    End Sub

    ''' <summary>
    ''' Same tooltip placement as for ToolStripButton4, using this button's text and bounds.
    ''' </summary>
    Private Sub ToolStripButton1_MouseHover(sender As Object, e As EventArgs) Handles ToolStripButton1.MouseHover
        Dim ToolTipText As String = ToolStripButton1.Text
        Dim ToolCurX As Int32
        Dim rect As Rectangle = ToolStripButton1.Bounds
        Dim WC As Size = TextRenderer.MeasureText(ToolTipText, ToolTipEx1.CustomeFont)
        If HowShowTooltip = 0 Then
            Dim point As Point = New Point(PointToClient(MousePosition).X, PointToClient(MousePosition).Y)
            ToolCurX = (point.X + (WC.Width \ 2) - (WC.Width \ 2)) - ToolStrip1.Left - 5
            ToolTipEx1.Show(ToolTipText, ToolStrip1, ToolCurX, point.Y - WC.Height - rect.Height + 23, 3000)
        Else
            ToolCurX = (rect.X + (rect.Width \ 2) - (WC.Width \ 2)) - 4
            Dim ToolCurY As Int32 = rect.Y + rect.Height + 3
            ToolTipEx1.Show(ToolTipText, ToolStrip1, ToolCurX, ToolCurY, 3000)
        End If
    End Sub

    Private Sub ToolStripButton1_MouseLeave(sender As Object, e As EventArgs) Handles ToolStripButton1.MouseLeave
        ToolTipEx1.Hide(ToolStrip1)
    End Sub

    ''' <summary>
    ''' Only Elements = 0 does anything beyond choosing the theme names, and it does so only when
    ''' the major version from GetOSv is 6 or higher. The function always returns 0.
    ''' </summary>
    Public Function SetWinStyle(Elements As Integer) As Integer
        Dim ExStyle As Integer
        Dim h As IntPtr
        Dim WinStyle As String
        ' Also sets the shared SetHeaderLvStyle to the header theme for the current colour theme.
        If SetColorTheme = 0 Then
            WinStyle = "Explorer"
            SetHeaderLvStyle = "Explorer"
        Else
            WinStyle = "DarkMode_Explorer"
            SetHeaderLvStyle = "DarkMode_ItemsView"
        End If
        If Convert.ToInt32(Val(GetOSv())) >= 6 Then
            Select Case Elements
                Case 0 'ListView
                    ' A non-empty list gets the Explorer-style theme and two extra style bits on
                    ' top of LVDefStyle. An empty list has its theme cleared and LVDefStyle
                    ' restored, so repeated calls do not pile up bits.
                    If ListView1.Items.Count > 0 Then
                        ListView1.ShowHScrol = True
                        SetWindowTheme(ListView1.Handle, WinStyle, vbNullString)
                        ExStyle = LVDefStyle Or 32 Or 65536
                        SendMessage(ListView1.Handle, 295, MakeLong(1, 1), 0)
                    Else
                        ListView1.ShowHScrol = False
                        SetWindowTheme(ListView1.Handle, "", vbNullString)
                        ExStyle = LVDefStyle
                    End If
                    ' The header is themed in both cases.
                    h = SendMessage(ListView1.Handle, LVM_GETHEADER, IntPtr.Zero, IntPtr.Zero)
                    SetWindowTheme(h, SetHeaderLvStyle, vbNullString)
                    SendMessage(ListView1.Handle, LVM_SETEXTENDEDLISTVIEWSTYLE, 0, ExStyle)
            End Select
        End If
        Return 0
    End Function
End Class
