Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.Sockets

' What the tests share: temporary folders, the vendor-service stand-in and an FTP server on 127.0.0.1.
Public Module TestSupport

    Public Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "tests_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ' A file of the repository, found from the test's output folder upwards.
    Public Function RepoFile(ByVal relativePath As String) As String
        Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
        While Not File.Exists(Path.Combine(folder, relativePath))
            folder = Path.GetDirectoryName(folder.TrimEnd(Path.DirectorySeparatorChar))
        End While
        Return Path.Combine(folder, relativePath)
    End Function

    ' A new office database made from db/schema.sql; returns its OLE DB connection string.
    Public Function NewDatabase() As String
        Dim file As String = Path.Combine(NewFolder(), "office.db")
        Using connection As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & file)
            connection.Open()
            Using command As New Mono.Data.Sqlite.SqliteCommand(IO.File.ReadAllText(RepoFile("db/schema.sql")), connection)
                command.ExecuteNonQuery()
            End Using
        End Using
        Return "Provider=SAOLEDB.11;UID=dba;Pwd=sql;ENG=office;DBF=" & file
    End Function

    ' A copy of the sample company file of the accounting-host stand-in.
    Public Function NewCompanyFile() As String
        Dim file As String = Path.Combine(NewFolder(), "company.qbw")
        IO.File.Copy(RepoFile("stubs/QBFC5Lib/sample.qbw"), file)
        Return file
    End Function

    Public Function FreePort() As Integer
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Return port
    End Function

    ' Starts a server process and waits until its port answers.
    Public Function StartServer(ByVal fileName As String, ByVal arguments As String, ByVal port As Integer) As Process
        Dim server As Process = Process.Start(New ProcessStartInfo(fileName, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        For i As Integer = 1 To 100
            Try
                Using client As New TcpClient("127.0.0.1", port)
                    Return server
                End Using
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        server.Kill()
        Throw New Exception(fileName & " did not start")
    End Function

    ' The vendor-service stand-in, storing posts in <folder>/posts and serving files from <folder>.
    Public Function StartVendorService(ByVal folder As String, ByRef port As Integer) As Process
        port = FreePort()
        Return StartServer("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "VendorService.exe") & """ " & port & " """ & folder & """", port)
    End Function

    ' Debian's pyftpdlib, writable by user/pass, serving folder.
    Public Function StartFtpServer(ByVal folder As String, ByRef port As Integer) As Process
        port = FreePort()
        Return StartServer("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -p " & port & " -u user -P pass -w -d """ & folder & """", port)
    End Function

    Public Sub StopServer(ByVal server As Process)
        If Not server.HasExited Then server.Kill()
        server.WaitForExit()
    End Sub

End Module
