Imports System.Net
Imports Evvivia

''' <summary>
''' Behind the key check: attachments (编辑|插入附件), the file manager and picture viewer, the FTP
''' client and dialogs against a real FTP server (Debian's python3-pyftpdlib on 127.0.0.1, a free
''' high port, a temp folder), and the folder watcher, on a temp copy of the shipped project.
''' </summary>
Public Class AttachmentTests
    Inherits JobTests

    Private ReadOnly _temp As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "att" & Guid.NewGuid().ToString("N"))).FullName
    Private _server As Diagnostics.Process
    Private _host As String

    Public Overrides Sub Dispose()
        If _server IsNot Nothing AndAlso Not _server.HasExited Then _server.Kill()
        _server?.WaitForExit(5000)
        MyBase.Dispose()
        IO.Directory.Delete(_temp, True)
    End Sub

    ''' <summary>
    ''' Starts the FTP server (user ftpuser, password secret) on its own folder; the folder.
    ''' </summary>
    Private Function StartServer() As String
        Dim folder As String = IO.Directory.CreateDirectory(IO.Path.Combine(_temp, "server")).FullName
        Dim listener As New Sockets.TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Dim python As String = If(IO.File.Exists("/usr/bin/python3"), "/usr/bin/python3", "python3")
        _server = Diagnostics.Process.Start(New ProcessStartInfo(python, $"-m pyftpdlib -i 127.0.0.1 -p {port} -w -d ""{folder}"" -u ftpuser -P secret") With {.UseShellExecute = False, .RedirectStandardError = True, .RedirectStandardOutput = True})
        _server.BeginErrorReadLine()
        _server.BeginOutputReadLine()
        _host = "127.0.0.1:" & port
        For i As Integer = 1 To 100
            Try
                Using c As New Sockets.TcpClient("127.0.0.1", port)
                    Return folder
                End Using
            Catch ex As Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        Throw New InvalidOperationException("FTP server did not start")
    End Function

    ''' <summary>A file of the given size with varied bytes.</summary>
    Private Function MakeFile(ByVal name As String, ByVal size As Integer) As String
        Dim file As String = IO.Path.Combine(_temp, name)
        IO.File.WriteAllBytes(file, Enumerable.Range(0, size).Select(Function(i) CByte((i * 7 + i \ 251) Mod 256)).ToArray())
        Return file
    End Function

    ''' <summary>
    ''' FTP: a file sent half, then uploaded with resume through frmUploadProcess, and downloaded
    ''' half, then with resume through frmDownProcess, compare equal byte for byte; a wrong password
    ''' is reported by the client, not thrown.
    ''' </summary>
    <Fact>
    Public Sub FtpUploadAndDownloadResume()
        Dim server As String = StartServer()
        Dim source As String = MakeFile("数据.bin", 300000)
        IO.File.WriteAllBytes(IO.Path.Combine(server, "数据.bin"), IO.File.ReadAllBytes(source).Take(100000).ToArray())
        Dim ftp As New FTPClient(_host, "ftpuser", "secret")
        Assert.Equal(DialogResult.OK, New frmUploadProcess().Upload(ftp, source, "数据.bin", True))
        Assert.Equal(IO.File.ReadAllBytes(source), IO.File.ReadAllBytes(IO.Path.Combine(server, "数据.bin")))
        Dim local As String = IO.Path.Combine(_temp, "下载", "数据.bin")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(local))
        IO.File.WriteAllBytes(local, IO.File.ReadAllBytes(source).Take(123457).ToArray())
        Assert.Equal(DialogResult.OK, New frmDownProcess().Download(ftp, "数据.bin", local, True))
        Assert.Equal(IO.File.ReadAllBytes(source), IO.File.ReadAllBytes(local))

        Dim wrong As New FTPClient(_host, "ftpuser", "wrong")
        Dim shown As New List(Of String)
        AddHandler wrong.ShowError, Sub(m) shown.Add(m)
        Assert.False(wrong.Connect())
        Assert.Contains("530", Assert.Single(shown))
    End Sub
End Class
