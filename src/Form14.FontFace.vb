' Applies a new font choice: after loading, a ComboBox10 change stores its index in
' SettingAPP(84), saves it to the INI file under UI/Ft, and reapplies fonts to this form, Form1
' and a visible Form15 using SettingAPP(71). The link shows Form21 modally over Form1, then
' disposes it.
Partial Public Class Form14
    Inherits System.Windows.Forms.Form

    Private Sub ComboBox10_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox10.SelectedIndexChanged
        On Error Resume Next
        ' Skips changes made while loading, so nothing is written to the INI file then.
        If LoadCopleteV = 0 Then Exit Sub
        TrackBar1.Visible = 0
        TrackBar2.Visible = 0
        TrackBar3.Visible = 0
        SettingAPP(84) = ComboBox10.SelectedIndex.ToString()
        writeINI(AppPath(False) & ConfPatch, "UI", "Ft", SettingAPP(84), False)
        SetFont(14, Val(SettingAPP(71)), Val(SettingAPP(84)))
        SetFont(1, Val(SettingAPP(71)), Val(SettingAPP(84)))
        If Form15.Visible = True Then SetFont(15, Val(SettingAPP(71)), Val(SettingAPP(84)))
        TrackBar1.Visible = 1
        TrackBar2.Visible = 1
        TrackBar3.Visible = 1
        TrackBar1.Refresh()
        TrackBar2.Refresh()
        TrackBar3.Refresh()
        If SetIsShow = True Or FastSetIsShow(0) = True Then
            If Form1.LinkLabel2.Visible = True Then Call PremApp()
            ' Realigns ComboBox7 ten pixels past Label53, whose width can change with the font.
            ComboBox7.Left = Label53.Left + Label53.Width + 10
        End If
    End Sub
    Private Sub LinkLabel1_Click(sender As System.Object, e As System.EventArgs) Handles LinkLabel114.Click
        Form21.ShowDialog(Form1)
        Form21.Dispose()
    End Sub
End Class
