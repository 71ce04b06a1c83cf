' Stand-in for the vendor's web service (usage post, error report, update manifest and download).
' It listens on 127.0.0.1 only, stores each POST body as a file in <folder>/posts and answers
' "Success", and serves each GET from the file of that name in <folder>. Requests for the vendor's
' fixed addresses reach it when http_proxy points at it.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets

Module VendorService

    Sub Main(ByVal args As String())
        If args.Length < 2 Then
            Console.WriteLine("usage: VendorService.exe <port> <folder>")
            Return
        End If
        Dim folder As String = Path.GetFullPath(args(1))
        Directory.CreateDirectory(Path.Combine(folder, "posts"))
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("listening on 127.0.0.1:" & args(0) & ", folder " & folder)
        Do
            Using client As TcpClient = listener.AcceptTcpClient()
                Try
                    Answer(client.GetStream(), folder)
                Catch ex As Exception
                    Console.WriteLine(ex.Message)
                End Try
            End Using
        Loop
    End Sub

    Private Function ReadLine(ByVal stream As Stream) As String
        Dim line As New Text.StringBuilder
        Dim b As Integer = stream.ReadByte()
        While b >= 0 AndAlso b <> 10
            If b <> 13 Then line.Append(ChrW(b))
            b = stream.ReadByte()
        End While
        Return line.ToString
    End Function

    Private Sub Answer(ByVal stream As NetworkStream, ByVal folder As String)
        Dim request As String() = ReadLine(stream).Split(" "c)
        Dim length As Integer = 0
        Dim header As String = ReadLine(stream)
        While header <> ""
            If header.ToLower.StartsWith("content-length:") Then length = CInt(header.Substring(15).Trim)
            If header.ToLower.StartsWith("expect: 100-continue") Then Send(stream, "HTTP/1.1 100 Continue" & vbCrLf & vbCrLf)
            header = ReadLine(stream)
        End While
        ' The target is a path, or a whole address when the request came through http_proxy.
        Dim name As String = Path.GetFileName(New Uri(New Uri("http://localhost"), request(1)).AbsolutePath.TrimEnd("/"c))
        Console.WriteLine(request(0) & " " & request(1))
        Dim status As String = "200 OK"
        Dim body As Byte() = Text.Encoding.UTF8.GetBytes("Success")
        If request(0) = "POST" Then
            Dim data(length - 1) As Byte
            Dim done As Integer = 0
            Dim count As Integer = -1
            While done < length AndAlso count <> 0
                count = stream.Read(data, done, length - done)
                done += count
            End While
            ReDim Preserve data(done - 1)
            File.WriteAllBytes(Path.Combine(folder, "posts", Now.ToString("yyyyMMddHHmmssfff") & "_" & name & ".txt"), data)
        ElseIf File.Exists(Path.Combine(folder, name)) Then
            body = File.ReadAllBytes(Path.Combine(folder, name))
        Else
            status = "404 Not Found"
            body = New Byte() {}
        End If
        Send(stream, "HTTP/1.1 " & status & vbCrLf & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        stream.Write(body, 0, body.Length)
    End Sub

    Private Sub Send(ByVal stream As Stream, ByVal message As String)
        Dim bytes As Byte() = Text.Encoding.ASCII.GetBytes(message)
        stream.Write(bytes, 0, bytes.Length)
    End Sub

End Module
