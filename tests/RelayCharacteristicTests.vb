Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' LORBEZO's distance-protection window (RelayCharacteristic) in-process: complex arithmetic, a
''' relay's settings file read into the window and drawn, redrawing on edits, pan/zoom/home, the
''' channel configuration. The window is the program's own default instance, opened in running
''' mode 4 with an installed folder of the test's own.
''' </summary>
Public Class RelayCharacteristicTests
    Private Shared ReadOnly App As Assembly = GetType(LORBEZO.frmMain).Assembly
    Private Shared ReadOnly Decl As Type = App.GetType("LORBEZO.PublicDeclarations")
    Private Const Flags As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static
    Private Shared ReadOnly Data As String = Path.Combine(Installation.Root, "tests", "data", "relaychar")

    ''' <summary>A default instance of the program (My.Forms), made on the calling thread.</summary>
    Friend Shared Function DefaultForm(ByVal name As String) As Form
        Dim forms = App.GetType("LORBEZO.My.MyProject").GetProperty("Forms", Flags).GetValue(Nothing)
        Return CType(forms.GetType().GetProperty(name, Flags).GetValue(forms), Form)
    End Function

    ''' <summary>
    ''' An installed folder with project Alpha and relay R1 (REL670) downloading into its folder;
    ''' returns the relay folder. Paths are joined with "\" as the program joins them (without
    ''' MONO_IOMAP those are plain names of this process's file system).
    ''' </summary>
    Private Shared Function Install() As String
        Dim dir = Path.Combine(Path.GetTempPath(), "relaychar-" & Guid.NewGuid().ToString("N"))
        Dim relay = Path.Combine(dir & "\Project\Alpha", "R1")
        Directory.CreateDirectory(relay)
        For Each tml In {relay & "\Tml.txt", dir & "\Project\Alpha\R1\Tml.txt"}
            File.WriteAllText(tml, "TerminalName=R1" & vbCrLf & "TerminalType=REL670" & vbCrLf & "DownloadPath=" & relay & vbCrLf)
        Next
        Decl.GetField("InstalledDir", Flags).SetValue(Nothing, dir)
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO\FtpStationServer", "RunningMode", "4")
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO\FtpStationServer", "StationNameLocal", "Station1")
        Return relay
    End Function

    ''' <summary>The window, opened, with Line1.dpc read and the static zones drawn.</summary>
    Private Shared Function OpenWithSettings() As Form
        Install()
        Dim form = DefaultForm("RelayCharacteristic")
        form.Show()
        Assert.Equal("OK", LorbezoTests.CallForm(form, "ReadDapCalcInputData", Path.Combine(Data, "Line1.dpc"), ""))
        LorbezoTests.Ctl(Of CheckBox)(form, "CheckBox_PlotStaticCharacteristic").Enabled = True
        LorbezoTests.Ctl(Of CheckBox)(form, "CheckBox_PlotStaticCharacteristic").Checked = True
        Return form
    End Function

    ''' <summary>The box around the characteristic's (purple) pixels of the plot.</summary>
    Private Shared Function Characteristic(ByVal form As Form) As Rectangle
        Dim image = CType(form.GetType().GetField("PlotImage", Flags).GetValue(form), Bitmap)
        Dim left = Integer.MaxValue, top = Integer.MaxValue, right = -1, bottom = -1
        For y = 0 To image.Height - 1
            For x = 0 To image.Width - 1
                Dim c = image.GetPixel(x, y)
                If c.R > c.G + 60 AndAlso c.B > c.G + 60 Then
                    left = Math.Min(left, x) : right = Math.Max(right, x)
                    top = Math.Min(top, y) : bottom = Math.Max(bottom, y)
                End If
            Next
        Next
        If right < 0 Then Return Rectangle.Empty
        Return Rectangle.FromLTRB(left, top, right, bottom)
    End Function

    ''' <summary>Runs a scenario on an STA thread and closes every window it left open.</summary>
    Private Shared Sub Scenario(ByVal work As Action)
        LorbezoTests.Sta(Sub()
                             Try
                                 work()
                             Finally
                                 For Each open In Application.OpenForms.Cast(Of Form)().ToArray()
                                     open.Dispose()
                                 Next
                             End Try
                         End Sub)
    End Sub

    <Fact>
    Public Sub ComplexNumbersAddSubtractMultiplyAndDivide()
        Dim complex = Decl.GetNestedType("ComplexNumber")
        Dim a = Activator.CreateInstance(complex, 3.0, 4.0)
        Dim b = Activator.CreateInstance(complex, 5.0, -2.0)
        Dim Result = Function(op As String) complex.GetMethod(op).Invoke(Nothing, {a, b})
        Assert.Equal("8+2i", Result("op_Addition").ToString())
        Assert.Equal("-2+6i", Result("op_Subtraction").ToString())
        Assert.Equal("23+14i", Result("op_Multiply").ToString())
        Dim quotient = Result("op_Division")
        Assert.Equal(7 / 29, CDbl(complex.GetField("Real").GetValue(quotient)), 12)
        Assert.Equal(26 / 29, CDbl(complex.GetField("Imaginary").GetValue(quotient)), 12)
    End Sub

    <Fact>
    Public Sub ASettingsFileFillsTheZonesAndTheirCharacteristicIsDrawn()
        Scenario(Sub()
                             Dim form = OpenWithSettings()
                             Assert.Equal("16.", LorbezoTests.Ctl(Of TextBox)(form, "TextBox_DistanceZone1X1").Text)
                             Assert.Equal("60.", LorbezoTests.Ctl(Of TextBox)(form, "TextBox_DistanceZone5X1").Text)
                             Assert.Equal("80.0", LorbezoTests.Ctl(Of TextBox)(form, "TextBox_Z1perCentZone1").Text)
                             Assert.Equal("OK", LorbezoTests.CallForm(form, "Plot", ""))
                             Dim zone = Characteristic(form)
                             Assert.False(zone.IsEmpty)
                             ' X1 16 ohm of |Z1L| 20.4 ohm is 0.78 of the half width per unit above the R axis.
                             Dim width = LorbezoTests.Ctl(Of GroupBox)(form, "GroupBox_Plot").Width
                             Dim height = LorbezoTests.Ctl(Of GroupBox)(form, "GroupBox_Plot").Height
                             Assert.InRange(height * 0.65 - zone.Top, width / 2 * 0.78 - 4, width / 2 * 0.78 + 4)
                         End Sub)
    End Sub

    <Fact>
    Public Sub ChangingAZoneReachRedrawsIt()
        Scenario(Sub()
                             Dim form = OpenWithSettings()
                             Dim before = Characteristic(form)
                             LorbezoTests.Ctl(Of TextBox)(form, "TextBox_DistanceZone1X1").Text = "8."
                             Assert.Equal("40.0", LorbezoTests.Ctl(Of TextBox)(form, "TextBox_Z1perCentZone1").Text)
                             Dim after = Characteristic(form)
                             Assert.InRange(after.Top - before.Top, before.Height / 3, before.Height)
                         End Sub)
    End Sub

    <Fact>
    Public Sub ZoomInEnlargesThePlotAndHomeRestoresIt()
        Scenario(Sub()
                             Dim form = OpenWithSettings()
                             Dim home = Characteristic(form)
                             LorbezoTests.Ctl(Of Button)(form, "Button_ZoomIn").PerformClick()
                             Dim zoomed = Characteristic(form)
                             Assert.True(zoomed.Width > home.Width * 1.3 And zoomed.Height >= home.Height - 5, home.ToString() & " zoomed " & zoomed.ToString())
                             LorbezoTests.Ctl(Of Button)(form, "Button_Home").PerformClick()
                             Assert.Equal(home, Characteristic(form))
                         End Sub)
    End Sub

    <Fact>
    Public Sub AMissingSettingsFileIsReported()
        Scenario(Sub()
                             Install()
                             Dim form = DefaultForm("RelayCharacteristic")
                             form.Show()
                             Dim missing = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".dpc")
                             Assert.Equal("File not found: " & missing, LorbezoTests.CallForm(form, "ReadDapCalcInputData", missing, ""))
                         End Sub)
    End Sub

    <Fact>
    Public Sub TheChannelConfigurationIsSavedInTheRelaysFolder()
        Scenario(Sub()
                             Dim relay = Install()
                             Dim form = DefaultForm("RelayCharacteristic")
                             form.Show()
                             LorbezoTests.Ctl(Of ComboBox)(form, "ComboBox_ProjectList").Items.Add("Alpha")
                             LorbezoTests.Ctl(Of ComboBox)(form, "ComboBox_ProjectList").SelectedIndex = 0
                             LorbezoTests.Ctl(Of ComboBox)(form, "ComboBox_RelayObjectList").SelectedItem = "R1"
                             Dim dialog = DefaultForm("ChannelConfiguration")
                             dialog.Show()
                             LorbezoTests.Ctl(Of TextBox)(dialog, "TextBox_AnalogueChannelPhaseConfig").Text = "5, 6, 7, 1, 2, 3, 4"
                             LorbezoTests.Ctl(Of CheckBox)(dialog, "CheckBox_ActivateImpedanceChannelLimit").Checked = True
                             LorbezoTests.Ctl(Of TextBox)(dialog, "TextBox_BinaryChannelTripSignals").Text = "3,5"
                             LorbezoTests.Ctl(Of Button)(dialog, "Button_OK").PerformClick()
                             Assert.Equal({"AnalogueChannelPhaseConfig=5,6,7,1,2,3,4", "ActivateImpedanceChannelLimit=1", "BinaryChannelTripSignals=3,5"},
                                          File.ReadAllLines(relay & "\ChannelConfig.txt"))
                         End Sub)
    End Sub

    ''' <summary>A copy of a made-up record (and its channel configuration) in a folder of its own.</summary>
    Private Shared Function Record(ByVal name As String, ByVal channels As String) As String
        Dim folder = Path.Combine(Path.GetTempPath(), "relaychar-record-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        For Each ext In {".cfg", ".dat", ".hdr"}
            File.Copy(Path.Combine(Data, name & ext), Path.Combine(folder, name & ext))
        Next
        ' ChannelConfig.txt beside the record, joined as the program joins it
        File.WriteAllText(folder & "\ChannelConfig.txt", "AnalogueChannelPhaseConfig=" & channels & vbCrLf & "ActivateImpedanceChannelLimit=0" & vbCrLf)
        Return Path.Combine(folder, name & ".hdr")
    End Function

    <Fact>
    Public Sub AOneCycleDFTOfASineGivesItsMagnitudeAndAngle()
        Scenario(Sub()
                     Dim form = OpenWithSettings()
                     Dim samples(25, 10000) As Double
                     For n = 0 To 199
                         ' 100 kV RMS at 30 degrees, 20 samples a cycle
                         samples(0, n) = 100000 * Math.Sqrt(2) * Math.Cos(2 * Math.PI * n / 20 + Math.PI / 6)
                         For c = 1 To 6
                             samples(c, n) = 1000 * Math.Cos(2 * Math.PI * n / 20 - c)
                         Next
                     Next
                     Assert.Equal("OK", LorbezoTests.CallForm(form, "CreateDFTSamples", samples, 59, "Normal", "Manual"))
                     ' window 0 is the cycle of samples 40 to 59, which starts at the phase of sample 0
                     Dim phasor = LorbezoTests.Ctl(Of ListView)(form, "ListView_VoltageCurrentDFT").Items(0).SubItems(1).Text
                     Assert.Equal("86.6, 50.0", phasor)
                 End Sub)
    End Sub

    <Fact>
    Public Sub TheFaultOfARecordIsLocatedWhereItWasMade()
        For Each name In {"Fault1", "Fault1b"}
            Dim hdr = Record(name, "1,2,3,4,5,6,7")
            Scenario(Sub()
                         Dim form = OpenWithSettings()
                         Assert.Equal("OK", LorbezoTests.CallForm(form, "ReadOperationData", hdr, "Normal", "Manual"))
                         Dim args = New Object() {"R1", hdr, "", "", "CalcFaultLocRMS", "Manual"}
                         Assert.Equal("OK", form.GetType().GetMethod("CalculateFaultLocation", Flags).Invoke(form, args))
                         ' made at 40 % of the line with no fault resistance
                         Assert.InRange(CDbl(Val(args(2))), 39.0, 41.0)
                         Assert.InRange(CDbl(Val(args(3))), -0.5, 0.5)
                     End Sub)
        Next
        ' the same record in one combined file with an upper-case extension: it is split for the read
        Dim folder = Path.GetDirectoryName(Record("Fault1", "1,2,3,4,5,6,7"))
        Dim cff = Path.Combine(folder, "FAULT1.CFF")
        File.WriteAllText(cff, String.Concat({"CFG", "HDR", "DAT ASCII"}.Select(Function(part) "--- file type: " & part & " ---" & vbCrLf &
                                                 File.ReadAllText(Path.Combine(folder, "Fault1." & LCase(part.Split(" "c)(0)))))))
        For Each ext In {".cfg", ".dat", ".hdr"}
            File.Delete(Path.Combine(folder, "Fault1" & ext))
        Next
        Scenario(Sub()
                     Assert.Equal("OK", LorbezoTests.CallForm(OpenWithSettings(), "ReadOperationData", cff, "Normal", "Manual"))
                 End Sub)
    End Sub

    <Fact>
    Public Sub ARecordWithoutTheConfiguredChannelsIsReported()
        Dim hdr = Record("Fault1", "1,2,3,4,5,6,7,8,9,10")
        Scenario(Sub()
                     Dim form = OpenWithSettings()
                     Assert.Equal("Channel Configuration File must be updated !" & vbNewLine & " Click Configuration/Channel Configuration to update the file.",
                                  LorbezoTests.CallForm(form, "ReadOperationData", hdr, "Normal", "Manual"))
                 End Sub)
    End Sub

    ''' <summary>
    ''' The calculator's folder as the window names it (InstalledDir\DapCalc): a working folder the
    ''' stand-in runs in, each file that the window writes or reads there linked to its place in it.
    ''' </summary>
    Private Shared Sub InstallDapCalc()
        Dim dir = CStr(Decl.GetField("InstalledDir", Flags).GetValue(Nothing))
        Dim folder = Path.Combine(dir, "DapCalc")
        Directory.CreateDirectory(folder)
        File.Copy(Path.Combine(Installation.Root, "stubs", "dapcalc", "bin", "Debug", "DapCalc.exe"), Path.Combine(folder, "DapCalc.exe"))
        Dim links = New List(Of String) From {folder, dir & "\DapCalc"}
        For Each name In {"DapCalc.exe", "DapCalc.ini", "RelayOperationRMS.txt", "RelayOperationDFT.txt"}
            links.AddRange({folder & "/" & name, dir & "\DapCalc\" & name})
        Next
        ' the input file, which the window writes anew, is read by the stand-in through the folder
        links.AddRange({dir & "\DapCalc\Data.in", folder & "/Data.in"})
        For n = 0 To links.Count - 1 Step 2
            Dim ln = Diagnostics.Process.Start("ln", "-s """ & links(n) & """ """ & links(n + 1) & """")
            ln.WaitForExit()
        Next
    End Sub

    <Fact>
    Public Sub ACheckOfOperationOperatesForAFaultInZone1AndNotForOneOutsideAllZones()
        ' the made-up fault's location (% of the line), the result shown, and the range's RF max and
        ' step: one fault point (RF 0) and three (RF 0, 1, 2)
        For Each fault In {("40", "Yes (in)", "1", "5"), ("40", "Yes (in)", "2", "1"), ("-50", "No (out)", "1", "5"), ("-50", "No (out)", "2", "1")}
            For Each box In {"CheckBox_CheckOperationRMS", "CheckBox_CheckOperationDFT"}
                Dim cwd = Environment.CurrentDirectory
                Scenario(Sub()
                             Dim form = OpenWithSettings()
                             InstallDapCalc()
                             ' the record in relay R1's download folder, picked in the window's list
                             Dim dir = CStr(Decl.GetField("InstalledDir", Flags).GetValue(Nothing))
                             Dim relay = Path.Combine(dir & "\Project\Alpha", "R1")
                             For Each ext In {".cfg", ".dat", ".hdr"}
                                 File.Copy(Path.Combine(Data, "Fault1" & ext), relay & "\Fault1" & ext)
                             Next
                             ' the channel configuration beside the record, as the reader and the trip check name it
                             For Each config In {dir & "\Project\Alpha\R1\ChannelConfig.txt", Path.GetDirectoryName(relay & "\Fault1.hdr") & "\ChannelConfig.txt"}
                                 File.Copy(Path.Combine(Data, "ChannelConfig.txt"), config, True)
                             Next
                             File.Copy(Path.Combine(Data, "Fault1.cfg"), Path.Combine(relay, "Fault1.cfg"))
                             LorbezoTests.Ctl(Of ComboBox)(form, "ComboBox_ProjectList").Items.Add("Alpha")
                             LorbezoTests.Ctl(Of ComboBox)(form, "ComboBox_ProjectList").SelectedIndex = 0
                             LorbezoTests.Ctl(Of ComboBox)(form, "ComboBox_RelayObjectList").SelectedItem = "R1"
                             Dim list = LorbezoTests.Ctl(Of ListView)(form, "ListView_DisturbanceList")
                             list.FocusedItem = list.Items(0)
                             Assert.Equal("OK", LorbezoTests.CallForm(form, "ReadOperationData", relay & "\Fault1.hdr", "Normal", "Manual"))
                             For Each combo In {"ComboBox_LFMax", "ComboBox_LFMin"}
                                 LorbezoTests.Ctl(Of ComboBox)(form, combo).SelectedItem = fault.Item1
                             Next
                             LorbezoTests.Ctl(Of ComboBox)(form, "ComboBox_RFMax").SelectedItem = fault.Item3
                             LorbezoTests.Ctl(Of ComboBox)(form, "ComboBox_RFStep").SelectedItem = fault.Item4
                             LorbezoTests.Ctl(Of CheckBox)(form, box).Checked = True
                             Dim label = If(box.EndsWith("RMS"), "Label_OperationStatusRMS", "Label_OperationStatusDFT")
                             Assert.Equal(fault.Item2, LorbezoTests.Ctl(Of Label)(form, label).Text)
                             Assert.Equal(fault.Item2, list.Items(0).SubItems(4).Text)
                             If box.EndsWith("DFT") And fault.Item2 = "Yes (in)" Then
                                 ' the window's criterion (3 samples in a row) met in the fault's first cycle, after
                                 ' its first samples, whose DFT still holds the load
                                 Dim sample = CInt(LorbezoTests.Ctl(Of Label)(form, "Label_OperationSample").Text.Trim("("c, ")"c))
                                 Assert.InRange(sample, 1, 19)
                             End If
                         End Sub)
                Environment.CurrentDirectory = cwd
            Next
        Next
    End Sub
End Class
