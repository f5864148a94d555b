' Stand-in for the web servers the program talks to (update files, downloads, activation) so it runs under Mono
' without the Internet. Run: mono WebServer.exe PORT FOLDER, then start the program with
' http_proxy=http://127.0.0.1:PORT/ so its HttpWebRequests come here with absolute URLs.
' GET http://HOST/PATH answers the bytes of FOLDER/HOST/PATH (404 when absent), for any host.
' POST (the licence server's activation) is always refused: a plain text reply without "hardwarekey|" part.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module Program
    Private Root As String

    Sub Main(ByVal args() As String)
        Root = Path.GetFullPath(args(1))
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("Serving " & Root & " on 127.0.0.1:" & args(0))
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            ThreadPool.QueueUserWorkItem(AddressOf Serve, client)
        Loop
    End Sub

    Private Function ReadLine(ByVal s As Stream) As String
        Dim b As New List(Of Byte)
        Do
            Dim c As Integer = s.ReadByte()
            If c < 0 Or c = 10 Then Exit Do
            If c <> 13 Then b.Add(CByte(c))
        Loop
        Return Encoding.ASCII.GetString(b.ToArray())
    End Function

    Private Sub Serve(ByVal state As Object)
        Using client As TcpClient = CType(state, TcpClient), s As NetworkStream = client.GetStream()
            Try
                ' Request line "METHOD URL HTTP/x.y", then headers up to an empty line.
                Dim req() As String = ReadLine(s).Split(" "c)
                Dim host As String = "", length As Integer = 0
                Do
                    Dim h As String = ReadLine(s)
                    If h = "" Then Exit Do
                    Dim p As Integer = h.IndexOf(":"c)
                    If p < 0 Then Continue Do
                    Select Case h.Substring(0, p).Trim.ToLower
                        Case "host" : host = h.Substring(p + 1).Trim
                        Case "content-length" : length = CInt(h.Substring(p + 1).Trim)
                    End Select
                Loop
                Dim body(length - 1) As Byte
                Dim got As Integer = 0
                While got < length
                    Dim n As Integer = s.Read(body, got, length - got)
                    If n = 0 Then Exit While
                    got += n
                End While
                ' Absolute URL (through the proxy setting) or a path with a Host header.
                Dim url As New Uri(If(req(1).StartsWith("/"), "http://" & host & req(1), req(1)))
                Dim status As String, data() As Byte, type As String = "application/octet-stream"
                If req(0) = "POST" Then
                    status = "200 OK"
                    type = "text/plain; charset=utf-8"
                    data = Encoding.UTF8.GetBytes("Activation refused: this licence server stand-in never issues a hardware key.")
                Else
                    Dim f As String = Path.Combine(Root, url.Host, Uri.UnescapeDataString(url.AbsolutePath).TrimStart("/"c))
                    If File.Exists(f) Then
                        status = "200 OK"
                        data = File.ReadAllBytes(f)
                    Else
                        status = "404 Not Found"
                        data = Encoding.ASCII.GetBytes("Not found")
                    End If
                End If
                Console.WriteLine(req(0) & " " & url.ToString & " " & status)
                Dim head As String = "HTTP/1.1 " & status & vbCrLf & "Content-Length: " & data.Length & vbCrLf &
                                     "Content-Type: " & type & vbCrLf & "Connection: close" & vbCrLf & vbCrLf
                s.Write(Encoding.ASCII.GetBytes(head), 0, head.Length)
                s.Write(data, 0, data.Length)
            Catch ex As Exception
                Console.WriteLine("error: " & ex.Message)
            End Try
        End Using
    End Sub
End Module
