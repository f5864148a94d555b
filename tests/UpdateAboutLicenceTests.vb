Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports Program = ALNOTOR.My.MyProject

''' <summary>
''' Update check (Update, Form13), about window (Form9), edition notice (Form18), registration (Form10), licence texts
''' (Form20). The windows are the default instances, as the program opens them (their theme code reaches them so).
''' </summary>
Public Class UpdateAboutLicenceTests
    ''' <summary>The program's version (Application.ProductVersion seen from the program).</summary>
    Private Shared ReadOnly Version As String = GetType(Form1).Assembly.GetName().Version.ToString()

    ''' <summary>
    ''' Pumps the message loop every 20 ms so that windows and timers on the test thread keep
    ''' running. It gives up after 20 seconds and returns the condition's final value, so a caller
    ''' that ignores the result simply goes on after a timeout.
    ''' </summary>
    Private Shared Function WaitFor(ByVal until As Func(Of Boolean)) As Boolean
        Dim sw As Stopwatch = Stopwatch.StartNew()
        ' Or evaluates both sides, so the condition runs on every pass; the loop ends once it
        ' holds or more than 20000 ms have passed.
        Do Until until() Or sw.ElapsedMilliseconds > 20000
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return until()
    End Function

    ''' <summary>Starts the web stand-in on a free port over a folder with the update texts (UTF-16) and points requests at it.</summary>
    Private Shared Function Serve(ByVal lastVer As String, ByVal fileList As String) As Process
        ' The folders under root are named after host names, and root is passed to the server
        ' process as its second argument.
        Dim root As String = Path.Combine(Path.GetTempPath(), "alnotor-upd-test")
        Dim upd As String = Path.Combine(root, "updates.example", "download", "UPDJ")
        Directory.CreateDirectory(upd)
        ' Encoding.Unicode writes UTF-16 little-endian with a byte-order mark.
        File.WriteAllText(Path.Combine(upd, "LastVer.txt"), lastVer, Encoding.Unicode)
        File.WriteAllText(Path.Combine(upd, "LastVerNews.txt"), "Faster registry scan.", Encoding.Unicode)
        ' Each file line has three fields separated by "|": a relative path, a description shown
        ' in Form13's ListView, and a value that the test at 143 builds with GetSha of the local
        ' file.
        File.WriteAllText(Path.Combine(upd, "LastVerFile.txt"), fileList, Encoding.Unicode)
        Directory.CreateDirectory(Path.Combine(root, "www.alnotor.net", "download", "UPDJ", "Data"))
        ' The downloadable copy sits at the same relative path plus ".update".
        ' UpdateNowReplacesTheChangedFile expects this text in the local file afterwards.
        File.WriteAllText(Path.Combine(root, "www.alnotor.net", "download", "UPDJ", "Data", "upd-test.db.update"), "new database")
        ' Port 0 makes the system pick a free port. The listener is stopped at once so that the
        ' server process can bind that port.
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Dim p As Process = Process.Start(New ProcessStartInfo("mono", """" & AppPath() & "../../../../stubs/WebServer/bin/Debug/net48/WebServer.exe"" " & port & " """ & root & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' The first output line is read and discarded before any request is made. The activation
        ' test reads later lines as request logs.
        p.StandardOutput.ReadLine()
        ' Requests that use the default proxy go to the local server whatever their host, which is
        ' why the folders carry host names.
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & port)
        Return p
    End Function

    <Fact>
    Public Sub UpdateCheckReportsANewerVersionWithItsNewsAndFiles()
        ' The automatic check at start (Update.StartCheckUpdate); Form1 then shows Form13 with its results.
        TestApp.Start()
        Dim p As Process = Serve("9.0.0.0", "Data\upd-test.db|Application database|0123456789ABCDEF0123456789ABCDEF01234567")
        ' FormUPDloadType 0 makes Form13 show the stored results, where 1 (see 140) makes it ask
        ' the server itself.
        FormUPDloadType = 0
        ' Resets the flag so the wait below ends only when this check finishes.
        EndCheckUPD = 0
        Global.ALNOTOR.Update.StartCheckUpdate()
        WaitFor(Function() EndCheckUPD = 1)
        ' The server is killed before the assertions so that a failing assert does not leave it
        ' running.
        p.Kill()
        Assert.Equal(1, NeedUPD)
        Dim f As Form13 = Program.Forms.Form13
        f.Show()
        Assert.True(f.Label1.Text = LanguageBD(357))
        Assert.Equal("Faster registry scan.", f.TextBox1.Text)
        Assert.Equal("Data\upd-test.db", f.ListView1.Items(0).Text)
        Assert.Equal("Application database", f.ListView1.Items(0).SubItems(1).Text)
        ' Label4 must end with the installed version and Label5 with the server's version.
        Assert.True(f.Label4.Text.EndsWith(Version) And f.Label5.Text.EndsWith("9.0.0.0"))
        f.Close()
    End Sub

    <Fact>
    Public Sub AnOlderServerVersionIsNoUpdateAndABlankLastLineIsNoFile()
        TestApp.Start()
        ' With the files checked too, a check that finds no newer version still ends (EndCheckUPD 1).
        Dim files As Integer = CheckAutoUPDLastFile
        ' Saved and restored at 102 so that other tests see the old setting.
        CheckAutoUPDLastFile = 1
        Dim p As Process = Serve("0.9.9.99", "Data\upd-test.db|Application database|0123456789ABCDEF0123456789ABCDEF01234567")
        EndCheckUPD = 0
        Global.ALNOTOR.Update.StartCheckUpdate()
        WaitFor(Function() EndCheckUPD = 1)
        p.Kill()
        CheckAutoUPDLastFile = files
        Assert.Equal(0, NeedUPD)
        ' The trailing vbCrLf creates the blank last line.
        p = Serve("9.0.0.0", "Data\upd-test.db|Application database|0123456789ABCDEF0123456789ABCDEF01234567" & vbCrLf)
        FormUPDloadType = 0
        EndCheckUPD = 0
        Global.ALNOTOR.Update.StartCheckUpdate()
        WaitFor(Function() EndCheckUPD = 1)
        p.Kill()
        Dim f As Form13 = Program.Forms.Form13
        f.Show()
        Assert.Equal(1, f.ListView1.Items.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub UpdateNowReplacesTheChangedFile()
        ' Updating needs an elevated process (Form13 asks IsAdm; root here).
        If Not IsAdm() Then Return
        TestApp.Start()
        ' Different contents make the replacement observable.
        File.WriteAllText(AppPath() & "Data\upd-test.db", "old database")
        Dim p As Process = Serve("9.0.0.0", "Data\upd-test.db|Application database|0123456789ABCDEF0123456789ABCDEF01234567")
        FormUPDloadType = 0
        EndCheckUPD = 0
        Global.ALNOTOR.Update.StartCheckUpdate()
        WaitFor(Function() EndCheckUPD = 1)
        Dim f As Form13 = Program.Forms.Form13
        f.Show()
        ' The handler is private, so it is invoked by reflection with LinkLabel1 as the sender and
        ' no event arguments.
        GetType(Form13).GetMethod("LinkLabel1_LinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f.LinkLabel1, Nothing})
        ' If message 375 never appears, WaitFor returns after 20 s and the assertions below fail.
        WaitFor(Function() f.Label1.Text = LanguageBD(375))
        p.Kill()
        Assert.Equal("new database", File.ReadAllText(AppPath() & "Data\upd-test.db"))
        Assert.True(f.LinkLabel5.Visible)
        File.Delete(AppPath() & "Data\upd-test.db")
        f.Close()
    End Sub

    ''' <summary>
    ''' The server reports the program's own version and a matching hash, so nothing is newer.
    ''' Clicking twice shows that each click asks again.
    ''' </summary>
    <Fact>
    Public Sub UpdateCheckReportsNoneWhenTheVersionsMatchEachTimeItIsAsked()
        ' The main window's "U" button: Form13 with FormUPDloadType 1 asks the server itself, each time.
        Dim main As Form1 = TestApp.Start()
        File.WriteAllText(AppPath() & "Data\upd-same.txt", "same")
        Dim p As Process = Serve(Version, "Data\upd-same.txt|Text|" & GetSha(AppPath() & "Data\upd-same.txt"))
        For n As Integer = 1 To 2
            Dim seen As String = Nothing, sw As Stopwatch = Stopwatch.StartNew()
            ' The window is inspected from timer ticks so that this works even if PerformClick
            ' returns only after Form13 closes.
            Using t As New Timer With {.Interval = 50}
                AddHandler t.Tick, Sub()
                                       Dim f As Form13 = Application.OpenForms.OfType(Of Form13).FirstOrDefault(Function(x) x.Visible)
                                       ' Waits until Label5 ends with the program version, or
                                       ' until 20 s have passed, in which case it records whatever
                                       ' is shown.
                                       If f Is Nothing OrElse Not (f.Label5.Text.EndsWith(Version) Or sw.ElapsedMilliseconds > 20000) Then Exit Sub
                                       t.Stop()
                                       ' For example, no update and an empty list give
                                       ' LanguageBD(359) & "|0".
                                       seen = f.Label1.Text & "|" & f.ListView1.Items.Count
                                       f.Close()
                                   End Sub
                t.Start()
                main.Button8.PerformClick()
            End Using
            Assert.Equal(LanguageBD(359) & "|0", seen)
        Next
        p.Kill()
        File.Delete(AppPath() & "Data\upd-same.txt")
        Assert.Equal(0, NeedUPD)
    End Sub

    <Fact>
    Public Sub AboutShowsTheVersionAndTheFreeEdition()
        TestApp.Start()
        Dim f As Form9 = Program.Forms.Form9
        f.Show()
        Assert.Equal("1", f.Label2.Text)
        Assert.Equal("Free", f.LinkLabel9.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub EditionNoticeShowsTheFreeEditionAndIsRemembered()
        TestApp.Start()
        ' Clears the Start key that TestApp.Start wrote, so the OK button has to write it again.
        writeINI(AppPath() & ConfPatch, "General", "Start", "", True)
        Dim f As Form18 = Program.Forms.Form18
        f.Show()
        Assert.Contains("free version", f.LinkLabel2.Text)
        f.Button1.PerformClick()
        Assert.Equal("1", sGetINI(AppPath() & ConfPatch, "General", "Start", "0"))
    End Sub

    <Fact>
    Public Sub RegistrationRefusesAMadeUpKey()
        TestApp.Start()
        ' The edition notice pops up over the window (its Timer1); the user closes it with OK.
        Dim seen As Boolean = False, t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim n As Form18 = Program.Forms.Form18
                               ' On a single-line If, all three colon-separated statements run
                               ' only when the notice is visible.
                               If n.Visible Then seen = True : t.Stop() : n.Button1.PerformClick()
                           End Sub
        t.Start()
        Dim f As Form10 = Program.Forms.Form10
        f.Show()
        Assert.True(WaitFor(Function() seen))
        f.TextBox1.Text = "Test User"
        f.TextBox2.ForeColor = Color.Black
        f.TextBox2.Text = "ABCDE-FGHIJ-KLMNO-PQRST-UVWXY-Z1234-56789"
        f.Button41.PerformClick()
        ' Message 251 is expected. The button stays enabled and no key is stored in LPatch.
        Assert.True(f.Label4.Text = LanguageBD(251))
        Assert.True(f.Button41.Enabled)
        Assert.Equal("", sGetINI(LPatch, "Data", "Product key", ""))
        f.Close()
    End Sub

    <Fact>
    Public Sub LicenceWindowShowsTheLicenceThenThePrivacyText()
        TestApp.Start()
        Dim f As Form20 = Program.Forms.Form20
        f.Show()
        Assert.StartsWith("ALNOTOR licence agreement", f.RichTextBox1.Text)
        ' The licence text loads on Show, and the private link handler, invoked by reflection,
        ' replaces it with the privacy text.
        GetType(Form20).GetMethod("LinkLabel1_LinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f.LinkLabel1, Nothing})
        Assert.StartsWith("ALNOTOR privacy note", f.RichTextBox1.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub ActivationPostsEachRequestAndTheLicenceServerRefusesIt()
        ' Form17 as the settings' "Activation Center" opens it; each request goes to the licence server stand-in.
        TestApp.Start()
        ' An empty file list is used because this test only needs the server's request log.
        Dim p As Process = Serve(Version, "")
        Dim f As Form17 = Program.Forms.Form17
        f.Show()
        ' TextBox3 must hold one or more pairs of uppercase hex digits.
        Assert.Matches("^([0-9A-F]{2})+$", f.TextBox3.Text)
        For n As Integer = 1 To 3
            f.Button1.PerformClick()
            ' Each click must make the server print one line. A 10 s wait fails the test, naming
            ' the request number, if none arrives.
            Dim l = p.StandardOutput.ReadLineAsync()
            Assert.True(l.Wait(10000), "request " & n & " not received")
            ' The line must start with the method, the requested address and status 200.
            Assert.StartsWith("POST http://alnotor.example/WebForm8.aspx 200", l.Result)
        Next
        p.Kill()
        Assert.Contains("refused", f.RichTextBox1.Text)
        ' After three refused requests, the main window's LinkLabel2 is visible and DeleteItemsErr
        ' is True, and no hardware key is saved.
        Assert.True(Program.Forms.Form1.LinkLabel2.Visible And DeleteItemsErr)
        Assert.Equal("", sGetINI(LPatch, "Data", "HardwareKey", ""))
        f.Close()
    End Sub
End Class
