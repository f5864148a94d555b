' Runs a registry search window: the user types a search string and an optional subkey, picks one
' root hive or all five, and chooses whether key names, value names and which value types are
' matched. A VReg search object reports each hit through its SearchFound event, and the hit goes
' into a checkable list. Hits reach the list through AddItem and WriteText, which marshal onto the
' UI thread and need ListViewName and StatusStripName to be set first. Checked rows can be backed
' up to a numbered file and then deleted from the registry, or opened in regedit by double-click.
' Search options and the last ten search strings and ten subkeys persist in the "SearchInReg" INI
' section and the shared SettingAPP array, and each option toggle writes its state back at once.
Imports Microsoft.Win32

Public Class Form15
    ''' <summary>
    ''' Stays False until Form15_Load has finished applying settings, so
    ''' ComboBox5_SelectedIndexChanged does not write the root choice back to the INI while load
    ''' code itself changes the selection.
    ''' </summary>
    Private LoadOk As Boolean
    ''' <summary>
    ''' Length of ComboBox1's text as last seen by ComboBox1_TextChanged; 0 means the combo shows
    ''' the gray placeholder, which ComboBox1_GotFocus then clears. Code that sets the placeholder
    ''' must reset this to 0 afterwards, because assigning the text raises TextChanged first.
    ''' </summary>
    Private TextT1 As Integer = 0
    ''' <summary>
    ''' Toolstrip hosts that let ordinary controls sit on ToolStrip1; Form15_Load wraps Button32,
    ''' ComboBox1 and CheckBox22 in CTRLname2, CTRLname1 and CTRLname5.
    ''' </summary>
    Private CTRLname1 As ToolStripControlHost
    Private CTRLname2 As ToolStripControlHost
    Private CTRLname3 As ToolStripControlHost
    Private CTRLname4 As ToolStripControlHost
    Private CTRLname5 As ToolStripControlHost
    ''' <summary>
    ''' Extended list-view style read once in Form15_Load before any styling, so SetWinStyle can
    ''' return ListView6 to it when the list is empty and add full-row select and double buffering
    ''' on top of it otherwise.
    ''' </summary>
    Private LVDefStyle As Integer

    ''' <summary>
    ''' Set to 1 when a scan starts and back to 0 when that scan completes in Button32_Click.
    ''' </summary>
    Private ManualSearchListLoadCoplete As Integer = 0
    ''' <summary>
    ''' While 1, ListView6_ItemChecked skips its status and button updates; the check-all and
    ''' uncheck-all buttons raise it so only the last item's event refreshes the status bar.
    ''' </summary>
    Private IsManualSSelAll As Integer = 0
    ''' <summary>
    ''' A fresh search object is created for every scan and dropped on Stop; its SearchFound event
    ''' feeds the result list.
    ''' </summary>
    Private WithEvents VMRegManualFind As VReg

    ''' <summary>
    ''' Cycles 0 to 3 in Timer1_Tick to choose how many dots follow the hive name in Label41.
    ''' </summary>
    Private CurDot1 As Integer '' КолвоТчекЗаг...
    Private TimersState As Integer '' Контекст
    ''' <summary>
    ''' Hive name being searched, used by Timer1_Tick as the base text of the animated label; it is
    ''' empty for the All Root choice until the per-hive loop fills it.
    ''' </summary>
    Private templbl2 As String
    ''' <summary>
    ''' 1 while a scan runs and 0 otherwise; Button32_Click uses it to choose between Start and
    ''' Stop, the all-hives loop checks it to stop early, and ListView6_ItemChecked ignores checks
    ''' while it is 1.
    ''' </summary>
    Private ManualFindScannStatus As Integer = 0
    Private RestoreFirst As Integer = 0

    ''' <summary>
    ''' Position of the looping progress animation advanced by Timer2_Tick, within the 0 to 1000
    ''' range of ProgressBar1.
    ''' </summary>
    Private PBa As Integer = 0
    Private PBl As Boolean = False
    ''' <summary>
    ''' Set by GetSetting from IsAdm; when False, ListView6_ItemCheck limits which rows can be
    ''' checked and uses SidU, the current user's SID in lower case.
    ''' </summary>
    Private admT As Boolean = True
    Private SidU As String
    ''' <summary>
    ''' Targets for the thread-safe writers WriteText and AddItem; each must be assigned before the
    ''' matching writer is called, since the writer reads InvokeRequired on it first.
    ''' </summary>
    Private StatusStripName As StatusStrip
    Private ListViewName As ListView

    ''' <summary>
    ''' Translates the form from LanguageBD: fixed indexes for the title, column headers, first root
    ''' choice and two menu entries, then every control, toolstrip item and dropdown item whose Tag
    ''' holds a LanguageBD index. A blank translation leaves the designer text in place. It ends
    ''' with FormResized so the value column, label and progress bar are laid out again after the
    ''' texts change.
    ''' </summary>
    Public Sub SetLanguage()
        On Error Resume Next
        Me.Text = LanguageBD(83)

        Me.ListView6.Columns(0).Text = LanguageBD(86)
        Me.ListView6.Columns(1).Text = LanguageBD(84)
        Me.ListView6.Columns(2).Text = LanguageBD(85)
        Me.ListView6.Columns(3).Text = LanguageBD(92)

        Me.ClearHistoryToolStripMenuItem.Text = LanguageBD(415)

        ' Only the first root choice is translated; the other items are not changed here. The
        ' selection is then restored from SettingAPP(35), which holds the saved root index.
        ComboBox5.Items(0) = LanguageBD(200)
        ComboBox5.SelectedIndex = CInt(Val(SettingAPP(35)))

        Dim temps As String
        ' Controls without a Tag are skipped, and a Tag is used directly as the LanguageBD index.
        For Each TargetControl As Control In EnumerateAllControlsOnAForm(Me)
            If TargetControl.Tag <> "" Then
                temps = LanguageBD(TargetControl.Tag)
                If Trim(temps) <> "" Then TargetControl.Text = temps
            End If
        Next
        Dim ie As Integer
        ' ToolStripItems are not Controls, so the control walk above does not reach them; the
        ' toolbar items and the dropdown's items get their own Tag-driven loops.
        For ie = 0 To ToolStrip1.Items.Count - 1
            If ToolStrip1.Items(ie).Tag <> "" Then
                temps = LanguageBD(ToolStrip1.Items(ie).Tag)
                If Trim(temps) <> "" Then ToolStrip1.Items(ie).Text = temps
            End If
        Next
        For ie = 0 To Me.ToolStripDropDownButton1.DropDownItems.Count - 1
            If Me.ToolStripDropDownButton1.DropDownItems(ie).Tag <> "" Then
                temps = LanguageBD(Me.ToolStripDropDownButton1.DropDownItems(ie).Tag)
                If Trim(temps) <> "" Then Me.ToolStripDropDownButton1.DropDownItems(ie).Text = temps
            End If
        Next
        Me.ToolStripMenuItem1.Text = LanguageBD(192) & ":"
        Me.ToolStripMenuItem2.Text = LanguageBD(163)
        FormResized()
    End Sub

    ''' <summary>
    ''' Puts the current search text at the top of ComboBox1's history, removes older entries equal
    ''' to it ignoring case and surrounding spaces, keeps at most ten, and writes all ten INI slots
    ''' "0" to "9". Blank text and the gray placeholder are never stored. Example: history "a","B"
    ''' with text "b" gives "b","a","B" after the insert; the backward pass removes "B", leaving
    ''' "b","a".
    ''' </summary>
    Private Function AddHistorySearchBox(Optional ByVal ItsClear As Boolean = False) As Boolean
        On Error Resume Next
        If Len(Me.ComboBox1.Text.Trim) = 0 Then Exit Function
        If Me.ComboBox1.ForeColor = Color.Gray Then Exit Function '' След.

        '' Дабавляем
        Me.ComboBox1.Items.Insert(0, Me.ComboBox1.Text)  '' а затем вставляем

        Dim i As Integer '' Проверяем на дубликаты
        If (Me.ComboBox1.Items.Count > 1) Then
            ' Runs from the end down to index 1 so RemoveAt does not shift entries the loop has
            ' yet to visit; index 0 is the new entry itself.
            For i = Me.ComboBox1.Items.Count - 1 To 1 Step -1                '' Определяем
                If Me.ComboBox1.Items.Item(0).ToString.Trim.ToLower = Me.ComboBox1.Items.Item(i).ToString.Trim.ToLower Then
                    Me.ComboBox1.Items.RemoveAt(i)  '' Убиваем дубликат
                End If
            Next
        End If
        ' At most one entry was added, so one removal from the end brings the list back to ten.
        If Me.ComboBox1.Items.Count > 10 Then
            Me.ComboBox1.Items.RemoveAt(Me.ComboBox1.Items.Count - 1)
        End If

        ' When ItsClear is True the combo's text is left as it is; otherwise it is set to the
        ' newly stored entry.
        If ItsClear = False Then
            Me.ComboBox1.Text = Me.ComboBox1.Items(0).ToString
        End If

        ' Slots with no entry are written empty so a shorter history does not leave stale values
        ' from an earlier save.
        For i = 0 To 9
            If (Me.ComboBox1.Items.Count - 1) < i Then
                writeINI(AppPath(False) & ConfPatch, "SearchInReg", CStr(i), "", False)
            Else
                writeINI(AppPath(False) & ConfPatch, "SearchInReg", CStr(i), Me.ComboBox1.Items.Item(i).ToString, False)
            End If
        Next
    End Function

    ''' <summary>
    ''' Loads up to ten stored search strings from slots "0" to "9" in slot order, skipping blank
    ''' slots, so the newest entry comes first again.
    ''' </summary>
    Private Function GetHistorySearchBox() As Boolean
        On Error Resume Next
        Dim item As String
        Dim i As Integer

        For i = 0 To 9
            item = sGetINI(AppPath(False) & ConfPatch, "SearchInReg", CStr(i), "")
            If (Len(item.Trim) > 0) Then
                Me.ComboBox1.Items.Add(item)
            End If
        Next

    End Function


    ''' <summary>
    ''' Same procedure as AddHistorySearchBox for the subkey box ComboBox2, stored in slots "10" to
    ''' "19" of the same INI section so the two histories never overlap.
    ''' </summary>
    Private Function AddHistoryPatchBox(Optional ByVal ItsClear As Boolean = False) As Boolean
        On Error Resume Next

        If Len(Me.ComboBox2.Text.Trim) = 0 Then Exit Function
        If Me.ComboBox2.ForeColor = Color.Gray Then Exit Function '' След. ЭлементНе выполнялся?!

        '' Дабавляем
        Me.ComboBox2.Items.Insert(0, Me.ComboBox2.Text)  '' а затем вставляем

        Dim i As Integer '' Проверяем на дубликаты
        If (Me.ComboBox2.Items.Count > 1) Then
            For i = Me.ComboBox2.Items.Count - 1 To 1 Step -1                '' Определяем
                If Me.ComboBox2.Items.Item(0).ToString.Trim.ToLower = Me.ComboBox2.Items.Item(i).ToString.Trim.ToLower Then
                    Me.ComboBox2.Items.RemoveAt(i)  '' Убиваем дубликат
                End If
            Next
        End If
        If Me.ComboBox2.Items.Count > 10 Then
            Me.ComboBox2.Items.RemoveAt(Me.ComboBox2.Items.Count - 1)
        End If

        If ItsClear = False Then
            Me.ComboBox2.Text = Me.ComboBox2.Items(0).ToString
        End If

        ' The slot number is offset by 10, so slot "10" holds the newest subkey.
        For i = 0 To 9
            If (Me.ComboBox2.Items.Count - 1) < i Then
                writeINI(AppPath(False) & ConfPatch, "SearchInReg", CStr(i + 10), "", False)
            Else
                writeINI(AppPath(False) & ConfPatch, "SearchInReg", CStr(i + 10), Me.ComboBox2.Items.Item(i).ToString, False)
            End If
        Next

    End Function

    ''' <summary>
    ''' Reads the subkey history back from slots "10" to "19", skipping blanks.
    ''' </summary>
    Private Function GetHistoryPatchBox() As Boolean
        On Error Resume Next
        Dim item As String
        Dim i As Integer

        For i = 0 To 9
            item = sGetINI(AppPath(False) & ConfPatch, "SearchInReg", CStr(i + 10), "")
            If (Len(item.Trim) > 0) Then
                Me.ComboBox2.Items.Add(item)
            End If
        Next

    End Function

    Delegate Sub AddText(text As String)
    ''' <summary>
    ''' Sets the status label text from any thread: off the UI thread it re-invokes itself through
    ''' StatusStripName, which must already be assigned, and on the UI thread it writes
    ''' ToolStripStatusLabel1 directly.
    ''' </summary>
    Public Sub WriteText(text As String)
        If StatusStripName.InvokeRequired = True Then
            Dim x As New AddText(AddressOf WriteText)
            Me.StatusStripName.Invoke(x, text)
        Else
            Me.ToolStripStatusLabel1.Text = text
        End If
    End Sub

    Delegate Sub writeLV(text As String, text1 As String, text2 As String, text3 As String, Tags As String, ItsValuLalue As Boolean)
    ''' <summary>
    ''' Appends one result row to ListViewName, marshalling to the UI thread the same way as
    ''' WriteText. Each row gets icon 17, the key path as its text, then name, value and type
    ''' columns, the given Tag ("7" marks a key row for backup and delete), a Name equal to its
    ''' index and an indent of one. With ItsValuLalue True the row is dropped when its first three
    ''' columns equal those of the last row in ListView6.
    ''' </summary>
    Public Sub AddItem(text As String, text1 As String, text2 As String, text3 As String, tags As String, ItsValuLalue As Boolean)
        If ListViewName.InvokeRequired = True Then
            Dim x As New writeLV(AddressOf AddItem)
            Me.ListViewName.Invoke(x, text, text1, text2, text3, tags, ItsValuLalue)
        Else
            If ItsValuLalue = False Then

                Me.ListViewName.Items.Add(text, 17)
                ' SubItems.Add creates a subitem whose text is replaced at once, so the number
                ' passed only fills it until then.
                Me.ListViewName.Items(Me.ListViewName.Items.Count - 1).SubItems.Add(1).Text = text1
                Me.ListViewName.Items(Me.ListViewName.Items.Count - 1).SubItems.Add(2).Text = text2
                Me.ListViewName.Items(Me.ListViewName.Items.Count - 1).SubItems.Add(3).Text = text3
                Me.ListViewName.Items(Me.ListViewName.Items.Count - 1).Tag = tags
                ' Name is the string form of the row's index at the time it was added.
                Me.ListViewName.Items(Me.ListViewName.Items.Count - 1).Name = Me.ListViewName.Items.Count - 1
                Me.ListViewName.Items(Me.ListViewName.Items.Count - 1).IndentCount = 1
            Else
                ' ExistFindValue ends at 11 only if key path, value name and value all match the
                ' last row; 1 is an intermediate state. Example: two consecutive hits for the same
                ' key, name and value leave a single row, while the same key and name with a
                ' different value add a second row.
                Dim ExistFindValue As Integer = 0
                If Me.ListView6.Items.Count > 0 Then
                    If Me.ListView6.Items(Me.ListView6.Items.Count - 1).SubItems.Item(0).Text = text Then
                        ExistFindValue = 1
                    End If
                End If
                If ExistFindValue = 1 Then
                    If Me.ListView6.Items(Me.ListView6.Items.Count - 1).SubItems.Item(1).Text = text1 Then
                        ExistFindValue = 1
                    Else
                        ExistFindValue = 0
                    End If
                End If

                If ExistFindValue = 1 Then
                    If Me.ListView6.Items(Me.ListView6.Items.Count - 1).SubItems.Item(2).Text = text2 Then
                        ExistFindValue = 11
                    End If
                End If

                If ExistFindValue = 11 Then
                Else '' ItsValuLalue 
                    Me.ListViewName.Items.Add(text, 17)
                    Me.ListViewName.Items(Me.ListViewName.Items.Count - 1).SubItems.Add(1).Text = text1
                    Me.ListViewName.Items(Me.ListViewName.Items.Count - 1).SubItems.Add(2).Text = text2
                    Me.ListViewName.Items(Me.ListViewName.Items.Count - 1).SubItems.Add(3).Text = text3
                    Me.ListViewName.Items(Me.ListViewName.Items.Count - 1).Tag = tags
                    Me.ListViewName.Items(Me.ListViewName.Items.Count - 1).Name = Me.ListViewName.Items.Count - 1
                    Me.ListViewName.Items(Me.ListViewName.Items.Count - 1).IndentCount = 1
                End If

            End If
            ' StatusStripName is assigned right before WriteText, which reads it first.
            Me.StatusStripName = Me.StatusStrip1
            Me.WriteText(LanguageBD(164) & " " & Me.ListView6.Items.Count)
        End If
    End Sub

    ''' <summary>
    ''' Builds the toolbar and columns, applies language and saved settings, then centres the window
    ''' over Form1's client area. SetLanguage and GetSetting change ComboBox5's selection while
    ''' LoadOk is still False, so those changes are not written back to the INI.
    ''' </summary>
    Private Sub Form15_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        Me.Icon = Form1.Icon
        LoadOk = False

        ' Captured before SetWinStyle ever changes the style, so it is the list's original
        ' extended style.
        Me.LVDefStyle = SendMessage(Me.ListView6.Handle, LVM_GETEXTENDEDLISTVIEWSTYLE, 0, 0)

        ' Button32 copies the look of Form1's scan button.
        Me.Button32.BackgroundImage = Form1.ScanButton.BackgroundImage
        Me.Button32.Image = Form1.ScanButton.Image
        Me.Button32.ForeColor = Form1.ScanButton.ForeColor
        Me.Button32.Padding = Form1.ScanButton.Padding
        Me.Button32.FlatAppearance.BorderSize = Form1.ScanButton.FlatAppearance.BorderSize
        Me.Button32.FlatAppearance.BorderColor = Form1.ScanButton.FlatAppearance.BorderColor

        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)

        ToolStripManager.Renderer = New MyToolStripRenderer

        ' Wrapping a control in a ToolStripControlHost lets it sit on ToolStrip1 among the real
        ' toolstrip items; each margin leaves 15 pixels after the control.
        CTRLname2 = New ToolStripControlHost(Button32)
        CTRLname2.Margin = New System.Windows.Forms.Padding(0, 1, 15, 2)
        CTRLname1 = New ToolStripControlHost(ComboBox1)
        CTRLname1.Margin = New System.Windows.Forms.Padding(0, 1, 15, 2)
        CTRLname5 = New ToolStripControlHost(CheckBox22)
        CTRLname5.Margin = New System.Windows.Forms.Padding(0, 1, 15, 2)

        ' Inserting at fixed indexes 0 to 11 sets the left-to-right order: Button32, the
        ' check-all, uncheck-all and delete buttons, the options dropdown, the clear split button,
        ' then the search combo and the whole-words box.
        Me.ToolStrip1.Items.Insert(0, CTRLname2)
        Me.ToolStrip1.Items.Insert(1, ToolStripSeparator1)
        Me.ToolStrip1.Items.Insert(2, ToolStripButton2)
        Me.ToolStrip1.Items.Insert(3, ToolStripButton3)
        Me.ToolStrip1.Items.Insert(4, ToolStripSeparator2)
        Me.ToolStrip1.Items.Insert(5, ToolStripButton1)
        Me.ToolStrip1.Items.Insert(6, ToolStripSeparator3)
        Me.ToolStrip1.Items.Insert(7, ToolStripDropDownButton1)
        Me.ToolStrip1.Items.Insert(8, ToolStripSeparator4)
        Me.ToolStrip1.Items.Insert(9, ToolStripSplitButton1)
        Me.ToolStrip1.Items.Insert(10, CTRLname1)
        Me.ToolStrip1.Items.Insert(11, CTRLname5)

        Me.ListView6.Columns.Clear()
        ' Four columns: key path, value name, value and type. Column 2, the value, is the one
        ' later resized to fill the remaining width.
        Me.ListView6.Columns.Add(New ColHeader("Key", 400, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
        Me.ListView6.Columns.Add(New ColHeader("Name", 200, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
        Me.ListView6.Columns.Add(New ColHeader("Value", 70, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
        Me.ListView6.Columns.Add(New ColHeader("Type", 85, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
        Me.ListView6.SmallImageList = Form1.ImageList2
        If OStype = 5 Then '' XP
            Me.ListView6.Width = Me.ListView6.Width + XPsize
        End If

        Me.SetLanguage()
        GetSetting()
        ' The value column takes whatever width the other three leave, minus 25. Example: an
        ' 800-pixel list with columns of 400, 200 and 85 gives 800 - 400 - 200 - 85 - 25 = 90.
        Me.ListView6.Columns(2).Width = Me.ListView6.Width - Me.ListView6.Columns.Item(0).Width - Me.ListView6.Columns.Item(1).Width - Me.ListView6.Columns.Item(3).Width - 25
        GetHistorySearchBox()
        GetHistoryPatchBox()

        ' Centres the form over Form1's client area on screen, or over the working area of the
        ' current screen if there is no Form1. Example: an area starting at x 100 and 1000 wide,
        ' with a 600-wide form, gives x = 100 + (1000 - 600) \ 2 = 300.
        Dim areaRect As Rectangle
        Dim mainForm As Form = Form1
        If mainForm IsNot Nothing Then
            areaRect = mainForm.RectangleToScreen(mainForm.ClientRectangle)
        Else
            areaRect = System.Windows.Forms.Screen.FromPoint(Me.Location).WorkingArea
        End If
        Dim Screen_X As Integer = areaRect.Left + (areaRect.Width - Me.Width) \ 2
        Dim Screen_Y As Integer = areaRect.Top + (areaRect.Height - Me.Height) \ 2
        Me.Location = New Point(Screen_X, Screen_Y)

        ' From here on, ComboBox5 changes are saved.
        LoadOk = True
        SetTheme(Me, CurTypeTheme, False)
        ' When SetColorTheme is not 1, the form and the controls drawn over the list get a light
        ' background.
        If SetColorTheme <> 1 Then
            Me.BackColor = Color.WhiteSmoke
            Me.ProgressBar1.BackColor = Color.WhiteSmoke
            Me.Label41.BackColor = Color.WhiteSmoke
        End If

        ' Starts the search box in placeholder mode: gray text from LanguageBD(394), with TextT1
        ' reset after the text assignment so the first focus clears it.
        Me.ComboBox1.ForeColor = Color.Gray
        Me.ComboBox1.Text = LanguageBD(394)
        Me.TextT1 = 0

        UI.SetFont(15, CInt(Val(SettingAPP(71))), CInt(Val(SettingAPP(84))))
    End Sub
    ''' <summary>
    ''' Loads the SearchInReg INI options into SettingAPP and onto the menu items and check box. It
    ''' also decides admin mode and, without admin rights, stores the user's SID for
    ''' ListView6_ItemCheck.
    ''' </summary>
    Public Sub GetSetting()
        If IsAdm() = True Then
            admT = True
        Else
            SidU = GetCurUserSid.ToLower
            admT = False
        End If

        ' A saved root of 1 to 5 is kept. Anything else, including 0 (all hives) and unreadable
        ' text, gives 0 for an admin and 2 for others. Example: a stored "0" keeps all hives for
        ' an admin but selects HKEY_CURRENT_USER for a standard user. Str adds a leading space for
        ' positive numbers, which Val ignores when the value is read back.
        Dim ROOTX As Integer = CInt(Val(sGetINI(AppPath(False) & ConfPatch, "SearchInReg", "Root", "2")))
        If ROOTX > 0 And ROOTX < 6 Then
            SettingAPP(35) = Str(ROOTX)
        Else
            If IsAdm() = True Then
                SettingAPP(35) = "0"
            Else
                SettingAPP(35) = "2"
            End If
        End If


        ' Each option is only switched on here: an INI value of "1" sets the SettingAPP slot to
        ' "1", while any other value leaves the slot as it was. By default, strings, expand
        ' strings, key names, value names and NotDelR are on when the key is missing.
        If sGetINI(AppPath(False) & ConfPatch, "SearchInReg", "SearchBynary", "0") = "1" Then SettingAPP(36) = "1"
        If sGetINI(AppPath(False) & ConfPatch, "SearchInReg", "SearchMultyString", "0") = "1" Then SettingAPP(37) = "1"
        If sGetINI(AppPath(False) & ConfPatch, "SearchInReg", "SearchExpandString", "1") = "1" Then SettingAPP(38) = "1"
        If sGetINI(AppPath(False) & ConfPatch, "SearchInReg", "SearchQWord", "0") = "1" Then SettingAPP(39) = "1"
        If sGetINI(AppPath(False) & ConfPatch, "SearchInReg", "SearchDWord", "0") = "1" Then SettingAPP(40) = "1"
        If sGetINI(AppPath(False) & ConfPatch, "SearchInReg", "SearchString", "1") = "1" Then SettingAPP(41) = "1"

        If sGetINI(AppPath(False) & ConfPatch, "SearchInReg", "SearchInKey", "1") = "1" Then SettingAPP(42) = "1"
        If sGetINI(AppPath(False) & ConfPatch, "SearchInReg", "SearchInValName", "1") = "1" Then SettingAPP(43) = "1"

        If sGetINI(AppPath(False) & ConfPatch, "SearchInReg", "SearchWholeWords", "0") = "1" Then SettingAPP(44) = "1"
        If sGetINI(AppPath(False) & ConfPatch, "SearchInReg", "NotDelR", "1") = "1" Then SettingAPP(16) = "1"
        Me.ToolStripStatusLabel1.Text = LanguageBD(164) & " 0"

        ' Setting the index raises ComboBox5_SelectedIndexChanged, which does nothing while LoadOk
        ' is False during Form15_Load.
        Me.ComboBox5.SelectedIndex = CInt(Val(SettingAPP(35)))
        '' 0=AllRoot' 1=HKEY_CLASSES_ROOT' 2=HKEY_CURRENT_USER' 3 = HKEY_LOCAL_MACHINE '4 = HKEY_USERS '5 = HKEY_CURRENT_CONFIG
        If SettingAPP(36) = "1" Then Me.BinaryToolStripMenuItem.CheckState = CheckState.Checked
        ' Checking an item raises its CheckedChanged handler, which writes the same "1" back to
        ' the INI; items are never unchecked here.
        If SettingAPP(37) = "1" Then Me.MultyStringToolStripMenuItem.CheckState = CheckState.Checked
        If SettingAPP(38) = "1" Then Me.ExpandStringToolStripMenuItem.CheckState = CheckState.Checked
        If SettingAPP(39) = "1" Then Me.QWordToolStripMenuItem.CheckState = CheckState.Checked
        If SettingAPP(40) = "1" Then Me.DWordToolStripMenuItem.CheckState = CheckState.Checked
        If SettingAPP(41) = "1" Then Me.StringToolStripMenuItem.CheckState = CheckState.Checked

        If SettingAPP(42) = "1" Then Me.KeyNameToolStripMenuItem.CheckState = CheckState.Checked
        If SettingAPP(43) = "1" Then Me.ValueNameToolStripMenuItem.CheckState = CheckState.Checked
        If SettingAPP(16) = "1" Then Me.ToolStripMenuItem2.CheckState = CheckState.Checked
        If SettingAPP(44) = "1" Then Me.CheckBox22.CheckState = CheckState.Checked

        ProgressBar1.ForeColor = Form1.ProgressBar2.ForeColor
    End Sub

    ''' <summary>
    ''' Turns each hit from the search object into a row in ListView6. Key-name hits get type "Key"
    ''' and Tag "7". Value-name hits show the value's type and are always added. Value-data hits are
    ''' limited to six listed types and pass True, so a repeat of the last row is skipped.
    ''' Multi-string parts, joined by "‡|‡" in the reported value, are shown joined by ", ".
    ''' </summary>
    Private Sub VMRegManualFind_SearchFound(ByVal sRootKey As String, ByVal sKey As String, ByVal sValueName As String, ByVal sValue As Object, ByVal lFound As VReg.FOUND_WHERE, vType As String, TrN As Integer) Handles VMRegManualFind.SearchFound
        On Error Resume Next
        ' A "*" value name or value is shown as an empty cell.
        If sValueName = "*" Then sValueName = ""
        If sValue = "*" Then sValue = ""
        Select Case lFound
            Case VReg.FOUND_WHERE.FOUND_IN_KEY_NAME
                Me.ListViewName = Me.ListView6
                Me.AddItem(sRootKey & "\" & sKey, sValueName, sValue, "Key", "7", False)
            Case VReg.FOUND_WHERE.FOUND_IN_VALUE_NAME
                If LCase(vType) = "multistring" Then
                    sValue = Replace(sValue.ToString, "‡|‡", ", ")
                End If
                Me.ListViewName = Me.ListView6
                Me.AddItem(sRootKey & "\" & sKey, sValueName, sValue, vType, "", False)
            Case VReg.FOUND_WHERE.FOUND_IN_VALUE_VALUE
                Select Case LCase(vType)
                    Case "string"
                    Case "binary"
                    Case "dword"
                    Case "qword"
                    Case "multistring"
                        sValue = Replace(sValue.ToString, "‡|‡", ", ")
                    Case "expandstring"
                    ' Value-data hits of any type other than the six above are not listed.
                    Case Else
                        Exit Sub
                End Select
                Me.ListViewName = Me.ListView6
                Me.AddItem(sRootKey & "\" & sKey, sValueName, sValue, vType, "", True)
        End Select
    End Sub

    ''' <summary>
    ''' Writes the checked rows to a new backup file; ToolStripButton1_Click calls it before
    ''' DeleteSearchInReg. On entry vBackUPpath must hold the backup folder, and on exit it holds
    ''' the chosen file path. The Data section gets Count, Date and Time, and each row goes through
    ''' SaveRegBackUP as either a key or a value.
    ''' </summary>
    Function CreateBackupSearchInRegV() As Integer
        On Error Resume Next
        If InitFileEX(AppPath(False) & "Backup") = False Then Call My.Computer.FileSystem.CreateDirectory(AppPath(False) & "Backup")
        RestoreFirst = 0
        Dim i As Integer
        Dim ir As Integer
        Dim Counts As Integer = 0
        Dim BackupN As String
        Dim vsp() As String
        Dim RootM As String
        Dim Keys As String
        Dim Root As RegistryHive
        Dim VVER As Integer = 0
        BackupN = vBackUPpath
        ir = 20000
        ' Picks the first unused name. Example: with no backups, the unnumbered "Search In
        ' Registry.Backup" is used; once that exists, the next run gets "Search In Registry
        ' 0.Backup", then "Search In Registry 1.Backup", and so on.
        For i = 0 To ir
            If InitFileEX(BackupN & "\" & "Search In Registry " & i.ToString & ".Backup") = False Then
                If i = 0 Then
                    If InitFileEX(BackupN & "\" & "Search In Registry.Backup") = False Then
                        vBackUPpath = BackupN & "\" & "Search In Registry.Backup"
                    Else
                        vBackUPpath = BackupN & "\" & "Search In Registry " & i.ToString & ".Backup"
                    End If
                Else
                    vBackUPpath = BackupN & "\" & "Search In Registry " & i.ToString & ".Backup"
                End If
                Exit For
            End If
            If i > 99999 Then
                Exit For
            End If
        Next i


        ' Count is written as 0 first and overwritten with the real number after the rows are
        ' saved.
        writeINI(vBackUPpath, "Data", "Count", "0", False)
        writeINI(vBackUPpath, "Data", "Date", Format$(Now, "dd.MM.yyyy"), False)
        writeINI(vBackUPpath, "Data", "Time", Format$(Now, "H:mm:ss"), False)


        ' Walks the list from the bottom, the same order DeleteSearchInReg uses.
        For ir = Me.ListView6.Items.Count - 1 To 0 Step -1
            If Me.ListView6.Items(ir).Checked = True Then
                If Me.ListView6.Items(ir).Tag = "7" Then '' проверяем - Если это ключ
                    ' With SettingAPP(16) at "1", a key row is saved only if GetRegCount finds no
                    ' subkeys under it; with any other setting every checked key row is saved.
                    ' Counts still includes key rows skipped here.
                    If SettingAPP(16) = "1" Then
                        Keys = Me.ListView6.Items(ir).Text
                        ' The first path segment names the hive and the rest is the key path.
                        ' Example: "HKEY_CURRENT_USER\Software\Foo" gives root "HKEY_CURRENT_USER"
                        ' and key "Software\Foo".
                        vsp = Split(Keys, "\")
                        RootM = vsp(0)
                        Keys = Keys.Substring(vsp(0).Length + 1)
                        Select Case UCase(RootM)
                            Case "HKEY_CLASSES_ROOT"
                                Root = RegistryHive.ClassesRoot
                            Case "HKEY_LOCAL_MACHINE"
                                Root = RegistryHive.LocalMachine
                            Case "HKEY_CURRENT_USER"
                                Root = RegistryHive.CurrentUser
                            Case "HKEY_USERS"
                                Root = RegistryHive.Users
                            Case "HKEY_CURRENT_CONFIG"
                                Root = RegistryHive.CurrentConfig
                        End Select
                        If GetRegCount(Root, Keys, GetCountType.Regkeys) > 0 Then

                        Else
                            SaveRegBackUP(vBackUPpath, Me.ListView6.Items(ir).Text, False, "", "", False, 0)
                            ' VVER records that at least one entry went into the file.
                            VVER = 1
                        End If
                    Else ''Пустой ключ
                        SaveRegBackUP(vBackUPpath, Me.ListView6.Items(ir).Text, False, "", "", False, 0)
                        VVER = 1

                    End If
                Else
                    ' A multi-string is shown with its parts joined by ", "; the backup keeps them joined by "‡|‡".
                    SaveRegBackUP(vBackUPpath, Me.ListView6.Items(ir).Text, True, Me.ListView6.Items(ir).SubItems.Item(1).Text, If(LCase(Me.ListView6.Items(ir).SubItems.Item(3).Text) = "multistring", Replace(Me.ListView6.Items(ir).SubItems.Item(2).Text, ", ", "‡|‡"), Me.ListView6.Items(ir).SubItems.Item(2).Text), False, 0)
                    VVER = 1
                End If
                Counts = Counts + 1
            End If
        Next ir

        writeINI(vBackUPpath, "Data", "Count", Counts.ToString, False)

        ' If nothing was saved, the file holding only the Data header is removed.
        If VVER = 0 Then
            My.Computer.FileSystem.DeleteFile(vBackUPpath)
        End If
    End Function

    ''' <summary>
    ''' Removes each checked row's key or value from the registry and then drops the row from
    ''' ListView6. Key rows (Tag "7") go to DelRegKeys with False when SettingAPP(16) is "1" and
    ''' with True otherwise. Value rows pass the key path and the value name from column 1. The row
    ''' is removed after the call without checking its outcome.
    ''' </summary>
    Public Function DeleteSearchInReg() As Integer
        On Error Resume Next
        Dim i As Integer
        ' Counting down keeps RemoveAt from shifting rows not yet visited.
        For i = Me.ListView6.Items.Count - 1 To 0 Step -1
            If Me.ListView6.Items(i).Checked = True Then
                If Me.ListView6.Items(i).Tag = "7" Then '' проверяем - Если это ключ
                    If SettingAPP(16) = "1" Then
                        DelRegKeys(Me.ListView6.Items(i).Text, False)
                    Else
                        DelRegKeys(Me.ListView6.Items(i).Text, True)
                    End If
                Else
                    DelRegValue(Me.ListView6.Items(i).Text, Me.ListView6.Items(i).SubItems.Item(1).Text)
                End If
                Me.ListView6.Items.RemoveAt(i)
            End If
        Next i


    End Function

    ''' <summary>
    ''' Animates Label41 as the hive name followed by zero to three dots, one step per tick.
    ''' Example: with templbl2 "HKEY_USERS", four ticks show "HKEY_USERS", "HKEY_USERS.",
    ''' "HKEY_USERS.." and "HKEY_USERS..." before the counter wraps back to 0.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If CurDot1 >= 4 Then CurDot1 = 0
        Select Case CurDot1
            Case 0
                Me.Label41.Text = Me.templbl2
            Case 1
                Me.Label41.Text = Me.templbl2 & "."
            Case 2
                Me.Label41.Text = Me.templbl2 & ".."
            Case 3
                Me.Label41.Text = Me.templbl2 & "..."
        End Select
        CurDot1 = CurDot1 + 1
    End Sub

    ''' <summary>
    ''' Keeps SettingAPP(44) and the INI key SearchWholeWords in step with the whole-words box;
    ''' Button32_Click reads the box itself when it builds the search flags.
    ''' </summary>
    Private Sub CheckBox22_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox22.CheckedChanged
        If Me.CheckBox22.CheckState = CheckState.Checked Then
            SettingAPP(44) = "1"
            writeINI(AppPath(False) & ConfPatch, "SearchInReg", "SearchWholeWords", "1", False)
        Else
            SettingAPP(44) = "0"
            writeINI(AppPath(False) & ConfPatch, "SearchInReg", "SearchWholeWords", "0", False)
        End If
    End Sub

    ''' <summary>
    ''' A click on the column sorted last passes True, False to LVSorts, and a click on a different
    ''' column passes False, True; the column is then remembered. Button32_Click resets the
    ''' remembered column to -1 at each new scan, so the first click after a scan takes the second
    ''' form.
    ''' </summary>
    Private Sub ListView6_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListView6.ColumnClick
        If Sorters.LastF15LV6Column = e.Column Then
            Sorters.LVSorts(Me.ListView6, Me.ListView6.Columns(e.Column), e.Column, True, False)
        Else
            Sorters.LVSorts(Me.ListView6, Me.ListView6.Columns(e.Column), e.Column, False, True)
        End If

        Sorters.LastF15LV6Column = e.Column
    End Sub

    ''' <summary>
    ''' Without admin rights, rows outside these areas cannot be checked. HKEY_CURRENT_USER is
    ''' always allowed. HKEY_USERS is allowed only under the current user's SID, compared in lower
    ''' case on both sides. HKEY_CLASSES_ROOT is allowed only when InitKey confirms the key;
    ''' every other hive is refused.
    ''' </summary>
    Private Sub ListView6_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles ListView6.ItemCheck
        If Not admT Then
            Dim key As String = ListView6.Items(e.Index).Text.ToLower
            Dim Root As String = GetRootPath(key)

            Select Case Root
                Case "hkey_classes_root"
                    If Not InitKey(ERegistryPossibleRoots.HKEY_CLASSES_ROOT, GetKeyPath(key)) Then
                        ' Setting NewValue in ItemCheck cancels the check before the state
                        ' changes, so ItemChecked sees no checked row.
                        e.NewValue = CheckState.Unchecked
                    End If
                Case "hkey_current_user"

                Case "hkey_users"
                    If Not key.StartsWith("hkey_users\" & SidU) Then
                        e.NewValue = CheckState.Unchecked
                    End If
                Case Else
                    e.NewValue = CheckState.Unchecked
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the status text and enables delete (ToolStripButton1) and uncheck-all
    ''' (ToolStripButton3) only while some row is checked; with none checked, check-all
    ''' (ToolStripButton2) follows whether the list has rows. The handler is skipped during a scan
    ''' and during bulk checking.
    ''' </summary>
    Private Sub ListView6_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles ListView6.ItemChecked
        If ManualFindScannStatus = 0 Then
            If IsManualSSelAll = 0 Then
                If Me.ListView6.CheckedItems.Count > 0 Then
                    Me.ToolStripStatusLabel1.Text = LanguageBD(164) & " " & Me.ListView6.Items.Count & " | " & LanguageBD(162) & " " & Me.ListView6.CheckedItems.Count ''"Выделено:"
                    Me.ToolStripButton1.Enabled = True
                    Me.ToolStripButton3.Enabled = True
                Else
                    Me.ToolStripStatusLabel1.Text = LanguageBD(164) & " " & Me.ListView6.Items.Count
                    Me.ToolStripButton1.Enabled = False
                    Me.ToolStripButton3.Enabled = False

                    If Me.ListView6.Items.Count > 0 Then
                        Me.ToolStripButton2.Enabled = True
                    Else
                        Me.ToolStripButton2.Enabled = False
                    End If

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens regedit at the double-clicked row's key: a running regedit is closed first, the key
    ''' path is written to the LastKey value regedit reads when it starts, and regedit is launched.
    ''' Before Windows major version 6, the path is prefixed with "My Computer\".
    ''' </summary>
    Private Sub ListView6_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ListView6.MouseDoubleClick
        On Error Resume Next
        ' Only the first matching process is killed.
        For Each proc As Process In Process.GetProcessesByName("regedit")
            If LCase(proc.ProcessName) = LCase("regedit") Then
                proc.Kill()
                Exit For
            End If
        Next proc

        If CInt(Val(GetOSv)) >= 6 Then  ''Vista+
            SetRegValue(RegistryHive.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Applets\Regedit", "LastKey", Me.ListView6.Items(Me.ListView6.SelectedIndices(0)).Text, RegistryValueKind.String)
        Else ''2003 - xp
            SetRegValue(RegistryHive.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Applets\Regedit", "LastKey", "My Computer\" & Me.ListView6.Items(Me.ListView6.SelectedIndices(0)).Text, RegistryValueKind.String)
        End If
        System.Diagnostics.Process.Start("regedit.exe")
    End Sub

    ''' <summary>
    ''' When OStype is above 5, draws a two-pixel LineColor border around every borderless ListView
    ''' on the form; nothing is drawn while ListView6 is hidden during a scan.
    ''' </summary>
    Private Sub Form15_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        If OStype > 5 Then
            If Me.ListView6.Visible = False Then Exit Sub
            Dim gfx As Graphics = e.Graphics
            Dim boarderPen As New Pen(LineColor, 2)
            For Each c As Control In Me.Controls
                If TypeOf c Is ListView Then
                    If CType(c, ListView).BorderStyle = BorderStyle.None Then
                        gfx.DrawRectangle(boarderPen, New Rectangle(c.Location, c.Size))
                    End If
                End If
            Next
            boarderPen.Dispose()
        End If
    End Sub

    Private Sub Form15_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        FormResized()
    End Sub
    ''' <summary>
    ''' Recomputes the value column width as in Form15_Load and centres ProgressBar1 and Label41
    ''' over ListView6, with the bar at mid-height and the label 22 pixels above it. Example: a list
    ''' at left 10 and 800 wide with a 300-wide bar puts the bar at 10 + 400 - 150 = 260.
    ''' </summary>
    Private Function FormResized() As Boolean
        Me.ListView6.Columns(2).Width = Me.ListView6.Width - Me.ListView6.Columns.Item(0).Width - Me.ListView6.Columns.Item(1).Width - Me.ListView6.Columns.Item(3).Width - 25
        Me.ProgressBar1.Top = Me.ListView6.Top + Me.ListView6.Height \ 2
        Me.ProgressBar1.Left = Me.ListView6.Left + Me.ListView6.Width \ 2 - Me.ProgressBar1.Width \ 2

        Me.Label41.Left = Me.ListView6.Left + Me.ListView6.Width \ 2 - Me.Label41.Width \ 2
        Me.Label41.Top = Me.ProgressBar1.Top - 22
    End Function

    ''' <summary>
    ''' Start and Stop share this button, and ManualFindScannStatus decides which runs. Stop ends
    ''' list updating, stops and drops the search object and restores the controls. Start saves both
    ''' histories, clears the list, builds one VReg with the chosen match options and runs it for
    ''' the selected hive or for all five in turn. Both paths finish in the shared tail after the If
    ''' block.
    ''' </summary>
    Private Sub Button32_Click(sender As Object, e As EventArgs) Handles Button32.Click '' Скан -
        On Error Resume Next
        ' Moving focus off the combo boxes raises ComboBox1_LostFocus first, which turns a blank
        ' entry back into the gray placeholder that the next check rejects.
        Button32.Focus()
        Me.Focus()

        If ComboBox1.ForeColor = Color.Gray Then Exit Sub '' След.
        templbl2 = ""
        Label41.Text = ""
        Dim i As Integer
        Dim SCtype As VReg.SEARCH_FLAGS

        If ManualFindScannStatus = 1 Then

            Me.Label41.Visible = False
            Me.Timer1.Enabled = False
            Me.Timer2.Enabled = False

            Me.ListView6.EndUpdate()
            Me.ListView6.ResumeLayout()


            Me.ManualFindScannStatus = 0 '' Остановка сканирования

            Me.VMRegManualFind.StopSearch()
            Me.VMRegManualFind = Nothing
            Me.Button32.Text = LanguageBD(129) '' "#Запуск Сканирования"
            Me.ComboBox1.Enabled = True
            Me.ComboBox2.Enabled = True
            Me.ToolStripSplitButton1.Enabled = True
            Me.ProgressBar1.Visible = False
            SetWinStyle(0)

            If Me.ListView6.Items.Count > 0 Then
                Me.ToolStripButton2.Enabled = True
            Else
                Me.ToolStripButton2.Enabled = False
            End If
            Me.ListView6.Visible = True

        Else
            ' The list is hidden while searching; the progress bar and label are drawn over its
            ' area.
            Me.ListView6.Visible = False
            Me.ToolStripButton1.Enabled = False
            Me.ToolStripButton3.Enabled = False
            Me.ToolStripButton2.Enabled = False
            SetWinStyle(0)

            Me.ComboBox1.Enabled = False
            Me.ComboBox2.Enabled = False
            Me.ToolStripSplitButton1.Enabled = False
            ' A blank search string restores the controls and leaves without scanning.
            If Trim(Me.ComboBox1.Text) = "" Then
                Me.ComboBox1.Enabled = True
                Me.ComboBox2.Enabled = True
                Me.ToolStripSplitButton1.Enabled = True
                Me.ProgressBar1.Visible = False
                Exit Sub
            Else


                AddHistorySearchBox() '' Добавляем в БД только непустое значение
                AddHistoryPatchBox()
                ManualSearchListLoadCoplete = 1

                Me.Button32.Text = LanguageBD(185) '' "#Остановить сканирование"
                Me.ManualFindScannStatus = 1
                Me.ToolStripStatusLabel1.Text = LanguageBD(164) & " 0"
                Me.ListView6.Items.Clear()
                ' Forgets the last sorted column so the first header click on the new results is
                ' treated as a new column.
                Sorters.LastF15LV6Column = -1

                ' The bar runs from 0 to 1000 and is moved only by Timer2_Tick as a repeating
                ' animation.
                Me.ProgressBar1.Minimum = 0
                Me.ProgressBar1.Maximum = 1000
                Me.ProgressBar1.Value = 0
                Me.ProgressBar1.Visible = True
                Me.PBa = 0


                ' A new search object per scan keeps options from a previous run from carrying
                ' over.
                Me.VMRegManualFind = Nothing
                Me.VMRegManualFind = New VReg

                ' For a single hive the root and label are set here; for All Root (index 0)
                ' nothing is set, and the loop below sets each hive in turn.
                Select Case Me.ComboBox5.SelectedIndex
                    Case 0 '' "All Root"
                    Case 1 '' "HKEY_CLASSES_ROOT"
                        VMRegManualFind.RootKey = VReg.ROOT_KEYS.HKEY_CLASSES_ROOT
                        templbl2 = "HKEY_CLASSES_ROOT"
                        Label41.Text = "HKEY_CLASSES_ROOT"
                    Case 2 '' "HKEY_CURRENT_USER"
                        VMRegManualFind.RootKey = VReg.ROOT_KEYS.HKEY_CURRENT_USER
                        templbl2 = "HKEY_CURRENT_USER"
                        Label41.Text = "HKEY_CURRENT_USER"
                    Case 3 '' "HKEY_LOCAL_MACHINE"
                        VMRegManualFind.RootKey = VReg.ROOT_KEYS.HKEY_LOCAL_MACHINE
                        templbl2 = "HKEY_LOCAL_MACHINE"
                        Label41.Text = "HKEY_LOCAL_MACHINE"
                    Case 4 '' "HKEY_USERS"
                        VMRegManualFind.RootKey = VReg.ROOT_KEYS.HKEY_USERS
                        templbl2 = "HKEY_USERS"
                        Label41.Text = "HKEY_USERS"
                    Case 5 '' "HKEY_CURRENT_CONFIG"
                        VMRegManualFind.RootKey = VReg.ROOT_KEYS.HKEY_CURRENT_CONFIG
                        templbl2 = "HKEY_CURRENT_CONFIG"
                        Label41.Text = "HKEY_CURRENT_CONFIG"
                End Select
                templbl2 = Label41.Text

                If Me.ValueNameToolStripMenuItem.CheckState = CheckState.Checked Then VMRegManualFind.ScanName = True '' 134 = #Value name
                If Me.KeyNameToolStripMenuItem.CheckState = CheckState.Checked Then VMRegManualFind.ScanKey = True '' 133 = #Key name


                ' SCtype starts with no flags and gets WHOLE_STRING only when the whole-words box
                ' is checked.
                If Me.CheckBox22.CheckState = CheckState.Checked Then SCtype = SCtype Or VReg.SEARCH_FLAGS.WHOLE_STRING  '' === "Цельные слова *"
                ' CScan becomes 1 if any value type is selected, and only then does the search
                ' look at value data.
                Dim CScan As Integer = 0 '' 135
                If Me.StringToolStripMenuItem.CheckState = CheckState.Checked Then VMRegManualFind.StringS = True : CScan = 1 '' "String"
                If Me.BinaryToolStripMenuItem.CheckState = CheckState.Checked Then VMRegManualFind.BinaryS = True : CScan = 1 '' 142 = Binary
                If Me.DWordToolStripMenuItem.CheckState = CheckState.Checked Then VMRegManualFind.DwordS = True : CScan = 1 '' 138 = DWord
                If Me.QWordToolStripMenuItem.CheckState = CheckState.Checked Then VMRegManualFind.QwordS = True : CScan = 1 '' 139 = QWord
                If Me.MultyStringToolStripMenuItem.CheckState = CheckState.Checked Then VMRegManualFind.MultyStringS = True : CScan = 1 '' 141 = MultyString
                If Me.ExpandStringToolStripMenuItem.CheckState = CheckState.Checked Then VMRegManualFind.ExpandStringS = True : CScan = 1 '' 140 =Expand String

                If CScan = 1 Then VMRegManualFind.ScanVal = True '' Если выбран чекбокс хоть одного пункта то - Ищем по Значениям !

                SetWinStyle(0)

                ' Suspending layout and drawing keeps the list from repainting for every added
                ' row; EndUpdate and ResumeLayout run when the scan ends or on Stop.
                Me.ListView6.SuspendLayout()
                Me.ListView6.BeginUpdate()

                ' Searches the five hives in the fixed order classes root, current user, local
                ' machine, users, current config, with the same options for each.
                ' ManualFindScannStatus is checked before each hive, so a Stop that sets it to 0
                ' skips the hives not yet started.
                If Me.ComboBox5.SelectedIndex = 0 Then  ''All Root'
                    For i = 0 To 4
                        If ManualFindScannStatus = 0 Then Exit For
                        Select Case i
                            Case 0
                                VMRegManualFind.RootKey = VReg.ROOT_KEYS.HKEY_CLASSES_ROOT
                                templbl2 = "HKEY_CLASSES_ROOT"
                                Label41.Text = "HKEY_CLASSES_ROOT"
                            Case 1
                                VMRegManualFind.RootKey = VReg.ROOT_KEYS.HKEY_CURRENT_USER
                                templbl2 = "HKEY_CURRENT_USER"
                                Label41.Text = "HKEY_CURRENT_USER"
                            Case 2
                                VMRegManualFind.RootKey = VReg.ROOT_KEYS.HKEY_LOCAL_MACHINE
                                templbl2 = "HKEY_LOCAL_MACHINE"
                                Label41.Text = "HKEY_LOCAL_MACHINE"
                            Case 3
                                VMRegManualFind.RootKey = VReg.ROOT_KEYS.HKEY_USERS
                                templbl2 = "HKEY_USERS"
                                Label41.Text = "HKEY_USERS"
                            Case 4
                                VMRegManualFind.RootKey = VReg.ROOT_KEYS.HKEY_CURRENT_CONFIG
                                templbl2 = "HKEY_CURRENT_CONFIG"
                                Label41.Text = "HKEY_CURRENT_CONFIG"
                        End Select
                        templbl2 = Label41.Text
                        Me.Label41.Left = Me.ListView6.Left + Me.ListView6.Width \ 2 - Me.Label41.Width \ 2
                        Me.Label41.Visible = True
                        Me.Timer1.Enabled = True
                        Me.Timer2.Enabled = True

                        ' SearchFlags, SubKey and SearchString are set again on the same object
                        ' for every hive.
                        VMRegManualFind.SearchFlags = SCtype

                        ' A gray subkey box counts as no subkey, so the search starts at the hive
                        ' root.
                        If Me.ComboBox2.ForeColor = Color.Gray Then
                            VMRegManualFind.SubKey = ""
                        Else
                            VMRegManualFind.SubKey = Me.ComboBox2.Text
                        End If

                        VMRegManualFind.SearchString = Me.ComboBox1.Text

                        VMRegManualFind.RecurseSearch = True

                        VMRegManualFind.SearchWithoutKeys = False
                        VMRegManualFind.SearchWithoutValue = True
                        VMRegManualFind.SearchThreadCount = 101
                        VMRegManualFind.DoSearch()

                        Me.Label41.Visible = False
                        Me.Timer1.Enabled = False
                        Me.Timer2.Enabled = False
                    Next
                Else


                    Label41.Left = ListView6.Left + ListView6.Width \ 2 - Label41.Width \ 2
                    Label41.Visible = True
                    Timer1.Enabled = True
                    Timer2.Enabled = True

                    VMRegManualFind.SearchFlags = SCtype

                    If Me.ComboBox2.ForeColor = Color.Gray Then
                        VMRegManualFind.SubKey = ""
                    Else
                        VMRegManualFind.SubKey = Me.ComboBox2.Text
                    End If

                    VMRegManualFind.SearchString = Me.ComboBox1.Text

                    VMRegManualFind.RecurseSearch = True

                    VMRegManualFind.SearchWithoutKeys = False
                    VMRegManualFind.SearchWithoutValue = True
                    VMRegManualFind.SearchThreadCount = 101
                    VMRegManualFind.DoSearch()


                    Me.Label41.Visible = False

                    Me.Timer1.Enabled = False
                    Me.Timer2.Enabled = False

                End If

                ' After a Stop, the stop path has already ended the update, so this block runs
                ' only when the scan finished on its own.
                If ManualFindScannStatus = 1 Then '' Если Сканирование не по Стоп
                    Me.ListView6.EndUpdate()
                    Me.ListView6.ResumeLayout()
                End If
                SetWinStyle(0)

                Me.Label41.Visible = False
                Me.Timer1.Enabled = False
                Me.Timer2.Enabled = False

                Me.ManualFindScannStatus = 0 '' Остановка сканирования при его завершении

                Me.ProgressBar1.Value = 100


                ManualSearchListLoadCoplete = 0
            End If
        End If

        ' Shared tail for both Start and Stop: restores the button text, re-enables input, shows
        ' the list and enables check-all only if rows exist.
        Me.Button32.Text = LanguageBD(129) '' "#Запуск Сканирования"
        Me.ComboBox1.Enabled = True
        Me.ComboBox2.Enabled = True
        Me.ToolStripSplitButton1.Enabled = True
        Me.ProgressBar1.Visible = False
        Me.ListView6.Visible = True
        If Me.ListView6.Items.Count > 0 Then
            Me.ToolStripButton2.Enabled = True
        Else
            Me.ToolStripButton2.Enabled = False
        End If
        Me.ListView6.EndUpdate()
        Me.ListView6.ResumeLayout()

    End Sub
    ''' <summary>
    ''' Switches from the placeholder colour to the normal one and clears the text only in
    ''' placeholder state (TextT1 of 0), so a real search string survives refocusing.
    ''' </summary>
    Private Sub ComboBox1_GotFocus(sender As Object, e As EventArgs) Handles ComboBox1.GotFocus
        Me.ComboBox1.ForeColor = TxtFontColor
        If TextT1 = 0 Then Me.ComboBox1.Text = ""
    End Sub
    ''' <summary>
    ''' Assigning the placeholder also raises this handler, which is why callers reset TextT1
    ''' afterwards.
    ''' </summary>
    Private Sub ComboBox1_TextChanged(sender As Object, e As EventArgs) Handles ComboBox1.TextChanged
        TextT1 = Len(Me.ComboBox1.Text)
    End Sub

    ''' <summary>
    ''' Deletes the checked rows, first backing them up when SettingAPP(25) is "1". vBackUPpath is
    ''' reset to the Backup folder each time because CreateBackupSearchInRegV replaces it with the
    ''' file path it picks. The status text and button states are then refreshed from the remaining
    ''' rows.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        If Me.ListView6.CheckedItems.Count > 0 Then
            Me.Focus()
            vBackUPpath = AppPath(False) & "Backup"
            If SettingAPP(25) = "1" Then Me.CreateBackupSearchInRegV()

            DeleteSearchInReg()

            If Me.ListView6.CheckedItems.Count > 0 Then
                Me.ToolStripStatusLabel1.Text = LanguageBD(164) & " " & Me.ListView6.Items.Count & " | " & LanguageBD(162) & " " & Me.ListView6.CheckedItems.Count
                Me.ToolStripButton1.Enabled = True
                Me.ToolStripButton3.Enabled = True
            Else
                If Me.ListView6.Items.Count > 0 Then
                    Me.ToolStripButton2.Enabled = True
                Else
                    Me.ToolStripButton2.Enabled = False
                End If
                Me.ToolStripStatusLabel1.Text = LanguageBD(164) & " " & Me.ListView6.Items.Count
                Me.ToolStripButton1.Enabled = False
                Me.ToolStripButton3.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Checks every row while IsManualSSelAll stays 1 until index Count - 2, so
    ''' ListView6_ItemChecked updates only for the last row. Example: with five rows, the events for
    ''' rows 0 to 3 are skipped and row 4's event refreshes the status; with a single row the flag
    ''' is 0 from the start.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        If Me.ListView6.Items.Count = 1 Then
            IsManualSSelAll = 0
        Else
            IsManualSSelAll = 1
        End If
        For i = 0 To Me.ListView6.Items.Count - 1
            Me.ListView6.Items(i).Checked = True
            If IsManualSSelAll = 1 Then
                If i = Me.ListView6.Items.Count - 2 Then
                    IsManualSSelAll = 0
                End If
            End If
        Next
        If Me.ListView6.CheckedItems.Count > 0 Then
            Me.ToolStripStatusLabel1.Text = LanguageBD(164) & " " & Me.ListView6.Items.Count & " | " & LanguageBD(162) & " " & Me.ListView6.CheckedItems.Count ''"Выделено:"
        Else
            Me.ToolStripStatusLabel1.Text = LanguageBD(164) & " " & Me.ListView6.Items.Count
        End If
        IsManualSSelAll = 0
    End Sub
    ''' <summary>
    ''' Works as ToolStripButton2_Click does, but unchecks every row.
    ''' </summary>
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        If Me.ListView6.Items.Count = 1 Then
            IsManualSSelAll = 0
        Else
            IsManualSSelAll = 1
        End If

        For i = 0 To Me.ListView6.Items.Count - 1
            Me.ListView6.Items(i).Checked = False
            If IsManualSSelAll = 1 Then
                If i = Me.ListView6.Items.Count - 2 Then
                    IsManualSSelAll = 0
                End If
            End If
        Next

        If Me.ListView6.CheckedItems.Count > 0 Then
            Me.ToolStripStatusLabel1.Text = LanguageBD(164) & " " & Me.ListView6.Items.Count & " | " & LanguageBD(162) & " " & Me.ListView6.CheckedItems.Count ''"Выделено:"
        Else
            Me.ToolStripStatusLabel1.Text = LanguageBD(164) & " " & Me.ListView6.Items.Count
        End If
        IsManualSSelAll = 0
    End Sub


    ''' <summary>
    ''' Each option handler keeps its SettingAPP slot and INI key in step with the menu check mark;
    ''' GetSetting reads the same keys back on the next load.
    ''' </summary>
    Private Sub ValueNameToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles ValueNameToolStripMenuItem.CheckedChanged
        If Me.ValueNameToolStripMenuItem.CheckState = CheckState.Checked Then
            SettingAPP(43) = "1"
            writeINI(AppPath(False) & ConfPatch, "SearchInReg", "SearchInValName", "1", False)
        Else
            SettingAPP(43) = "0"
            writeINI(AppPath(False) & ConfPatch, "SearchInReg", "SearchInValName", "0", False)
        End If
    End Sub
    Private Sub KeyNameToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles KeyNameToolStripMenuItem.CheckedChanged
        If Me.KeyNameToolStripMenuItem.CheckState = CheckState.Checked Then
            SettingAPP(42) = "1"
            writeINI(AppPath(False) & ConfPatch, "SearchInReg", "SearchInKey", "1", False)
        Else
            SettingAPP(42) = "0"
            writeINI(AppPath(False) & ConfPatch, "SearchInReg", "SearchInKey", "0", False)
        End If
    End Sub
    Private Sub StringToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles StringToolStripMenuItem.CheckedChanged
        If Me.StringToolStripMenuItem.CheckState = CheckState.Checked Then
            SettingAPP(41) = "1"
            writeINI(AppPath(False) & ConfPatch, "SearchInReg", "SearchString", "1", False)
        Else
            SettingAPP(41) = "0"
            writeINI(AppPath(False) & ConfPatch, "SearchInReg", "SearchString", "0", False)
        End If
    End Sub
    Private Sub DWordToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles DWordToolStripMenuItem.CheckedChanged
        If Me.DWordToolStripMenuItem.CheckState = CheckState.Checked Then
            SettingAPP(40) = "1"
            writeINI(AppPath(False) & ConfPatch, "SearchInReg", "SearchDword", "1", False)
        Else
            SettingAPP(40) = "0"
            writeINI(AppPath(False) & ConfPatch, "SearchInReg", "SearchDword", "0", False)
        End If
    End Sub
    Private Sub QWordToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles QWordToolStripMenuItem.CheckedChanged
        If Me.QWordToolStripMenuItem.CheckState = CheckState.Checked Then
            SettingAPP(39) = "1"
            writeINI(AppPath(False) & ConfPatch, "SearchInReg", "SearchQWord", "1", False)
        Else
            SettingAPP(39) = "0"
            writeINI(AppPath(False) & ConfPatch, "SearchInReg", "SearchQWord", "0", False)
        End If
    End Sub
    Private Sub ExpandStringToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles ExpandStringToolStripMenuItem.CheckedChanged
        If Me.ExpandStringToolStripMenuItem.CheckState = CheckState.Checked Then
            SettingAPP(38) = "1"
            writeINI(AppPath(False) & ConfPatch, "SearchInReg", "SearchExpandString", "1", False)
        Else
            SettingAPP(38) = "0"
            writeINI(AppPath(False) & ConfPatch, "SearchInReg", "SearchExpandString", "0", False)
        End If
    End Sub
    Private Sub MultyStringToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles MultyStringToolStripMenuItem.CheckedChanged
        If Me.MultyStringToolStripMenuItem.CheckState = CheckState.Checked Then
            SettingAPP(37) = "1"
            writeINI(AppPath(False) & ConfPatch, "SearchInReg", "SearchMultyString", "1", False)
        Else
            SettingAPP(37) = "0"
            writeINI(AppPath(False) & ConfPatch, "SearchInReg", "SearchMultyString", "0", False)
        End If
    End Sub
    Private Sub BinaryToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles BinaryToolStripMenuItem.CheckedChanged
        If Me.BinaryToolStripMenuItem.CheckState = CheckState.Checked Then
            SettingAPP(36) = "1"
            writeINI(AppPath(False) & ConfPatch, "SearchInReg", "SearchBynary", "1", False)
        Else
            SettingAPP(36) = "0"
            writeINI(AppPath(False) & ConfPatch, "SearchInReg", "SearchBynary", "0", False)
        End If
    End Sub
    Private Sub ComboBox2_GotFocus(sender As Object, e As EventArgs) Handles ComboBox2.GotFocus
    End Sub
    Private Sub ComboBox2_LostFocus(sender As Object, e As EventArgs) Handles ComboBox2.LostFocus
    End Sub
    ''' <summary>
    ''' Ignored until AppLoadComplete is 7 and LoadOk is True, so selection changes made by load
    ''' code are not saved.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        If AppLoadComplete <> 7 Then Exit Sub
        If LoadOk = False Then Exit Sub
        SettingAPP(35) = CStr(Me.ComboBox5.SelectedIndex)
        writeINI(AppPath(False) & ConfPatch, "SearchInReg", "Root", Me.ComboBox5.SelectedIndex.ToString, False)
        '' 0=AllRoot' 1=HKEY_CLASSES_ROOT' 2=HKEY_CURRENT_USER' 3 = HKEY_LOCAL_MACHINE '4 = HKEY_USERS '5 = HKEY_CURRENT_CONFIG
    End Sub
    ''' <summary>
    ''' Strips a leading hive name typed or pasted into the subkey box, leaving the path below it
    ''' and moving the caret to the end; the root choice in ComboBox5 is not changed. Example:
    ''' "HKEY_LOCAL_MACHINE\SOFTWARE\X" has its first "\" at position 19, so pos is 18, the first 18
    ''' characters match, and the text becomes "SOFTWARE\X".
    ''' </summary>
    Private Sub ComboBox2_TextChanged1(sender As Object, e As EventArgs) Handles ComboBox2.TextChanged
        On Error Resume Next
        ' pos is the length of the text before the first backslash, or -1 when there is none.
        Dim pos As Integer = InStr(Me.ComboBox2.Text, "\") - 1
        If InStr(LCase(Me.ComboBox2.Text), LCase("HKEY_")) Then
            ' Assigning the shortened text raises this handler again, and the new text is checked
            ' the same way.
            If pos > 1 Then
                '' 0=AllRoot' 1=HKEY_CLASSES_ROOT' 2=HKEY_CURRENT_USER' 3 = HKEY_LOCAL_MACHINE '4 = HKEY_USERS '5 = HKEY_CURRENT_CONFIG
                Select Case LCase(Mid(Me.ComboBox2.Text, 1, pos))
                    Case LCase("HKEY_CLASSES_ROOT")
                        Me.ComboBox2.Text = Mid(Me.ComboBox2.Text, pos + 2)
                        Me.ComboBox2.SelectionStart = Len(Me.ComboBox2.Text)
                    Case LCase("HKEY_CURRENT_USER")
                        Me.ComboBox2.Text = Mid(Me.ComboBox2.Text, pos + 2)
                        Me.ComboBox2.SelectionStart = Len(Me.ComboBox2.Text)
                    Case LCase("HKEY_LOCAL_MACHINE")
                        Me.ComboBox2.Text = Mid(Me.ComboBox2.Text, pos + 2)
                        Me.ComboBox2.SelectionStart = Len(Me.ComboBox2.Text)
                    Case LCase("HKEY_USERS")
                        Me.ComboBox2.Text = Mid(Me.ComboBox2.Text, pos + 2)
                        Me.ComboBox2.SelectionStart = Len(Me.ComboBox2.Text)
                    Case LCase("HKEY_CURRENT_CONFIG")
                        Me.ComboBox2.Text = Mid(Me.ComboBox2.Text, pos + 2)
                        Me.ComboBox2.SelectionStart = Len(Me.ComboBox2.Text)
                End Select
            End If
        End If
    End Sub
    ''' <summary>
    ''' Holding AutoClose off between mouse down and mouse up keeps the options dropdown open when
    ''' an item is clicked, so several options can be toggled in one visit; the same pair repeats
    ''' for each option item.
    ''' </summary>
    Private Sub KeyNameToolStripMenuItem_MouseDown(sender As Object, e As MouseEventArgs) Handles KeyNameToolStripMenuItem.MouseDown
        Me.ToolStripDropDownButton1.DropDown.AutoClose = False
    End Sub
    Private Sub KeyNameToolStripMenuItem_MouseUp(sender As Object, e As MouseEventArgs) Handles KeyNameToolStripMenuItem.MouseUp
        Me.ToolStripDropDownButton1.DropDown.AutoClose = True
    End Sub
    Private Sub ValueNameToolStripMenuItem_MouseDown(sender As Object, e As MouseEventArgs) Handles ValueNameToolStripMenuItem.MouseDown
        Me.ToolStripDropDownButton1.DropDown.AutoClose = False
    End Sub
    Private Sub ValueNameToolStripMenuItem_MouseUp(sender As Object, e As MouseEventArgs) Handles ValueNameToolStripMenuItem.MouseUp
        Me.ToolStripDropDownButton1.DropDown.AutoClose = True
    End Sub
    Private Sub StringToolStripMenuItem_MouseDown(sender As Object, e As MouseEventArgs) Handles StringToolStripMenuItem.MouseDown
        Me.ToolStripDropDownButton1.DropDown.AutoClose = False
    End Sub
    Private Sub StringToolStripMenuItem_MouseUp(sender As Object, e As MouseEventArgs) Handles StringToolStripMenuItem.MouseUp
        Me.ToolStripDropDownButton1.DropDown.AutoClose = True
    End Sub
    Private Sub ExpandStringToolStripMenuItem_MouseDown(sender As Object, e As MouseEventArgs) Handles ExpandStringToolStripMenuItem.MouseDown
        Me.ToolStripDropDownButton1.DropDown.AutoClose = False
    End Sub
    Private Sub ExpandStringToolStripMenuItem_MouseUp(sender As Object, e As MouseEventArgs) Handles ExpandStringToolStripMenuItem.MouseUp
        Me.ToolStripDropDownButton1.DropDown.AutoClose = True
    End Sub
    Private Sub DWordToolStripMenuItem_MouseDown(sender As Object, e As MouseEventArgs) Handles DWordToolStripMenuItem.MouseDown
        Me.ToolStripDropDownButton1.DropDown.AutoClose = False
    End Sub
    Private Sub DWordToolStripMenuItem_MouseUp(sender As Object, e As MouseEventArgs) Handles DWordToolStripMenuItem.MouseUp
        Me.ToolStripDropDownButton1.DropDown.AutoClose = True
    End Sub
    Private Sub QWordToolStripMenuItem_MouseDown(sender As Object, e As MouseEventArgs) Handles QWordToolStripMenuItem.MouseDown
        Me.ToolStripDropDownButton1.DropDown.AutoClose = False
    End Sub
    Private Sub QWordToolStripMenuItem_MouseUp(sender As Object, e As MouseEventArgs) Handles QWordToolStripMenuItem.MouseUp
        Me.ToolStripDropDownButton1.DropDown.AutoClose = True
    End Sub
    Private Sub MultyStringToolStripMenuItem_MouseDown(sender As Object, e As MouseEventArgs) Handles MultyStringToolStripMenuItem.MouseDown
        Me.ToolStripDropDownButton1.DropDown.AutoClose = False
    End Sub
    Private Sub MultyStringToolStripMenuItem_MouseUp(sender As Object, e As MouseEventArgs) Handles MultyStringToolStripMenuItem.MouseUp
        Me.ToolStripDropDownButton1.DropDown.AutoClose = True
    End Sub
    Private Sub BinaryToolStripMenuItem_MouseDown(sender As Object, e As MouseEventArgs) Handles BinaryToolStripMenuItem.MouseDown
        Me.ToolStripDropDownButton1.DropDown.AutoClose = False
    End Sub
    Private Sub BinaryToolStripMenuItem_MouseUp(sender As Object, e As MouseEventArgs) Handles BinaryToolStripMenuItem.MouseUp
        Me.ToolStripDropDownButton1.DropDown.AutoClose = True
    End Sub

    ''' <summary>
    ''' Restores the gray placeholder when the box is left blank; TextT1 is reset after the text is
    ''' set because the assignment raises ComboBox1_TextChanged.
    ''' </summary>
    Private Sub ComboBox1_LostFocus(sender As Object, e As EventArgs) Handles ComboBox1.LostFocus
        If Len(Trim(Me.ComboBox1.Text)) < 1 Then
            Me.ComboBox1.ForeColor = Color.Gray
            Me.ComboBox1.Text = LanguageBD(394) '' "*стр1* *стр2*"
            Me.TextT1 = 0
        End If
    End Sub

    ''' <summary>
    ''' Turns off AllPaintingInWmPaint while the user drags the border and restores it when the drag
    ''' ends.
    ''' </summary>
    Private Sub Form15_ResizeBegin(sender As Object, e As EventArgs) Handles Me.ResizeBegin
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, False)
    End Sub
    Private Sub Form15_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
    End Sub

    ''' <summary>
    ''' Clears the search string and puts the placeholder back, since the emptied text passes the
    ''' blank check.
    ''' </summary>
    Private Sub ToolStripSplitButton1_ButtonClick(sender As Object, e As EventArgs) Handles ToolStripSplitButton1.ButtonClick
        Me.ComboBox1.Text = ""
        If Len(Trim(Me.ComboBox1.Text)) < 1 Then
            Me.ComboBox1.ForeColor = Color.Gray
            Me.ComboBox1.Text = LanguageBD(394) '' "*стр1* *стр2*"
            Me.TextT1 = 0
        End If
    End Sub

    ''' <summary>
    ''' Empties both histories and blanks all twenty INI slots: 0 to 9 for search strings and 10 to
    ''' 19 for subkeys.
    ''' </summary>
    Private Sub ClearHistoryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClearHistoryToolStripMenuItem.Click
        Me.ComboBox1.Text = ""
        Me.ComboBox2.Text = ""
        Me.ComboBox1.Items.Clear()
        Me.ComboBox2.Items.Clear()

        Dim i As Integer
        For i = 0 To 19
            writeINI(AppPath(False) & ConfPatch, "SearchInReg", CStr(i), "", False)
        Next

    End Sub

    ''' <summary>
    ''' Button32 does not keep focus; it is passed to PictureBox1.
    ''' </summary>
    Private Sub Button32_GotFocus(sender As Object, e As EventArgs) Handles Button32.GotFocus
        Me.PictureBox1.Focus()
    End Sub

    ''' <summary>
    ''' Advances the bar by 10 per tick and wraps to 10 on reaching 1000, so the bar cycles without
    ''' showing full. Example: 990 becomes 1000, which is reset to 10 before it is shown.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As System.EventArgs) Handles Timer2.Tick
        On Error Resume Next
        PBa += 10
        If PBa = 1000 Then PBa = 10
        Me.ProgressBar1.Value = PBa
    End Sub

    Private Sub ToolStripMenuItem2_MouseDown(sender As Object, e As MouseEventArgs) Handles ToolStripMenuItem2.MouseDown
        Me.ToolStripDropDownButton1.DropDown.AutoClose = False
    End Sub

    Private Sub ToolStripMenuItem2_MouseUp(sender As Object, e As MouseEventArgs) Handles ToolStripMenuItem2.MouseUp
        Me.ToolStripDropDownButton1.DropDown.AutoClose = True
    End Sub

    ''' <summary>
    ''' Keeps SettingAPP(16) and the INI key NotDelR in step with this item; SettingAPP(16) decides
    ''' how key rows are backed up and deleted.
    ''' </summary>
    Private Sub ToolStripMenuItem2_CheckedChanged(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.CheckedChanged
        If Me.ToolStripMenuItem2.CheckState = CheckState.Checked Then
            SettingAPP(16) = "1"
            writeINI(AppPath(False) & ConfPatch, "SearchInReg", "NotDelR", "1", False)
        Else
            SettingAPP(16) = "0"
            writeINI(AppPath(False) & ConfPatch, "SearchInReg", "NotDelR", "0", False)
        End If
    End Sub

    ''' <summary>
    ''' Shows the button text in ToolTipEx1 for 3000 ms. With HowShowTooltip 0 it is placed near the
    ''' mouse; the two sizeText.Width \ 2 terms cancel, so x is the mouse x minus ToolStrip1.Left
    ''' minus 5. Otherwise it is centred under the button. Example: a button at x 100, 40 wide, with
    ''' text 60 wide gives 100 + 20 - 30 - 4 = 86, and y is 3 pixels below the button.
    ''' </summary>
    Private Sub ToolStripButton2_MouseHover(sender As Object, e As EventArgs) Handles ToolStripButton2.MouseHover
        Dim tipText As String = Me.ToolStripButton2.Text
        Dim btnRect As Rectangle = Me.ToolStripButton2.Bounds
        Dim sizeText As Size = TextRenderer.MeasureText(tipText, Me.ToolTipEx1.CustomeFont)
        If HowShowTooltip = 0 Then
            Dim mousePos = New Point(PointToClient(MousePosition).X, PointToClient(MousePosition).Y)
            Me.ToolTipEx1.Show(tipText, Me.ToolStrip1, mousePos.X + (sizeText.Width \ 2) - (sizeText.Width \ 2) - Me.ToolStrip1.Left - 5, mousePos.Y - (sizeText.Height) - btnRect.Height + 23, 3000)
        Else
            Me.ToolTipEx1.Show(tipText, Me.ToolStrip1, btnRect.X + (btnRect.Width \ 2) - (sizeText.Width \ 2) - 4, btnRect.Y + btnRect.Height + 3, 3000)
        End If
    End Sub

    ''' <summary>
    ''' Hides the tooltip when the pointer leaves; the other toolbar buttons repeat this show and
    ''' hide pair.
    ''' </summary>
    Private Sub ToolStripButton2_MouseLeave(sender As Object, e As EventArgs) Handles ToolStripButton2.MouseLeave
        Me.ToolTipEx1.Hide(Me.ToolStrip1)
    End Sub

    Private Sub ToolStripButton3_MouseHover(sender As Object, e As EventArgs) Handles ToolStripButton3.MouseHover
        Dim tipText As String = Me.ToolStripButton3.Text
        Dim btnRect As Rectangle = Me.ToolStripButton3.Bounds
        Dim sizeText As Size = TextRenderer.MeasureText(tipText, Me.ToolTipEx1.CustomeFont)
        If HowShowTooltip = 0 Then
            Dim mousePos = New Point(PointToClient(MousePosition).X, PointToClient(MousePosition).Y)
            Me.ToolTipEx1.Show(tipText, Me.ToolStrip1, mousePos.X + (sizeText.Width \ 2) - (sizeText.Width \ 2) - Me.ToolStrip1.Left - 5, mousePos.Y - (sizeText.Height) - btnRect.Height + 23, 3000)
        Else
            Me.ToolTipEx1.Show(tipText, Me.ToolStrip1, btnRect.X + (btnRect.Width \ 2) - (sizeText.Width \ 2) - 4, btnRect.Y + btnRect.Height + 3, 3000)
        End If
    End Sub

    Private Sub ToolStripButton3_MouseLeave(sender As Object, e As EventArgs) Handles ToolStripButton3.MouseLeave
        Me.ToolTipEx1.Hide(Me.ToolStrip1)
    End Sub

    Private Sub ToolStripButton1_MouseHover(sender As Object, e As EventArgs) Handles ToolStripButton1.MouseHover
        Dim tipText As String = Me.ToolStripButton1.Text
        Dim btnRect As Rectangle = Me.ToolStripButton1.Bounds
        Dim sizeText As Size = TextRenderer.MeasureText(tipText, Me.ToolTipEx1.CustomeFont)
        If HowShowTooltip = 0 Then
            Dim mousePos = New Point(PointToClient(MousePosition).X, PointToClient(MousePosition).Y)
            Me.ToolTipEx1.Show(tipText, Me.ToolStrip1, mousePos.X + (sizeText.Width \ 2) - (sizeText.Width \ 2) - Me.ToolStrip1.Left - 5, mousePos.Y - (sizeText.Height) - btnRect.Height + 23, 3000)
        Else
            Me.ToolTipEx1.Show(tipText, Me.ToolStrip1, btnRect.X + (btnRect.Width \ 2) - (sizeText.Width \ 2) - 4, btnRect.Y + btnRect.Height + 3, 3000)
        End If
    End Sub

    Private Sub ToolStripButton1_MouseLeave(sender As Object, e As EventArgs) Handles ToolStripButton1.MouseLeave
        Me.ToolTipEx1.Hide(Me.ToolStrip1)
    End Sub

    Private Sub ToolStripDropDownButton1_MouseHover(sender As Object, e As EventArgs) Handles ToolStripDropDownButton1.MouseHover
        Dim tipText As String = Me.ToolStripDropDownButton1.Text
        Dim btnRect As Rectangle = Me.ToolStripDropDownButton1.Bounds
        Dim sizeText As Size = TextRenderer.MeasureText(tipText, Me.ToolTipEx1.CustomeFont)
        If HowShowTooltip = 0 Then
            Dim mousePos = New Point(PointToClient(MousePosition).X, PointToClient(MousePosition).Y)
            Me.ToolTipEx1.Show(tipText, Me.ToolStrip1, mousePos.X + (sizeText.Width \ 2) - (sizeText.Width \ 2) - Me.ToolStrip1.Left - 5, mousePos.Y - (sizeText.Height) - btnRect.Height + 23, 3000)
        Else
            Me.ToolTipEx1.Show(tipText, Me.ToolStrip1, btnRect.X + (btnRect.Width \ 2) - (sizeText.Width \ 2) - 4, btnRect.Y + btnRect.Height + 3, 3000)
        End If
    End Sub

    Private Sub ToolStripDropDownButton1_MouseLeave(sender As Object, e As EventArgs) Handles ToolStripDropDownButton1.MouseLeave
        Me.ToolTipEx1.Hide(Me.ToolStrip1)
    End Sub

    ''' <summary>
    ''' Applies the Explorer or dark theme to ListView6 and its header on Windows major version 6 or
    ''' later. SetColorTheme 0 picks the light names and any other value the dark ones; the header
    ''' name is also stored in the shared SetHeaderLvStyle before the version check. Only Elements 0
    ''' has any effect. With rows, the list gets the themed look plus full-row select and double
    ''' buffering on top of LVDefStyle; with none, it goes back to the unthemed look and LVDefStyle.
    ''' </summary>
    Public Function SetWinStyle(Elements As Integer) As Integer
        Dim newStyle As Integer
        Dim headerStyleXP As String
        If SetColorTheme = 0 Then
            headerStyleXP = "Explorer"
            SetHeaderLvStyle = "Explorer"
        Else
            headerStyleXP = "DarkMode_Explorer"
            SetHeaderLvStyle = "DarkMode_ItemsView"
        End If
        If Not CInt(Val(GetOSv)) >= 6 Then Exit Function
        Select Case Elements
            Case 0
                If Me.ListView6.Items.Count > 0 Then
                    Me.ListView6.ShowHScrol = True
                    Call SetWindowTheme(Me.ListView6.Handle, headerStyleXP, Nothing)
                    newStyle = LVDefStyle Or LVS_EX_FULLROWSELECT Or LVS_EX_DOUBLEBUFFER
                    SendMessage(Me.ListView6.Handle, &H127, MakeLong(1, 1), 0)
                Else
                    Me.ListView6.ShowHScrol = False
                    Call SetWindowTheme(Me.ListView6.Handle, "", Nothing)
                    newStyle = LVDefStyle
                End If
                ' The header is a separate window, fetched with LVM_GETHEADER, so it is themed on
                ' its own.
                Dim hHeader As IntPtr = SendMessage(Me.ListView6.Handle, LVM_GETHEADER, IntPtr.Zero, IntPtr.Zero)
                SetWindowTheme(hHeader, SetHeaderLvStyle, Nothing)
                SendMessage(Me.ListView6.Handle, LVM_SETEXTENDEDLISTVIEWSTYLE, 0, newStyle)
        End Select
    End Function
End Class
