Imports System.Threading

''' <summary>
''' LORBEZO against DapFtpServer, each started as the README starts them and driven through the
''' main window's menus: the server directory tree (ListDir, MakeDirectory, DeleteDirectory), the
''' central folders and pages (ListDir, MakeDirectory, Upload) and the central station list
''' (Download, Delete, DeleteDirectory, Upload). Points are screen points of the windows as Mono
''' places them on a 1280x1024 display without a window manager.
''' </summary>
Public Class FtpBrowsingTests

    ''' <summary>Installs, adds an FTP user whose root is Folder and starts DapFtpServer.</summary>
    Private Shared Function Server(ByVal user As String, ByVal pwd As String, ByRef folder As String) As Installation
        Dim inst As New Installation()
        folder = Path.Combine(inst.InstalledDir, "Server")
        Directory.CreateDirectory(folder)
        inst.AddUsers("('" & user & "', '" & pwd & "', 3, '" & folder & "')")
        inst.Start("DapFtpServer.exe")
        Assert.StartsWith("220", Installation.Ask(inst.FtpPort, Nothing))
        Return inst
    End Function

    ''' <summary>A login section (FtpStationClient, FtpCentralClient or WebCentralClient) as Communication Settings saves it.</summary>
    Private Shared Sub Login(ByVal inst As Installation, ByVal key As String, ByVal user As String, ByVal pwd As String)
        Dim enc = Function(s As String) String.Concat(s.Select(Function(c) ChrW(AscW(c) + 16)))
        For Each pair In {"IpAddress=127.0.0.1", "UID=" & enc(user), "PWD=" & enc(pwd), "FtpPortNumber=" & inst.FtpPort,
                          "ServerModeActive=0", "DisablePing=1", "ConnectionRetries=3", "FtpType=0", "UserDirectory=web",
                          "StationDirectory=Grid", "CentralSiteActive=1"}
            LorbezoTests.RegSet(inst, pair.Split("="c)(0), pair.Substring(pair.IndexOf("="c) + 1), "\" & key)
        Next
    End Sub

    Private Shared Sub StartLorbezo(ByVal inst As Installation, ByVal mode As String, ByVal title As String)
        LorbezoTests.RegSet(inst, "RunningMode", mode, "\FtpStationServer")
        inst.Start("LORBEZO.exe")
        Assert.True(Installation.WaitForWindow(title, 60000))
        Thread.Sleep(1000)
    End Sub

    Private Shared Sub Click(ByVal x As Integer, ByVal y As Integer, Optional ByVal waitMs As Integer = 1500)
        LorbezoTests.XDo(String.Format("mousemove {0} {1} click 1", x, y))
        Thread.Sleep(waitMs)
    End Sub

    <Fact>
    Public Sub TheServerTreeListsFoldersAndCreatesAndDeletesOne()
        Dim folder As String = Nothing
        Using inst = Server("STATION", "S3", folder)
            Directory.CreateDirectory(Path.Combine(folder, "Data", "Old", "Inner"))
            Login(inst, "FtpStationClient", "STATION", "S3")
            StartLorbezo(inst, "3", "LORBEZO - Station1 - Station Client Mode - ")

            Click(648, 397, 3000)           ' tab Server Directories: the root is listed
            Click(402, 435, 3000)           ' Data: listed, Old below it
            Click(252, 36, 1000)            ' Station
            Click(350, 171)                 ' Create Server Directory ...
            Assert.True(Installation.WaitForWindow("Create a Directory"))
            Click(600, 478, 300)
            LorbezoTests.XDo("type --delay 50 New")
            Click(708, 533)                 ' OK
            Click(594, 524, 3000)           ' Yes
            Assert.True(LorbezoTests.WaitFor(Function() Directory.Exists(Path.Combine(folder, "Data", "New"))))

            Click(420, 451, 3000)           ' Old: listed, Inner below it
            Click(438, 467, 1000)           ' Inner
            Click(252, 36, 1000)
            Click(350, 193)                 ' Delete Server Directory
            Click(594, 524, 3000)           ' Yes
            Assert.True(LorbezoTests.WaitFor(Function() Not Directory.Exists(Path.Combine(folder, "Data", "Old", "Inner"))))
            Assert.True(Directory.Exists(Path.Combine(folder, "Data", "New")))
        End Using
    End Sub

    <Fact>
    Public Sub CentralWebModeBuildsTheFoldersPagesAndStyleSheets()
        Dim folder As String = Nothing
        Using inst = Server("CENTER", "C1", folder)
            Dim dir = inst.InstalledDir
            Directory.CreateDirectory(Path.Combine(dir, "Project", "Plant", "Feeder1"))
            Directory.CreateDirectory(Path.Combine(dir, "ProjectFiles"))
            File.WriteAllText(Path.Combine(dir, "ProjectFiles", "ProjectList.txt"), "Plant" & vbCrLf)
            File.WriteAllText(Path.Combine(dir, "ProjectFiles", "Plant.dap"), "Feeder1" & vbCrLf)
            File.WriteAllText(Path.Combine(dir, "Project", "Plant", "Feeder1", "Tml.txt"),
                "TerminalName=Feeder1" & vbCrLf & "TerminalType=REL670" & vbCrLf & "CheckedItem=1" & vbCrLf)
            LorbezoTests.RegSet(inst, "ProjectName", "Plant")
            LorbezoTests.RegSet(inst, "ProjectPath", dir & "\Project\Plant")
            LorbezoTests.RegSet(inst, "ProjectFilePath", dir & "\ProjectFiles\Plant.dap")
            Login(inst, "WebCentralClient", "CENTER", "C1")
            StartLorbezo(inst, "2", "LORBEZO - Station1 - Central Web Mode - Plant")

            Click(252, 36, 1000)            ' Station
            Click(350, 215)                 ' Create Central Directories
            Dim relay = Path.Combine(folder, "web", "Grid", "Station1", "Plant", "Feeder1")
            Assert.True(LorbezoTests.WaitFor(Function() File.Exists(Path.Combine(relay, "layout.css")) AndAlso
                                                 File.Exists(Path.Combine(folder, "web", "Grid", "Station1", "layout.css"))))
            Assert.Contains("Feeder1", File.ReadAllText(Path.Combine(relay, "RemoteDisturbanceList.htm")))
            ' The pages go to the highest folder that was missing, the user folder.
            For Each page In {"RemoteDisturbanceList.htm", "RemoteStatusLog.htm", "RemoteStationSummary.htm", "RemoteStationEventReport.htm", "layout.css"}
                Assert.True(File.Exists(Path.Combine(folder, "web", page)), page)
            Next
            Assert.Contains("href=""layout.css""", File.ReadAllText(Path.Combine(folder, "web", "RemoteStatusLog.htm")))
            Assert.True(File.Exists(Path.Combine(folder, "web", "Grid", "layout.css")))
        End Using
    End Sub

    <Fact>
    Public Sub TheCentralStationListDownloadsAndLosesADeletedStation()
        Dim folder As String = Nothing
        Using inst = Server("CENTER", "C1", folder)
            Dim web = Path.Combine(folder, "web")
            Directory.CreateDirectory(Path.Combine(web, "North"))
            File.WriteAllText(Path.Combine(web, "North", "RemoteDisturbanceList.htm"), "North")
            File.WriteAllText(Path.Combine(web, "North", "layout.css"), "")
            Dim item = Function(s As String) "<li class=""tablebox_text""><a href=""/" & s & "/RemoteDisturbanceList.htm"">" & s & "</a></li>" & vbCrLf
            File.WriteAllText(Path.Combine(web, "index.htm"), "<html><body>" & vbCrLf & "<ul>" & vbCrLf & item("South") & item("North") & "</ul>" & vbCrLf & "</body></html>" & vbCrLf)
            Login(inst, "FtpCentralClient", "CENTER", "C1")
            StartLorbezo(inst, "1", "LORBEZO - Station1 - Central FTP Mode - ")

            Click(397, 36, 1000)            ' Tools
            Click(450, 84)                  ' Edit Central Station List ...
            Assert.True(Installation.WaitForWindow("Edit Station List on Web Server"))
            Click(750, 424, 3000)           ' Download List
            Assert.True(LorbezoTests.WaitFor(Function() File.Exists(Path.Combine(inst.InstalledDir, "Tmp", "index.htm"))))
            Click(510, 479, 700)            ' North, the second station
            Click(750, 456, 3000)           ' Delete Item
            Assert.True(LorbezoTests.WaitFor(Function() Not Directory.Exists(Path.Combine(web, "North")) AndAlso
                                                 Not File.ReadAllText(Path.Combine(web, "index.htm")).Contains("North")))
            Assert.Contains(item("South"), File.ReadAllText(Path.Combine(web, "index.htm")))
        End Using
    End Sub
End Class
