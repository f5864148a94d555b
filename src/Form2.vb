''' <summary>
''' A dialog that deletes the selected registry errors through Form1 and can first write them to a
''' single backup file. Load fills control captions from LanguageBD and centers the button and link.
''' If Form1 flags that a rescan is needed, the dialog swaps its labels to show a restart link. On
''' closing, ExtF1 becomes 7 when InitFileEX on LPatch returns False.
''' </summary>
Public Class Form2
    ''' <summary>
    ''' Zero until the first Go click, then 7, so later clicks do nothing while the form stays open.
    ''' </summary>
    Dim Okdel As Integer = 0
    Private Sub Form2_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If InitFileEX(LPatch) = False Then ExtF1 = 7
    End Sub
    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error GoTo ErrH
        Icon = Form1.Icon
        ProgressBar1.ForeColor = Form1.ProgressBar2.ForeColor
        Okdel = 0
        Text = LanguageBD(121)
        For Each c As Control In EnumerateAllControlsOnAForm(Me)
            ' Each control's Tag holds a LanguageBD index, and a blank translation keeps the
            ' designer text.
            If c.Tag <> "" Then
                If Trim(LanguageBD(Val(c.Tag))) <> "" Then
                    c.Text = LanguageBD(Val(c.Tag))
                End If
            End If
        Next
        Label3.Visible = False : LinkLabel42.Visible = False
        GoButton.Left = (Me.Width / 2) - (GoButton.Width / 2) + XPsize
        LinkLabel42.Left = (Me.Width / 2) - (LinkLabel42.Width / 2) + XPsize - 3 - (15) : RunRestRegErr = 0
        UI.SetTheme(Me, UI.CurTypeTheme, False)
 
        Exit Sub
ErrH:
        WriteErrorLog2("Form2Load", Err.Description, Err.Number)
    End Sub
    Private Sub GoButton_Click(sender As Object, e As EventArgs) Handles GoButton.Click
        On Error GoTo ErrH
        GoButton.Focus()
        If JFolderScan = True Then
            If Okdel = 0 Then
                GoButton.Visible = False
                ProgressBar1.Value = 0 : Okdel = 7
                If GlobalVar.SettingAPP(19) = "1" Then  'save backup in one file
                    ' The maximum is doubled when backing up, so 40 selected errors give a maximum
                    ' of 80.
                    ProgressBar1.Maximum = SelectRegErrorCount * 2
                    ' The first backup in a session fixes a timestamped file name, and later runs
                    ' reuse PathForOneBackF so they all write to one file.
                    If saveBackUpinOneF = 0 Then
                        saveBackUpinOneF = 7
                        vBackUPpath = AppPath(False) & "Backup\Registry Cleaner [ID " & Format(Now, "ddMMyyyy") & Format(Now, "Hmmss") & "].Backup"
                        PathForOneBackF = vBackUPpath
                    Else
                        vBackUPpath = PathForOneBackF
                    End If
                    Label2.Text = LanguageBD(244)
                    Form1.CreateBackupAutomatic()
                Else
                    ProgressBar1.Maximum = SelectRegErrorCount
                End If
                ' Cleared so only DeleteErrors can set it during this run.
                NeedRescanReg = 0
                Form1.ListView1.Items(0).EnsureVisible() : Label2.Text = LanguageBD(243)
                Form1.DeleteErrors() : Label2.Text = LanguageBD(242)
                If NeedRescanReg = 1 Then
                    If Form6.Visible = False Then
                        Label1.Visible = False : Label3.Visible = True : LinkLabel42.Visible = True
                    End If
                End If
            End If
        End If
        Exit Sub
ErrH:
        WriteErrorLog2("Form2GoButtonClick", Err.Description, Err.Number)
    End Sub
    Private Sub GoButton_GotFocus(sender As Object, e As EventArgs) Handles GoButton.GotFocus
        ' Focus moves straight off the button whenever it receives focus.
        Label2.Focus()
    End Sub
    Private Sub LinkLabel42_Click(sender As Object, e As EventArgs) Handles LinkLabel42.Click
        ' Close still runs FormClosing, which may also set ExtF1.
        saveBackUpinOneF = 7 : RunRestRegErr = 7 : Close()
    End Sub
End Class
