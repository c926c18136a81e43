''' <summary>
''' LORBEZO's station server: a started LORBEZO of its own installation in Station Server Mode
''' (RunningMode 4), answering on loopback the station client's calls, which run in process through
''' CheckRemoteLogin and frmMain.RemoteFunctionsClient, and DapInit's event text.
''' </summary>
Public Class StationTests
    ''' <summary>
    ''' LoginAs writes the server address, port and encrypted credentials under this key; being
    ''' under HKEY_LOCAL_MACHINE the values are machine-wide, and each LoginAs call replaces the
    ''' user set before it.
    ''' </summary>
    Private Const ClientKey As String = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO\FtpStationClient"

    ''' <summary>A station server with the user Operator (level 10) and the project Alpha.</summary>
    Private Shared Function StartServer() As Installation
        Dim inst As New Installation()
        inst.AddUsers("('Operator', 'op pass', 10, '')")
        ' The registry setting, user and project files are all written before Start so that the
        ' started program finds them.
        LorbezoTests.RegSet(inst, "RunningMode", "4", "\FtpStationServer")
        Directory.CreateDirectory(Path.Combine(inst.InstalledDir, "Project", "Alpha"))
        ' Alpha is the only listed project and Alpha.dap starts empty; the relay test later
        ' expects R1 to be added to that file, and the unlisted Beta to be refused.
        File.WriteAllText(Path.Combine(inst.InstalledDir, "ProjectFiles", "ProjectList.txt"), "Alpha" & vbCrLf)
        File.WriteAllText(Path.Combine(inst.InstalledDir, "ProjectFiles", "Alpha.dap"), "")
        inst.Start("LORBEZO.exe")
        ' RenameStation later waits on this same title with the new station name in place of
        ' Station1.
        Assert.True(Installation.WaitForWindow("LORBEZO - Station1 - Station Server Mode - ", 60000))
        Return inst
    End Function

    ''' <summary>Station client settings of this process: the server's port on 127.0.0.1, user and password.</summary>
    Private Shared Sub LoginAs(ByVal inst As Installation, ByVal user As String, ByVal password As String)
        ' Each array is (plain text, result): EncryptPassword reads index 0 and, through
        ' CallModule, leaves its output at index 1, which is what gets stored.
        Dim uid = New Object() {user, Nothing}
        Dim pwd = New Object() {password, Nothing}
        LorbezoTests.CallModule("EncryptPassword", uid)
        LorbezoTests.CallModule("EncryptPassword", pwd)
        My.Computer.Registry.SetValue(ClientKey, "IpAddress", "127.0.0.1")
        My.Computer.Registry.SetValue(ClientKey, "TcpPortNumber", inst.DapInitPort.ToString())
        My.Computer.Registry.SetValue(ClientKey, "UID", uid(1))
        My.Computer.Registry.SetValue(ClientKey, "PWD", pwd(1))
    End Sub

    ''' <summary>CheckRemoteLogin's result, Flag, Level and Msg.</summary>
    Private Shared Function Login() As Object()
        ' CheckRemoteLogin fills Flag, Level and Msg at indexes 1 to 3, and they are read back
        ' after the call; for Operator with the right password the result is {"OK", True, 10,
        ' "Station1|10|" plus the install folder}.
        Dim args = New Object() {"", False, 0, ""}
        Dim result = LorbezoTests.CallModule("CheckRemoteLogin", args)
        Return {result, args(1), args(2), args(3)}
    End Function

    ''' <summary>frmMain.RemoteFunctionsClient's result and the server's reply.</summary>
    Private Shared Function Remote(ByVal func As String, ByVal data As String) As String()
        ' The server's reply comes back through args(2), which starts empty, and a new frmMain is
        ' built for each call.
        Dim args = New Object() {func, data, ""}
        Dim result = LorbezoTests.CallForm(New LORBEZO.frmMain(), "RemoteFunctionsClient", args)
        Return {CStr(result), CStr(args(2))}
    End Function

    <Fact>
    Public Sub LoginAnswersStationAndLevelAndAWrongPasswordIsRefusedAndBlocks()
        Using inst = StartServer()
            LorbezoTests.Sta(Sub()
                                 LoginAs(inst, "Operator", "op pass")
                                 Assert.Equal(New Object() {"OK", True, 10, "Station1|10|" & inst.InstalledDir}, Login())
                                 Assert.Equal({"OK", "Checking Path completed"}, Remote("RemoteCheckPath", inst.InstalledDir))

                                 ' The call itself still returns OK; the refusal is in the reply,
                                 ' so the earlier good login does not carry over to this user.
                                 LoginAs(inst, "Operator", "wrong")
                                 Assert.Equal(New Object() {"OK", False, 0, "PasswordError"}, Login())
                                 Assert.Equal({"OK", "Access is denied !"}, Remote("RemoteCheckPath", inst.InstalledDir))
                                 ' An unknown user gives UserError rather than PasswordError, so
                                 ' the two failures can be told apart.
                                 LoginAs(inst, "Nobody", "op pass")
                                 Assert.Equal("UserError", Login()(3))
                             End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub AddRelayWritesItsTmlFileInTheProjectAndEditRelayRewritesIt()
        Using inst = StartServer()
            ' Each relay gets its own folder, named after it, under the project's folder.
            Dim tml = Path.Combine(inst.InstalledDir, "Project", "Alpha", "R1", "Tml.txt")
            LorbezoTests.Sta(Sub()
                                 LoginAs(inst, "Operator", "op pass")
                                 Assert.Equal("OK", Login()(0))
                                 ' The data is project, "$", relay name, "£", then the Tml text,
                                 ' which must land in Tml.txt unchanged, line breaks and all.
                                 Assert.Equal({"OK", "OK"}, Remote("RemoteAddRelay", "Alpha$R1£TerminalName=R1" & vbCrLf & "Password=ƒ£" & vbCrLf))
                                 Assert.Equal("TerminalName=R1" & vbCrLf & "Password=ƒ£" & vbCrLf, File.ReadAllText(tml))
                                 Assert.Equal("R1", File.ReadAllText(Path.Combine(inst.InstalledDir, "ProjectFiles", "Alpha.dap")).Trim())
                                 ' A second add of the same relay is refused in the reply while
                                 ' the call still returns OK.
                                 Assert.Equal({"OK", "R1 already exists !"}, Remote("RemoteAddRelay", "Alpha$R1£TerminalName=R1"))

                                 Assert.Equal({"OK", "OK"}, Remote("RemoteEditRelay", "Alpha$R1£TerminalName=R1" & vbCrLf & "IpAddress=127.0.0.1" & vbCrLf))
                                 Assert.Contains("IpAddress=127.0.0.1", File.ReadAllText(tml))
                                 ' Editing a relay that was never added fails, and adding to a
                                 ' project missing from ProjectList.txt names that project in the
                                 ' refusal.
                                 Assert.StartsWith("File not found: ", Remote("RemoteEditRelay", "Alpha$R2£TerminalName=R2")(1))
                                 Assert.Equal("Project Beta not found on Station Server", Remote("RemoteAddRelay", "Beta$R1£TerminalName=R1")(1))
                             End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub RenameStationRenamesTheServersStation()
        Using inst = StartServer()
            LorbezoTests.Sta(Sub()
                                 LoginAs(inst, "Operator", "op pass")
                                 Assert.Equal("OK", Login()(0))
                                 Assert.Equal({"OK", "Station Name on Server changed to North"},
                                              Remote("RemoteRenameStation", "FtpStationServer,StationNameLocal,North$"))
                                 ' A new login already reports North at the start of Msg, so the
                                 ' rename takes effect on the running server.
                                 Assert.StartsWith("North|10|", CStr(Login()(3)))
                             End Sub)
            Assert.True(Installation.WaitForWindow("LORBEZO - North - Station Server Mode - "))

            ' from Communication Settings with no station node chosen: the server's rename is done, the
            ' client's folder rename fails, and the user is told
            Dim errorShown = False
            Dim answer = Sub()
                             LorbezoTests.ClickIn("Rename Station", 5, 5)     ' the box takes the keys
                             LorbezoTests.XDo("key Return")
                         End Sub
            ' A second thread answers the boxes while the Sta call below drives the form; it is
            ' started first so it is already waiting when the confirmation opens.
            Dim user = New Threading.Thread(Sub()
                                                If Installation.WaitForWindow("Rename Station") Then answer()   ' Yes
                                                ' The pause lets the answered box close, so the next
                                                ' wait on the same title does not match it again.
                                                Threading.Thread.Sleep(2000)
                                                errorShown = Installation.WaitForWindow("Rename Station", 15000)
                                                If errorShown Then answer()
                                            End Sub)
            user.Start()
            LorbezoTests.Sta(Sub()
                                 Dim comm As New LORBEZO.CommunicationSettings()
                                 ' Only the remote name box is filled before the click handler is
                                 ' called directly with the form as sender.
                                 LorbezoTests.Ctl(Of Windows.Forms.TextBox)(comm, "TextBox_StationNameRemoteFTP").Text = "South"
                                 LorbezoTests.CallForm(comm, "Button_RenameStationNameRemote_Click", comm, EventArgs.Empty)
                             End Sub)
            ' Join waits for the answering thread, so errorShown is read only after that thread
            ' has set it.
            user.Join()
            Assert.True(errorShown)
            ' The server still took South even though the client's step failed.
            Assert.True(Installation.WaitForWindow("LORBEZO - South - Station Server Mode - "))
        End Using
    End Sub

    <Fact>
    Public Sub DapInitsEventTextIsLoggedAndAcknowledged()
        Using inst = StartServer()
            ' The event text is DapInit's only argument, and DapInit must end by itself within 60
            ' seconds.
            Dim p = inst.Start("DapInit.exe", "Relay R1 event")
            Assert.True(p.WaitForExit(60000), "DapInit did not end")
            ' One log shows the server's OK acknowledgement as seen by DapInit, the other the text
            ' the server received.
            Assert.Contains("Local PC: Received Message = OK", File.ReadAllText(Path.Combine(inst.InstalledDir, "DapInitStatus.log")))
            Assert.Contains("Receive: Relay R1 event", File.ReadAllText(Path.Combine(inst.InstalledDir, "EventControlled.log")))
        End Using
    End Sub
End Class
