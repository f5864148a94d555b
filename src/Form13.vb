Imports System.IO
Imports System.Net
Imports System.Threading
Imports System.Security.Permissions
Public Class Form13
    ''' <summary>
    ''' Response of the download in progress. StartDownload replaces it for each file. The worker's
    ''' failure cleanup and FormClosing both close its stream.
    ''' </summary>
    Dim theResponse As HttpWebResponse
    ''' <summary>
    ''' Target file of the download in progress. StartDownload closes it on success; otherwise the
    ''' worker or FormClosing closes it.
    ''' </summary>
    Public writeStream As IO.FileStream
    ''' <summary>
    ''' Set only by the per-file update link. Once True, every later DownloadComplete call runs
    ''' GetDB, whether the download succeeded or failed.
    ''' </summary>
    Dim UpdAppDB As Boolean = False
    ''' <summary>
    ''' On close, stop the transfer and undo a half-written file. curDownFile is the path being
    ''' written, or the sentinel "ok" between downloads, so nothing is touched when no transfer
    ''' runs. A package download (TypeOfUPD 1) is simply deleted. For a per-file update, the ".old"
    ''' backup made by vThreads771 is renamed back, and a main executable download, which has no
    ''' backup, is deleted.
    ''' </summary>
    Private Sub Form13_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Each cleanup step still runs if an earlier one raises, for example when no stream was
        ' opened.
        On Error Resume Next
        If theResponse IsNot Nothing Then theResponse.GetResponseStream().Close()
        If writeStream IsNot Nothing Then writeStream.Close()
        If TypeOfUPD = 1 Then
            'Delete file
            If LCase(curDownFile) <> LCase("ok") Then
                My.Computer.FileSystem.DeleteFile(curDownFile)
            End If
        Else
            If LCase(curDownFile) <> LCase("ok") Then
                If InitFileEX(curDownFile & ".old") = True Then
                    My.Computer.FileSystem.DeleteFile(curDownFile)
                    ' RenameFile takes a bare name, so the original file's name is derived from
                    ' curDownFile.
                    My.Computer.FileSystem.RenameFile(curDownFile & ".old", GetFileNameOnly(curDownFile, True))
                Else
                    If InStr(LCase(curDownFile), LCase("JCleaner.exe")) <> 0 Then
                        My.Computer.FileSystem.DeleteFile(curDownFile)
                    End If
                End If
            End If
        End If
        T77 = Nothing
        If Not IsNothing(T77) Then
            T77.Abort()
            T77 = Nothing
        End If

        T771 = Nothing
        If Not IsNothing(T771) Then
            T771.Abort()
            T771 = Nothing
        End If
    End Sub



    ''' <summary>
    ''' Sets control texts from LanguageBD, using each control's Tag as the string index, then sizes
    ''' the window. When FormUPDloadType is 0, it shows a check result already held in the shared
    ''' variables instead of waiting for Timer2.
    ''' </summary>
    Private Sub Form13_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = Form1.Icon
        On Error Resume Next
        Dim ctrl As Control
        ' Controls with an empty Tag keep their designer text, and a blank translation also leaves
        ' the text as it was.
        For Each ctrl In EnumerateAllControlsOnAForm(Me)
            If ctrl.Tag <> "" Then
                If Trim(LanguageBD(Val(ctrl.Tag))) <> "" Then ctrl.Text = LanguageBD(Val(ctrl.Tag))
            End If
        Next
        Me.Text = "JCleaner | " & LanguageBD(374)
        TabControl1.TabPages(0).Text = LanguageBD(364)
        TabControl1.TabPages(1).Text = LanguageBD(366)
        ListView1.Columns(0).Text = LanguageBD(367)
        ListView1.Columns(1).Text = LanguageBD(368)
        SaveFileDialog1.Title = LanguageBD(379)

        ' Type 0 uses the tall layout down to LinkLabel3. Type 1 starts compact down to Label5,
        ' and CheckComplete1 enlarges it once updates are found.
        If FormUPDloadType = 0 Then

            Me.Height = LinkLabel3.Top + LinkLabel3.Height + 70
        Else
            Me.Height = Label5.Top + Label5.Height + 83
        End If

        Label1.Parent = PictureBox2
        Label4.Text = LanguageBD(362) & " " & Application.ProductVersion
        Label5.Text = LanguageBD(363) & " " & LanguageBD(382)

        ' Centres the link as half the form width minus half the link width, less 12. For example,
        ' a 400-wide form and a 100-wide link give 400\2 - 100\2 - 12 = 138.
        LinkLabel1.Left = Me.Width \ 2 - LinkLabel1.Width \ 2 - 12
        LinkLabel5.Left = Me.Width \ 2 - LinkLabel5.Width \ 2 - 12
        If AppArch = 1 Then
            LinkLabel2.Visible = False
        End If
        If FormUPDloadType = 0 Then
            ' Reuses an earlier check: the timer is stopped so Timer2_Tick won't clear and
            ' re-query the results, and the list is filled from the shared items collection.
            If NeedUPD = 1 Or AvaliableUPD = 1 Then
                Timer2.Enabled = False
                Label4.Text = LanguageBD(362) & " " & CurVerOriginal
                Label5.Text = LanguageBD(363) & " " & LastVerOriginal
                ListView1.Items.AddRange(items.ToArray)
                If NeedUPD = 0 Then
                    If AvaliableUPD = 1 Then
                        Label1.Text = LanguageBD(358)
                        TextBox1.Text = LanguageBD(365)
                    End If
                Else
                    Label1.Text = LanguageBD(357)
                    TextBox1.Text = WNew
                End If
                If AvaliableUPD = 1 Then
                    Me.Height = LinkLabel3.Top + LinkLabel3.Height + 70
                End If
            End If
        End If
        SetTheme(Me, CurTypeTheme, False)
        PBar1.ForeColor = Form1.ProgressBar2.ForeColor
        SetFont(13, Val(SettingAPP(71)), Val(SettingAPP(84)))

    End Sub
    ''' <summary>
    ''' Starts the per-file update of the rows in ListView1. IsAdm must pass before any state
    ''' changes.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        If IsAdm() = False Then
            MessageBoxEx.Show(LanguageBD(396), "JCleaner", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        TypeOfUPD = 0
        Me.Height = Label5.Top + Label5.Height + 83

        UpdAppDB = True
        PBar1.Visible = True
        LinkLabel1.Visible = False
        Label4.Visible = False
        Label5.Visible = False
        If PBar1.Style = ProgressBarStyle.Blocks Then
            PBar1.MarqueeAnimationSpeed = 20
            PBar1.Style = ProgressBarStyle.Marquee
        End If
        Label1.Text = LanguageBD(388)
        ' One slot per row; rows skipped below leave their slot Nothing.
        ReDim FileListToDownload(ListView1.Items.Count - 1)
        Dim i As Integer
        For i = 0 To ListView1.Items.Count - 1
            ' Only the other architecture's files are dropped: AppArch 1 skips the standard
            ' database and executable, and any other value skips the ARM ones.
            If AppArch = 1 Then

                If InStr(LCase(ListView1.Items(i).Text), "app.db") <> 0 Then Continue For

                ' InStr returns a position, so And/Not work bitwise here. For the .config file
                ' both calls return the same position p, and p And Not p is 0, so the file is
                ' kept. For example, 1 And Not 1 = 1 And -2 = 0. For the executable alone, Not 0
                ' is -1 and p And -1 is p, so it is skipped.
                If InStr(LCase(ListView1.Items(i).Text), "jcleaner.exe") And Not InStr(LCase(ListView1.Items(i).Text), "jcleaner.exe.config") Then Continue For
            Else
                If InStr(LCase(ListView1.Items(i).Text), "app.arm.db") <> 0 Then Continue For
                If InStr(LCase(ListView1.Items(i).Text), "jcleaner_arm.exe") <> 0 Then Continue For

            End If
            FileListToDownload(i) = ListView1.Items(i).Text
        Next i

        ' T771 stays set while a download runs, so repeated clicks start no second worker;
        ' vThreads771 clears it when done.
        If IsNothing(T771) Then
            T771 = New Thread(AddressOf vThreads771)
            T771.IsBackground = True
            T771.Start()
        End If
    End Sub
    ''' <summary>
    ''' Worker running CheckUPD; vThreads77 clears it at the end.
    ''' </summary>
    Dim T77 As Thread = Nothing
    ''' <summary>
    ''' Clears every result of the last check in the shared variables. It stops the timer so it
    ''' fires once, then runs CheckUPD on a background thread.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        On Error Resume Next
        curstateWindows = 0
        NeedReplaceApp = 0
        items.Clear()
        NeedUPD = 0
        AvaliableUPD = 0
        WNew = ""
        CurVerOriginal = ""
        LastVerOriginal = ""
        Timer2.Enabled = False
        If IsNothing(T77) Then
            T77 = New Thread(AddressOf vThreads77)
            T77.IsBackground = True
            T77.Start()
        End If
    End Sub

    ''' <summary>
    ''' Path picked in the save dialog for package downloads (TypeOfUPD 1).
    ''' </summary>
    Dim FToSave As String
    ''' <summary>
    ''' Holds remote paths relative to the update folder when TypeOfUPD is 0, or one full URL when
    ''' it is 1. vThreads771 overwrites entries whose size can't be read with "No_init_file_size".
    ''' </summary>
    Dim FileListToDownload(0) As String
    ''' <summary>
    ''' StartDownload sets this to 1 on any failure. vThreads771 resets it only at the start, so
    ''' once set it stays 1 for the rest of the run.
    ''' </summary>
    Dim ErrDownload As Integer = 0
    ''' <summary>
    ''' 0 means per-file update into the program folder, and 1 means one package saved to FToSave.
    ''' It also selects the cleanup in FormClosing and the message in DownloadComplete.
    ''' </summary>
    Dim TypeOfUPD As Integer = 0
    ''' <summary>
    ''' Asks where to save the setup program, then runs vThreads771 in package mode with that single
    ''' URL.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        On Error Resume Next
        SaveFileDialog1.FileName = "JCleaner Setup.exe"
        SaveFileDialog1.Filter = LanguageBD(378) & "|*.*"
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            FToSave = SaveFileDialog1.FileName
            SaveFileDialog1.FileName = ""
            Me.Height = Label5.Top + Label5.Height + 83
            PBar1.Visible = True
            LinkLabel1.Visible = False
            Label4.Visible = False
            Label5.Visible = False
            ' A package download needs no restart, so the restart link must stay hidden.
            NeedReplaceApp = 0
            TypeOfUPD = 1
            Label1.Text = LanguageBD(388)
            ReDim FileListToDownload(0)
            FileListToDownload(0) = "http://www.alnotor.net/download/JCleaner%20Setup.exe"
            If IsNothing(T771) Then
                T771 = New Thread(AddressOf vThreads771)
                T771.IsBackground = True
                T771.Start()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Requests the URL only to read ContentLength and closes the body at once. It returns 0 if the
    ''' request fails. If no length is sent (-1), it returns 1 and clears PresentContentLenght, so
    ''' progress shows a byte count without a percentage while the file still counts as found.
    ''' </summary>
    Public Function GetFileSizeWeb(ByVal str As String) As Long
        Dim Filesize As Long
        Dim request As HttpWebRequest
        Dim response As HttpWebResponse
        Try
            request = WebRequest.Create(str)
            response = request.GetResponse
        Catch ex As Exception
            Return 0
        End Try
        Filesize = response.ContentLength
        response.GetResponseStream().Close()

        If Filesize = -1 Then
            Filesize = 1
            PresentContentLenght = False
        End If
        Return Filesize

    End Function

    ''' <summary>
    ''' Bytes received across all files of the run, so the percentage covers the whole batch.
    ''' </summary>
    Dim nRead As Integer = 0
    ''' <summary>
    ''' Sum of GetFileSizeWeb results for the batch; the denominator of the percentage.
    ''' </summary>
    Dim AllFileSizeWeb As Long = 0
    ''' <summary>
    ''' FormClosing acts only on values other than the "ok" sentinel.
    ''' </summary>
    Dim curDownFile As String = "ok" 'Текущий скачиваемый файл

    ''' <summary>
    ''' Background worker for both download modes. It resets the batch counters and sums the remote
    ''' sizes first, so one bar spans every file, then posts that total to the UI. Each file is then
    ''' downloaded in order, with curDownFile set around every StartDownload call for FormClosing.
    ''' UI calls go through Me.Invoke because this is not the UI thread. DownloadComplete(False) is
    ''' posted only if no file failed; a failure has already posted DownloadComplete(True).
    ''' </summary>
    Private Sub vThreads771(ByVal stateInfo As Object)

        ' An error moves on to the next statement, so one bad file doesn't end the loop.
        On Error Resume Next
        AllFileSizeWeb = 0
        nRead = 0
        curDownFile = "ok"
        ErrDownload = 0
        ' Lengths count as known until GetFileSizeWeb reports otherwise.
        PresentContentLenght = True
        Dim i As Integer

        If TypeOfUPD = 1 Then
            'Запрашиваем суммарный размер файлов на обновление
            For i = 0 To UBound(FileListToDownload)
                Dim getSizeSng As Long = GetFileSizeWeb(FileListToDownload(i))
                If getSizeSng > 0 Then
                    AllFileSizeWeb += getSizeSng
                Else
                    ' WebRequest.Create rejects this marker as a URI, so StartDownload fails for
                    ' the entry and the cleanup below runs.
                    FileListToDownload(i) = "No_init_file_size"
                    AllFileSizeWeb += 0
                End If
            Next
            Dim d As New Form13.ChangeTextControl(AddressOf ChangeTexts)
            Me.Invoke(d, New Object() {AllFileSizeWeb, 0, 0, 0})

            For i = 0 To UBound(FileListToDownload)
                curDownFile = FToSave
                StartDownload(FileListToDownload(i), FToSave)
                curDownFile = "ok"

                'Если файл не удалось загрузить удаляем его
                If ErrDownload = 1 Then
                    ' StartDownload leaves the response and stream open on failure, so they are
                    ' closed before the partial file is deleted.
                    theResponse.GetResponseStream().Close()
                    writeStream.Close()
                    My.Computer.FileSystem.DeleteFile(FToSave)
                End If
            Next

        Else

            For i = 0 To UBound(FileListToDownload)
                ' The other architecture's executable is left out of the size total.
                If AppArch = 1 Then
                    If InStr(LCase(FileListToDownload(i)), "jcleaner.exe") And Not InStr(LCase(FileListToDownload(i)), "jcleaner.exe.config") Then Continue For
                Else
                    If InStr(LCase(FileListToDownload(i)), "jcleaner_arm.exe") <> 0 Then Continue For
                End If
                ' The remote name is the update folder, plus the relative path with backslashes
                ' turned into slashes, plus ".update". For example, "lang\en.txt" becomes
                ' "lang/en.txt.update".
                Dim getSizeSng As Long = GetFileSizeWeb(Replace("http://www.alnotor.net/download/UPDJ/" & FileListToDownload(i), "\", "/") & ".update")
                If getSizeSng > 0 Then
                    AllFileSizeWeb += getSizeSng
                Else
                    FileListToDownload(i) = "No_init_file_size"
                    AllFileSizeWeb += 0
                End If
            Next
            Dim d As New Form13.ChangeTextControl(AddressOf ChangeTexts)
            Me.Invoke(d, New Object() {AllFileSizeWeb, 0, 0, 0})


            For i = 0 To UBound(FileListToDownload)
                ' The running executable can't be overwritten. It is downloaded beside itself with
                ' a ".Update" suffix and swapped in by renames, and NeedReplaceApp later shows the
                ' restart link.
                If (InStr(LCase(FileListToDownload(i)), "jcleaner.exe") Or InStr(LCase(FileListToDownload(i)), "jcleaner_arm.exe")) And Not InStr(LCase(FileListToDownload(i)), "jcleaner.exe.config") Then
                    NeedReplaceApp = 1
                    ' Replace collapses the double backslash that forms when AppPath(True) already
                    ' ends with one.
                    curDownFile = Replace(AppPath(True) & "\" & FileListToDownload(i), "\\", "\") & ".Update"
                    StartDownload(Replace("http://www.alnotor.net/download/UPDJ/" & FileListToDownload(i), "\", "/") & ".update", Replace(AppPath(True) & "\" & FileListToDownload(i), "\\", "\") & ".Update")
                    curDownFile = "ok"
                    If ErrDownload = 0 Then
                        ' Read once: under Mono the name changes while the program's file is renamed.
                        Dim AppName As String = Process.GetCurrentProcess.ProcessName
                        ' The running file may be renamed but not replaced. After both renames,
                        ' the process's own name refers to the new build, which LinkLabel5 starts.
                        My.Computer.FileSystem.RenameFile(AppPath(True) & AppName & ".exe", AppName & ".exe.old")
                        My.Computer.FileSystem.RenameFile(Replace(AppPath(True) & "\" & FileListToDownload(i), "\\", "\") & ".Update", AppName & ".exe")

                    End If
                Else
                    ' Other files are swapped through a backup: any earlier ".old" is removed, the
                    ' current file becomes ".old", and the new file is written under the original
                    ' name.
                    If InitFileEX(Replace(AppPath(True) & "\" & FileListToDownload(i), "\\", "\") & ".old") = True Then
                        My.Computer.FileSystem.DeleteFile(Replace(AppPath(True) & "\" & FileListToDownload(i), "\\", "\") & ".old")
                    End If
                    If InitFileEX(Replace(AppPath(True) & "\" & FileListToDownload(i), "\\", "\")) = True Then
                        My.Computer.FileSystem.RenameFile(Replace(AppPath(True) & "\" & FileListToDownload(i), "\\", "\"), GetFileNameOnly(Replace(AppPath(True) & "\" & FileListToDownload(i), "\\", "\"), True) & ".old")
                    End If

                    curDownFile = Replace(AppPath(True) & "\" & FileListToDownload(i), "\\", "\")
                    StartDownload(Replace("http://www.alnotor.net/download/UPDJ/" & FileListToDownload(i), "\", "/") & ".update", Replace(AppPath(True) & "\" & FileListToDownload(i), "\\", "\"))
                    curDownFile = "ok"
                    ' On success the backup is deleted. On failure the handles are closed and the
                    ' backup is renamed back to the original name.
                    If ErrDownload = 0 Then
                        If InitFileEX(Replace(AppPath(True) & "\" & FileListToDownload(i), "\\", "\") & ".old") Then
                            My.Computer.FileSystem.DeleteFile(Replace(AppPath(True) & "\" & FileListToDownload(i), "\\", "\") & ".old")
                        End If
                    Else

                        theResponse.GetResponseStream().Close()
                        writeStream.Close()
                        My.Computer.FileSystem.RenameFile(Replace(AppPath(True) & "\" & FileListToDownload(i), "\\", "\") & ".old", GetFileNameOnly(Replace(AppPath(True) & "\" & FileListToDownload(i), "\\", "\"), True))

                    End If
                End If
            Next
        End If

        If ErrDownload = 0 Then
            Dim d As New Form13.DownloadCompleteCtr(AddressOf DownloadComplete)
            Me.Invoke(d, New Object() {False})
        End If
        ' Clearing the handle lets the link handlers start a new download.
        T771 = Nothing
    End Sub

    ''' <summary>
    ''' Streams one URL to PathForSave in reads of up to 4096 bytes, posting progress through
    ''' ChangeTexts after every read. On any failure it sets ErrDownload, posts
    ''' DownloadComplete(True), and returns with theResponse and writeStream left open for the
    ''' caller to close.
    ''' </summary>
    Public Sub StartDownload(ByVal LinkToFile As String, ByVal PathForSave As String)
        Dim request As HttpWebRequest

        Try
            request = WebRequest.Create(LinkToFile)
            theResponse = request.GetResponse
        Catch ex As Exception
            ErrDownload = 1
            Dim d As New Form13.DownloadCompleteCtr(AddressOf DownloadComplete)
            Me.Invoke(d, New Object() {True})
            Exit Sub
        End Try

        Dim length As Long = theResponse.ContentLength
        Dim d2 As New Form13.ChangeTextControl(AddressOf ChangeTexts)


        ' FileMode.Create truncates any file already at this path.
        writeStream = New FileStream(PathForSave, FileMode.Create)

        ' Times blocks of five reads; speed stays -1 until the first block ends.
        Dim timer As New Stopwatch()
        Dim speed As Double = -1
        Dim cccDOWN As Integer = 0
        While True

            timer.Start()
            Dim read As Integer
            Dim buffer(4095) As Byte
            Try
                read = theResponse.GetResponseStream().Read(buffer, 0, 4096)
                Dim rd As Int16
                nRead = nRead + read
                If PresentContentLenght = False Then
                    rd = 0
                Else
                    ' Progress is over the whole batch. For example, 512000 bytes read of a
                    ' 2048000 total gives 512000*100/2048000 = 25.
                    rd = CShort(nRead * 100 / AllFileSizeWeb)
                End If


                ' Posted before the end check, so the final zero-length read also refreshes the
                ' label.
                Me.Invoke(d2, New Object() {AllFileSizeWeb, nRead, rd, speed})
                If read = 0 Then Exit While
                writeStream.Write(buffer, 0, read)

                timer.Stop()
                cccDOWN = cccDOWN + 1
                If cccDOWN >= 5 Then
                    ' Five reads of at most 4096 bytes come to at most 20480 = 1024*20 bytes, so
                    ' this is bytes per second assuming full reads. For example, 0.5 s gives
                    ' 40960.
                    speed = (1024 * 20) / (timer.ElapsedMilliseconds / 1000)
                    timer.Reset()
                    cccDOWN = 0
                End If
            Catch ex As Exception
                ErrDownload = 1
                Dim d As New Form13.DownloadCompleteCtr(AddressOf DownloadComplete)
                Me.Invoke(d, New Object() {True})
                Exit Sub
            End Try


        End While

        theResponse.GetResponseStream().Close()
        writeStream.Close()

    End Sub

    ''' <summary>
    ''' Signature of ChangeTexts, used to marshal progress onto the UI thread.
    ''' </summary>
    Public Delegate Sub ChangeTextControl(ByVal length As Long, ByVal position As Integer, ByVal percent As Integer, ByVal speed As Double)


    ''' <summary>
    ''' Signature of DownloadComplete; cancelled is True when a download failed.
    ''' </summary>
    Public Delegate Sub DownloadCompleteCtr(ByVal cancelled As Boolean)
    ''' <summary>
    ''' Shows the end state on the UI thread. A failure hides the bar. Success fills it and, when
    ''' NeedReplaceApp is 1, reveals the restart link. With UpdAppDB set, GetDB runs either way. If
    ''' setting 100 is "1", Form14.GetSetting(2) also runs with RefreshListAfrerUPD True only for
    ''' that call.
    ''' </summary>
    Public Sub DownloadComplete(ByVal cancelled As Boolean)
        On Error Resume Next
        If cancelled Then
            Label1.Text = LanguageBD(361)
            PBar1.Visible = False
        Else
            If TypeOfUPD = 0 Then
                Label1.Text = LanguageBD(375)

            Else
                Label1.Text = LanguageBD(383)

            End If

            If NeedReplaceApp = 1 Then LinkLabel5.Visible = True
            PBar1.Value = PBar1.Maximum
            PBar1.Style = ProgressBarStyle.Blocks
        End If
        If UpdAppDB = True Then
            GetDB()

            If SettingAPP(100) = "1" Then
                RefreshListAfrerUPD = True
                Form14.GetSetting(2)
                RefreshListAfrerUPD = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Invoked on the UI thread. With no known length, it shows only received kilobytes on a
    ''' marquee bar. With a length, it shows received and total. For example, position 51200 of
    ''' 204800 reads 50 Kb of 200 Kb, and the bar switches to blocks and takes percent.
    ''' </summary>
    Public Sub ChangeTexts(ByVal length As Long, ByVal position As Integer, ByVal percent As Integer, ByVal speed As Double)
        On Error Resume Next
        If PresentContentLenght = False Then
            Label1.Text = LanguageBD(376) & " " & Math.Round(position / 1024, 2) & " Kb"
            If PBar1.Style = ProgressBarStyle.Blocks Then PBar1.Style = ProgressBarStyle.Marquee
        Else
            Label1.Text = LanguageBD(376) & " " & Math.Round(position / 1024, 2) & " Kb " & LanguageBD(377) & " " & Math.Round(length / 1024, 2) & " Kb (" & PBar1.Value & "%)"
            If PBar1.Style = ProgressBarStyle.Marquee Then
                PBar1.MarqueeAnimationSpeed = 100
                PBar1.Style = ProgressBarStyle.Blocks
            End If
            PBar1.Value = percent
        End If
    End Sub
    ''' <summary>
    ''' Like LinkLabel2, but fetches the program archive matching AppArch.
    ''' </summary>
    Private Sub LinkLabel4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        On Error Resume Next
        SaveFileDialog1.FileName = "JCleaner.zip"
        SaveFileDialog1.Filter = LanguageBD(378) & "|*.*"
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            FToSave = SaveFileDialog1.FileName
            SaveFileDialog1.FileName = ""
            Me.Height = Label5.Top + Label5.Height + 83
            PBar1.Visible = True
            LinkLabel1.Visible = False
            Label4.Visible = False
            Label5.Visible = False
            NeedReplaceApp = 0
            TypeOfUPD = 1
            Label1.Text = LanguageBD(388)
            ReDim FileListToDownload(0)
            If AppArch = 1 Then
                FileListToDownload(0) = "http://www.alnotor.net/download/JCleaner_arm.zip"
            Else
                FileListToDownload(0) = "http://www.alnotor.net/download/JCleaner.zip"
            End If
            If IsNothing(T771) Then
                T771 = New Thread(AddressOf vThreads771)
                T771.IsBackground = True
                T771.Start()
            End If
        End If
    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        On Error Resume Next
        Process.Start("http://alnotor.net/")
    End Sub


    ''' <summary>
    ''' Starts the executable at the process's own path, which after the renames in vThreads771 is
    ''' the new build, then kills the current process.
    ''' </summary>
    Private Sub LinkLabel5_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel5.LinkClicked
        On Error Resume Next
        Process.Start(AppPath(True) & Process.GetCurrentProcess.ProcessName & ".exe")
        Process.GetCurrentProcess().Kill()
    End Sub

    Dim T771 As Thread = Nothing
    ''' <summary>
    ''' Runs CheckUPD off the UI thread. Clearing T77 lets a later Timer2_Tick start another check.
    ''' </summary>
    Private Sub vThreads77(ByVal stateInfo As Object)
        On Error Resume Next
        CheckUPD()
        T77 = Nothing
    End Sub

    ''' <summary>
    ''' Stores the check in shared variables: both versions, the file list, the release notes, and
    ''' NeedUPD. NeedUPD is 1 for a newer version, 5 for an unusable version string, and 6 when the
    ''' notes or file list came back as "err". The UI is updated here only when FormUPDloadType is
    ''' 1; for type 0, Form13_Load shows the stored values.
    ''' </summary>
    Public Sub CheckUPD()
        Dim lastVer As String = ""
        Dim newFiles As String = ""
        On Error Resume Next
        CurVerOriginal = Application.ProductVersion
        LastVerOriginal = GetLastVer()
        lastVer = LastVerOriginal.Replace(".", "")
        ' Dots are removed first, so "1.2" becomes "12", length 2, and is accepted. One character,
        ' or more than 20, gives 5.
        If Len(Trim(lastVer)) > 1 Then
            If IsNewerVer(LastVerOriginal, CurVerOriginal) Then
                NeedUPD = 1
                newFiles = GetNewFile()
                WNew = GetWathNews()
                curstateWindows = 1
            End If
        Else
            NeedUPD = 5
        End If
        If Len(Trim(lastVer)) > 20 Then
            NeedUPD = 5
        End If
        ' Without a newer version the file list is still fetched, since single files may differ.
        If NeedUPD = 0 Then
            newFiles = GetNewFile()
        End If
        If NeedUPD = 1 Then
            ' "err" in either text means a fetch failed and turns 1 into 6.
            If LCase(WNew) = LCase("err") Then
                NeedUPD = 6
            End If
            If LCase(newFiles) = LCase("err") Then
                NeedUPD = 6
            End If
        End If
        If FormUPDloadType = 1 Then
            Dim d As New Form13.CheckCompleteCtr(AddressOf CheckComplete1)
            Me.Invoke(d, New Object() {CurVerOriginal, LastVerOriginal, WNew, newFiles, NeedUPD})
        End If
    End Sub


    Public Delegate Sub CheckCompleteCtr(ByVal CurVers As String, ByVal lastVers As String, ByVal Wnews As String, ByVal ListNewFile As String, ByVal NeedUpdate As Integer)


    ''' <summary>
    ''' Builds the update list from ListNewFile, one "path|field|hash" entry per line. A local file
    ''' is listed when its GetSha value differs from the hash, and a missing file is listed
    ''' outright. The main executable is listed only when NeedUpdate is 1, an existing uninstaller
    ''' likewise, a missing uninstaller and config.set never. Rows go into the shared items
    ''' collection and ListView1, and AvaliableUPD then picks the message and height.
    ''' </summary>
    Sub CheckComplete1(ByVal CurVers As String, ByVal lastVers As String, ByVal Wnews As String, ByVal ListNewFile As String, ByVal NeedUpdate As Integer)
        On Error Resume Next
        Select Case NeedUpdate
            Case 1 'НУжно обновить
                NeedReplaceApp = 1
                Label1.Text = LanguageBD(357)
                TextBox1.Text = Wnews
            Case 5 ' Не доступно обновление для платного аккаунта 
                Label1.Text = LanguageBD(380)
                Label5.Text = LanguageBD(363) & " " & LanguageBD(381)
                Exit Sub
            Case 6 ' потерянное соединение 
                Label1.Text = LanguageBD(361)
                Label5.Text = LanguageBD(363) & " " & LanguageBD(381)
                Exit Sub
            Case Else
                Label1.Text = LanguageBD(356)
                TextBox1.Text = ""
        End Select
        Label4.Text = LanguageBD(362) & " " & CurVers
        Label5.Text = LanguageBD(363) & " " & lastVers
        Dim sLins() As String = Split(ListNewFile, vbNewLine)
        Dim i As Integer
        ListView1.Items.Clear()
        Dim SLin() As String

        For i = 0 To UBound(sLins)
            SLin = Split(sLins(i), "|")
            ' Lines with fewer than three fields, or a hash of one character or less, such as a
            ' trailing empty line, are ignored.
            If UBound(SLin) >= 2 AndAlso Len(Trim(SLin(2))) > 1 Then
                If AppArch = 1 Then
                    If InStr(LCase(Trim(SLin(0))), "app.db") <> 0 Then Continue For
                    If InStr(LCase(Trim(SLin(0))), "jcleaner.exe") And Not InStr(LCase(Trim(SLin(0))), "jcleaner.exe.config") Then Continue For
                Else
                    If InStr(LCase(Trim(SLin(0))), "app.arm.db") <> 0 Then Continue For
                    If InStr(LCase(Trim(SLin(0))), "jcleaner_arm.exe") <> 0 Then Continue For
                End If

                If InitFileEX(AppPath(True) & Trim(SLin(0))) = True Then
                    ' Both sides are trimmed, so stray spaces in the list don't cause a mismatch.
                    If Trim(GetSha(AppPath(True) & Trim(SLin(0)))) <> Trim(SLin(2)) Then
                        If (InStr(LCase(Trim(SLin(0))), "jcleaner.exe") Or InStr(LCase(Trim(SLin(0))), "jcleaner_arm.exe")) And (NeedUpdate <> 1) Then

                        Else
                            If InStr(LCase(Trim(SLin(0))), "config.set") Then
                            Else
                                If InStr(LCase(Trim(SLin(0))), "uninstall.exe") And (NeedUpdate <> 1) Then
                                Else
                                    AvaliableUPD = 1
                                    Dim ListItem As New ListViewItem
                                    ListItem.Text = Trim(SLin(0))
                                    ' The second field fills the second column; the hash is kept
                                    ' only in the Tag of a third subitem.
                                    ListItem.SubItems.Add(1).Text = Trim(SLin(1))
                                    ListItem.SubItems.Add(2).Tag = Trim(SLin(2)) 'sha 
                                    ListItem.ImageIndex = 0
                                    items.Add(ListItem)
                                End If
                            End If
                        End If
                    End If
                Else
                    If NeedUpdate <> 1 Then
                        If (InStr(LCase(Trim(SLin(0))), "jcleaner.exe") Or InStr(LCase(Trim(SLin(0))), "jcleaner_arm.exe")) And Not InStr(LCase(Trim(SLin(0))), "jcleaner.exe.config") Then Continue For
                    End If

                    If InStr(LCase(Trim(SLin(0))), "uninstall.exe") Then
                    Else
                        If InStr(LCase(Trim(SLin(0))), "config.set") Then
                        Else
                            AvaliableUPD = 1
                            Dim ListItem As New ListViewItem
                            ListItem.Text = Trim(SLin(0))
                            ListItem.SubItems.Add(1).Text = Trim(SLin(1))
                            ListItem.SubItems.Add(2).Tag = Trim(SLin(2)) 'sha 
                            ListItem.ImageIndex = 0
                            items.Add(ListItem)
                        End If
                    End If
                End If
            End If
        Next
        ListView1.Items.AddRange(items.ToArray)
        If NeedUpdate = 0 Then
            If AvaliableUPD = 1 Then
                Label1.Text = LanguageBD(358)
                TextBox1.Text = LanguageBD(365)
            End If
        End If
        ' With nothing to update, message 359 replaces the text set above.
        If AvaliableUPD = 1 Then
            If FormUPDloadType = 1 Then
                Me.Height = LinkLabel3.Top + LinkLabel3.Height + 70
            End If
        Else
            Label1.Text = LanguageBD(359)
        End If
        ' Stops the timer so this window checks only once.
        If FormUPDloadType = 1 Then
            Timer2.Enabled = False
        End If
    End Sub

End Class
