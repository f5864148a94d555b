''' <summary>
''' Form8 borrows Form1's status strip, toolstrip and tab control by reparenting them onto itself
''' when it loads, and hands them back when it closes. Load first replaces control texts with
''' LanguageBD entries, then removes four tab pages and moves the shared controls here. It then
''' sizes the controls from this form's dimensions and applies the theme. Resizing always defers to
''' Form1.ResizedForm. Closing must reverse Load's moves so that Form1 gets its controls and pages
''' back.
''' </summary>
Public Class Form8

    ''' <summary>
    ''' Add appends each page to the end of the collection, so the four restored pages follow
    ''' whichever pages stayed in the control.
    ''' </summary>
    Private Sub Form8_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Form1.StatusStrip1.Parent = Form1
        Form1.ToolStrip1.Parent = Form1
        Form1.TabControl1.Parent = Form1
        Form1.TabControl1.TabPages.Add(Form1.TabPage12)
        Form1.TabControl1.TabPages.Add(Form1.TabPage7)
        Form1.TabControl1.TabPages.Add(Form1.TabPage8)
        Form1.TabControl1.TabPages.Add(Form1.TabPage10)
    End Sub

    Private Sub Form8_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Any failing step below is skipped silently, so Load carries on even if a single line
        ' fails.
        On Error Resume Next
        Me.Icon = Form1.Icon
        '------------------------------------------------------------------- þ
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        '------------------------------------------------------------------- þ
        For Each ctrl As Control In EnumerateAllControlsOnAForm(Me)
            ' Tag holds a numeric index into LanguageBD, and a blank entry leaves the designer
            ' text in place.
            If ctrl.Tag <> "" Then
                If Trim(LanguageBD(Val(ctrl.Tag))) <> "" Then ctrl.Text = LanguageBD(Val(ctrl.Tag))
            End If
        Next
        '------------------------------------------------------------------- þ
        If Form1.ToolStripMenuItem17.Checked = False Then Form1.ToolStripMenuItem17.PerformClick()
        '------------------------------------------------------------------- þ
        Form1.TabControl1.TabPages.Remove(Form1.TabPage10)
        Form1.TabControl1.TabPages.Remove(Form1.TabPage8)
        Form1.TabControl1.TabPages.Remove(Form1.TabPage7)
        Form1.TabControl1.TabPages.Remove(Form1.TabPage12)
        Form1.StatusStrip1.Parent = Me
        Form1.ToolStrip1.Parent = Panel1
        Form1.TabControl1.Parent = Me
        '------------------------------------------------------------------- þ
        ' FORMATTING FORM OBJECTS
        '------------------------------------------------------------------- þ
        Form1.ListView1.Visible = True
        Form1.ListView9.Visible = True
        Form1.ListView7.Visible = True
        Form1.TabControl1.Visible = True
        '------------------------------------------------------------------- þ
        Dim ct%
        '------------------------------------------------------------------- þ
        '------------------------------------------------------------------- þ
        Form1.ToolStrip1.Top = 8
        ' For example, a ToolStrip height of 25 puts the TabControl top at 57 and makes ct 33.
        ' With Me.Height 600, a StatusStrip height of 22 and XPsizeH 0, the height becomes
        ' 600-59-22-33 = 486.
        Form1.TabControl1.Top = 32 + Form1.ToolStrip1.Height
        ct = Form1.ToolStrip1.Height + 8
        Form1.TabControl1.Width = Me.Width - 11 + (XPsize)
        Form1.TabControl1.Height = Me.Height - 59 - Form1.StatusStrip1.Height - ct + (XPsizeH)
        Call Form1.SetCTRL(Form1.TabControl1.SelectedIndex)
        ' The handler is called directly so that Form1.ResizedForm runs once for the new parents.
        Form8_Resize(sender, e)
        ' Each tab is selected before its ListView columns are set, and the tab selected
        ' beforehand (y) is restored afterwards.
        If GlobalVar.SettingAPP(66) = "1" Then
            Dim y = Form1.TabControl1.SelectedIndex
            Form1.TabControl1.SelectedIndex = 0
            ' For example, a width of 700 with columns 0 and 1 at 100 each gives (700-200)\2-15 =
            ' 235 for both columns 2 and 3.
            Form1.ListView1.Columns(2).Width = (Form1.ListView1.Width - Form1.ListView1.Columns(0).Width - Form1.ListView1.Columns(1).Width) \ 2 - 15
            Form1.ListView1.Columns(3).Width = (Form1.ListView1.Width - Form1.ListView1.Columns(0).Width - Form1.ListView1.Columns(1).Width) \ 2 - 15
            Form1.TabControl1.SelectedIndex = 1
            ' Column 1 takes all the width left over after columns 0 and 2, minus 30.
            Form1.ListView9.Columns(1).Width = (Form1.ListView9.Width - Form1.ListView9.Columns(0).Width - Form1.ListView9.Columns(2).Width - 30)
            Form1.TabControl1.SelectedIndex = 2
            Form1.ListView7.Columns(2).Width = (Form1.ListView7.Width - Form1.ListView7.Columns(0).Width - Form1.ListView7.Columns(1).Width) \ 2 - 15
            Form1.ListView7.Columns(3).Width = (Form1.ListView7.Width - Form1.ListView7.Columns(0).Width - Form1.ListView7.Columns(1).Width) \ 2 - 15
            Form1.TabControl1.SelectedIndex = y
        End If
        Call UI.SetTheme(Me, UI.CurTypeTheme, False)
        Form1.ToolStrip1.BackColor = Panel1.BackColor
        Me.Visible = True
        Me.Update()
        ListNotChangeIfLoad = 1
        Form1.TabControl1.ShowTabHeader = True

        ' When SetColorTheme is 1, each tab title gets a trailing space.
        If UI.SetColorTheme = 1 Then
            Form1.TabControl1.TabPages(0).Text = LanguageBD(202) & " "
            Form1.TabControl1.TabPages(1).Text = LanguageBD(203) & " "
            Form1.TabControl1.TabPages(2).Text = LanguageBD(204) & " "
        Else
            Form1.TabControl1.TabPages(0).Text = LanguageBD(202)
            Form1.TabControl1.TabPages(1).Text = LanguageBD(203)
            Form1.TabControl1.TabPages(2).Text = LanguageBD(204)
        End If
        '------------------------------------------------------------------- þ
        Form1.TabControl1.Left = -1
        ' This width replaces the XPsize-based width that was set earlier in Load.
        Form1.TabControl1.Width = Me.Width - 12
        Form1.ToolStrip1.Left = 6
        Form1.ToolStrip1.Width = Me.Width - 12
        ' Only the left padding changes, to 1; the other sides keep their current values.
        Form1.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, Form1.StatusStrip1.Padding.Top, Form1.StatusStrip1.Padding.Right, Form1.StatusStrip1.Padding.Bottom)
        '------------------------------------------------------------------- þ
    End Sub

    Private Sub Form8_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Form1.ResizedForm()
    End Sub

End Class
