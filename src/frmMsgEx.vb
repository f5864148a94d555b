Imports System.Runtime.InteropServices

Public Class frmMsgEx

    ''' <summary>
    ''' Back colour for the form and the header panel; kept in a field so the setter can reapply it
    ''' to both.
    ''' </summary>
    Private _primaryColor As Color = Color.FromArgb(255, 120, 170, 175)
    ''' <summary>
    ''' Pixels of padding InitializeItems puts round the content; the form's back colour shows in
    ''' any of it the panels leave uncovered.
    ''' </summary>
    Private _borderSize As Integer = 2

    <DllImport("user32.DLL", EntryPoint:="SendMessage")> _
    Private Shared Sub SendMessage(ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer)
    End Sub

    <DllImport("user32.DLL", EntryPoint:="ReleaseCapture")> _
    Private Shared Sub ReleaseCapture()
    End Sub

    ''' <summary>
    ''' The setter stores the colour and then pushes it to the form and Panel2, so assigning it
    ''' recolours both at once.
    ''' </summary>
    Public Property PrimaryColor() As Color
        Get
            Return _primaryColor
        End Get
        Set(ByVal value As Color)
            _primaryColor = value
            Me.BackColor = PrimaryColor
            Panel2.BackColor = PrimaryColor
        End Set
    End Property

    Public Sub New(ByVal text As String)

        InitializeComponent()
        InitializeItems()

        ' Assigning the field back to itself runs the setter, since the field's initial value
        ' alone colours no control.
        PrimaryColor = _primaryColor
        MsgText.Text = text
        HeaderText.Text = ""

        ' Sizing must follow setting the text, because the formula reads the label's size after it
        ' holds the message.
        SetFormSize()
        SetButtons(MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
    End Sub

    Public Sub New(ByVal text As String, ByVal caption As String)

        InitializeComponent()
        InitializeItems()

        PrimaryColor = _primaryColor
        MsgText.Text = text
        HeaderText.Text = caption

        SetFormSize()
        SetButtons(MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
    End Sub

    Public Sub New(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons)

        InitializeComponent()
        InitializeItems()

        PrimaryColor = _primaryColor
        MsgText.Text = text
        HeaderText.Text = caption

        SetFormSize()
        SetButtons(buttons, MessageBoxDefaultButton.Button1)
    End Sub

    Public Sub New(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon)

        InitializeComponent()
        InitializeItems()

        PrimaryColor = _primaryColor
        MsgText.Text = text
        HeaderText.Text = caption

        SetFormSize()
        SetButtons(buttons, MessageBoxDefaultButton.Button1)
        SetIcon(icon)
    End Sub

    Public Sub New(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton)

        InitializeComponent()
        InitializeItems()

        PrimaryColor = _primaryColor
        MsgText.Text = text
        HeaderText.Text = caption

        SetFormSize()
        ' Only this overload honours a caller's default button; the others always pass Button1.
        SetButtons(buttons, defaultButton)
        SetIcon(icon)
    End Sub

    'Metodo per inizializzare gli elementi del messagebox
    Private Sub InitializeItems()
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Padding = New Padding(_borderSize)
        ' A zero height in MaximumSize sets no height cap, so only the width is held to 550 pixels
        ' and a long message can only grow downward.
        MsgText.MaximumSize = New Size(550, 0)
        ' The X button returns Cancel, so closing the box with it reads as a cancel.
        Button4.DialogResult = DialogResult.Cancel
        button1.DialogResult = DialogResult.OK
        ' All three answer buttons start hidden; SetButtons shows only the ones its layout needs.
        button1.Visible = False
        button2.Visible = False
        button3.Visible = False
    End Sub

    'Metodo per settare le dimensioni del form
    Private Sub SetFormSize()
        ' Adds up the parts side by side and stacked: a 300x60 message, a 48-wide icon, a 10 left
        ' padding, a 40 header and a 50 button row give 358 wide and 150 + top padding high.
        Dim formWidth As Integer = MsgText.Width + IconType.Width + Panel1.Padding.Left
        Dim formHeight As Integer = Panel2.Height + MsgText.Height + Panel3.Height + Panel1.Padding.Top
        Size = New Drawing.Size(formWidth, formHeight)
    End Sub

    'Metodo per settare i bottoni del messagebox
    Private Sub SetButtons(ByVal buttons As MessageBoxButtons, ByVal defaultButton As MessageBoxDefaultButton)
        ' The / yields a Double that is rounded back to Integer; a 400-wide panel and a 100-wide
        ' button give cntrX 150.
        Dim cntrX As Integer = (Panel3.Width - button1.Width) / 2
        Dim cntrY As Integer = (Panel3.Height - button1.Height) / 2

        Select Case buttons

            Case MessageBoxButtons.OK
                button1.Visible = True
                button1.Location = New Point(cntrX, cntrY)
                button1.Text = "Ok"
                button1.DialogResult = DialogResult.OK
                Exit Select

            Case MessageBoxButtons.OKCancel
                button1.Visible = True
                ' Two-button layouts shift each button half its width plus 15 either side of
                ' centre: with cntrX 150 and width 100, button1 sits at 85 and button2 at 215,
                ' leaving a 30-pixel gap and the pair centred at 200.
                button1.Location = New Point(cntrX - (button1.Width / 2 + 15), cntrY)
                button1.Text = "Ok"
                button1.DialogResult = DialogResult.OK

                button2.Visible = True
                button2.Location = New Point(cntrX + (button2.Width / 2 + 15), cntrY)
                button2.Text = "Cancel"
                button2.DialogResult = DialogResult.Cancel

            Case MessageBoxButtons.RetryCancel
                button1.Visible = True
                button1.Location = New Point(cntrX - (button1.Width / 2 + 15), cntrY)
                button1.Text = "Retry"
                button1.DialogResult = DialogResult.Retry

                button2.Visible = True
                button2.Location = New Point(cntrX + (button2.Width / 2 + 15), cntrY)
                button2.Text = "Cancel"
                button2.DialogResult = DialogResult.Cancel

            Case MessageBoxButtons.YesNo
                button1.Visible = True
                button1.Location = New Point(cntrX - (button1.Width / 2 + 15), cntrY)
                button1.Text = LanguageBD(151)
                button1.DialogResult = DialogResult.Yes

                button2.Visible = True
                button2.Location = New Point(cntrX + (button2.Width / 2 + 15), cntrY)
                button2.Text = LanguageBD(152)
                button2.DialogResult = DialogResult.No

            Case MessageBoxButtons.YesNoCancel
                button1.Visible = True
                ' Three-button layouts keep button2 centred and set the others one width plus 15
                ' away: 35, 150 and 265 with the same numbers.
                button1.Location = New Point(cntrX - button1.Width - 15, cntrY)
                button1.Text = "Yes"
                button1.DialogResult = DialogResult.Yes

                button2.Visible = True
                button2.Location = New Point(cntrX, cntrY)
                button2.Text = "No"
                button2.DialogResult = DialogResult.No

                button3.Visible = True
                button3.Location = New Point(cntrX + button2.Width + 15, cntrY)
                button3.Text = "Cancel"
                button3.DialogResult = DialogResult.Cancel

            Case MessageBoxButtons.AbortRetryIgnore
                button1.Visible = True
                button1.Location = New Point(cntrX - button1.Width - 15, cntrY)
                button1.Text = "Abort"
                button1.DialogResult = DialogResult.Abort

                button2.Visible = True
                button2.Location = New Point(cntrX, cntrY)
                button2.Text = "Retry"
                button2.DialogResult = DialogResult.Retry

                button3.Visible = True
                button3.Location = New Point(cntrX + button2.Width + 15, cntrY)
                button3.Text = "Ignore"
                button3.DialogResult = DialogResult.Ignore
        End Select

        ' Button3 and Button2 pick those buttons; every other value falls back to button1.
        AcceptButton = If(defaultButton = MessageBoxDefaultButton.Button3, button3, If(defaultButton = MessageBoxDefaultButton.Button2, button2, button1))
        ' Giving the accept button the initial focus as well makes it the one a key press acts on
        ' first.
        ActiveControl = CType(AcceptButton, Control)

    End Sub

    'Metodo per settare l'icona
    Private Sub SetIcon(ByVal icon As MessageBoxIcon)
        ' Every icon except None shows the same InfImg picture; None leaves the image from the
        ' designer unchanged.
        Select Case icon
            Case MessageBoxIcon.Error
                IconType.Image = InfImg
                Exit Select
            Case MessageBoxIcon.Warning
                IconType.Image = InfImg
                Exit Select
            Case MessageBoxIcon.Information
                IconType.Image = InfImg
                Exit Select
            Case MessageBoxIcon.Question
                IconType.Image = InfImg
                Exit Select
            Case MessageBoxIcon.None
                Exit Select
        End Select
    End Sub

    'Evento che permette di muovere gli elementi esterni al form se premuto e trascinato
    Private Sub panelTitleBar_MouseDown(sender As Object, e As MouseEventArgs) Handles Panel2.MouseDown
        ' The release-then-send pair hands the mouse press to the system, so dragging the header
        ' moves the borderless window as a title bar would.
        ReleaseCapture()
        SendMessage(Handle, &H112&, &HF012&, 0)
    End Sub

    Private Sub HeaderText_MouseDown(sender As Object, e As MouseEventArgs) Handles HeaderText.MouseDown
        ' Same pair as the header panel, so a press on the caption text drags the window too.
        ReleaseCapture()
        SendMessage(Handle, &H112&, &HF012&, 0)
    End Sub
    'Click sulla 'X'
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' The button's Cancel result is already set, so the dialog closes reporting Cancel.
        Close()
    End Sub

    'Evento caricamento form
    Private Sub frmMsgEx_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Runs at Load, after the constructor, so the dark branch overrides the Panel2 colour the
        ' PrimaryColor setter gave; the light branch keeps it.
        If SetColorTheme = ColorTheme.Light Then
            'Bottone X per chiudere il form
            Button4.BackColor = Panel2.BackColor
            ' In the light theme the X takes the header colour and gets only light grey border
            ' tints.
            Button4.MouseOverBorder = Color.FromArgb(255, 235, 235, 235)
            Button4.FlatAppearance.BorderColor = Color.FromArgb(255, 220, 220, 220)
            Button4.FlatAppearance.MouseOverBackColor = Nothing
            Button4.FlatAppearance.MouseDownBackColor = Nothing
        Else
            'TEMA SCURO-----------------------------------
            'BackColor principale barra verticale  nero
            Panel1.BackColor = Color.FromArgb(255, 32, 32, 32)
            'BackColor principale barra orizzontale in grigio
            Panel2.BackColor = Color.FromArgb(255, 55, 55, 55)
            'BackColor dei bottoni Ok, Annulla
            Panel3.BackColor = Color.FromArgb(255, 25, 25, 25)
            'ForeColor colore testo delle label
            MsgText.ForeColor = LblFontColor
            'Bottone 1
            button1.BackColor = BtnBgColor
            ' All three buttons get the same theme colours whether or not SetButtons made them
            ' visible.
            button1.ForeColor = BtnFontColor
            button1.FlatAppearance.BorderColor = BtnBorderColor
            button1.FlatAppearance.MouseOverBackColor = BtnOverColor
            button1.FlatAppearance.MouseDownBackColor = BtnDownColor
            button1.BorderDisabledColor = BtnDisableBorderColor
            'Bottone 2
            button2.BackColor = BtnBgColor
            button2.ForeColor = BtnFontColor
            button2.FlatAppearance.BorderColor = BtnBorderColor
            button2.FlatAppearance.MouseOverBackColor = BtnOverColor
            button2.FlatAppearance.MouseDownBackColor = BtnDownColor
            button2.BorderDisabledColor = BtnDisableBorderColor
            'Bottone 3
            button3.BackColor = BtnBgColor
            button3.ForeColor = BtnFontColor
            button3.FlatAppearance.BorderColor = BtnBorderColor
            button3.FlatAppearance.MouseOverBackColor = BtnOverColor
            button3.FlatAppearance.MouseDownBackColor = BtnDownColor
            button3.BorderDisabledColor = BtnDisableBorderColor
            'Bottone X per chiudere il form
            Button4.BackColor = Panel2.BackColor
            Button4.MouseOverBorder = Color.FromArgb(255, 115, 115, 115)
            Button4.FlatAppearance.BorderColor = Color.FromArgb(255, 95, 95, 95)
            Button4.FlatAppearance.MouseOverBackColor = Nothing
            Button4.FlatAppearance.MouseDownBackColor = Nothing
        End If
    End Sub

    Private Sub Button4_MouseUp(sender As Object, e As MouseEventArgs) Handles Button4.MouseUp
        ' After a click on the X, focus is asked to move to Panel2 so the X does not stay focused.
        Panel2.Focus()
    End Sub

    Private Sub Button4_GotFocus(sender As Object, e As EventArgs) Handles Button4.GotFocus
        ' Focus reaching the X by any route, such as Tab, is sent on to Panel2 the same way.
        Panel2.Focus()
    End Sub

End Class
