''' <summary>
''' DapFtpS started as LORBEZO starts it ("Url,Action,RelPath,File,FtpType,CentralType"), with a Tml.txt
''' written as LORBEZO writes it, against Debian's pyftpdlib on 127.0.0.1 (tests/ftpserver.py).
''' </summary>
Public Class DapFtpSTests
    Private Const User As String = "relay"
    Private Const Password As String = "pyftpwd~"   ' shifted by 16, every letter but 'f' and 'd' leaves ASCII

    ''' <summary>pyftpdlib serving Root to User: plain FTP, or explicit FTPS with a self-signed certificate.</summary>
    Private NotInheritable Class FtpTestServer
        Implements IDisposable
        ''' <summary>
        ''' Root is a new folder under the temp path, made unique by a GUID without dashes, so
        ''' servers of different tests never share files; Dispose deletes it with everything in it.
        ''' </summary>
        Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "ftproot-" & Guid.NewGuid().ToString("N"))
        Public ReadOnly Port As String
        Public ReadOnly Fingerprint As String
        Private ReadOnly Server As Process

        Public Sub New(ByVal mode As String)
            ' The proj/relay subfolder must exist before the server starts, because the tests put
            ' the files to list and download there and read uploads back from there.
            Directory.CreateDirectory(Path.Combine(Root, "proj", "relay"))
            Server = Process.Start(New ProcessStartInfo("/usr/bin/python3", String.Join(" ", {
                """" & Path.Combine(Installation.Root, "tests", "ftpserver.py") & """", """" & Root & """", User, Password, mode})) With {
                .UseShellExecute = False, .RedirectStandardOutput = True})
            ' The constructor waits here until ftpserver.py prints its first line, which is read
            ' as the port and the certificate fingerprint separated by one space.
            Dim fields = Server.StandardOutput.ReadLine().Split(" "c)
            Port = fields(0)
            Fingerprint = fields(1)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' The server is killed before Root is deleted, so it holds no files there any more;
            ' the wait for its end is bounded to five seconds.
            Server.Kill()
            Server.WaitForExit(5000)
            Directory.Delete(Root, True)
        End Sub
    End Class

    ''' <summary>RelPath\Tml.txt as LORBEZO's AddTerminalData writes it (user and password shifted by 16), with the RootURL line LORBEZO appends before it starts DapFtpS.</summary>
    Private Shared Function WriteTml(ByVal inst As Installation, ByVal server As FtpTestServer, ByVal ftpType As String, ByVal pwd As String) As String
        ' This folder is the RelPath field of the DapFtpS command, the folder where DapFtpS finds
        ' Tml.txt.
        Dim relPath = Path.Combine(inst.Folder, "Project", "Relay1")
        Directory.CreateDirectory(relPath)
        ' Each character's code is raised by 16: for example "db" becomes "tr", since 'd' (100)
        ' becomes 't' (116) and 'b' (98) becomes 'r' (114).
        Dim shift = Function(text As String) String.Concat(text.Select(Function(c) Chr(Asc(c) + 16)))
        ' OpenMode.Output truncates any earlier Tml.txt, and PrintLine ends each line with a
        ' newline, so the file holds exactly these lines.
        Dim n = FreeFile()
        FileOpen(n, Path.Combine(relPath, "Tml.txt"), OpenMode.Output)
        For Each line In {"TerminalName=Relay1", "IpAddress=127.0.0.1", "UserName=" & shift(User), "Password=" & shift(pwd),
                          "UserNameDB=" & shift("db"), "PasswordDB=" & shift("dbpwd"), "DownloadPath=" & Path.Combine(inst.Folder, "Download"),
                          "ServerModeActive=0", "TransferASCIIDataFormat=0", "ConnectionTimeout=10", "FtpPortNumber=" & server.Port,
                          "SendToCentralServerFTP=0", "SendToCentralServerWeb=0", "FtpType=" & ftpType}
            PrintLine(n, line)
        Next
        FileClose(n)
        ' The RootURL line is added after FileClose, with append set to True, so it becomes the
        ' last line of the file and the lines above it stay.
        FileIO.FileSystem.WriteAllText(Path.Combine(relPath, "Tml.txt"), "RootURL=ftp://127.0.0.1:" & server.Port & "/" & vbNewLine, True)
        Return relPath
    End Function

    ''' <summary>Runs DapFtpS as LORBEZO does and returns the text of DapFtpS_RetVar.log.</summary>
    Private Shared Function RunDapFtpS(ByVal inst As Installation, ByVal command As String) As String
        ' The whole command goes in quotes as one argument, so spaces in the paths it carries do
        ' not split it.
        Dim p = inst.Start("DapFtpS.exe", """" & command & """")
        ' DapFtpS_RetVar.log is read only after the process has ended, and the wait is bounded to
        ' one minute.
        Assert.True(p.WaitForExit(60000), "DapFtpS did not end")
        Return File.ReadAllText(Path.Combine(inst.InstalledDir, "DapFtpS_RetVar.log"))
    End Function

    <Theory>
    <InlineData("1", "ftp", "record.cfg")>
    <InlineData("2", "ftps", "record.zip")>
    Public Sub ListsDownloadsAndUploads(ByVal ftpType As String, ByVal mode As String, ByVal recordName As String)
        ' The Using disposes inst before server, so the installation is torn down before the FTP
        ' server is killed.
        Using server As New FtpTestServer(mode), inst As New Installation()
            ' Only this test hands the server's fingerprint to the programs inst starts;
            ' LeavesTheErrorText leaves it out, so its ftps case meets a certificate nobody
            ' vouched for.
            inst.Environment("WINSCP_TLS_HOST_CERTIFICATE_FINGERPRINT") = server.Fingerprint
            Dim relPath = WriteTml(inst, server, ftpType, Password)
            Dim url = "ftp://127.0.0.1:" & server.Port & "/proj/relay"
            ' The record holds 3000 bytes of (i*7) mod 256, for example i=37 gives 259 mod 256 =
            ' 3, so a download that shifts or drops bytes cannot match.
            Dim record = Enumerable.Range(0, 3000).Select(Function(i) CByte((i * 7) Mod 256)).ToArray()
            File.WriteAllBytes(Path.Combine(server.Root, "proj", "relay", recordName), record)
            File.WriteAllText(Path.Combine(server.Root, "proj", "relay", "ChannelConfig.txt"), "channels")

            Assert.Equal("OK", RunDapFtpS(inst, url & ",List," & relPath & ",File," & ftpType & ",0"))
            ' The names are split on line feeds alone, so a name still followed by a carriage
            ' return would not match the assertions below.
            Dim names = File.ReadAllText(Path.Combine(inst.InstalledDir, "DapFtpS.txt")).Split(ControlChars.Lf)
            Assert.Contains(recordName, names)
            Assert.Contains("ChannelConfig.txt", names)

            ' as LORBEZO's own FTP download: a .zip lands in InstalledDir\Tmp, anything else in DownloadPath
            Assert.Equal("OK", RunDapFtpS(inst, url & "/" & recordName & ",Download," & relPath & ",File," & ftpType & ",0"))
            ' The ftp row downloads record.cfg and the ftps row downloads record.zip, so between
            ' them the two rows check both target folders.
            Dim folder = If(recordName.EndsWith(".zip"), Path.Combine(inst.InstalledDir, "Tmp"), Path.Combine(inst.Folder, "Download"))
            Assert.Equal(record, File.ReadAllBytes(Path.Combine(folder, recordName)))

            Dim upload = Path.Combine(inst.Folder, "layout.css")
            File.WriteAllText(upload, "body { margin: 0 }")
            ' For an Upload, the File field carries the local path of the file to send, where List
            ' and Download pass the word File.
            Assert.Equal("OK", RunDapFtpS(inst, url & "/layout.css,Upload," & relPath & "," & upload & "," & ftpType & ",0"))
            Assert.Equal("body { margin: 0 }", File.ReadAllText(Path.Combine(server.Root, "proj", "relay", "layout.css")))
        End Using
    End Sub

    ''' <summary>A refused login, and a certificate nobody vouched for, leave the error text for LORBEZO, not OK.</summary>
    <Theory>
    <InlineData("1", "ftp", "wrong")>
    <InlineData("2", "ftps", Password)>
    Public Sub LeavesTheErrorText(ByVal ftpType As String, ByVal mode As String, ByVal pwd As String)
        Using server As New FtpTestServer(mode), inst As New Installation()
            Dim relPath = WriteTml(inst, server, ftpType, pwd)
            ' The List fails before any listing is made: at login in the ftp row (wrong password),
            ' and at the certificate check in the ftps row (no fingerprint given).
            Dim result = RunDapFtpS(inst, "ftp://127.0.0.1:" & server.Port & "/proj,List," & relPath & ",File," & ftpType & ",0")
            Assert.NotEqual("OK", result)
            Assert.StartsWith("Connection failed.", result)
            ' A failed connection must leave no DapFtpS.txt, so LORBEZO finds no listing.
            Assert.False(File.Exists(Path.Combine(inst.InstalledDir, "DapFtpS.txt")))
        End Using
    End Sub
End Class
