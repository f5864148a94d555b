Imports Microsoft.Win32
Imports System.IO
Imports System.Security.Cryptography
Imports ALNOTOR.USBLib
''' <summary>
''' Binds the product license to a hardware identifier: either the local disks (with the CPU id as a
''' fallback) or a chosen USB drive. On load, and on each change of mode or device, it builds a
''' record of user name, an email placeholder, product key, hardware id, language code and AppVer,
''' joined by "‡¦‡". It shows that record encrypted and hex-encoded in TextBox3 so it can be copied.
''' Button1 either posts the record to the activation server through Ahardware or, when CheckBox1 is
''' ticked, takes a hardware key typed into TextBox1. An accepted key is stored under
''' Data/HardwareKey in the INI at LPatch, and aOk then makes the form restart the application on
''' close.
''' </summary>
Public Class Form17
    ''' <summary>
    ''' Hardware id text: disk "model (serial)" entries joined by "|:|", or the CPU id, or empty
    ''' after GetUSBDevice clears it in USB mode.
    ''' </summary>
    Dim PCDiskN As String = ""
    Dim UserN As String
    Dim UserKey As String
    Dim UseEmail As String
    Dim UserLng As String
    ''' <summary>
    ''' First three record fields; replaced by "-‡¦‡-‡¦‡-" whenever the local product key check
    ''' fails.
    ''' </summary>
    Dim UserData As String
    Dim AppVer As String = "sha1"
    Dim logincookie As System.Net.CookieContainer
    ''' <summary>
    ''' Busy flag, 1 while Ahardware has a request running, so a second call (reachable through
    ''' DoEvents) returns at once.
    ''' </summary>
    Dim Dly1 As Integer = 0
    ''' <summary>
    ''' Set to 1 only after a hardware key has been stored and accepted; Form17_Closed reads it.
    ''' </summary>
    Dim aOk As Integer = 0

    Private Sub Form17_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any failing step during load is skipped silently and loading continues.
        On Error Resume Next
        Me.Icon = Form1.Icon
        aOk = 0
        ' * Добавить переводы если нет
        Dim K As Integer
        ' Indices 416 to 433 are the language strings this form uses; empty ones get a visible
        ' placeholder instead of blank text.
        For K = 416 To 433
            If LanguageBD(K) = vbNullString Then LanguageBD(K) = "Need translate!"
        Next
        Button10.BackgroundImage.Save("c:\1.png")
        CheckBox1.Checked = False
        UserN = Trim(sGetINI(LPatch, "Data", "UserName", "-"))
        UseEmail = "-"
        UserKey = Trim(sGetINI(LPatch, "Data", "Product key", ""))
        Select Case LCase(CurLang)
            Case LCase("Russian.lng")
                UserLng = "ru"
            Case LCase("Ukrainian.lng")
                UserLng = "ua"
            Case LCase("German.lng")
                UserLng = "de"
            Case Else
                UserLng = "en"
        End Select
        AppVer = "sha1"
        ' Fields are joined by "‡¦‡"; user "Bob" with key K gives "Bob‡¦‡-‡¦‡K".
        UserData = UserN & "‡¦‡" & UseEmail & "‡¦‡" & UserKey
        RichTextBox1.Clear()
        RichTextBox1.SelectionAlignment = HorizontalAlignment.Center
        RichTextBox1.SelectedText = LanguageBD(426)
        For Each ctl As Control In EnumerateAllControlsOnAForm(Me)
            ' A control whose Tag holds a number takes its caption from LanguageBD at that index;
            ' an empty translation leaves the designer text.
            If ctl.Tag <> "" Then
                If Trim(LanguageBD(CInt(Val(ctl.Tag)))) <> "" Then ctl.Text = LanguageBD(CInt(Val(ctl.Tag)))
            End If
        Next
        ' Must run after UserLng is chosen, because the record it puts in TextBox3 embeds the
        ' language code.
        GetThisPC()
        Button1.Enabled = True
        SetTheme(Me, CurTypeTheme, False)
    End Sub

    ''' <summary>
    ''' Posts the encrypted record, expects a reply of the form "hardwareKey|message", stores the
    ''' key and confirms it with CheckHardware. Passing "GETinfo" prefixes a marker to the user
    ''' fields and sends "GetInfoOnly" as the hardware id. No value is returned.
    ''' </summary>
    Public Function Ahardware(ByVal str As String)
        Try
            If Dly1 = 1 Then Exit Function
            Dly1 = 1
            RichTextBox1.Clear()
            RichTextBox1.SelectionAlignment = HorizontalAlignment.Center
            RichTextBox1.SelectedText = LanguageBD(423)
            ' The wait and DoEvents let the waiting message paint before the blocking request
            ' starts.
            Call WaitT(1050)
            Application.DoEvents()
            UserData = UserN & "‡¦‡" & UseEmail & "‡¦‡" & UserKey
            Dim PeCD As String
            Dim sResult As String = ""
            Dim link As String = "http://alnotor.example/WebForm8.aspx"
            ' USB mode sends the selected combo text as the hardware id; PC mode sends the disk or
            ' CPU id from GetThisPC.
            If RadioButton2.Checked Then
                PeCD = ComboBox1.Text
            Else
                PeCD = PCDiskN
            End If
            If str = "GETinfo" Then
                UserData = "¦|GETinfoA|¦" & UserData
                PeCD = "GetInfoOnly"
            End If
            Dim Key As String = sGetINI(LPatch, "Data", "Product key", "0")
            ' A key that is not exactly 41 characters (seven groups of five plus six dashes) is
            ' swapped for a fixed key, so the Mid positions below stay valid.
            If Len(Key) <> 41 Then Key = "12345-12345-12345-12345-12345-12345-00000"
            ' Local check: the last 11 key characters, reversed and without dashes, are appended
            ' to the user name and passed with the first 29 characters to Lenstr. The result must
            ' match Cval of those 29 characters case-insensitively, and initfile(LPatch) must
            ' hold. The same test appears in GetThisPC and ComboBox1_SelectedIndexChanged. On
            ' failure only the user fields are blanked; the request still goes out.
            If LCase(Lenstr(Trim(sGetINI(LPatch, "Data", "UserName", "1")) & Trim(LCase(StrReverse(Mid(Trim(Key), Len(Trim(Key)) - 10, 11).Replace("-", "")))), Trim(LCase(Mid(Key, 1, 29))))) = Trim(LCase(Cval(Mid(Key, 1, 29)))) And initfile(LPatch) Then

            Else
                UserData = "-‡¦‡-‡¦‡-"
            End If
            ' Six "‡¦‡" fields in order: name, email, key, hardware id, language, AppVer; the
            ' encrypted hex becomes the form value Param1.
            sResult = enData(UserData & "‡¦‡" & PeCD & "‡¦‡" & UserLng & "‡¦‡" & AppVer)
            Dim strPOST As String = ("Param1=" & sResult)
            ' A fresh cookie container is made for every request; the response cookies are kept in
            ' logincookie afterwards.
            Dim cookieJar As New System.Net.CookieContainer()
            Dim encoding As New System.Text.UTF8Encoding()
            Dim PostData As Byte() = encoding.GetBytes(strPOST)
            Dim myHttpWebRequest As System.Net.HttpWebRequest = CType(System.Net.WebRequest.Create(link), System.Net.HttpWebRequest)
            myHttpWebRequest.Method = "POST"
            myHttpWebRequest.KeepAlive = True
            myHttpWebRequest.CookieContainer = cookieJar
            myHttpWebRequest.ContentType = "application/x-www-form-urlencoded"
            myHttpWebRequest.Referer = link
            myHttpWebRequest.UserAgent = "JCleaner"
            myHttpWebRequest.ContentLength = PostData.Length
            Dim requestStream As System.IO.Stream = myHttpWebRequest.GetRequestStream()
            requestStream.Write(PostData, 0, PostData.Length)
            requestStream.Close()
            Application.DoEvents()
            Dim myHttpWebResponse As System.Net.HttpWebResponse = CType(myHttpWebRequest.GetResponse(), System.Net.HttpWebResponse)
            cookieJar.Add(myHttpWebResponse.Cookies)
            logincookie = cookieJar
            Dim srm As New StreamReader(myHttpWebResponse.GetResponseStream())
            Dim sstr As String = srm.ReadToEnd()
            srm.Close() : myHttpWebResponse.Close()
            ' The busy flag is cleared as soon as the reply is read, so every exit from here on
            ' leaves it reset.
            Dly1 = 0
            RichTextBox1.Clear()
            ' "|:|" in the reply becomes ";", the same separator used when several keys are stored
            ' in HardwareKey.
            sstr = Replace(sstr, "|:|", ";")
            ' A reply containing the site's HTML title is a web page rather than an activation
            ' answer, so it is reported as a connection failure.
            If InStr(sstr, "<title>ALNOTOR.NET") <> 0 Then
                RichTextBox1.SelectionAlignment = HorizontalAlignment.Center
                If LanguageBD(380) = vbNullString Then
                    RichTextBox1.SelectedText = "Error. Unable to connect. Check your Internet connection!"
                Else
                    RichTextBox1.SelectedText = LanguageBD(380)
                End If
                Exit Function
            End If
            ' For example, "ABC|Activated" stores "ABC" and shows "Activated"; a reply without "|"
            ' is shown whole and nothing is stored.
            Dim Rez() As String = Split(sstr, "|")
            If UBound(Rez) >= 1 Then
                RichTextBox1.SelectedText = Rez(1)
                ' USB mode appends a new key after ";" unless its text already occurs in the
                ' stored value (case-insensitive substring); PC mode overwrites the stored value.
                If RadioButton2.Checked Then
                    If InStr(UCase(sGetINI(LPatch, "Data", "HardwareKey", "")), UCase(Trim(Rez(0)))) <> 0 Then
                        'Ключ уже есть
                    Else
                        If Trim(sGetINI(LPatch, "Data", "HardwareKey", "")) = "" Then
                            Call writeINI(LPatch, "Data", "HardwareKey", Trim(Rez(0)), False)
                        Else
                            Call writeINI(LPatch, "Data", "HardwareKey", sGetINI(LPatch, "Data", "HardwareKey", "") & ";" & Trim(Rez(0)), False)
                        End If
                    End If
                Else
                    Call writeINI(LPatch, "Data", "HardwareKey", Trim(Rez(0)), False)
                End If
                ' A Nothing result from CheckHardware counts as success: message 431 is added and
                ' aOk is set so closing restarts the program.
                If CheckHardware(sGetINI(LPatch, "Data", "HardwareKey", ""), sGetINI(LPatch, "Data", "Product key", "")) Is Nothing Then
                    RichTextBox1.Clear()
                    RichTextBox1.SelectionAlignment = HorizontalAlignment.Center
                    RichTextBox1.SelectedText = Rez(1) & vbCrLf & vbCrLf & LanguageBD(431)
                    aOk = 1
                End If
            Else
                RichTextBox1.SelectedText = sstr
            End If
        Catch ex As Exception
            ' Any network or parsing error resets the busy flag and shows message 380, or an
            ' English text if that translation is empty.
            Dly1 = 0
            RichTextBox1.Clear()
            RichTextBox1.SelectionAlignment = HorizontalAlignment.Center
            If LanguageBD(380) = vbNullString Then
                RichTextBox1.SelectedText = "Error. Unable to connect. Check your Internet connection!"
            Else
                RichTextBox1.SelectedText = LanguageBD(380)
            End If
        End Try
    End Function

    ''' <summary>
    ''' Simple3Des encryption followed by ToHexDump; the output is what Ahardware posts and what
    ''' TextBox3 shows.
    ''' </summary>
    Function enData(ByVal str As String) As String
        Dim DES As New Simple3Des("ENCRYPTION_KEY_PLACEHOLDER")
        Dim cipherText As String = DES.EncryptData(str)
        str = ToHexDump(cipherText)
        Return str
    End Function

    ''' <summary>
    ''' Each character becomes two hex digits of its code, and Right keeps only the low byte: "A"
    ''' (65) gives "41", code &amp;H1234 gives "34". Empty input leaves the return value unassigned.
    ''' </summary>
    Public Function ToHexDump(ByVal sText As String) As String
        Dim ctr As Long
        For ctr = 1 To Len(sText)
            ToHexDump = ToHexDump & Strings.Right(("0" & Hex(AscW(Mid(sText, ctr, 1)))), 2)
        Next ctr
    End Function

    ''' <summary>
    ''' Reads two hex digits at a time back into one character, so "41" gives "A"; an odd final
    ''' digit is read alone.
    ''' </summary>
    Public Function FromHexDump(ByVal sText As String) As String
        Dim ctr As Long
        For ctr = 1 To Len(sText) Step 2
            FromHexDump = FromHexDump & ChrW(CLng("&H" & Mid(sText, ctr, 2)))
        Next ctr
    End Function

    ''' <summary>
    ''' Tries the HddSNq reader on drive indices 0 to 25, then the HddSN reader if no serial was
    ''' found, then GetCPUid. It then refreshes TextBox3; no value is returned.
    ''' </summary>
    Public Function GetThisPC() As String
        TextBox3.Text = ""
        PCDiskN = ""
        Dim i As Integer
        Dim HddInfo As New HddSNq
        For i = 0 To 25
            With HddInfo
                .CurrentDrive = Val(i)
                If Trim(.GetSerialNumber) <> "" Then
                    If Trim(PCDiskN) = "" Then
                        ' Two disks give "M1 (S1)|:|M2 (S2)"; drives without a serial are skipped.
                        PCDiskN = .GetModelNumber & " (" & .GetSerialNumber & ")"
                    Else
                        PCDiskN = PCDiskN & "|:|" & .GetModelNumber & " (" & .GetSerialNumber & ")"
                    End If
                End If
            End With
        Next
        If Trim(PCDiskN) = "" Then
            Dim HddInfo1 As New HddSN
            For i = 0 To 25
                With HddInfo1
                    .CurrentDrive = Val(i)
                    If Trim(.GetSerialNumber) <> "" Then
                        If Trim(PCDiskN) = "" Then
                            PCDiskN = .GetModelNumber & " (" & .GetSerialNumber & ")"
                        Else
                            PCDiskN = PCDiskN & "|:|" & .GetModelNumber & " (" & .GetSerialNumber & ")"
                        End If
                    End If
                End With
            Next
        End If
        ' The CPU id is used only when neither disk reader returned any serial.
        If Trim(PCDiskN) = "" Then
            PCDiskN = GetCPUid()
        End If

        UserData = UserN & "‡¦‡" & UseEmail & "‡¦‡" & UserKey
        Dim Key As String = sGetINI(LPatch, "Data", "Product key", "0")
        If Len(Key) <> 41 Then Key = "12345-12345-12345-12345-12345-12345-00000"
        If LCase(Lenstr(Trim(sGetINI(LPatch, "Data", "UserName", "1")) & Trim(LCase(StrReverse(Mid(Trim(Key), Len(Trim(Key)) - 10, 11).Replace("-", "")))), Trim(LCase(Mid(Key, 1, 29))))) = Trim(LCase(Cval(Mid(Key, 1, 29)))) And initfile(LPatch) Then

        Else
            UserData = "-‡¦‡-‡¦‡-"
        End If

        TextBox3.Text = enData(UserData & "‡¦‡" & PCDiskN & "‡¦‡" & UserLng & "‡¦‡" & AppVer)
    End Function

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        GetUSBDevice()
        If ComboBox1.Items.Count > 0 Then
            ComboBox1.Enabled = True
            Button1.Enabled = True
        Else
            ComboBox1.Enabled = False
            TextBox3.Text = LanguageBD(422)
            Button1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Scans drive letters A to Z (Chr(0 + 65) is "A") and adds each USB device that has a
    ''' non-empty serial as "product (serial)", at most once. Nothing is returned.
    ''' </summary>
    Public Function GetUSBDevice() As String
        TextBox3.Text = ""
        ComboBox1.Items.Clear()
        PCDiskN = ""
        For driveLetter As Integer = 0 To 25
            Dim drive As String = Chr(driveLetter + 65) & ":"
            Dim info As USB.USBDevice = USB.FindDriveLetter(drive)
            Dim infoM As String
            If (info Is Nothing = False) Then
                infoM = Trim(info.Product) & " (" & Trim(info.SerialNumber) & ")"
                If Trim(info.SerialNumber) <> "" Then
                    If Not ComboBox1.Items.Contains(infoM) Then
                        ComboBox1.Items.Add(infoM)
                    End If
                    ' Changing the selection raises ComboBox1_SelectedIndexChanged, which rebuilds
                    ' TextBox3 from the selected device.
                    ComboBox1.SelectedIndex = 0
                End If
            Else
            End If
        Next
    End Function

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Ahardware("GETinfo")
    End Sub

    ''' <summary>
    ''' Uppercases and reverses the text, adds 4 to each character code (codes above 65531 are left
    ''' unchanged to avoid overflow), then encodes the UTF-16LE bytes as Base64. Example: "ab"
    ''' becomes "AB", then "BA", then "FE", then "RgBFAA==".
    ''' </summary>
    Function EncodeSendData(ByVal str As String) As String
        Dim i As Integer
        Dim OText As String = ""
        Dim sResult As String = ""
        str = UCase(str)
        OText = StrReverse(str)
        For i = 1 To Len(OText)
            If (AscW(Mid(OText, i, 1)) <= 65531) And (AscW(Mid(OText, i, 1)) >= -32768) Then
                sResult = sResult & ChrW(AscW(Mid(OText, i, 1)) + 4)
            Else
                sResult = sResult & ChrW(AscW(Mid(OText, i, 1)))
            End If
        Next
        sResult = System.Convert.ToBase64String(System.Text.Encoding.Unicode.GetBytes(sResult))
        EncodeSendData = sResult
    End Function

    ''' <summary>
    ''' Reverses EncodeSendData step by step: Base64 to UTF-16 text, subtract 4 from each code,
    ''' reverse; UCase is applied to the still-shifted text before the shift back.
    ''' </summary>
    Function DecodeSendData(ByVal str As String) As String
        Dim i As Integer
        Dim sResult As String = ""
        Dim decbytes64 As Byte()
        decbytes64 = System.Convert.FromBase64String(str)
        str = System.Text.Encoding.Unicode.GetString(decbytes64)
        str = UCase(str)
        For i = 1 To Len(str)
            If (AscW(Mid(str, i, 1)) <= 65535) And (AscW(Mid(str, i, 1)) >= -32764) Then
                sResult = sResult & ChrW(AscW(Mid(str, i, 1)) - 4)
            Else
                sResult = sResult & ChrW(AscW(Mid(str, i, 1)))
            End If
        Next
        sResult = StrReverse(sResult)
        DecodeSendData = sResult
    End Function

    ''' <summary>
    ''' Copies the encrypted record so it can be sent for activation by other means.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Clipboard.SetText(TextBox3.Text, TextDataFormat.UnicodeText)
    End Sub

    ''' <summary>
    ''' Acts only when the button becomes checked: PC mode refreshes the local id and disables the
    ''' USB controls.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        Select Case RadioButton1.Checked
            Case False
            Case True
                Label1.Text = ""
                GetThisPC()
                Button6.Enabled = False
                ComboBox1.Enabled = False
                Button1.Enabled = True
                Button10.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Leaving USB mode empties the device list; entering it rescans and enables Button1 only if a
    ''' device was found.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged
        Select Case RadioButton2.Checked
            Case False
                ComboBox1.Items.Clear()
            Case True
                Label1.Text = ""
                GetUSBDevice()
                Button6.Enabled = True
                If ComboBox1.Items.Count > 0 Then
                    ComboBox1.Enabled = True
                    Button10.Visible = True
                    Button1.Enabled = True
                Else
                    Button10.Visible = False
                    TextBox3.Text = LanguageBD(422)
                    Button1.Enabled = False
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Switches between the manual key panel and the server message area; Button1_Click branches on
    ''' this same box.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = False Then
            Panel2.Visible = False
            RichTextBox1.Visible = True
            LinkLabel1.Visible = True
        Else
            Label1.Text = ""
            Panel2.Visible = True
            RichTextBox1.Visible = False
            LinkLabel1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The click, mouse-down and mouse-up handlers all reselect the whole record so a partial
    ''' selection is never copied.
    ''' </summary>
    Private Sub TextBox3_Click(sender As Object, e As EventArgs) Handles TextBox3.Click
        TextBox3.SelectAll()
        TextBox3.Select()
    End Sub

    Private Sub TextBox3_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TextBox3.MouseDown
        TextBox3.SelectAll()
        TextBox3.Select()
    End Sub

    Private Sub TextBox3_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TextBox3.MouseUp
        TextBox3.SelectAll()
        TextBox3.Select()
    End Sub

    ''' <summary>
    ''' In PC mode, a stored key that already passes CheckHardware shows message 421 and stops. With
    ''' CheckBox1 ticked, the TextBox1 key is checked and stored using the same rules as in
    ''' Ahardware; otherwise the server request is made.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Button1.Focus()
        If CheckBox1.Checked Then
            If RadioButton1.Checked Then
                If CheckHardware(sGetINI(LPatch, "Data", "HardwareKey", ""), sGetINI(LPatch, "Data", "Product key", "")) Is Nothing Then
                    Label1.Text = LanguageBD(421)
                    Exit Sub
                End If
            End If
            Dim Rez As String = Trim(TextBox1.Text)
            ' Same separator conversion as in a server reply, so a pasted reply key can be checked
            ' directly.
            Rez = Replace(Rez, "|:|", ";")
            If Len(Rez) > 0 Then
                If CheckHardware(Rez, sGetINI(LPatch, "Data", "Product key", "")) Is Nothing Then
                    If RadioButton2.Checked Then
                        ' In USB mode a key already present in the stored value (substring match)
                        ' is reported as already activated.
                        If InStr(UCase(sGetINI(LPatch, "Data", "HardwareKey", "")), UCase(Trim(Rez))) <> 0 Then
                            Label1.Text = LanguageBD(421)
                            Exit Sub
                        Else
                            If Trim(sGetINI(LPatch, "Data", "HardwareKey", "")) = "" Then
                                Call writeINI(LPatch, "Data", "HardwareKey", Trim(Rez), False)
                            Else
                                Call writeINI(LPatch, "Data", "HardwareKey", sGetINI(LPatch, "Data", "HardwareKey", "") & ";" & Trim(Rez), False)
                            End If
                        End If
                    Else
                        Call writeINI(LPatch, "Data", "HardwareKey", Trim(Rez), False)
                    End If
                    Label1.Text = LanguageBD(431)
                    aOk = 1
                Else
                    Label1.Text = LanguageBD(432)
                End If
            Else
                Label1.Text = LanguageBD(432)
            End If
        Else
            If RadioButton1.Checked Then
                If CheckHardware(sGetINI(LPatch, "Data", "HardwareKey", ""), sGetINI(LPatch, "Data", "Product key", "")) Is Nothing Then
                    RichTextBox1.Clear()
                    RichTextBox1.SelectionAlignment = HorizontalAlignment.Center
                    RichTextBox1.SelectedText = LanguageBD(421)
                    Exit Sub
                End If
            End If
            Call Ahardware("")
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the record with the selected USB device text as the hardware id.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        UserData = UserN & "‡¦‡" & UseEmail & "‡¦‡" & UserKey
        Dim Key As String = sGetINI(LPatch, "Data", "Product key", "0")
        If Len(Key) <> 41 Then Key = "12345-12345-12345-12345-12345-12345-00000"
        If LCase(Lenstr(Trim(sGetINI(LPatch, "Data", "UserName", "1")) & Trim(LCase(StrReverse(Mid(Trim(Key), Len(Trim(Key)) - 10, 11).Replace("-", "")))), Trim(LCase(Mid(Key, 1, 29))))) = Trim(LCase(Cval(Mid(Key, 1, 29)))) And initfile(LPatch) Then

        Else
            UserData = "-‡¦‡-‡¦‡-"
        End If

        TextBox3.Text = enData(UserData & "‡¦‡" & Trim(ComboBox1.Text) & "‡¦‡" & UserLng & "‡¦‡" & AppVer)
    End Sub

    Private Sub RichTextBox2_LinkClicked(sender As Object, e As LinkClickedEventArgs) Handles RichTextBox2.LinkClicked
        On Error Resume Next
        ' Only Russian and Ukrainian have their own activation pages; every other language, German
        ' included, opens the default page.
        Select Case LCase(CurLang)
            Case "russian.lng"
                Process.Start("http://alnotor.example/ru/activation")
            Case "ukrainian.lng"
                Process.Start("http://alnotor.example/ua/activation")
            Case Else
                Process.Start("http://alnotor.example/activation")
        End Select
    End Sub

    Private Sub Form17_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        On Error Resume Next
        ' After a key is accepted, starts a new copy of the executable from AppPath(True) and ends
        ' this process so the program reloads with the new key; errors are ignored.
        If aOk = 1 Then
            Process.Start(AppPath(True) & Process.GetCurrentProcess.ProcessName & ".exe")
            Process.GetCurrentProcess.Kill()
        End If
    End Sub

    ''' <summary>
    ''' Focus is handed straight to Panel1, so Button1 never keeps it.
    ''' </summary>
    Private Sub Button1_GotFocus(sender As System.Object, e As System.EventArgs) Handles Button1.GotFocus
        Panel1.Focus()
    End Sub
End Class
