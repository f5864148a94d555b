' Keeps the cleaning options on this settings form in step with the in-memory SettingAPP array and
' the configuration INI file. It also drives the check states of the TreeView1 and ListView8 menus
' and rebuilds the appearance page. Each checkbox and numeric handler first decides which profile
' it edits: when LinkLabel6 is hidden it writes to the "OneClick" section, and when it is visible
' it writes to "Schedule". Every Schedule slot is its OneClick slot plus 28; for example, JRC uses
' 28 or 56 and MaxReScan uses 34 or 62. The handlers do nothing while the loading flags show the
' page is still being filled, so filling the controls from code does not write anything back.
Imports Microsoft.Win32
Imports Shortcut
Imports System.Drawing.Drawing2D
Partial Public Class Form14
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Persists the JRC flag for the active profile. The array slot and the INI key always get the
    ''' same "1" or "0", so later readers of either source see the same value.
    ''' </summary>
    Private Sub CheckBox33_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox33.CheckedChanged
        ' While LoadCopleteV is 0 the page is being filled from stored settings, so setting
        ' Checked from code returns here instead of writing the value straight back to the file.
        If LoadCopleteV = 0 Then Exit Sub
        ' A hidden LinkLabel6 means the OneClick profile is being edited; a visible one means the
        ' Schedule profile.
        If Not Me.LinkLabel6.Visible Then
            If Me.CheckBox33.CheckState = CheckState.Checked Then
                SettingAPP(28) = "1"
                writeINI(AppPath(False) & ConfPatch, "OneClick", "JRC", "1", False)
            Else
                SettingAPP(28) = "0"
                writeINI(AppPath(False) & ConfPatch, "OneClick", "JRC", "0", False)
            End If
        Else
            If Me.CheckBox33.CheckState = CheckState.Checked Then
                SettingAPP(56) = "1"
                writeINI(AppPath(False) & ConfPatch, "Schedule", "JRC", "1", False)
            Else
                SettingAPP(56) = "0"
                writeINI(AppPath(False) & ConfPatch, "Schedule", "JRC", "0", False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as CheckBox33, for the JDC key in slot 29 (OneClick) or 57 (Schedule).
    ''' </summary>
    Private Sub CheckBox34_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox34.CheckedChanged
        If LoadCopleteV = 0 Then Exit Sub
        If Not Me.LinkLabel6.Visible Then
            If Me.CheckBox34.CheckState = CheckState.Checked Then
                SettingAPP(29) = "1"
                writeINI(AppPath(False) & ConfPatch, "OneClick", "JDC", "1", False)
            Else
                SettingAPP(29) = "0"
                writeINI(AppPath(False) & ConfPatch, "OneClick", "JDC", "0", False)
            End If
        Else
            If Me.CheckBox34.CheckState = CheckState.Checked Then
                SettingAPP(57) = "1"
                writeINI(AppPath(False) & ConfPatch, "Schedule", "JDC", "1", False)
            Else
                SettingAPP(57) = "0"
                writeINI(AppPath(False) & ConfPatch, "Schedule", "JDC", "0", False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern again, for the JHC key in slot 30 (OneClick) or 58 (Schedule).
    ''' </summary>
    Private Sub CheckBox35_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox35.CheckedChanged
        If LoadCopleteV = 0 Then Exit Sub
        If Not Me.LinkLabel6.Visible Then
            If Me.CheckBox35.CheckState = CheckState.Checked Then
                SettingAPP(30) = "1"
                writeINI(AppPath(False) & ConfPatch, "OneClick", "JHC", "1", False)
            Else
                SettingAPP(30) = "0"
                writeINI(AppPath(False) & ConfPatch, "OneClick", "JHC", "0", False)
            End If
        Else
            If Me.CheckBox35.CheckState = CheckState.Checked Then
                SettingAPP(58) = "1"
                writeINI(AppPath(False) & ConfPatch, "Schedule", "JHC", "1", False)
            Else
                SettingAPP(58) = "0"
                writeINI(AppPath(False) & ConfPatch, "Schedule", "JHC", "0", False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Persists AutoDel in slot 31 or 59 and enables or disables the controls that only matter when
    ''' automatic deletion is on: the delay spinner, the re-scan checkbox and the re-scan count.
    ''' </summary>
    Private Sub CheckBox32_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox32.CheckedChanged
        If LoadCopleteV = 0 Then Exit Sub
        If Not Me.LinkLabel6.Visible Then
            If Me.CheckBox32.CheckState = CheckState.Checked Then
                SettingAPP(31) = "1"
                writeINI(AppPath(False) & ConfPatch, "OneClick", "AutoDel", "1", False)
                Me.NumericUpDown1.Enabled = True
                Me.Label59.Enabled = True
                Me.CheckBox36.Enabled = True
                ' The re-scan count is re-enabled only if AutoReScan (slot 32) is already "1", so
                ' turning AutoDel back on does not un-grey a count whose feature is off.
                If SettingAPP(32) = "1" Then
                    Me.NumericUpDown2.Enabled = True
                    Me.Label62.Enabled = True
                End If
            Else
                SettingAPP(31) = "0"
                writeINI(AppPath(False) & ConfPatch, "OneClick", "AutoDel", "0", False)
                Me.NumericUpDown1.Enabled = False
                Me.Label59.Enabled = False
                Me.CheckBox36.Enabled = False
                ' Unchecking AutoDel greys the whole chain whatever the stored AutoReScan value
                ' is, because none of those options can apply without automatic deletion.
                Me.NumericUpDown2.Enabled = False
                Me.Label62.Enabled = False
            End If
        Else
            If Me.CheckBox32.CheckState = CheckState.Checked Then
                SettingAPP(59) = "1"
                writeINI(AppPath(False) & ConfPatch, "Schedule", "AutoDel", "1", False)
                Me.NumericUpDown1.Enabled = True
                Me.Label59.Enabled = True
                Me.CheckBox36.Enabled = True
                If SettingAPP(60) = "1" Then
                    Me.NumericUpDown2.Enabled = True
                    Me.Label62.Enabled = True
                End If
                ' RadioButton3 is tied to AutoDel only in the Schedule profile; the OneClick
                ' branch leaves it as it is.
                Me.RadioButton3.Enabled = True
            Else
                SettingAPP(59) = "0"
                writeINI(AppPath(False) & ConfPatch, "Schedule", "AutoDel", "0", False)
                Me.NumericUpDown1.Enabled = False
                Me.Label59.Enabled = False
                Me.CheckBox36.Enabled = False
                Me.NumericUpDown2.Enabled = False
                Me.Label62.Enabled = False
                Me.RadioButton3.Enabled = False
                ' A disabled radio button could otherwise stay selected, so the selection moves to
                ' RadioButton1 when RadioButton3 is switched off.
                If Me.RadioButton3.Checked Then Me.RadioButton1.Checked = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Stores the delay value (SecToADel) in slot 33 or 61 as the Decimal's text, so a value of 30
    ''' is written as "30". Unlike the checkbox handlers, it writes only when LoadCopleteV is
    ''' exactly 1 and AppLoadComplete is exactly 7.
    ''' </summary>
    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged
        If LoadCopleteV = 1 Then
            If Not Me.LinkLabel6.Visible Then
                If AppLoadComplete = 7 Then
                    SettingAPP(33) = Me.NumericUpDown1.Value.ToString
                    writeINI(AppPath(False) & ConfPatch, "OneClick", "SecToADel", Me.NumericUpDown1.Value.ToString, False)
                End If
            Else
                If AppLoadComplete = 7 Then
                    SettingAPP(61) = Me.NumericUpDown1.Value.ToString
                    writeINI(AppPath(False) & ConfPatch, "Schedule", "SecToADel", Me.NumericUpDown1.Value.ToString, False)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Persists AutoReScan in slot 32 or 60 and greys or un-greys the re-scan count to match.
    ''' CheckBox32 disables this box while AutoDel is off, so a user can only reach this handler
    ''' while AutoDel is on.
    ''' </summary>
    Private Sub CheckBox36_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox36.CheckedChanged
        If LoadCopleteV = 0 Then Exit Sub
        If Not Me.LinkLabel6.Visible Then
            If Me.CheckBox36.CheckState = CheckState.Checked Then
                SettingAPP(32) = "1"
                writeINI(AppPath(False) & ConfPatch, "OneClick", "AutoReScan", "1", False)
                Me.NumericUpDown2.Enabled = True
                Me.Label62.Enabled = True
            Else
                SettingAPP(32) = "0"
                writeINI(AppPath(False) & ConfPatch, "OneClick", "AutoReScan", "0", False)
                Me.NumericUpDown2.Enabled = False
                Me.Label62.Enabled = False
            End If
        Else
            If Me.CheckBox36.CheckState = CheckState.Checked Then
                SettingAPP(60) = "1"
                writeINI(AppPath(False) & ConfPatch, "Schedule", "AutoReScan", "1", False)
                Me.NumericUpDown2.Enabled = True
                Me.Label62.Enabled = True
            Else
                SettingAPP(60) = "0"
                writeINI(AppPath(False) & ConfPatch, "Schedule", "AutoReScan", "0", False)
                Me.NumericUpDown2.Enabled = False
                Me.Label62.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Stores MaxReScan in slot 34 or 62 under the same two loading checks as NumericUpDown1, again
    ''' as the Decimal's text.
    ''' </summary>
    Private Sub NumericUpDown2_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown2.ValueChanged
        If LoadCopleteV = 1 Then
            If Not Me.LinkLabel6.Visible Then
                If AppLoadComplete = 7 Then
                    SettingAPP(34) = Me.NumericUpDown2.Value.ToString
                    writeINI(AppPath(False) & ConfPatch, "OneClick", "MaxReScan", Me.NumericUpDown2.Value.ToString, False)
                End If
            Else
                If AppLoadComplete = 7 Then
                    SettingAPP(62) = Me.NumericUpDown2.Value.ToString
                    writeINI(AppPath(False) & ConfPatch, "Schedule", "MaxReScan", Me.NumericUpDown2.Value.ToString, False)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' ItemCheck is raised before the item's Checked property changes, so e.NewValue, not the item
    ''' itself, holds the state being applied. The item's index is the key in the "History" section,
    ''' and ScanHistoryCheck at the same index is updated so the array matches the file.
    ''' </summary>
    Private Sub ListView8_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles ListView8.ItemCheck
        If LoadCopleteV = 0 Then Exit Sub
        If AppLoadComplete = 7 Then
            writeINI(AppPath(False) & ConfPatch, "History", e.Index.ToString, e.NewValue, False)
            ScanHistoryCheck(e.Index) = e.NewValue
        End If
    End Sub
    Private Sub GroupBox7_Paint(sender As Object, e As PaintEventArgs) Handles GroupBox7.Paint
    End Sub
    '*****************TreeView1******************
    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click
        ' Checks the selection and its related nodes. Any exception is swallowed, so with no
        ' selected node (SelectedNode is Nothing) or a missing parent, the click simply does
        ' nothing.
        Try
            ' A node named "drive" stands for its parent group: the parent and every sibling are
            ' checked, including the selected node itself.
            If TreeView1.SelectedNode.Name = "drive" Then
                TreeView1.SelectedNode.Parent.Checked = True
                For Each nodex As TreeNode In TreeView1.SelectedNode.Parent.Nodes
                    nodex.Checked = True
                Next
            Else
                ' At levels 0 and 1 the selected node, its children and its grandchildren are
                ' covered. Children with names other than FromDB1 or FromDB0 are checked, while
                ' grandchildren with such names are left alone.
                Select Case TreeView1.SelectedNode.Level
                    Case Is = 0, 1
                        TreeView1.SelectedNode.Checked = True
                        For Each node As TreeNode In TreeView1.SelectedNode.Nodes
                            Select Case node.Name
                                Case Is = "FromDB1"
                                    node.Checked = True
                                Case Is = "FromDB0"
                                    ' This assignment sets False only when the node is already
                                    ' False, so nodes named FromDB0 keep whatever state they had.
                                    ' "Check" therefore never turns them on.
                                    If node.Checked = False Then node.Checked = False
                                Case Else
                                    node.Checked = True
                            End Select
                            For Each nodex As TreeNode In node.Nodes
                                Select Case nodex.Name
                                    Case Is = "FromDB1"
                                        nodex.Checked = True
                                    Case Is = "FromDB0"
                                        If nodex.Checked = False Then nodex.Checked = False
                                End Select
                            Next
                        Next
                    ' For a level-2 node the action moves up one level: the parent is checked, and
                    ' among the siblings only FromDB1 nodes are changed.
                    Case Is = 2
                        TreeView1.SelectedNode.Parent.Checked = True
                        For Each node As TreeNode In TreeView1.SelectedNode.Parent.Nodes
                            Select Case node.Name
                                Case Is = "FromDB1"
                                    node.Checked = True
                                Case Is = "FromDB0"
                                    If node.Checked = False Then node.Checked = False
                            End Select
                        Next
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem6.Click
        ' Unchecks the selection and its related nodes, with the same structure as the check
        ' action, and exceptions are swallowed in the same way. Every branch assigns False, so the
        ' name tests only decide which nodes are reached at all.
        Try
            If TreeView1.SelectedNode.Name = "drive" Then
                TreeView1.SelectedNode.Parent.Checked = False
                For Each nodex As TreeNode In TreeView1.SelectedNode.Parent.Nodes
                    nodex.Checked = False
                Next
            Else
                Select Case TreeView1.SelectedNode.Level
                    Case Is = 0, 1
                        TreeView1.SelectedNode.Checked = False
                        For Each node As TreeNode In TreeView1.SelectedNode.Nodes
                            Select Case node.Name
                                Case Is = "FromDB1"
                                    node.Checked = False
                                Case Is = "FromDB0"
                                    node.Checked = False
                                Case Else
                                    node.Checked = False
                            End Select
                            ' Grandchildren are cleared only when they are named FromDB1 or
                            ' FromDB0. Other grandchildren keep their state, just as they do under
                            ' the check action.
                            For Each nodex As TreeNode In node.Nodes
                                Select Case nodex.Name
                                    Case Is = "FromDB1"
                                        nodex.Checked = False
                                    Case Is = "FromDB0"
                                        nodex.Checked = False
                                End Select
                            Next
                        Next
                    ' A level-2 selection clears its parent and the parent's FromDB1 and FromDB0
                    ' children; other siblings are not touched.
                    Case Is = 2
                        TreeView1.SelectedNode.Parent.Checked = False
                        For Each node As TreeNode In TreeView1.SelectedNode.Parent.Nodes
                            Select Case node.Name
                                Case Is = "FromDB1"
                                    node.Checked = False
                                Case Is = "FromDB0"
                                    node.Checked = False
                            End Select
                        Next
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ToolStripMenuItem7_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem7.Click
        ' Applies the default selection: nodes named FromDB1 are checked, nodes named FromDB0 are
        ' unchecked, and a "drive" node clears its parent and all siblings.
        Try
            If TreeView1.SelectedNode.Name = "drive" Then
                TreeView1.SelectedNode.Parent.Checked = False
                For Each nodex As TreeNode In TreeView1.SelectedNode.Parent.Nodes
                    nodex.Checked = False
                Next
            Else
                Select Case TreeView1.SelectedNode.Level
                    Case Is = 0, 1
                        Select Case TreeView1.SelectedNode.Name
                            Case Is = "FromDB1"
                                TreeView1.SelectedNode.Checked = True
                            Case Is = "FromDB0"
                                TreeView1.SelectedNode.Checked = False
                            Case Else
                                ' A level-0 or level-1 node with any other name is checked only
                                ' when it is the first of its siblings. For example, the node at
                                ' Index 0 is checked and the node at Index 2 is cleared.
                                If TreeView1.SelectedNode.Index = 0 Then
                                    TreeView1.SelectedNode.Checked = True
                                Else
                                    TreeView1.SelectedNode.Checked = False
                                End If
                        End Select
                        For Each node As TreeNode In TreeView1.SelectedNode.Nodes
                            Select Case node.Name
                                Case Is = "FromDB1"
                                    node.Checked = True
                                Case Is = "FromDB0"
                                    node.Checked = False
                                ' Children with other names are always cleared under the default,
                                ' even though the check action would check them.
                                Case Else
                                    node.Checked = False
                            End Select
                            For Each nodex As TreeNode In node.Nodes
                                Select Case nodex.Name
                                    Case Is = "FromDB1"
                                        nodex.Checked = True
                                    Case Is = "FromDB0"
                                        nodex.Checked = False
                                End Select
                            Next
                        Next
                    ' For a level-2 selection the parent is checked unless the parent is named
                    ' FromDB0. Only the siblings named FromDB1 or FromDB0 are set; the rest keep
                    ' their state.
                    Case Is = 2
                        Select Case TreeView1.SelectedNode.Parent.Name
                            Case Is = "FromDB1"
                                TreeView1.SelectedNode.Parent.Checked = True
                            Case Is = "FromDB0"
                                TreeView1.SelectedNode.Parent.Checked = False
                            Case Else
                                TreeView1.SelectedNode.Parent.Checked = True
                        End Select
                        For Each node As TreeNode In TreeView1.SelectedNode.Parent.Nodes
                            Select Case node.Name
                                Case Is = "FromDB1"
                                    node.Checked = True
                                Case Is = "FromDB0"
                                    node.Checked = False
                            End Select
                        Next
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        ' Checks every history item. Each change raises ListView8_ItemCheck, which writes the
        ' item's new state to the "History" section and to ScanHistoryCheck once the page has
        ' finished loading.
        For count As Integer = 0 To ListView8.Items.Count - 1
            ListView8.Items.Item(count).Checked = True
        Next
    End Sub
    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        ' Clears every history item, and each change is saved through ItemCheck in the same way.
        For count As Integer = 0 To ListView8.Items.Count - 1
            ListView8.Items.Item(count).Checked = False
        Next
    End Sub
    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        ' Default history selection: items 2, 3 and 6 are cleared and all others are checked. With
        ' 8 items, that leaves 0, 1, 4, 5 and 7 checked. A list shorter than 7 items simply never
        ' reaches the higher indices.
        For count As Integer = 0 To ListView8.Items.Count - 1
            Select Case count
                Case Is = 2, 3, 6
                    ListView8.Items.Item(count).Checked = False
                Case Else
                    ListView8.Items.Item(count).Checked = True
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Loads the stored appearance settings with GetSetting(9), then sets the visibility and
    ''' enabled state of the dependent controls from the resulting combo box selections. It ends by
    ''' copying the progress bar colour from Form1 and calling GetColorWindow. LinkLabel3 runs it
    ''' again to rebuild the page.
    ''' </summary>
    Public Sub GetSettingUIPage()
        Call GetSetting(9)
        If Me.ComboBox4.SelectedIndex = 4 Then
            Me.Button1.Visible = True
        Else
            Me.Button1.Visible = False
        End If
        ' When IsWindows10OrNewer(22000) returns False, the second pair of style combos, their
        ' previews and their buttons are all hidden. The same call also controls the buttons
        ' below, so they stay hidden on such systems.
        If IsWindows10OrNewer(22000) = False Then
            Me.LabelEx2.Visible = False
            Me.LabelEx3.Visible = False
            Me.ComboBox5.Visible = False
            Me.ComboBox8.Visible = False
            Me.PictureBox6.Visible = False
            Me.PictureBox7.Visible = False
            Me.Button2.Visible = False
            Me.Button3.Visible = False
        End If
        Me.TrackBar1.Refresh()
        Me.TrackBar2.Refresh()
        Me.TrackBar3.Refresh()

        ' ComboBox5 indices 0 and 1 show the w20b preview image, index 5 shows Button3 (subject to
        ' the version check), and any other index clears the preview and hides the button.
        Select Case Me.ComboBox5.SelectedIndex
            Case Is = 0, 1
                Me.Button3.Visible = False
                Me.PictureBox6.BackgroundImage = My.Resources.w20b
            Case Is = 5
                Me.Button3.Visible = IsWindows10OrNewer(22000)
                Me.PictureBox6.BackgroundImage = Nothing
            Case Else
                Me.Button3.Visible = False
                Me.PictureBox6.BackgroundImage = Nothing
        End Select
        ' ComboBox8 follows the same rule with different indices: index 0 shows the preview, index
        ' 4 shows Button2, and other indices clear both.
        Select Case Me.ComboBox8.SelectedIndex
            Case Is = 0
                Me.PictureBox7.BackgroundImage = My.Resources.w20b
                Me.Button2.Visible = False
            Case Is = 4
                Me.Button2.Visible = IsWindows10OrNewer(22000)
                Me.PictureBox7.BackgroundImage = Nothing
            Case Else
                Me.Button2.Visible = False
                Me.PictureBox7.BackgroundImage = Nothing
        End Select

        ' ComboBox2 indices 1 and 3 disable the colour combo, its labels and all three track bars.
        ' Every other index enables them.
        If Me.ComboBox2.SelectedIndex = 1 Or Me.ComboBox2.SelectedIndex = 3 Then
            Me.Label1.Enabled = False
            Me.Label5.Enabled = False
            Me.ComboBox1.Enabled = False
            Me.TrackBar1.Enabled = False
            Me.TrackBar2.Enabled = False
            Me.TrackBar3.Enabled = False
        Else
            Me.Label1.Enabled = True
            Me.Label5.Enabled = True
            Me.ComboBox1.Enabled = True
            Me.TrackBar1.Enabled = True
            Me.TrackBar2.Enabled = True
            Me.TrackBar3.Enabled = True
        End If
        ' Which ComboBox1 index hides the track bars depends on SetColorTheme. When it is 1, index
        ' 0 hides them; otherwise index 1 hides them. All other indices show them.
        If SetColorTheme = 1 Then
            Select Case Me.ComboBox1.SelectedIndex
                Case 0
                    Me.TrackBar1.Visible = False
                    Me.TrackBar2.Visible = False
                    Me.TrackBar3.Visible = False
                    Me.Label5.Visible = False
                Case Else
                    Me.TrackBar1.Visible = True
                    Me.TrackBar2.Visible = True
                    Me.TrackBar3.Visible = True
                    Me.Label5.Visible = True
            End Select
        Else
            Select Case Me.ComboBox1.SelectedIndex
                Case 1
                    Me.TrackBar1.Visible = False
                    Me.TrackBar2.Visible = False
                    Me.TrackBar3.Visible = False
                    Me.Label5.Visible = False
                Case Else
                    Me.TrackBar1.Visible = True
                    Me.TrackBar2.Visible = True
                    Me.TrackBar3.Visible = True
                    Me.Label5.Visible = True
            End Select
        End If
        ' PBar1 takes its colour from Form1's ProgressBar2 so the preview matches the main window
        ' before GetColorWindow runs.
        Me.PBar1.ForeColor = Form1.ProgressBar2.ForeColor
        GetColorWindow()
    End Sub
    Public Sub LinkLabel3_Click(sender As Object, e As EventArgs) Handles LinkLabel3.Click
        ' Rebuilds the appearance page from the stored settings.
        Call GetSettingUIPage()
    End Sub
    Private Sub LinkLabel4_Click(sender As Object, e As EventArgs) Handles LinkLabel4.Click
        ' Shows Form17 modally with GroupBox2's parent as its owner, then disposes it. Because
        ' this is the Visual Basic default instance, the next use of Form17 creates a fresh form.
        ' Any error while showing it is swallowed.
        Try
            Form17.ShowDialog(Me.GroupBox2.Parent)
            Form17.Dispose()
        Catch ex As Exception
        End Try
    End Sub
End Class
