Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' LORBEZO's disturbance records (test records in data/records: rec500 with an REH-style .hdr,
''' rec600 with an XML .hdr, rec670.cff with an XML header inside). The running program is tried
''' as a user would; in-process checks use Unix paths only (MONO_IOMAP works only when set before
''' the process starts).
''' </summary>
Public Class RecordsTests
    ''' <summary>
    ''' Every reflective lookup below (My.MyProject, ZipConvert) goes through the assembly that
    ''' holds frmMain, so those types must live in that same assembly or GetType returns Nothing and
    ''' the test fails with a null reference.
    ''' </summary>
    Private Shared ReadOnly App As Assembly = GetType(LORBEZO.frmMain).Assembly
    ''' <summary>
    ''' NonPublic and Static are included so that Friend module members and the shared My.Forms
    ''' property can be reached, not only public instance members.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static
    ''' <summary>
    ''' The source records are only ever read; tests copy them before anything writes beside them.
    ''' </summary>
    Private Shared ReadOnly Records As String = Path.Combine(Installation.Root, "tests", "data", "records")

    ''' <summary>
    ''' Gives each test its own temporary folder named by a GUID in "N" format (32 hex digits, no
    ''' dashes), so tests that split or add files never touch the shared record folder or each
    ''' other; the caller deletes it afterwards.
    ''' </summary>
    Private Shared Function CopyRecords() As String
        Dim folder = Path.Combine(Path.GetTempPath(), "records-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        ' Only the top-level files are copied; subfolders of the record folder are not carried
        ' over.
        For Each f In Directory.GetFiles(Records)
            File.Copy(f, Path.Combine(folder, Path.GetFileName(f)))
        Next
        Return folder
    End Function

    ''' <summary>The program's default instance of a form on this thread, the one ZipConvert fills.</summary>
    Private Shared Function DefaultForm(ByVal name As String) As Form
        ' Forms is a shared property of the generated My.MyProject type, hence GetValue(Nothing);
        ' the per-form property on the returned object then hands back the default instance.
        Dim forms = App.GetType("LORBEZO.My.MyProject").GetProperty("Forms", Flags).GetValue(Nothing)
        Return CType(forms.GetType().GetProperty(name, Flags).GetValue(forms), Form)
    End Function

    Private Shared Function ZipConvert(ByVal name As String, ParamArray args() As Object) As Object
        ' Calls the shared ZipConvert member by name; args must match its parameter list in count
        ' and type or Invoke throws, and the returned object is compared to "OK" by the callers.
        Return App.GetType("LORBEZO.ZipConvert").GetMethod(name, Flags).Invoke(Nothing, args)
    End Function

    Private Shared Function Column(ByVal list As ListView, ByVal index As Integer) As String()
        ' Returns the text of one subitem of every row, in row order; index 0 is the item's own
        ' text, and an index beyond a row's subitems throws.
        Return list.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(index).Text).ToArray()
    End Function

    <Fact>
    Public Sub AUserSeesTheRelaysRecordsAndOpensTheirInfoAndSignalNames()
        Using inst As New Installation()
            Dim dir = inst.InstalledDir
            ' The download folder matches the DownloadPath written to Tml.txt below, so the
            ' program lists these copied records for relay R1.
            Dim download = Path.Combine(dir, "Project", "Alpha", "R1")
            Directory.CreateDirectory(download)
            For Each f In Directory.GetFiles(Records)
                File.Copy(f, Path.Combine(download, Path.GetFileName(f)))
            Next
            ' The project list, the .dap file naming relay R1 and the project file together let
            ' the program open project Alpha on start.
            File.WriteAllText(Path.Combine(dir, "ProjectFiles", "ProjectList.txt"), "Alpha" & vbCrLf)
            File.WriteAllText(Path.Combine(dir, "ProjectFiles", "Alpha.dap"), "R1" & vbCrLf)
            File.WriteAllText(Path.Combine(dir, "Project", "Alpha", "Prj.txt"), "ProjectName=Alpha" & vbCrLf)
            ' DownloadPath is joined with "\" the same way the window titles checked below build
            ' their paths.
            File.WriteAllText(Path.Combine(download, "Tml.txt"),
                "TerminalName=R1" & vbCrLf & "TerminalType=REL670" & vbCrLf & "DownloadPath=" & dir & "\Project\Alpha\R1" & vbCrLf)
            ' These registry values make the program open straight into project Alpha, whose name
            ' then appears in the main window title.
            LorbezoTests.RegSet(inst, "ProjectName", "Alpha")
            LorbezoTests.RegSet(inst, "ProjectPath", dir & "\Project\Alpha")
            LorbezoTests.RegSet(inst, "ProjectFilePath", dir & "\ProjectFiles\Alpha.dap")

            inst.Start("LORBEZO.exe")
            Const Main = "LORBEZO - Station1 - Local Mode - Alpha"
            ' The clicks that follow are window-relative pixel positions, so they only hold for
            ' the program's current layout.
            Assert.True(Installation.WaitForWindow(Main, 60000))
            LorbezoTests.ClickIn(Main, 357, 86)         ' relay R1
            LorbezoTests.ClickIn(Main, 436, 376)        ' tab Disturbance Records
            ' rows in file order: rec500.cfg, rec600.cfg, rec670.cff; each dialog names the header it read
            For Each row In {New With {.Y = 415, .Hdr = "rec500.hdr"}, New With {.Y = 430, .Hdr = "rec600.hdr"}, New With {.Y = 446, .Hdr = "rec670.cff"}}
                LorbezoTests.ClickIn(Main, 814, row.Y)
                LorbezoTests.ClickIn(Main, 515, 14)     ' Disturbance
                LorbezoTests.ClickIn(Main, 554, 40)     ' General Info ...
                ' The dialog title carries the full backslash-joined path, so a wrong header
                ' choice changes the title and the wait times out.
                Assert.True(Installation.WaitForWindow("General Data from Disturbance File " & dir & "\Project\Alpha\R1\" & row.Hdr))
                LorbezoTests.ClickIn("Disturbance General Data", 975, 747)   ' Cancel
                LorbezoTests.ClickIn(Main, 515, 14)
                LorbezoTests.ClickIn(Main, 554, 62)     ' Channel Info ...
                Assert.True(Installation.WaitForWindow("Disturbance Channel Data from " & dir & "\Project\Alpha\R1\" & row.Hdr))
                LorbezoTests.ClickIn("Disturbance Channel Data", 975, 747)
            Next

            ' Signal names on the .cff record: it is split, and the file dialog opens in its folder
            LorbezoTests.ClickIn(Main, 515, 14)
            LorbezoTests.ClickIn(Main, 554, 84)         ' Signal Names ...
            Assert.True(Installation.WaitForWindow("Edit Signal Names"))
            ' Opening Signal Names on the combined record must already have written rec670.cfg
            ' beside it.
            Assert.True(File.Exists(Path.Combine(download, "rec670.cfg")))
            LorbezoTests.ClickIn("Edit Signal Names", 29, 15)     ' File
            LorbezoTests.ClickIn("Edit Signal Names", 96, 40)     ' Open Cfg File
            Assert.True(Installation.WaitForWindow("Open Cfg File"))
            ' Only a bare file name is typed, which works because the dialog opens in the record
            ' folder.
            LorbezoTests.XDo("type --delay 50 rec600.cfg")
            LorbezoTests.XDo("key Return")
            Assert.True(Installation.WaitForWindow("Edit Signal Names (rec600.cfg)"))
            LorbezoTests.ClickIn("Edit Signal Names", 130, 55)    ' name of channel 1
            LorbezoTests.XDo("key ctrl+a")
            LorbezoTests.XDo("type --delay 50 VL1")
            LorbezoTests.ClickIn("Edit Signal Names", 29, 15)
            LorbezoTests.ClickIn("Edit Signal Names", 109, 68)    ' Save current File
            ' WaitFor polls until the save reaches the disk; rec500.cfg still holding UL1 proves
            ' that Save current File wrote only the open file.
            Assert.True(LorbezoTests.WaitFor(Function() File.ReadAllText(Path.Combine(download, "rec600.cfg")).Contains("1,VL1,A,,kV")))
            Assert.Contains("1,UL1,A,,kV", File.ReadAllText(Path.Combine(download, "rec500.cfg")))
            LorbezoTests.XDo("key Return")
            LorbezoTests.ClickIn("Edit Signal Names", 29, 15)
            LorbezoTests.ClickIn("Edit Signal Names", 109, 91)    ' Save all Files
            ' Save all Files carries the edited channel 1 name into rec500.cfg and the split
            ' rec670.cfg as well.
            Assert.True(LorbezoTests.WaitFor(Function() File.ReadAllText(Path.Combine(download, "rec500.cfg")).Contains("1,VL1,A,,kV")))
            Assert.Contains("1,VL1,A,,kV", File.ReadAllText(Path.Combine(download, "rec670.cfg")))
            ' the same name edited and saved again: the file holds the new name
            LorbezoTests.XDo("key Return")
            LorbezoTests.ClickIn("Edit Signal Names", 130, 55)
            LorbezoTests.XDo("key ctrl+a")
            LorbezoTests.XDo("type --delay 50 VL2")
            LorbezoTests.ClickIn("Edit Signal Names", 29, 15)
            LorbezoTests.ClickIn("Edit Signal Names", 109, 68)    ' Save current File
            Assert.True(LorbezoTests.WaitFor(Function() File.ReadAllText(Path.Combine(download, "rec600.cfg")).Contains("1,VL2,A,,kV")))
        End Using
    End Sub

    <Fact>
    Public Sub GeneralAndChannelInfoShowStationTriggerTimeAndChannelsOfEachHeaderKind()
        Dim folder = CopyRecords()
        LorbezoTests.Sta(Sub()
                For Each record In {New With {.Hdr = "rec500.hdr", .Kind = "Hdr500", .Station = "South Station", .Time = "02-04-23,08:15:42.500", .Analogue = 10, .Binary = 48, .Events = 2},
                                    New With {.Hdr = "rec600.hdr", .Kind = "Hdr600", .Station = "North Station", .Time = "15-03-24,10:22:33.123", .Analogue = 3, .Binary = 1, .Events = 1},
                                    New With {.Hdr = "rec670.cff", .Kind = "Hdr600", .Station = "East Station", .Time = "21-11-24,10:22:33.123", .Analogue = 3, .Binary = 1, .Events = 1}}
                    Dim hdr = Path.Combine(folder, record.Hdr)
                    ' For rec500.hdr this gives rec500.txt; only ReadFileHDR takes this second
                    ' path.
                    Dim txt = Path.ChangeExtension(hdr, ".txt")
                    ' Reflection copies the ByRef header kind back into args(1), which is how the
                    ' detected kind is read.
                    Dim args = New Object() {hdr, ""}
                    Assert.Equal("OK", LorbezoTests.CallModule("CheckHdrType", args))
                    Assert.Equal(record.Kind, args(1))

                    Dim general = DefaultForm("GeneralInfo")
                    Dim list = LorbezoTests.Ctl(Of ListView)(general, "ListView_General")
                    ' ListView.Clear removes the columns as well as the items, so the column
                    ' headers are filled again before each read.
                    list.Clear()
                    Assert.Equal("OK", LorbezoTests.CallForm(general, "FillListViewColumnHeaders"))
                    If record.Kind = "Hdr500" Then
                        Assert.Equal("OK", ZipConvert("ReadFileREH", hdr, "GeneralInfo"))
                    Else
                        Assert.Equal("OK", ZipConvert("ReadFileHDR", hdr, txt, "GeneralInfo"))
                    End If
                    ' Keys are the first-column names; a duplicate name in a header would make
                    ' ToDictionary throw.
                    Dim values = list.Items.Cast(Of ListViewItem)().ToDictionary(Function(i) i.Text, Function(i) i.SubItems(1).Text)
                    Assert.Equal(record.Station, values("StationId"))
                    ' The REH reader reports the trigger time under "Time", the XML reader under
                    ' "TrigDateTime".
                    Assert.Equal(record.Time, values(If(record.Kind = "Hdr500", "Time", "TrigDateTime")))

                    Dim channels = DefaultForm("ChannelInfo")
                    Dim ana = LorbezoTests.Ctl(Of ListView)(channels, "ListView_AnaChan")
                    Dim dig = LorbezoTests.Ctl(Of ListView)(channels, "ListView_DigChan")
                    Dim ev = LorbezoTests.Ctl(Of ListView)(channels, "ListView_EventChan")
                    ' All three channel lists are emptied, since the default instance keeps the
                    ' rows of the previous record.
                    For Each l In {ana, dig, ev}
                        l.Clear()
                    Next
                    Assert.Equal("OK", LorbezoTests.CallForm(channels, "FillListViewColumnHeaders"))
                    If record.Kind = "Hdr500" Then
                        Assert.Equal("OK", ZipConvert("ReadFileREH", hdr, "ChannelInfo"))
                    Else
                        Assert.Equal("OK", ZipConvert("ReadFileHDR", hdr, txt, "ChannelInfo"))
                    End If
                    Assert.Equal(record.Analogue, ana.Items.Count)
                    Assert.Equal(record.Binary, dig.Items.Count)
                    Assert.Equal(record.Events, ev.Items.Count)
                    ' All three records start their analogue channels with UL1 and UL2, whatever
                    ' their header kind.
                    Assert.Equal({"UL1", "UL2"}, Column(ana, 1).Take(2).ToArray())
                    Assert.StartsWith("ZM0", Column(dig, 1)(0))
                    ' each reader's last value of a row is in the last column: fault angle, trig status, event status
                    Assert.Equal("-5", ana.Items(0).SubItems(ana.Columns.Count - 1).Text)
                    Assert.Equal("Yes", dig.Items(0).SubItems(dig.Columns.Count - 1).Text)
                    Assert.Equal("On", ev.Items(0).SubItems(ev.Columns.Count - 1).Text)
                Next
            End Sub)
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub CheckHdrTypeGoesByContentAndReportsAMissingFile()
        Dim folder = CopyRecords()
        LorbezoTests.Sta(Sub()
                ' an REH header and an XML header under each other's file names
                File.Copy(Path.Combine(folder, "rec500.hdr"), Path.Combine(folder, "x.cff"))
                File.Copy(Path.Combine(folder, "rec600.hdr"), Path.Combine(folder, "x.reh"))
                ' The kind follows the content, not the extension; rec600.dat is neither kind and
                ' yields "" while the call still returns "OK".
                For Each pair In {({"x.cff", "Hdr500"}), ({"x.reh", "Hdr600"}), ({"rec600.dat", ""})}
                    Dim args = New Object() {Path.Combine(folder, pair(0)), Nothing}
                    Assert.Equal("OK", LorbezoTests.CallModule("CheckHdrType", args))
                    Assert.Equal(pair(1), args(1))
                Next
                Dim missing = Path.Combine(folder, "none.hdr")
                ' The kind is preset to "Hdr500" so the assertion shows that a missing file resets
                ' it to "".
                Dim result = New Object() {missing, "Hdr500"}
                Assert.Equal("File not found: " & missing, LorbezoTests.CallModule("CheckHdrType", result))
                Assert.Equal("", result(1))
            End Sub)
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub SplitCffFileWritesCfgDatAndHdrBesideTheCff()
        Dim folder = CopyRecords()
        LorbezoTests.Sta(Sub()
                Dim cff = Path.Combine(folder, "rec670.cff")
                Assert.Equal("OK", LorbezoTests.CallModule("SplitCffFile", New Object() {cff, "1", "Split"}))
                Dim cfg = File.ReadAllText(Path.ChangeExtension(cff, ".cfg"))
                ' The CFG section starts with the station line; the marker line itself is not
                ' written to the .cfg.
                Assert.StartsWith("East Station,REC670_2,2013" & vbCrLf & "4,3A,1D", cfg)
                Assert.EndsWith("ASCII" & vbCrLf & "1" & vbCrLf, cfg)
                Dim hdr = File.ReadAllText(Path.ChangeExtension(cff, ".hdr"))
                Assert.StartsWith("<?xml", hdr)
                Assert.EndsWith("</disturbance>" & vbCrLf, hdr)
                ' The combined record carries the same sample data as rec600, so its .dat must
                ' equal rec600.dat; the .cff is kept after splitting.
                Assert.Equal(File.ReadAllText(Path.Combine(folder, "rec600.dat")), File.ReadAllText(Path.ChangeExtension(cff, ".dat")))
                Assert.True(File.Exists(cff))

                ' binary data: the byte count in the marker, not line ends or the file end, bounds the section
                Dim data As Byte() = {13, 10, 45, 45, 45, 0, 255, 10}
                Dim bin = Path.Combine(folder, "bin.cff")
                Dim head = Text.Encoding.ASCII.GetBytes("--- file type: CFG ---" & vbCrLf & "S,R,2013" & vbCrLf & "--- file type: DAT BINARY: 8 ---" & vbCrLf)
                ' The CRLF appended after the eight data bytes lies outside the counted section,
                ' so it must not reach the .dat.
                File.WriteAllBytes(bin, head.Concat(data).Concat({13, 10}).ToArray())
                Assert.Equal("OK", LorbezoTests.CallModule("SplitCffFile", New Object() {bin, "1", "Split"}))
                Assert.Equal(data, File.ReadAllBytes(Path.ChangeExtension(bin, ".dat")))
                ' The .cfg gets only the text between its marker and the DAT marker.
                Assert.Equal("S,R,2013" & vbCrLf, File.ReadAllText(Path.ChangeExtension(bin, ".cfg")))

                Dim missing = Path.Combine(folder, "none.cff")
                ' A missing combined file is reported with the same "File not found: " message
                ' that CheckHdrType uses.
                Assert.Equal("File not found: " & missing, LorbezoTests.CallModule("SplitCffFile", New Object() {missing, "1", "Split"}))
            End Sub)
        Directory.Delete(folder, True)
    End Sub
End Class
