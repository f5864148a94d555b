''' <summary>
''' Shows a four-column list view (key, name, data, type) whose captions and control texts come from
''' the LanguageBD table by index, then applies the shared theme and font. Resizing keeps the first
''' and third columns splitting the width left over by the second and fourth. Painting draws a
''' border around borderless list views, and clicking a column header sorts the list by that column
''' through Sorters.LVSorts.
''' </summary>
Public Class Form5
    Private Sub Form5_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Any statement that raises an error is skipped and loading goes on with the next one, so
        ' one bad index or handle doesn't stop the rest of the setup.
        On Error Resume Next
        Me.Icon = Form1.Icon
        Me.Text = LanguageBD(122)

        ListView1.Columns.Clear()
        ListView1.Columns.Add(New ColHeader("Key", 264, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
        ListView1.Columns.Add(New ColHeader("Name", 143, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
        ListView1.Columns.Add(New ColHeader("Data", 154, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
        ListView1.Columns.Add(New ColHeader("Type", 80, HorizontalAlignment.Left, True, ColHeader.TypeItms.jSTR, True, -1, -1))
        If OStype = 5 Then
            ListView1.Width += XPsize
            ListView1.Height += XPsizeH
        End If
        ListView1.Columns(0).Text = LanguageBD(86)
        ListView1.Columns(1).Text = LanguageBD(84)
        ListView1.Columns(2).Text = LanguageBD(85)
        ListView1.Columns(3).Text = LanguageBD(92)
        ' A control whose Tag holds a number gets the LanguageBD entry at that index as its text.
        ' A blank entry leaves the designer text in place.
        For Each ctrl As Control In EnumerateAllControlsOnAForm(Me)
            If ctrl.Tag <> "" Then
                If Trim(LanguageBD(CInt(Val(ctrl.Tag)))) <> "" Then
                    ctrl.Text = LanguageBD(CInt(Val(ctrl.Tag)))
                End If
            End If
        Next ctrl
        ListView1.SmallImageList = Form1.ImageList2
        ' The explorer theme and extra styles are applied only if the list already has items at
        ' this point and the OS major version is 6 or higher. OR keeps the existing style bits and
        ' adds double buffering and full-row select.
        If ListView1.Items.Count > 0 Then
            If Convert.ToInt32(Val(GetOSv)) >= 6 Then
                SetWindowTheme(ListView1.Handle, "explorer", Nothing)
                Dim styles As Integer
                styles = CInt(SendMessage(ListView1.Handle, LVM_GETEXTENDEDLISTVIEWSTYLE, CType(0, IntPtr), CType(0, IntPtr)))
                styles = styles Or LVS_EX_DOUBLEBUFFER Or LVS_EX_FULLROWSELECT
                SendMessage(ListView1.Handle, LVM_SETEXTENDEDLISTVIEWSTYLE, CType(0, IntPtr), CType(styles, IntPtr))
            End If
        End If
        ' With width 700, column 1 at 143 and column 3 at 80, this gives (700-223)\2-15 = 223 for
        ' columns 0 and 2.
        ListView1.Columns(0).Width = (ListView1.Width - ListView1.Columns(1).Width - ListView1.Columns(3).Width) \ 2 - 15
        ListView1.Columns(2).Width = (ListView1.Width - ListView1.Columns(1).Width - ListView1.Columns(3).Width) \ 2 - 15
        UI.SetTheme(Me, UI.CurTypeTheme, False)
        UI.SetFont(5, CInt(Val(SettingAPP(71))), CInt(Val(SettingAPP(84))))
        ' Places Label39 30 pixels in from the form's right edge, centred vertically on
        ' PictureBox34, with the picture box placed directly to its left.
        Label39.Left = Me.Width - Label39.Width - 30
        Label39.Top = PictureBox34.Top + (PictureBox34.Height \ 2) - Label39.Height \ 2
        PictureBox34.Left = Label39.Left - PictureBox34.Width
    End Sub

    Private Sub Form5_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        If OStype > 5 Then
            Dim gfx As Graphics = e.Graphics
            Dim sizepen As Single
            If TextBox1.Visible Then
                sizepen = 1
            Else
                sizepen = 2
            End If
            Dim p As New Pen(UI.LineColor, sizepen)
            ' Only direct children of the form are checked. The pen is 1 wide while TextBox1 is
            ' visible and 2 otherwise.
            For Each crtl As Control In Me.Controls
                If TypeOf crtl Is ListView Then
                    If DirectCast(crtl, ListView).BorderStyle = BorderStyle.None Then gfx.DrawRectangle(p, New Rectangle(crtl.Location, crtl.Size))
                End If
            Next
            p.Dispose()
        End If
    End Sub

    Private Sub Form5_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ListView1.Columns(0).Width = (ListView1.Width - ListView1.Columns(1).Width - ListView1.Columns(3).Width) \ 2 - 15
        ListView1.Columns(2).Width = (ListView1.Width - ListView1.Columns(1).Width - ListView1.Columns(3).Width) \ 2 - 15
    End Sub

    Private Sub ListView1_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListView1.ColumnClick
        Sorters.LVSorts(ListView1, ListView1.Columns(e.Column), e.Column, True, False)
    End Sub
End Class
