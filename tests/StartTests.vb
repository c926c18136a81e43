''' <summary>Each program starts as the README starts it and comes up.</summary>
Public Class StartTests
    ''' <summary>
    ''' Only the start and the admin port are checked here; any reply that mentions the FTP server
    ''' passes, whatever else it says.
    ''' </summary>
    <Fact>
    Public Sub DapAdminServerAnswersOnItsAdminPort()
        Using inst As New Installation()
            inst.Start("DapAdminServer.exe")
            Assert.Contains("FTP Server", DapAdminServerTests.AskLoggedIn(inst.AdminPort, "/RemoteCheckFtpServer="))
        End Using
    End Sub

    ''' <summary>
    ''' 220 is the FTP service-ready code, which a server sends on connect before any command.
    ''' </summary>
    <Fact>
    Public Sub DapFtpServerGreetsOnItsFtpPort()
        Using inst As New Installation()
            inst.Start("DapFtpServer.exe")
            Assert.StartsWith("220", Installation.Ask(inst.FtpPort, Nothing))
        End Using
    End Sub

    ''' <summary>
    ''' With no arguments DapInit should stay open with its settings window, so the test passes once
    ''' that title appears.
    ''' </summary>
    <Fact>
    Public Sub DapInitWithoutArgumentsShowsItsSettingsWindow()
        Using inst As New Installation()
            inst.Start("DapInit.exe")
            Assert.True(Installation.WaitForWindow("Event Control Settings"))
        End Using
    End Sub
End Class
