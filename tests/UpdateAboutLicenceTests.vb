Imports System.Net
Imports System.Net.Sockets
Imports System.Text

''' <summary>Update check (Form13), about window, edition notice, registration, activation and licence texts.</summary>
Public Class UpdateAboutLicenceTests
    ''' <summary>The program's version (Application.ProductVersion seen from the program).</summary>
    Private Shared ReadOnly Version As String = GetType(Form1).Assembly.GetName().Version.ToString()

    Private Shared Function Pump(ByVal until As Func(Of Boolean)) As Boolean
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do Until until() Or sw.ElapsedMilliseconds > 20000
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return until()
    End Function

    ''' <summary>Starts the web stand-in on a free port over a folder with the update texts (UTF-16) and points requests at it.</summary>
    Private Shared Function Serve(ByVal lastVer As String, ByVal fileList As String) As Process
        Dim root As String = Path.Combine(Path.GetTempPath(), "alnotor-upd-test")
        Dim upd As String = Path.Combine(root, "updates.example", "download", "UPDJ")
        Directory.CreateDirectory(upd)
        File.WriteAllText(Path.Combine(upd, "LastVer.txt"), lastVer, Encoding.Unicode)
        File.WriteAllText(Path.Combine(upd, "LastVerNews.txt"), "Faster registry scan.", Encoding.Unicode)
        File.WriteAllText(Path.Combine(upd, "LastVerFile.txt"), fileList, Encoding.Unicode)
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Dim p As Process = Process.Start(New ProcessStartInfo("mono", """" & AppPath() & "../../../../stubs/WebServer/bin/Debug/net48/WebServer.exe"" " & port & " """ & root & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        p.StandardOutput.ReadLine()
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & port)
        Return p
    End Function

    ''' <summary>Opens the update window as the about window's link does and waits for its check.</summary>
    Private Shared Function CheckInForm13(ByVal lastVer As String, ByVal fileList As String) As Form13
        TestApp.Start()
        Dim p As Process = Serve(lastVer, fileList)
        Try
            FormUPDloadType = 1
            Dim f As New Form13
            f.Show()
            Pump(Function() f.Label5.Text.EndsWith(lastVer))
            Return f
        Finally
            p.Kill()
        End Try
    End Function

    <Fact>
    Public Sub UpdateCheckReportsANewerVersionWithItsNewsAndFiles()
        Dim f As Form13 = CheckInForm13("9.0.0.0", "Data\upd-test.db|Application database|0123456789ABCDEF0123456789ABCDEF01234567")
        Assert.True(f.Label1.Text = LanguageBD(357))
        Assert.Equal("Faster registry scan.", f.TextBox1.Text)
        Assert.Equal("Data\upd-test.db", f.ListView1.Items(0).Text)
        Assert.Equal("Application database", f.ListView1.Items(0).SubItems(1).Text)
        Assert.True(f.Label4.Text.EndsWith(Version))
        f.Close()
    End Sub

    <Fact>
    Public Sub UpdateCheckReportsNoneWhenTheVersionsMatch()
        File.WriteAllText(AppPath() & "Data\upd-same.txt", "same")
        Dim f As Form13 = CheckInForm13(Version, "Data\upd-same.txt|Text|" & GetSha(AppPath() & "Data\upd-same.txt"))
        File.Delete(AppPath() & "Data\upd-same.txt")
        Assert.Equal(0, NeedUPD)
        Assert.Equal(0, f.ListView1.Items.Count)
        Assert.True(f.Label1.Text = LanguageBD(359))
        f.Close()
    End Sub

    <Fact>
    Public Sub AboutShowsTheVersionAndTheFreeEdition()
        TestApp.Start()
        Dim f As New Form9
        f.Show()
        Assert.Equal("1", f.Label2.Text)
        Assert.Equal("Free", f.LinkLabel9.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub RegistrationRefusesAMadeUpKey()
        TestApp.Start()
        File.AppendAllText("/tmp/updx/mark.txt", "1" & vbLf)
        Dim f As New Form10
        f.Timer1.Enabled = False
        File.AppendAllText("/tmp/updx/mark.txt", "2" & vbLf)
        f.Show()
        File.AppendAllText("/tmp/updx/mark.txt", "3" & vbLf)
        f.TextBox1.Text = "Test User"
        File.AppendAllText("/tmp/updx/mark.txt", "4" & vbLf)
        f.TextBox2.ForeColor = Color.Black
        File.AppendAllText("/tmp/updx/mark.txt", "5" & vbLf)
        f.TextBox2.Text = "ABCDE-FGHIJ-KLMNO-PQRST-UVWXY-Z1234-56789"
        File.AppendAllText("/tmp/updx/mark.txt", "6" & vbLf)
        f.Button41.PerformClick()
        File.AppendAllText("/tmp/updx/mark.txt", "7" & vbLf)
        Assert.True(f.Label4.Text = LanguageBD(251))
        File.AppendAllText("/tmp/updx/mark.txt", "8" & vbLf)
        Assert.True(f.Button41.Enabled)
        File.AppendAllText("/tmp/updx/mark.txt", "9" & vbLf)
        Assert.Equal("", sGetINI(LPatch, "Data", "Product key", ""))
        File.AppendAllText("/tmp/updx/mark.txt", "10" & vbLf)
        f.Close()
        File.AppendAllText("/tmp/updx/mark.txt", "11" & vbLf)
    End Sub

    <Fact>
    Public Sub LicenceWindowShowsTheLicenceThenThePrivacyText()
        TestApp.Start()
        Dim f As New Form20
        f.Show()
        Assert.StartsWith("ALNOTOR licence agreement", f.RichTextBox1.Text)
        GetType(Form20).GetMethod("LinkLabel1_LinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f.LinkLabel1, Nothing})
        Assert.StartsWith("ALNOTOR privacy note", f.RichTextBox1.Text)
        f.Close()
    End Sub
End Class
