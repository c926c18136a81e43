Imports System.Net.Sockets
Imports System.Text

' The Start/Stop jobs find programs by process name on the whole machine: tests that run programs must
' not run side by side, or one test's Stop ends another test's program.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>DapAdminServer's admin protocol, through its listener as the program starts it.</summary>
Public Class DapAdminServerTests

    ''' <summary>Sends each message on one connection, each after the reply to the one before.</summary>
    Private Shared Function Converse(ByVal port As Integer, ByVal ParamArray messages() As String) As List(Of String)
        Installation.Ask(port, "/RemoteCheckLORBEZO=")   ' waits until the server listens
        Dim replies As New List(Of String)
        Using client = New TcpClient("127.0.0.1", port)
            client.ReceiveTimeout = 30000
            Dim stream = client.GetStream()
            Dim buffer(8191) As Byte
            For Each message In messages
                Dim bytes = Encoding.ASCII.GetBytes(message)
                stream.Write(bytes, 0, bytes.Length)
                replies.Add(Encoding.ASCII.GetString(buffer, 0, stream.Read(buffer, 0, buffer.Length)))
            Next
        End Using
        Return replies
    End Function

    ''' <summary>Sends a command after the installer's user Admin has logged in on the same connection.</summary>
    Friend Shared Function AskLoggedIn(ByVal port As Integer, ByVal command As String) As String
        Return Converse(port, "/RemoteLoginAdmin=Admin,admin", command)(1)
    End Function

    ''' <summary>Asks `check` until the reply contains `expected` (the program starts or ends meanwhile).</summary>
    Private Shared Function WaitFor(ByVal port As Integer, ByVal check As String, ByVal expected As String) As String
        Dim until = DateTime.Now.AddSeconds(30)
        Dim reply As String
        Do
            reply = AskLoggedIn(port, check)
            If reply.Contains(expected) OrElse DateTime.Now > until Then Return reply
            Threading.Thread.Sleep(300)
        Loop
    End Function

    <Fact>
    Public Sub LoginAnswersStationLevelAndFolderOrTheError()
        Using inst As New Installation()
            inst.AddUsers("('Op', 'pw1', 2, '/data/op')")
            inst.Start("DapAdminServer.exe")
            Assert.Equal("Station1|2|/data/op", Installation.Ask(inst.AdminPort, "/RemoteLoginAdmin=Op,pw1"))
            Assert.Equal("PasswordError", Installation.Ask(inst.AdminPort, "/RemoteLoginAdmin=Op,pw2"))
            Assert.Equal("UserError", Installation.Ask(inst.AdminPort, "/RemoteLoginAdmin=Nobody,pw1"))
            Assert.Equal("ClientData Empty", Installation.Ask(inst.AdminPort, "/RemoteLoginAdmin="))
        End Using
    End Sub

    <Fact>
    Public Sub ASecondLoginWithAShorterNameOnTheSameConnectionWorks()
        Using inst As New Installation()
            inst.AddUsers("('LongerName', 'secret', 1, '/data/long')")
            inst.AddUsers("('Op', 'pw1', 2, '/data/op')")
            inst.Start("DapAdminServer.exe")
            Assert.Equal({"Station1|1|/data/long", "Station1|2|/data/op"},
                         Converse(inst.AdminPort, "/RemoteLoginAdmin=LongerName,secret", "/RemoteLoginAdmin=Op,pw1"))
        End Using
    End Sub

    <Fact>
    Public Sub StartCheckStopFtpServer()
        Using inst As New Installation()
            inst.Start("DapAdminServer.exe")
            ' without a login on the connection, commands are refused
            Assert.Equal("Access denied", Installation.Ask(inst.AdminPort, "/RemoteStartFtpServer="))
            Assert.Equal({"PasswordError", "Access denied"}, Converse(inst.AdminPort, "/RemoteLoginAdmin=Admin,wrong", "/RemoteStartFtpServer="))
            Assert.Contains("stopped", AskLoggedIn(inst.AdminPort, "/RemoteCheckFtpServer="))
            Assert.Equal("OK", AskLoggedIn(inst.AdminPort, "/RemoteStartFtpServer="))
            Assert.Equal("DAP 640 FTP Server running in Server PC", WaitFor(inst.AdminPort, "/RemoteCheckFtpServer=", "running"))
            Assert.Equal("OK", AskLoggedIn(inst.AdminPort, "/RemoteStopFtpServer="))
            Assert.Equal("DAP 640 FTP Server stopped in Server PC", WaitFor(inst.AdminPort, "/RemoteCheckFtpServer=", "stopped"))
        End Using
    End Sub

    <Fact>
    Public Sub StartCheckStopLORBEZO()
        Using inst As New Installation()
            inst.Start("DapAdminServer.exe")
            Assert.Equal("OK", AskLoggedIn(inst.AdminPort, "/RemoteStartLORBEZO="))
            Assert.Equal("DAP 640 is running in Server PC", WaitFor(inst.AdminPort, "/RemoteCheckLORBEZO=", "running"))
            Assert.Equal("OK", AskLoggedIn(inst.AdminPort, "/RemoteStopLORBEZO="))
            Assert.Equal("DAP 640 is stopped in Server PC", WaitFor(inst.AdminPort, "/RemoteCheckLORBEZO=", "stopped"))
        End Using
    End Sub
End Class
