Imports System.Text.RegularExpressions

''' <summary>Settings window and loaders, the language table and .lng files, the light/dark switch.</summary>
Public Class SettingsLookTests
    Implements IDisposable

    Private ReadOnly Conf As String = AppPath(False) & ConfPatch
    Private ReadOnly OldConf() As Byte
    Private ReadOnly Lng As String = AppPath() & "Data\Language\SettingsLookTest.lng"

    Public Sub New()
        Dim f As Form1 = TestApp.Start()
        OldConf = If(File.Exists(Conf), File.ReadAllBytes(Conf), Nothing)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dim s As Form14 = Global.ALNOTOR.My.MyProject.Forms.m_Form14
        If s IsNot Nothing AndAlso s.Visible Then s.Close()
        If File.Exists(Lng) Then File.Delete(Lng)
        If OldConf IsNot Nothing Then File.WriteAllBytes(Conf, OldConf) Else File.Delete(Conf)
        If CurLang <> "English [Default]" Then CurLang = "English [Default]" : TestApp.Start().SetLanguage()
        Restart(TestApp.Start())
    End Sub

    ''' <summary>What a new start does with the settings: every slot from the file again.</summary>
    Private Shared Sub Restart(ByVal f As Form1)
        For i As Integer = 0 To UBound(SettingAPP)
            SettingAPP(i) = Nothing
        Next
        ScanDiskList = Nothing
        f.GetSet1() : f.GetSet2() : f.GetSet3() : f.GetSet4() : f.GetSet9() : f.GetSet10()
    End Sub

    ''' <summary>Form14 as the toolbar's settings button opens it, on page Link.</summary>
    Private Shared Function Settings(ByVal f As Form1, ByVal Link As String) As Form14
        f.ToolStripButton7.PerformClick()
        TestApp.Pump()
        Dim s As Form14 = Global.ALNOTOR.My.MyProject.Forms.Form14
        GetType(Form14).GetMethod(Link & "_Click", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(s, {s, EventArgs.Empty})
        TestApp.Pump()
        Return s
    End Function

    <Fact>
    Public Sub ASettingChangedOnEachPageIsStillSetAfterARestart()
        Dim f As Form1 = TestApp.Start()
        Dim s As Form14 = Settings(f, "LinkLabel19")
        s.CheckBox13.Checked = Not s.CheckBox13.Checked
        Dim Backup As String = If(s.CheckBox13.Checked, "1", "0")
        Settings(f, "LinkLabel20")
        s.ListView1.Items(0).Checked = False
        s.CheckBox31.Checked = Not s.CheckBox31.Checked
        Dim Removable As String = If(s.CheckBox31.Checked, "1", "0")
        Settings(f, "LinkLabel22")
        s.TreeView1.Nodes(1).Checked = True
        Settings(f, "LinkLabel24")
        s.ListView8.Items(2).Checked = True
        Settings(f, "LinkLabel40")
        s.CheckBox33.Checked = False
        s.NumericUpDown1.Value = 25
        Settings(f, "LinkLabel5")
        s.RadioButton2.Checked = True
        Settings(f, "LinkLabel3")
        s.ComboBox4.SelectedIndex = 2
        s.ComboBox1.SelectedIndex = 2

        Restart(f)
        Assert.Equal(Backup, SettingAPP(19))
        Assert.Equal(Backup, SettingAPP(23))
        Assert.Equal("0", SettingAPP(4))
        Assert.Equal(Removable, SettingAPP(18))
        Assert.Equal("drives|1|Drives", ScanDiskList(1))
        Assert.Equal("1", ScanHistoryCheck(2))
        Assert.Equal("0", SettingAPP(28))
        Assert.Equal("25", SettingAPP(33))
        Assert.Equal("0", SettingAPP(64))
        Assert.Equal("2", SettingAPP(82))
        Assert.Equal(Color.SteelBlue.ToArgb, f.ProgressBar2.ForeColor.ToArgb)
        Assert.Equal("2", SettingAPP(50))
        Assert.Equal("-90", SettingAPP(68))
    End Sub

    <Fact>
    Public Sub AnEmptyFileGivesTheDefaultsAndBadValuesFallBack()
        Dim f As Form1 = TestApp.Start()
        File.Delete(Conf)
        writeINI(Conf, "OneClick", "MaxReScan", "9", False)
        writeINI(Conf, "ScanRegSetting", "FileType", "1", False)
        Restart(f)
        Assert.Equal("2", SettingAPP(34))
        Assert.Equal("10", SettingAPP(33))
        Assert.Equal("0", SettingAPP(5))
        Assert.Equal("1", SettingAPP(4))
        Assert.Equal(Environment.ProcessorCount.ToString, SettingAPP(21))
        Assert.Equal(1, CountCore)
        For i As Integer = 0 To 16
            Assert.Equal(If(i = 2 Or i = 3 Or i = 6, "0", "1"), ScanHistoryCheck(i))
        Next
        Assert.Equal("soft|1|Applications", ScanDiskList(0))
        Assert.Equal(".tmp", ScanFileTypeList(0))
    End Sub

    <Fact>
    Public Sub EveryIndexTheCodeAndFormsReadHasAnEnglishText()
        Dim f As Form1 = TestApp.Start()
        Dim Src As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../src"))
        Dim Used As New HashSet(Of Integer)(Enumerable.Range(105, 12).Concat(Enumerable.Range(416, 18)).Concat({161}))
        For Each p As String In Directory.GetFiles(Src, "*.vb")
            Dim Text As String = File.ReadAllText(p)
            For Each m As Match In Regex.Matches(Text, "LanguageBD\((\d+)\)")
                Used.Add(CInt(m.Groups(1).Value))
            Next
            If p.ToLower.EndsWith(".designer.vb") Then
                For Each m As Match In Regex.Matches(Text, "\.Tag = ""(\d+)""")
                    Used.Add(CInt(m.Groups(1).Value))
                Next
            End If
        Next
        Dim English() As String = Form1.EnglishBD()
        For Each n As Integer In Used
            Assert.False(String.IsNullOrWhiteSpace(English(n)), "LanguageBD(" & n & ") has no English text")
            Assert.DoesNotMatch("[\u0400-\u04FF]", English(n))
        Next
        Assert.Equal("Registry Cleaner", f.LinkLabelEx1.Text)
        Assert.Equal(LanguageBD(101), f.ToolStripButton5.Text)
    End Sub

    <Fact>
    Public Sub ALanguageFileIsListedAndSwitchesTheOpenWindowsAndBack()
        Dim f As Form1 = TestApp.Start()
        writeINI(Lng, "Language", "202", "Registro", False)
        writeINI(Lng, "Language", "230", "Ajustes", False)
        writeINI(Lng, "Language", "101", "Seleccionar todo", False)
        writeINI(Lng, "LanguageAPP", "3", "Navegador", False)
        Dim s As Form14 = Settings(f, "LinkLabel19")
        s.Close()
        s = Settings(f, "LinkLabel19")
        Assert.Contains("SettingsLookTest", s.ComboBox6.Items.Cast(Of String))

        s.ComboBox6.SelectedItem = "SettingsLookTest"
        Assert.Equal("Registro", f.LinkLabelEx1.Text)
        Assert.Equal("Seleccionar todo", f.ToolStripButton5.Text)
        Assert.Equal("Disk Cleaner", f.LinkLabelEx2.Text)
        Assert.Equal("Ajustes", s.Text)
        Assert.Equal("Navegador", LanguageAPP(3))
        Assert.Equal("SettingsLookTest", sGetINI(Conf, "Language", "Name", ""))

        s.ComboBox6.SelectedIndex = 0
        Assert.Equal("Registry Cleaner", f.LinkLabelEx1.Text)
        Assert.Equal("Settings", s.Text)
        Assert.Equal(0, UBound(LanguageAPP))
    End Sub

    <Fact>
    Public Sub TheThemeButtonRecoloursTheWindowsAndBack()
        Dim f As Form1 = TestApp.Start()
        Dim s As Form14 = Settings(f, "LinkLabel19")
        Dim Dark As Integer = Color.FromArgb(255, 25, 25, 25).ToArgb
        f.Button12.PerformClick()
        Assert.Equal(1, SetColorTheme)
        Assert.Equal(Dark, f.BackColor.ToArgb)
        Assert.Equal(Dark, f.TabPage1.BackColor.ToArgb)
        Assert.Equal(Dark, s.BackColor.ToArgb)
        Assert.Equal("1", sGetINI(Conf, "UI", "Dark", ""))
        f.Button12.PerformClick()
        Assert.Equal(0, SetColorTheme)
        Assert.Equal(Color.White.ToArgb, f.BackColor.ToArgb)
        Assert.Equal(Color.White.ToArgb, s.BackColor.ToArgb)
        Assert.Equal("0", sGetINI(Conf, "UI", "Dark", ""))
    End Sub

End Class
