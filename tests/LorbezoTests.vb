Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms

''' <summary>
''' LORBEZO: the start, renaming a project in the running program, and in-process the writers and
''' readers the relay and settings dialogs rest on. In-process code runs on an STA thread, with a
''' registry of this test process (MONO_REGISTRY_PATH is read at the first registry use), and only
''' with Unix paths, since MONO_IOMAP works only when set before the process starts.
''' </summary>
Public Class LorbezoTests
    Private Shared ReadOnly InProcessRegistry As String = InitRegistry()
    Private Shared ReadOnly App As Assembly = GetType(LORBEZO.frmMain).Assembly
    Private Shared ReadOnly Decl As Type = App.GetType("LORBEZO.PublicDeclarations")
    Private Const Flags As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static

    Private Shared Function InitRegistry() As String
        Dim dir = Path.Combine(Path.GetTempPath(), "lorbezo-registry-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", dir)
        Return dir
    End Function

    ''' <summary>Runs code on an STA thread (forms are made there) and rethrows its failure.</summary>
    Friend Shared Sub Sta(ByVal work As Action)
        Dim failure As Exception = Nothing
        Dim t = New Thread(Sub()
                               Try
                                   work()
                               Catch ex As Exception
                                   failure = ex
                               End Try
                           End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Assert.True(t.Join(60000), "in-process scenario timed out")
        If failure IsNot Nothing Then Throw New Exception(failure.ToString())
    End Sub

    Friend Shared Function Ctl(Of T)(ByVal form As Object, ByVal name As String) As T
        Return CType(form.GetType().GetProperty(name, Flags).GetValue(form), T)
    End Function

    Friend Shared Function CallForm(ByVal form As Object, ByVal name As String, ParamArray args() As Object) As Object
        Return form.GetType().GetMethod(name, Flags).Invoke(form, args)
    End Function

    ''' <summary>Calls a PublicDeclarations function; ByRef arguments come back in args.</summary>
    Friend Shared Function CallModule(ByVal name As String, ByVal args() As Object) As Object
        Return Decl.GetMethod(name, Flags).Invoke(Nothing, args)
    End Function

    Private Shared Function Field(ByVal record As Object, ByVal name As String) As String
        Return CStr(record.GetType().GetField(name).GetValue(record))
    End Function

    Friend Shared Sub RegSet(ByVal inst As Installation, ByVal name As String, ByVal value As String, Optional ByVal subKey As String = "")
        Dim info = New ProcessStartInfo("python3", String.Format("""{0}"" ""{1}"" ""{2}"" ""{3}"" ""{4}""",
            Path.Combine(Installation.Root, "stubs", "regset.py"), inst.Environment("MONO_REGISTRY_PATH"),
            "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO" & subKey, name, value)) With {.UseShellExecute = False}
        Using p = Process.Start(info)
            p.WaitForExit()
        End Using
    End Sub

    Friend Shared Sub XDo(ByVal args As String)
        Installation.Output("xdotool", args)
        Thread.Sleep(700)
    End Sub

    ''' <summary>Clicks at a point of the top-level window whose title starts with title.</summary>
    Friend Shared Sub ClickIn(ByVal title As String, ByVal x As Integer, ByVal y As Integer)
        XDo(String.Format("search --onlyvisible --limit 1 --name ""^{0}"" mousemove --window %1 {1} {2} click 1", title, x, y))
    End Sub

    Friend Shared Function WaitFor(ByVal check As Func(Of Boolean)) As Boolean
        Dim until = DateTime.Now.AddSeconds(30)
        While Not check()
            If DateTime.Now > until Then Return False
            Thread.Sleep(300)
        End While
        Return True
    End Function

    <Fact>
    Public Sub StartsToTheMainWindow()
        Using inst As New Installation()
            inst.Start("LORBEZO.exe")
            Assert.True(Installation.WaitForWindow("LORBEZO - Station1 - Local Mode - ", 60000))
        End Using
    End Sub

    <Fact>
    Public Sub RenamingAProjectRenamesItsFilesAndListEntries()
        Using inst As New Installation()
            Dim dir = inst.InstalledDir
            ' a relay and another project whose names begin with the project's name
            Directory.CreateDirectory(Path.Combine(dir, "Project", "Alpha", "Alpha 2"))
            File.WriteAllText(Path.Combine(dir, "ProjectFiles", "ProjectList.txt"), "Alpha" & vbCrLf & "Alpha West" & vbCrLf)
            File.WriteAllText(Path.Combine(dir, "ProjectFiles", "Alpha.dap"), "Alpha 2" & vbCrLf)
            File.WriteAllText(Path.Combine(dir, "Project", "Alpha", "Prj.txt"), "ProjectName=Alpha" & vbCrLf & "AdditionalText=Feeder bay" & vbCrLf & "CheckedItem=0" & vbCrLf)
            File.WriteAllText(Path.Combine(dir, "Project", "Alpha", "Alpha 2", "Tml.txt"),
                "TerminalName=Alpha 2" & vbCrLf & "TerminalType=REL670" & vbCrLf & "DownloadPath=" & dir & "\Project\Alpha\Alpha 2" & vbCrLf)
            RegSet(inst, "ProjectName", "Alpha")
            RegSet(inst, "ProjectPath", dir & "\Project\Alpha")
            RegSet(inst, "ProjectFilePath", dir & "\ProjectFiles\Alpha.dap")

            inst.Start("LORBEZO.exe")
            Assert.True(Installation.WaitForWindow("LORBEZO - Station1 - Local Mode - Alpha", 60000))
            ClickIn("LORBEZO - ", 88, 14)          ' Project
            ClickIn("LORBEZO - ", 158, 62)         ' Rename Project ...
            Assert.True(Installation.WaitForWindow("Edit Project Data"))
            ClickIn("Edit Project Data", 211, 48)  ' Project Name
            XDo("key ctrl+a")
            XDo("type --delay 50 Beta")
            ClickIn("Edit Project Data", 273, 136) ' OK

            Assert.True(Installation.WaitForWindow("LORBEZO - Station1 - Local Mode - Beta"))
            Dim prj = Path.Combine(dir, "Project", "Beta", "Prj.txt")
            Assert.True(WaitFor(Function() File.Exists(prj)))
            Assert.False(Directory.Exists(Path.Combine(dir, "Project", "Alpha")))
            Assert.True(File.Exists(Path.Combine(dir, "ProjectFiles", "Beta.dap")))
            Assert.Equal("Beta" & vbCrLf & "Alpha West" & vbCrLf, File.ReadAllText(Path.Combine(dir, "ProjectFiles", "ProjectList.txt")))
            Assert.Contains("ProjectName=Beta", File.ReadAllText(prj))
            Assert.Contains("AdditionalText=Feeder bay" & vbLf, File.ReadAllText(prj))
            Dim tml = File.ReadAllText(Path.Combine(dir, "Project", "Beta", "Alpha 2", "Tml.txt"))
            Assert.Contains("TerminalName=Alpha 2" & vbCrLf, tml)
            Assert.Contains("DownloadPath=" & dir & "\Project\Beta\Alpha 2" & vbCrLf, tml)

            ' the name kept, only the additional text changed
            ClickIn("LORBEZO - ", 88, 14)
            ClickIn("LORBEZO - ", 158, 62)
            Assert.True(Installation.WaitForWindow("Edit Project Data"))
            ClickIn("Edit Project Data", 211, 75)  ' Additional Text
            XDo("key ctrl+a")
            XDo("type --delay 50 ""Feeder 2""")
            ClickIn("Edit Project Data", 273, 136) ' OK
            Assert.True(WaitFor(Function() File.Exists(prj) AndAlso File.ReadAllText(prj).Contains("AdditionalText=Feeder 2" & vbLf)))
            Assert.True(File.Exists(Path.Combine(dir, "ProjectFiles", "Beta.dap")))
            Assert.True(File.Exists(Path.Combine(dir, "Project", "Beta", "Alpha 2", "Tml.txt")))
            Assert.True(Installation.WaitForWindow("LORBEZO - Station1 - Local Mode - Beta"))
        End Using
    End Sub

    <Fact>
    Public Sub ARelayWrittenByAddTerminalDataIsReadBackWithEveryKey()
        Dim folder = Path.Combine(Path.GetTempPath(), "lorbezo-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim tml = Path.Combine(folder, "Tml.txt")
        Sta(Sub()
                Dim form As New LORBEZO.AddTerminalData()
                Dim modules = Path.Combine(Installation.Root, "002_LORBEZO", "src", "Data", "Modules")
                Assert.Equal("OK", CallForm(form, "ReadTerminalModuleList", Path.Combine(modules, "RelayList.txt")))
                Assert.Equal("OK", CallForm(form, "ReadRelayVersionNumber", Path.Combine(modules, "RelayVersionList_670.txt")))
                Ctl(Of ComboBox)(form, "ComboBox_TmlType").SelectedIndex = 0
                Ctl(Of ComboBox)(form, "ComboBox_RelayVersion").SelectedIndex = 1
                Ctl(Of TextBox)(form, "TextBox_TmlName").Text = "REL670_1"
                Ctl(Of TextBox)(form, "TextBox_IpAddress").Text = "127.0.0.1"
                Ctl(Of TextBox)(form, "TextBox_AdditionalText").Text = "Feeder 1"
                Ctl(Of TextBox)(form, "TextBox_UserName").Text = "Administrator"
                Ctl(Of TextBox)(form, "TextBox_Password").Text = "secret xyz"
                Ctl(Of TextBox)(form, "TextBox_UserNameDB").Text = "dbuser"
                Ctl(Of TextBox)(form, "TextBox_PasswordDB").Text = "dbpass"
                Ctl(Of TextBox)(form, "TextBox_DownloadPath").Text = folder
                For Each name In {"ComboBox_ConnectionRetries", "ComboBox_ConnectionTimout", "ComboBox_OperationCriteria"}
                    Ctl(Of ComboBox)(form, name).Items.Add("3")
                    Ctl(Of ComboBox)(form, name).SelectedIndex = 0
                Next
                Ctl(Of RadioButton)(form, "RadioButton_Active").Checked = True
                Ctl(Of RadioButton)(form, "RadioButton_TCP").Checked = True
                Ctl(Of RadioButton)(form, "RadioButton_FTP_2").Checked = True
                Ctl(Of CheckBox)(form, "CheckBox_Activate").Checked = True
                ' local mode: the settings test may have saved Station Server mode in this process's registry
                Microsoft.Win32.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO\FtpStationServer", "RunningMode", "0")
                Assert.Equal("OK", CallForm(form, "WriteTerminalData", tml, folder & "\Sms"))

                Dim args = New Object() {tml, Nothing}
                Assert.Equal("OK", CallModule("ReadTerminalData", args))
                Dim tdata = args(1)
                Assert.Equal("Administrator", Field(tdata, "UserName"))
                Assert.Equal("secret xyz", Field(tdata, "Password"))
                Assert.Equal("dbuser", Field(tdata, "UserNameDB"))
                Assert.Equal("dbpass", Field(tdata, "PasswordDB"))
                Dim encrypted = {"UserName", "Password", "UserNameDB", "PasswordDB"}
                Dim lines = File.ReadAllLines(tml)
                Assert.Equal(35, lines.Length)
                For Each line In lines
                    Dim key = line.Substring(0, line.IndexOf("="c))
                    Dim member = If(key = "TerminalName", "Name", If(key = "TerminalType", "Type", key))
                    If Not encrypted.Contains(key) Then Assert.Equal(line.Substring(key.Length + 1), Field(tdata, member))
                Next
                Assert.Equal("REL670", Field(tdata, "Type"))
                Assert.Equal("1.2", Field(tdata, "RelayVersion"))
                Assert.Equal("2", Field(tdata, "FtpType"))

                ' added on a station client whose station is dialled up (running mode 3): SLAVE.DAT holds the address
                Dim stationKey = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO\FtpStation"
                File.WriteAllText(folder & "/station\Stn.txt", "DialUpConnection=1" & vbCrLf)
                Microsoft.Win32.Registry.SetValue(stationKey & "Server", "RunningMode", "3")
                Microsoft.Win32.Registry.SetValue(stationKey & "Client", "StationProjectPath", folder & "/station")
                Microsoft.Win32.Registry.SetValue(stationKey & "Client", "StationNameRemote", "North")
                Microsoft.Win32.Registry.SetValue(stationKey & "Client", "StationProjectNameRemote", "Alpha")
                Decl.GetField("InstalledDir", Flags).SetValue(Nothing, folder & "/installed")
                Decl.GetField("StationClientFolder", Flags).SetValue(Nothing, "StationClient")
                Decl.GetField("AddFlag", Flags).SetValue(Nothing, True)
                Dim tree = Ctl(Of TreeView)(RelayCharacteristicTests.DefaultForm("frmMain"), "TreeView_Central")
                tree.SelectedNode = tree.Nodes.Add("Alpha")
                Assert.Equal("OK", CallForm(form, "SaveTerminalData"))
                Assert.Equal("127.0.0.1" & vbCrLf, File.ReadAllText(folder & "/installed\StationClient\North\Alpha\REL670_1\M001\SLAVE.DAT"))
                Microsoft.Win32.Registry.SetValue(stationKey & "Server", "RunningMode", "0")
            End Sub)
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub SettingsSavedByTheDialogsComeBackFromTheRegistry()
        Sta(Sub()
                Dim comm As New LORBEZO.CommunicationSettings()
                CallForm(comm, "CommunicationSettings_Load", comm, EventArgs.Empty)
                Ctl(Of TextBox)(comm, "TextBox_IpAddress_Ftp").Text = "127.0.0.1"
                Ctl(Of TextBox)(comm, "TextBox_UserName_Ftp").Text = "central"
                Ctl(Of TextBox)(comm, "TextBox_Password_Ftp").Text = "pass word"
                Ctl(Of TextBox)(comm, "TextBox_FtpPortNumber_Ftp").Text = "2121"
                Ctl(Of TextBox)(comm, "TextBox_TcpPortNumber").Text = "7001"
                Assert.Equal("OK", CallForm(comm, "SaveFtpData"))

                Dim general As New LORBEZO.GeneralSettings()
                CallForm(general, "GeneralSettings_Load", general, EventArgs.Empty)
                Ctl(Of TextBox)(general, "TextBox_StationName").Text = "North"
                Ctl(Of TextBox)(general, "TextBox_LanIpAddress").Text = "127.0.0.5"
                Ctl(Of RadioButton)(general, "RadioButton_StationServerMode").Checked = True
                Assert.Equal("OK", CallForm(general, "SaveGeneralSettingsData"))
                ' with no row selected, Remove and a key other than Delete remove no program
                Dim programs = Ctl(Of ListView)(general, "ListView_ExternalProgram")
                programs.Items.Add("a.exe").SubItems.Add("")
                Dim count = programs.Items.Count
                CallForm(general, "RemoveFromListToolStripMenuItem_Click", general, EventArgs.Empty)
                CallForm(general, "ListView_ExternalProgram_KeyUp", programs, New KeyEventArgs(Keys.Down))
                Assert.Equal(count, programs.Items.Count)

                Dim com = New Object() {Nothing, Nothing, Nothing}
                Assert.Equal("OK", CallModule("GetRegistryComData", com))
                Assert.Equal("central", Field(com(0), "UserName"))
                Assert.Equal("pass word", Field(com(0), "Password"))
                Assert.Equal("1", Field(com(0), "CentralSiteActive"))
                Assert.Equal("ftp://central:pass%20word@127.0.0.1:2121/", Field(com(0), "RootURL"))
                Assert.Equal("7001", Field(com(2), "TcpPortNumber"))

                Dim station = New Object() {Nothing}
                Assert.Equal("OK", CallModule("GetRegistryStationData", station))
                Assert.Equal("North", Field(station(0), "StationNameLocal"))
                Assert.Equal("127.0.0.5", Field(station(0), "LanIp"))
                Assert.Equal("4", Field(station(0), "RunningMode"))
            End Sub)
    End Sub

    <Fact>
    Public Sub MissingTerminalFileAndEmptyNameAreReported()
        Sta(Sub()
                Dim missing = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"), "Tml.txt")
                Assert.Equal("File not found: " & missing, CallModule("ReadTerminalData", New Object() {missing, Nothing}))
                Assert.Equal("File not found: " & missing, CallModule("ReplaceItem", New Object() {missing, "A=1", "A="}))

                Dim form As New LORBEZO.AddTerminalData()
                Ctl(Of TextBox)(form, "TextBox_TmlName").Text = ""
                Assert.Equal("Name is missing !", CallForm(form, "CheckTyping"))
                Ctl(Of TextBox)(form, "TextBox_TmlName").Text = "a/b"
                Assert.StartsWith("Invalid character in Object Name !", CStr(CallForm(form, "CheckTyping")))
            End Sub)
    End Sub
End Class
