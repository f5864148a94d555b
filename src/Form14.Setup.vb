' Localizes, themes and lays out a settings window when it loads. The Load handler calls LoadForm,
' which positions the left-hand link buttons, builds twelve empty ListView1 rows, fills
' ImageList14 through SetUpdTheme and only then gives those rows image indexes 0 to 11, and
' finally applies texts through SetLanguage. LoadCopleteV stays 0 during this setup and becomes 1
' near the end, before the theme and font are applied. SetLanguage writes ListView1 items 0 to 11
' by index, so it relies on LoadForm having created them first.
Partial Public Class Form14
    Inherits System.Windows.Forms.Form

    Public Sub SetLanguage()
        ' Any failing statement, such as a missing list item or a Tag that is not numeric, is
        ' skipped and the next line runs, so localization can finish only partly without an error.
        On Error Resume Next
        Me.Text = LanguageBD(230)
        SettingToolStripMenuItem.Text = LanguageBD(296)
        ExpandAllToolStripMenuItem.Text = LanguageBD(437)
        CollapsAllToolStripMenuItem.Text = LanguageBD(438)
        ToolStripMenuItem5.Text = LanguageBD(101)
        ToolStripMenuItem6.Text = LanguageBD(102)
        ToolStripMenuItem7.Text = LanguageBD(301)
        ToolStripMenuItem1.Text = LanguageBD(101)
        ToolStripMenuItem2.Text = LanguageBD(102)
        ToolStripMenuItem3.Text = LanguageBD(301)

        ' Text indexes 105 to 116 map onto items 0 to 11; for example, index 110 labels item 5.
        For sL = 105 To 116
            ListView1.Items(sL - 105).Text = LanguageBD(sL)
        Next

        Dim nxtValL As String
        ' Each control with a non-empty Tag gets the text at that numeric index; a blank or
        ' whitespace-only entry leaves the existing text in place.
        For Each ctrlval As Control In EnumerateAllControlsOnAForm(Me)
            If ctrlval.Tag <> "" Then
                nxtValL = LanguageBD(CInt(ctrlval.Tag))
                If Trim(nxtValL) <> "" Then
                    ctrlval.Text = nxtValL
                End If
            End If
        Next

        ' Only the default language uses the two built-in English words; any other language reads
        ' keys "5" and "6" from its Schedule section into LngBD(0) and LngBD(1), with "-" passed
        ' as the fallback.
        If LCase(CurLang) = "english [default]" Then
            LngBD(0) = "Works"
            LngBD(1) = "Stopped"
        Else
            For slg = 5 To 6
                LngBD(slg - 5) = sGetINI(LangPath & "\" & CurLang, "Schedule", slg.ToString, "-")
            Next
        End If
        ' These positions are set after the texts change, so they use the current widths:
        ' LinkLabel45 ends 75 pixels short of GroupBox6's width, and ComboBox7 starts 10 pixels
        ' right of Label53.
        LinkLabel45.Left = GroupBox6.Width - LinkLabel45.Width - 75
        ComboBox7.Left = Label53.Left + Label53.Width + 10
    End Sub

    Public Sub SetUpdTheme()
        LinkLabel19.BackColor = GroupBox4.BackColor
        LinkLabel20.BackColor = GroupBox4.BackColor
        LinkLabel22.BackColor = GroupBox4.BackColor
        LinkLabel24.BackColor = GroupBox4.BackColor
        LinkLabel40.BackColor = GroupBox4.BackColor
        LinkLabel5.BackColor = GroupBox4.BackColor
        LinkLabel3.BackColor = GroupBox4.BackColor

        ' Clearing first keeps the list at twelve images, matching rows 0 to 11; theme 0 takes one
        ' set and any other value takes the "b" set, although the fourth image is the same in
        ' both.
        ImageList14.Images.Clear()
        If SetColorTheme = 0 Then
            ImageList14.Images.Add(My.Resources.ac20)
            ImageList14.Images.Add(My.Resources.Ft20)
            ImageList14.Images.Add(My.Resources.ap20)
            ImageList14.Images.Add(My.Resources.su20)
            ImageList14.Images.Add(My.Resources.Sd20)
            ImageList14.Images.Add(My.Resources.un20)

            ImageList14.Images.Add(My.Resources.hl20)
            ImageList14.Images.Add(My.Resources.w20)
            ImageList14.Images.Add(My.Resources.Fn20)
            ImageList14.Images.Add(My.Resources.hp20)
            ImageList14.Images.Add(My.Resources.so20)
            ImageList14.Images.Add(My.Resources.ds20)
        Else
            ImageList14.Images.Add(My.Resources.ac20b)
            ImageList14.Images.Add(My.Resources.ft20b)
            ImageList14.Images.Add(My.Resources.ap20b)
            ImageList14.Images.Add(My.Resources.su20)
            ImageList14.Images.Add(My.Resources.sd20b)
            ImageList14.Images.Add(My.Resources.un20b)

            ImageList14.Images.Add(My.Resources.hl20b)
            ImageList14.Images.Add(My.Resources.w20b)
            ImageList14.Images.Add(My.Resources.fn20b)
            ImageList14.Images.Add(My.Resources.hp20b)
            ImageList14.Images.Add(My.Resources.so20b)
            ImageList14.Images.Add(My.Resources.ds20b)
        End If
    End Sub

    Public Sub SetLeftBtnTopPos()
        ' "2" and "3" start the column at 14, and every other value starts it at 21; each next
        ' button is 42 pixels lower, so from 21 LinkLabel3 ends at 21 + 6 × 42 = 273.
        Select Case SettingAPP(51)
            Case "0", "1"
                LinkLabel19.Top = 21
            Case "2"
                LinkLabel19.Top = 14
            Case "3"
                LinkLabel19.Top = 14
            Case Else
                LinkLabel19.Top = 21
        End Select
        LinkLabel20.Top = LinkLabel19.Top + 42
        LinkLabel22.Top = LinkLabel20.Top + 42
        LinkLabel24.Top = LinkLabel22.Top + 42
        LinkLabel40.Top = LinkLabel24.Top + 42
        LinkLabel5.Top = LinkLabel40.Top + 42
        LinkLabel3.Top = LinkLabel5.Top + 42

        ' An empty LinkArea leaves no part of the text acting as a link, and the left padding of
        ' 36 indents each caption.
        LinkLabel19.LinkArea = New LinkArea(0, 0)
        LinkLabel20.LinkArea = New LinkArea(0, 0)
        LinkLabel22.LinkArea = New LinkArea(0, 0)
        LinkLabel24.LinkArea = New LinkArea(0, 0)
        LinkLabel40.LinkArea = New LinkArea(0, 0)
        LinkLabel5.LinkArea = New LinkArea(0, 0)
        LinkLabel3.LinkArea = New LinkArea(0, 0)

        LinkLabel19.Padding = New Padding(36, 6, 0, 6)
        LinkLabel20.Padding = New Padding(36, 6, 0, 6)
        LinkLabel22.Padding = New Padding(36, 6, 0, 6)
        LinkLabel24.Padding = New Padding(36, 6, 0, 6)
        LinkLabel40.Padding = New Padding(36, 6, 0, 6)
        LinkLabel5.Padding = New Padding(36, 6, 0, 6)
        LinkLabel3.Padding = New Padding(36, 6, 0, 6)
    End Sub

    Public Sub LoadForm()
        Me.Icon = Form1.Icon
        LoadCopleteV = 0
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetLeftBtnTopPos()
        ' Below OS version 6, LinkLabel5 is hidden and LinkLabel3 moves up into its slot.
        If CInt(Val(GetOSv())) < 6 Then
            LinkLabel5.Visible = False
            LinkLabel3.Top = LinkLabel5.Top
        End If

        '///////инициализация элементов///////////
        ListView1.Columns.Clear()
        ListView1.Columns.Add("", 145)
        ListView1.Items.Clear()
        For slv As Integer = 0 To 11
            ListView1.Items.Add("")
        Next

        ' These SendMessage results are saved in slots 0, 8 and 10 of ListLVDefStyle14 before any
        ' theme is applied.
        ListLVDefStyle14(0) = CInt(SendMessage(ListView1.Handle, 4151, IntPtr.Zero, IntPtr.Zero))
        ListLVDefStyle14(8) = CInt(SendMessage(ListView8.Handle, 4151, IntPtr.Zero, IntPtr.Zero))
        ListLVDefStyle14(10) = CInt(SendMessage(TreeView1.Handle, 4397, IntPtr.Zero, IntPtr.Zero))

        ListView1.SmallImageList = ImageList14
        ListView8.SmallImageList = ImageList14
        ' The images must exist before the loop below gives each row its index.
        SetUpdTheme()
        For slJ As Integer = 0 To 11
            ListView1.Items(slJ).ImageIndex = slJ
        Next
        SetLanguage()
        SetWindowTheme(TreeView1.Handle, "explorer", Nothing)
        SetWinStyleS(0, True)
        SetWinStyleS(1, True)
        ListView1.Columns.Item(0).Width = 270
        ' A SelSettingMenu of 7 opens through ShowOneClickMenu(0); any other value acts as a click
        ' on LinkLabel19.
        Select Case SelSettingMenu
            Case 7
                ShowOneClickMenu(0)
            Case Else
                LinkLabel19_Click(Me, EventArgs.Empty)
        End Select
        SettingAPP(100) = "1"
        LoadCopleteV = 1
        SetTheme(Me, CurTypeTheme, False)
        ' Val turns a non-numeric setting into 0.
        SetFont(14, CInt(Val(SettingAPP(71))), CInt(Val(SettingAPP(84))))

        ' This is repeated after the theme and font are applied, so ComboBox7 follows Label53's
        ' width as it stands then.
        ComboBox7.Left = Label53.Left + Label53.Width + 10
    End Sub

    Private Sub Form14_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadForm()
    End Sub

End Class
