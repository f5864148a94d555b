Imports System.Net
Imports System.IO

Imports System.Threading

''' <summary>
''' Checks for updates in the background and publishes the results through public fields.
''' StartCheckUpdate resets those fields and runs CheckUPD on a worker thread. CheckUPD downloads
''' the latest version string and compares it with the running version, then may fetch the file list
''' and news. CheckComplete then fills items with the listed files that are missing locally or whose
''' hash differs.
''' </summary>
Module Update
    Private version As String
    Public FormUPDloadType As Int32 = 0

    ''' <summary>
    ''' While T77 is not Nothing, a check is in progress and StartCheckUpdate will not start
    ''' another.
    ''' </summary>
    Dim T77 As Thread = Nothing
    Public ShowUPDwindow As Integer = 0
    Public curstateWindows As Integer = 0
    Public CheckAutoUPDLastVer As Integer = 0, CheckAutoUPDLastFile As Integer = 0
    ''' <summary>
    ''' Sets a 5-second timeout on the request and returns an empty string on any exception.
    ''' </summary>
    Function GetLastVer() As String
        Try
            Dim lngs As String = "http://updates.example/download/UPDJ/LastVer.txt"
            Dim HttpReq As HttpWebRequest = HttpWebRequest.Create(lngs.ToString())
            HttpReq.Timeout = 5000

            Dim HttpResp As HttpWebResponse = CType(HttpReq.GetResponse(), HttpWebResponse)
            Dim Rstream As Stream = HttpResp.GetResponseStream()

            ' The buffer holds 100001 bytes, and the loop reads until the stream ends or the
            ' buffer is full, so longer text is cut off. The whole buffer, zero padding included,
            ' goes to ByteArrayToString, which strips the padding.
            Dim buffer(100000) As Byte
            Dim length As Integer = buffer.Length
            Dim pos As Integer = 0
            Do While length > 0
                Dim i As Integer = Rstream.Read(buffer, pos, length)
                If i = 0 Then
                    Exit Do
                End If
                pos += i
                length -= i
            Loop

            HttpResp.Close()
            GetLastVer = ByteArrayToString(buffer)
        Catch ex As Exception
            GetLastVer = ""
        End Try
    End Function
    ''' <summary>
    ''' Chooses a news file by CurLang, compared case-insensitively, and falls back to the default
    ''' file. It returns "err" on failure, which CheckUPD treats as a failed check; GetNewFile works
    ''' the same way.
    ''' </summary>
    Function GetWathNews() As String
        Try
            Dim lngs As String
            Select Case LCase(CurLang)
                Case LCase("russian.lng")
                    lngs = "http://updates.example/download/UPDJ/LastVerNews_ru.txt"
                Case LCase("ukrainian.lng")
                    lngs = "http://updates.example/download/UPDJ/LastVerNews_ua.txt"
                Case Else
                    lngs = "http://updates.example/download/UPDJ/LastVerNews.txt"
            End Select
            Dim HttpReq As HttpWebRequest = HttpWebRequest.Create(lngs.ToString())
            Dim HttpResp As HttpWebResponse = CType(HttpReq.GetResponse(), HttpWebResponse)
            Dim Rstream As Stream = HttpResp.GetResponseStream()

            Dim buffer(100000) As Byte
            Dim length As Integer = buffer.Length
            Dim pos As Integer = 0
            Do While length > 0
                Dim i As Integer = Rstream.Read(buffer, pos, length)
                If i = 0 Then
                    Exit Do
                End If
                pos += i
                length -= i
            Loop

            HttpResp.Close()
            GetWathNews = ByteArrayToString(buffer)
        Catch ex As Exception
            GetWathNews = "err"
        End Try
    End Function
    Function GetNewFile() As String
        Try
            Dim lngs As String
            Select Case LCase(CurLang)
                Case LCase("russian.lng")
                    lngs = "http://updates.example/download/UPDJ/LastVerFile_ru.txt"
                Case LCase("ukrainian.lng")
                    lngs = "http://updates.example/download/UPDJ/LastVerFile_ua.txt"
                Case Else
                    lngs = "http://updates.example/download/UPDJ/LastVerFile.txt"
            End Select
            Dim HttpReq As HttpWebRequest = HttpWebRequest.Create(lngs.ToString())
            Dim HttpResp As HttpWebResponse = CType(HttpReq.GetResponse(), HttpWebResponse)
            Dim Rstream As Stream = HttpResp.GetResponseStream()

            Dim buffer(100000) As Byte
            Dim length As Integer = buffer.Length
            Dim pos As Integer = 0
            Do While length > 0
                Dim i As Integer = Rstream.Read(buffer, pos, length)
                If i = 0 Then
                    Exit Do
                End If
                pos += i
                length -= i
            Loop

            HttpResp.Close()
            GetNewFile = ByteArrayToString(buffer)
        Catch ex As Exception
            GetNewFile = "err"
        End Try
    End Function
    ''' <summary>
    ''' Decodes the bytes as UTF-16, removes NUL characters (so the zero padding disappears), and
    ''' drops one leading and one trailing '?'. With an empty string, Asc throws and On Error Resume
    ''' Next skips that step.
    ''' </summary>
    Function ByteArrayToString(ByVal bytArray() As Byte) As String
        On Error Resume Next
        Dim s As String = System.Text.Encoding.Unicode.GetString(bytArray)
        s = Replace(s, Chr(0), "")
        If Asc(Mid(s, Len(s), 1)) = 63 Then
            s = Left(s, Len(s) - 1)
        End If
        If Asc(Mid(s, 1, 1)) = 63 Then s = Right(s, Len(s) - 1)
        s = Trim(s)
        ByteArrayToString = s
    End Function
    Public NeedReplaceApp As Integer = 0
    Public items As New List(Of ListViewItem)
    Public NeedUPD As Integer = 0
    Public AvaliableUPD As Integer = 0
    Public WNew As String = ""
    Public CurVerOriginal As String = ""
    Public LastVerOriginal As String = ""
    Public EndCheckUPD As Integer = 0
    ''' <summary>
    ''' Clears the result fields before starting the thread so that readers do not see values from
    ''' an earlier check.
    ''' </summary>
    Public Function StartCheckUpdate() As Boolean
        On Error Resume Next
        If Not IsNothing(T77) Then Exit Function
        curstateWindows = 0
        NeedReplaceApp = 0
        items.Clear()
        NeedUPD = 0
        AvaliableUPD = 0
        WNew = ""
        CurVerOriginal = ""
        LastVerOriginal = ""
        T77 = New System.Threading.Thread(New Threading.ParameterizedThreadStart(AddressOf vThreads77))
        ' As a background thread, the worker does not keep the process alive when the application
        ' exits.
        T77.IsBackground = True
        T77.Start()
    End Function
    Private Sub vThreads77(ByVal stateInfo As Object)
        On Error Resume Next
        CheckUPD()
        ' Clearing T77 once CheckUPD returns allows the next StartCheckUpdate to run.
        T77 = Nothing
    End Sub
    Public PresentContentLenght As Boolean = True
    ''' <summary>
    ''' Sets NeedUPD to 1 when a newer version exists, 5 when the check failed or the version text
    ''' is invalid, and leaves it at 0 when already current. The version text without dots must be 2
    ''' to 20 characters long.
    ''' </summary>
    Public Sub CheckUPD()

        Dim NewVerFiles As String = ""
        Dim ListNewFile As String = ""

        On Error Resume Next
        CurVerOriginal = Application.ProductVersion
        LastVerOriginal = GetLastVer()
        NewVerFiles = LastVerOriginal.Replace(".", "")

        If Len(Trim(NewVerFiles)) > 1 Then
            If IsNewerVer(LastVerOriginal, CurVerOriginal) Then
                NeedUPD = 1
                ListNewFile = GetNewFile()
                WNew = GetWathNews()
                curstateWindows = 1
            Else
                ' When already current and CheckAutoUPDLastFile is 0, it returns without fetching
                ' the file list, so CheckComplete is not called.
                If CheckAutoUPDLastFile = 0 Then Exit Sub
            End If
        Else
            NeedUPD = 5
        End If

        If Len(Trim(NewVerFiles)) > 20 Then NeedUPD = 5
        ' When already current but file checking is enabled, it still fetches the list so that
        ' changed local files can be found.
        If NeedUPD = 0 Then ListNewFile = GetNewFile()

        ' An "err" from either download sets NeedUPD to 5, which makes CheckComplete return at
        ' once.
        If LCase(WNew) = LCase("err") Then NeedUPD = 5
        If LCase(ListNewFile) = LCase("err") Then NeedUPD = 5


        If Not (FormUPDloadType = 1) Then
            CheckComplete(CurVerOriginal, LastVerOriginal, WNew, ListNewFile, NeedUPD)
        End If


    End Sub
    ''' <summary>
    ''' Compares the dot-separated numeric parts from left to right, counting a missing part as 0;
    ''' any non-numeric part returns False. For example, "2.1.10" against "2.1.9" is True, and "2.1"
    ''' against "2.1.0" is False.
    ''' </summary>
    Friend Function IsNewerVer(ByVal newVer As String, ByVal curVer As String) As Boolean
        Dim n() As String = Split(Trim(newVer), ".")
        Dim c() As String = Split(Trim(curVer), ".")
        Dim a As Long, b As Long
        For k As Integer = 0 To Math.Max(UBound(n), UBound(c))
            a = 0 : b = 0
            If k <= UBound(n) AndAlso Not Long.TryParse(n(k), a) Then Return False
            If k <= UBound(c) AndAlso Not Long.TryParse(c(k), b) Then Return False
            If a <> b Then Return a > b
        Next
        Return False
    End Function
    ''' <summary>
    ''' Each line of ListNewFile has the form name|field|hash. A line is skipped if it has fewer
    ''' than three fields or a hash of one character or less.
    ''' </summary>
    Public Sub CheckComplete(ByVal CurVers As String, ByVal lastVers As String, ByVal Wnews As String, ByVal ListNewFile As String, ByVal NeedUpdate As Integer)
        Dim k As Integer
        On Error Resume Next
        Select Case NeedUpdate
            Case 1
                NeedReplaceApp = 1
            Case 5
                Exit Sub
        End Select
        Dim str_() As String = Split(ListNewFile, vbCrLf)
        Dim str__() As String
        Dim lvi As ListViewItem
        For k = 0 To UBound(str_)
            str__ = Split(str_(k), "|")
            If UBound(str__) >= 2 AndAlso Len(Trim(str__(2))) > 1 Then
                ' When AppArch is 1, names containing app.db or jcleaner.exe are skipped, except
                ' jcleaner.exe.config, since p And Not p is 0 for the shared position p.
                ' Otherwise, names containing app.arm.db or jcleaner_arm.exe are skipped.
                If AppArch = 1 Then
                    If InStr(LCase(Trim(str__(0))), "app.db") <> 0 Then Continue For
                    If InStr(LCase(Trim(str__(0))), "jcleaner.exe") And Not (InStr(LCase(Trim(str__(0))), "jcleaner.exe.config")) Then Continue For
                Else
                    If InStr(LCase(Trim(str__(0))), "app.arm.db") <> 0 Then Continue For
                    If InStr(LCase(Trim(str__(0))), "jcleaner_arm.exe") <> 0 Then Continue For

                End If
                ' A local file is listed only if its GetSha result differs from the listed hash.
                ' The executables and uninstall.exe are listed only during a version update, and
                ' config.set is never listed.
                If InitFileEX(AppPath(True) & Trim(str__(0))) Then
                    If Trim(GetSha(AppPath(True) & Trim(str__(0)))) <> Trim(str__(2)) Then
                        If (InStr(LCase(Trim(str__(0))), "jcleaner.exe") Or InStr(LCase(Trim(str__(0))), "jcleaner_arm.exe")) And Not (NeedUpdate = 1) Then
                        ElseIf InStr(LCase(Trim(str__(0))), "config.set") Then
                        ElseIf InStr(LCase(Trim(str__(0))), "uninstall.exe") And Not (NeedUpdate = 1) Then
                        Else
                            AvaliableUPD = 1
                            lvi = New ListViewItem
                            lvi.Text = Trim(str__(0))
                            ' The first subitem shows the second field; the second subitem keeps
                            ' the text "2" and stores the expected hash in Tag.
                            lvi.SubItems.Add(1).Text = Trim(str__(1))
                            lvi.SubItems.Add(2).Tag = Trim(str__(2))
                            lvi.ImageIndex = 0
                            items.Add(lvi)
                        End If

                    End If
                Else
                    ' For a missing file, the executables are skipped unless a version update is
                    ' pending; uninstall.exe and config.set are never added.
                    If Not (NeedUpdate = 1) Then
                        If (InStr(LCase(Trim(str__(0))), "jcleaner.exe") Or InStr(LCase(Trim(str__(0))), "jcleaner_arm.exe")) And Not (InStr(LCase(Trim(str__(0))), "jcleaner.exe.config")) Then Continue For
                    End If
                    If (InStr(LCase(Trim(str__(0))), "uninstall.exe")) Then
                    ElseIf (InStr(LCase(Trim(str__(0))), "config.set")) Then

                    Else
                        AvaliableUPD = 1
                        lvi = New ListViewItem
                        lvi.Text = Trim(str__(0))
                        lvi.SubItems.Add(1).Text = Trim(str__(1))
                        lvi.SubItems.Add(2).Tag = Trim(str__(2))
                        lvi.ImageIndex = 0
                        items.Add(lvi)

                    End If
                End If

            End If
        Next
        ' Set only after the whole list has been processed, so items is complete once this flag is
        ' 1; the early exits never set it.
        EndCheckUPD = 1
    End Sub


End Module
