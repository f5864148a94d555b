Public Class Form19

    ' Last item of ComboBox2 for monthly runs (day 32 = the last day of the month).
    Private LastDay As String = "Last day"

    Private Sub Form19_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Any failing step below is skipped, so a missing translation or theme error still leaves
        ' the dialog usable.
        On Error Resume Next
        Me.Icon = Form1.Icon
        ' 442 is the text of the Settings link that opens this dialog.
        If Trim(LanguageBD(442)) <> "" Then
            Me.Text = LanguageBD(442)
            Label4.Text = LanguageBD(442)
        End If

        ' Texts of other languages come from [Schedule] keys 0-4, 7 and 8 of the .lng file (keys 5
        ' and 6 are read by the settings window); the designer holds the English ones.
        If LCase(CurLang) <> "english [default]" Then
            Dim lng As String = LangPath & "\" & CurLang
            ComboBox1.Items(0) = sGetINI(lng, "Schedule", "0", ComboBox1.Items(0))
            ComboBox1.Items(1) = sGetINI(lng, "Schedule", "1", ComboBox1.Items(1))
            ComboBox1.Items(2) = sGetINI(lng, "Schedule", "2", ComboBox1.Items(2))
            Label2.Text = sGetINI(lng, "Schedule", "3", Label2.Text)
            Label3.Text = sGetINI(lng, "Schedule", "4", Label3.Text)
            Label1.Text = sGetINI(lng, "Schedule", "7", Label1.Text)
            LastDay = sGetINI(lng, "Schedule", "8", LastDay)
        End If

        ' The trigger type of an existing task (2 daily, 3 weekly, 4 monthly) preselects the
        ' frequency; without a task the dialog starts on daily.
        Dim sTr As String = ""
        WTask.GetTaskInf("JCleaner_schedule", "\", , , sTr)
        Select Case Trim(Replace(sTr, ",", ""))
            Case "3" : ComboBox1.SelectedIndex = 1
            Case "4" : ComboBox1.SelectedIndex = 2
            Case Else : ComboBox1.SelectedIndex = 0
        End Select

        Call UI.SetTheme(Me, UI.CurTypeTheme, False)
        ' The picker paints itself only in the dark palette, from these colours.
        DateTimePicker1.BorderColor = ComboBorderColor
        DateTimePicker1.CalendarMonthBackground = ComboBgColor
        DateTimePicker1.CalendarTitleBackColor = ComboSellItemColor
        DateTimePicker1.CalendarForeColor = ComboForeColor
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' ComboBox2 lists the days the chosen frequency needs: none for daily, Sunday-Saturday
        ' (WTask's day of week 1-7) for weekly, 1-31 plus the last day (32) for monthly.
        ComboBox2.Items.Clear()
        Select Case ComboBox1.SelectedIndex
            Case 1
                ComboBox2.Items.AddRange(Globalization.CultureInfo.CurrentCulture.DateTimeFormat.DayNames)
            Case 2
                For i As Integer = 1 To 31
                    ComboBox2.Items.Add(i.ToString)
                Next
                ComboBox2.Items.Add(LastDay)
        End Select
        ComboBox2.Enabled = ComboBox2.Items.Count > 0
        If ComboBox2.Enabled Then ComboBox2.SelectedIndex = 0
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Dim d As Integer = ComboBox2.SelectedIndex + 1
        WTask.AddTask(ComboBox1.SelectedIndex, DateTimePicker1.Value.ToString("HH:mm:ss"), d, d)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
