Imports System.Net
Imports System.Net.Sockets

''' <summary>DapFtpServer, started as the program starts, serves real FTP clients on its FTP port.</summary>
Public Class DapFtpServerTests

    Private Shared Function StartServer(ByVal inst As Installation) As Process
        Dim server = inst.Start("DapFtpServer.exe")
        ' StartServer returns only after a connection to FtpPort gets a reply starting with 220,
        ' the FTP greeting, so no test reaches the server before it accepts connections.
        Assert.StartsWith("220", Installation.Ask(inst.FtpPort, Nothing))
        Return server
    End Function

    ''' <summary>One FtpWebRequest as LORBEZO makes it; returns the server's last reply and the data received.</summary>
    Private Shared Function Ftp(ByVal url As String, ByVal method As String, ByVal user As String, ByVal pwd As String,
                                Optional ByVal upload As Byte() = Nothing, Optional ByVal renameTo As String = Nothing) As Tuple(Of String, Byte())
        ' The cast holds because WebRequest.Create returns an FtpWebRequest for ftp: URLs.
        Dim request = CType(WebRequest.Create(url), FtpWebRequest)
        request.Method = method
        request.Credentials = New NetworkCredential(user, pwd)
        request.Proxy = Nothing
        request.UsePassive = True
        request.UseBinary = True
        request.Timeout = 30000
        If renameTo IsNot Nothing Then request.RenameTo = renameTo
        Try
            ' Upload bytes go through the request stream before GetResponse, and closing that
            ' stream ends the transfer, so the response carries the server's final reply (226 in
            ' the full-session test).
            If upload IsNot Nothing Then
                Using stream = request.GetRequestStream()
                    stream.Write(upload, 0, upload.Length)
                End Using
            End If
            Using response = CType(request.GetResponse(), FtpWebResponse), data As New MemoryStream()
                ' Commands that send no data leave the response stream empty, so Item2 is then an
                ' empty array.
                response.GetResponseStream().CopyTo(data)
                Return Tuple.Create(response.StatusDescription, data.ToArray())
            End Using
        Catch ex As WebException When TypeOf ex.Response Is FtpWebResponse
            Return Tuple.Create(CType(ex.Response, FtpWebResponse).StatusDescription, New Byte() {})
        End Try
    End Function

    <Fact>
    Public Sub AnUpDllUserDoesAFullSessionInTheUserFolder()
        Using inst As New Installation()
            Dim folder = Path.Combine(inst.InstalledDir, "Station")
            Directory.CreateDirectory(folder)
            inst.AddUsers("('station', 'st3', 3, '" & folder & "')")
            StartServer(inst)
            Dim url = "ftp://127.0.0.1:" & inst.FtpPort & "/"
            ' The data holds 5000 bytes of i mod 251, for example i=300 gives 49, so a misplaced
            ' block of bytes shows up in the comparisons.
            Dim data = Enumerable.Range(0, 5000).Select(Function(i) CByte(i Mod 251)).ToArray()

            ' The PWD reply quotes the user's folder followed by "/", so the session starts in the
            ' folder stored for the user.
            Assert.StartsWith("257 """ & folder & "/", Ftp(url, WebRequestMethods.Ftp.PrintWorkingDirectory, "station", "st3").Item1)
            Assert.StartsWith("257", Ftp(url & "box", WebRequestMethods.Ftp.MakeDirectory, "station", "st3").Item1)
            Assert.StartsWith("226", Ftp(url & "box/a.bin", WebRequestMethods.Ftp.UploadFile, "station", "st3", data).Item1)
            Assert.Equal(data, File.ReadAllBytes(Path.Combine(folder, "box", "a.bin")))
            Dim list = Ftp(url & "box/", WebRequestMethods.Ftp.ListDirectory, "station", "st3")
            ' The NLST data of box is decoded as ASCII and trimmed of its line ending, and must
            ' name only a.bin.
            Assert.Equal("a.bin", Text.Encoding.ASCII.GetString(list.Item2).Trim())
            Assert.Equal(data, Ftp(url & "box/a.bin", WebRequestMethods.Ftp.DownloadFile, "station", "st3").Item2)
            Assert.StartsWith("250", Ftp(url & "box/a.bin", WebRequestMethods.Ftp.Rename, "station", "st3", renameTo:="b.bin").Item1)
            Assert.StartsWith("250", Ftp(url & "box/b.bin", WebRequestMethods.Ftp.DeleteFile, "station", "st3").Item1)
            Assert.StartsWith("250", Ftp(url & "box", WebRequestMethods.Ftp.RemoveDirectory, "station", "st3").Item1)
            ' After RMD the folder must be gone from the disk, not just missing from listings.
            Assert.False(Directory.Exists(Path.Combine(folder, "box")))

            ' The window lists each command (the message log is written with each list line).
            Dim log = File.ReadAllText(Path.Combine(inst.InstalledDir, "FtpServerMessage.log"))
            ' Each sent command must appear after "Receive: " in the log; QUIT is among them, so
            ' the log must also show connections being closed.
            For Each sent In {"MKD box", "CWD box", "STOR box/a.bin", "NLST", "RETR box/a.bin", "RNTO box/b.bin", "DELE box/b.bin", "RMD box", "QUIT"}
                Assert.Contains("Receive: " & sent, log)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub WrongPasswordAndTooLowLevelAreRefused()
        Using inst As New Installation()
            inst.AddUsers("('viewer', 'v1', 1, '')")
            StartServer(inst)
            Dim url = "ftp://127.0.0.1:" & inst.FtpPort & "/"
            Assert.StartsWith("530", Ftp(url, WebRequestMethods.Ftp.PrintWorkingDirectory, "viewer", "wrong").Item1)
            ' The viewer passes login with the right password, but the upload is refused with 550,
            ' and the check below makes sure no file was written.
            Assert.StartsWith("550", Ftp(url & "x.bin", WebRequestMethods.Ftp.UploadFile, "viewer", "v1", {1, 2, 3}).Item1)
            Assert.False(File.Exists(Path.Combine(inst.InstalledDir, "x.bin")))
            ' a PASS without its argument fails alone: the session goes on
            Using client As New TcpClient("127.0.0.1", inst.FtpPort)
                client.ReceiveTimeout = 30000
                Dim reader = New StreamReader(client.GetStream())
                Assert.StartsWith("220", reader.ReadLine())
                For Each request In {"USER viewer", "PASS", "NOOP"}
                    Dim bytes = Text.Encoding.ASCII.GetBytes(request & vbCrLf)
                    client.GetStream().Write(bytes, 0, bytes.Length)
                    ' All replies are read only after the three commands are sent; the two reads
                    ' below expect 331 for USER and then 200 for NOOP, so any reply to PASS would
                    ' move them out of place.
                    Threading.Thread.Sleep(1000)   ' one command a read; PASS gets no reply
                Next
                Assert.StartsWith("331", reader.ReadLine())
                Assert.Equal("200 OK.", reader.ReadLine())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ClientsAtOnceEachGetTheirOwnReplies()
        Using inst As New Installation()
            ' Both users come in one VALUES string: alpha with an empty folder, beta with the Beta
            ' folder, which is created before the server starts.
            inst.AddUsers("('alpha', 'a2', 2, ''), ('beta', 'b2', 2, '" & Path.Combine(inst.InstalledDir, "Beta") & "')")
            Directory.CreateDirectory(Path.Combine(inst.InstalledDir, "Beta"))
            Dim server = StartServer(inst)

            ' Two control connections open together, their commands interleaved.
            Using a As New TcpClient("127.0.0.1", inst.FtpPort), b As New TcpClient("127.0.0.1", inst.FtpPort)
                a.ReceiveTimeout = 30000
                b.ReceiveTimeout = 30000
                ' Each connection has its own reader, so a reply sent on the wrong connection
                ' leaves the other ReadLine waiting until the 30-second timeout.
                Dim ra = New StreamReader(a.GetStream()), rb = New StreamReader(b.GetStream())
                Dim ask = Function(client As TcpClient, reader As StreamReader, command As String)
                              Dim bytes = Text.Encoding.ASCII.GetBytes(command & vbCrLf)
                              client.GetStream().Write(bytes, 0, bytes.Length)
                              Return reader.ReadLine()
                          End Function
                Assert.StartsWith("220", ra.ReadLine())
                Assert.StartsWith("220", rb.ReadLine())
                ' Commands alternate between a and b, and each reply names its own user, which
                ' shows that the two sessions keep separate state.
                Assert.Equal("331 Password required for alpha.", ask(a, ra, "USER alpha"))
                Assert.Equal("331 Password required for beta.", ask(b, rb, "USER beta"))
                Assert.Equal("230 User alpha logged in.", ask(a, ra, "PASS a2"))
                Assert.Equal("230 User beta logged in.", ask(b, rb, "PASS b2"))
                ' PWD is asked of b first, then of a: beta's path ends in its Beta folder, and
                ' alpha, whose folder is empty, gets a path ending in installed.
                Assert.Contains("/Beta/""", ask(b, rb, "PWD"))
                Assert.Contains("/installed/""", ask(a, ra, "PWD"))
            End Using

            ' Transfers of several FtpWebRequest clients at once.
            Dim url = "ftp://127.0.0.1:" & inst.FtpPort & "/"
            ' Four clients upload and then download at once; file i holds 20000+i copies of byte
            ' i, so f3.bin is 20003 bytes of 3, and each file differs in size and content.
            Dim results = Enumerable.Range(0, 4).AsParallel().WithDegreeOfParallelism(4).Select(
                Function(i)
                    Dim data = Enumerable.Repeat(CByte(i), 20000 + i).ToArray()
                    ' The upload's reply is not checked; a failed upload shows up as a download
                    ' that does not match.
                    Ftp(url & "f" & i & ".bin", WebRequestMethods.Ftp.UploadFile, "alpha", "a2", data)
                    Return data.SequenceEqual(Ftp(url & "f" & i & ".bin", WebRequestMethods.Ftp.DownloadFile, "alpha", "a2").Item2)
                End Function).ToArray()
            Assert.All(results, Sub(same) Assert.True(same))
            ' After the concurrent transfers the server process must still be running.
            Assert.False(server.HasExited)
        End Using
    End Sub
End Class
