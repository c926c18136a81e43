''' <summary>
''' LORBEZO's Settings > Users window, driven with xdotool in the running program: what it saves
''' to Up.dll, and DapAdminServer logging that user in.
''' </summary>
Public Class UsersTests
    Private Const Title As String = "Add or edit User Data for Local Login"

    ''' <summary>Up.dll's users, one "name|password|level|folder" line each.</summary>
    Private Shared Function UpDll(ByVal inst As Installation) As String
        Dim info = New ProcessStartInfo("sqlite3", """" & Path.Combine(inst.InstalledDir, "Up.dll") & """ ""SELECT * FROM UserInfo ORDER BY UserName""") With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        Using p = Process.Start(info)
            Dim rows = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return rows
        End Using
    End Function

    ''' <summary>Starts LORBEZO, opens Settings > Users and types the values into the grid's new row, Tab between them.</summary>
    Private Shared Sub AddUserInTheGrid(ByVal inst As Installation, ByVal ParamArray values() As String)
        inst.Start("LORBEZO.exe")
        Assert.True(Installation.WaitForWindow("LORBEZO - Station1 - Local Mode - ", 60000))
        LorbezoTests.ClickIn("LORBEZO - ", 306, 14)   ' Settings
        LorbezoTests.ClickIn("LORBEZO - ", 336, 84)   ' Users ...
        Assert.True(Installation.WaitForWindow(Title))
        LorbezoTests.XDo("search --onlyvisible --limit 1 --name """ & Title & """ windowfocus")
        LorbezoTests.ClickIn(Title, 64, 108)           ' the new row, below Admin
        For i = 0 To values.Length - 1
            If i > 0 Then LorbezoTests.XDo("key Tab")
            LorbezoTests.XDo("type --delay 50 " & values(i))
        Next
        LorbezoTests.ClickIn(Title, 29, 15)            ' File
        LorbezoTests.ClickIn(Title, 64, 40)            ' Save
    End Sub

    <Fact>
    Public Sub AUserAddedInTheUsersWindowIsSavedAndLogsIn()
        Using inst As New Installation()
            Dim folder = inst.InstalledDir & "/Project"
            AddUserInTheGrid(inst, "Op", "pw1", "2", folder)
            Assert.True(LorbezoTests.WaitFor(Function() UpDll(inst).Contains("Op|pw1|2|" & folder)), UpDll(inst))
            Assert.Contains("Admin|", UpDll(inst))

            inst.Start("DapAdminServer.exe")
            Assert.Equal("Station1|2|" & folder, Installation.Ask(inst.AdminPort, "/RemoteLoginAdmin=Op,pw1"))
        End Using
    End Sub

    <Fact>
    Public Sub AUserWithAnEmptyFieldIsRefused()
        Using inst As New Installation()
            Dim before = UpDll(inst)
            AddUserInTheGrid(inst, "Op", "pw1")
            Assert.True(Installation.WaitForWindow("DAP 640"))
            Threading.Thread.Sleep(2000)
            Assert.Equal(before, UpDll(inst))
        End Using
    End Sub
End Class
