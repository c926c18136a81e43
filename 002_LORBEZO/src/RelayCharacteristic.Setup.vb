' Sets up the distance protection characteristic form and loads the data it plots. InitiateObjects
' reads the station data, then fills the selection lists, numeric ranges, scroll bars and
' list-view columns once per form instance. GetScaleFactor turns the chosen R and X axis ranges
' into pixels per ohm. OpenInputFile loads a terminal's settings and a user-picked .dpc file,
' clears earlier results, redraws the axes and reruns the power system calculation. Each routine
' returns the string "OK" on success or an error text, and callers check for "OK" before going on.
' Caught exceptions are logged and returned as their message rather than rethrown.
Option Explicit On
Imports System.IO

Partial Public Class RelayCharacteristic
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clearing both single-sample flags makes the replot draw the whole loop. The clicked column
    ''' index is stored as text in PlotLoop_deb and turned back into an index for the label, so
    ''' clicking column 3 sets PlotLoop_deb to "3" and shows that column's header text.
    ''' </summary>
    Private Sub ListView_ImpedanceDEB_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)
        PlotSelectedVoltageCurrentSample = False
        PlotSelectedImpedanceSample = False
        PlotLoop_deb = e.Column.ToString
        Label_FaultImpedanceLoopDEB.Text = ListView_ImpedanceDEB.Columns(CInt(PlotLoop_deb)).Text
        ' Plot is called with an empty argument. Any result other than "OK" is shown as a warning
        ' and nothing further happens.
        Dim Answer = Plot("")
        If Answer <> "OK" Then
            MsgBox(Answer, vbExclamation, "DAP 640")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Returns "OK" or an error text. Station data is read first, so a registry failure returns its
    ''' message before any control is touched.
    ''' </summary>
    Public Function InitiateObjects()
        Dim Answer As Object
        Dim i As Integer
        Dim key As String
        Dim Station As StationData
        InitiateObjects = "OK"

        Try
            Station = Nothing
            Answer = GetRegistryStationData(Station)
            If Answer <> "OK" Then
                InitiateObjects = Answer
                Exit Function
            End If

            ' The caption is set before the guard below, so it is refreshed on every call, even
            ' when the lists already exist.
            Text = "Distance Protection Characteristic"

            ' A filled setting group list means the form was already initialised. Returning here
            ' keeps repeated calls from adding duplicate entries to every list.
            If ComboBox_SettingGroup.Items.Count > 0 Then Exit Function

            ' First stays True for the whole population phase and is cleared only after the scroll
            ' handlers are attached. If an exception escapes before then, First is left True.
            First = True
            ' Setting groups 1 to 6 are stored as text, so index 0 is group 1.
            For i = 1 To 6
                ComboBox_SettingGroup.Items.Add(i.ToString)
            Next
            ComboBox_SettingGroup.SelectedIndex = 0

            ComboBox_FaultType.Items.Add("L1N")
            ComboBox_FaultType.Items.Add("L2N")
            ComboBox_FaultType.Items.Add("L3N")
            ComboBox_FaultType.Items.Add("L1L2")
            ComboBox_FaultType.Items.Add("L2L3")
            ComboBox_FaultType.Items.Add("L3L1")
            ComboBox_FaultType.Items.Add("L1L2N")
            ComboBox_FaultType.Items.Add("L2L3N")
            ComboBox_FaultType.Items.Add("L3L1N")
            ComboBox_FaultType.Items.Add("L1L2L3")
            ComboBox_FaultType.SelectedIndex = 0

            ' The default fault type and fault loop are written to the registry at once, so the
            ' stored values match what the combos show.
            key = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO\DapCalc"
            My.Computer.Registry.SetValue(key, "FaultType", ComboBox_FaultType.SelectedItem)

            ComboBox_FaultLoop.Items.Add("L1N")
            ComboBox_FaultLoop.Items.Add("L2N")
            ComboBox_FaultLoop.Items.Add("L3N")
            ComboBox_FaultLoop.Items.Add("L1L2")
            ComboBox_FaultLoop.Items.Add("L2L3")
            ComboBox_FaultLoop.Items.Add("L3L1")
            ComboBox_FaultLoop.SelectedIndex = 0

            My.Computer.Registry.SetValue(key, "FaultLoop", ComboBox_FaultLoop.SelectedItem)

            ' The scale texts use "." and are parsed later by GetScaleFactor. Index 3 selects "1"
            ' on both axes.
            ComboBox_Rscale.Items.Add("0.1")
            ComboBox_Rscale.Items.Add("0.2")
            ComboBox_Rscale.Items.Add("0.5")
            ComboBox_Rscale.Items.Add("1")
            ComboBox_Rscale.Items.Add("2")
            ComboBox_Rscale.Items.Add("5")
            ComboBox_Rscale.Items.Add("10")
            ComboBox_Rscale.Items.Add("25")
            ComboBox_Rscale.Items.Add("50")
            ComboBox_Rscale.Items.Add("100")
            ComboBox_Rscale.Items.Add("250")
            ComboBox_Rscale.Items.Add("500")
            ComboBox_Rscale.SelectedIndex = 3

            ComboBox_Xscale.Items.Add("0.1")
            ComboBox_Xscale.Items.Add("0.2")
            ComboBox_Xscale.Items.Add("0.5")
            ComboBox_Xscale.Items.Add("1")
            ComboBox_Xscale.Items.Add("2")
            ComboBox_Xscale.Items.Add("5")
            ComboBox_Xscale.Items.Add("10")
            ComboBox_Xscale.Items.Add("25")
            ComboBox_Xscale.Items.Add("50")
            ComboBox_Xscale.Items.Add("100")
            ComboBox_Xscale.Items.Add("250")
            ComboBox_Xscale.Items.Add("500")
            ComboBox_Xscale.SelectedIndex = 3

            CheckBox_EqualScale.Checked = True

            ' Each Value is assigned before its limits. Every default used here fits the control's
            ' standard 0 to 100 range, so no assignment is rejected. The current factor moves in
            ' steps of 5 from 0 to 50.
            NumericUpDown_SampleVoltageFactor.Value = 1
            NumericUpDown_SampleVoltageFactor.Maximum = 5
            NumericUpDown_SampleVoltageFactor.Minimum = 1
            NumericUpDown_SampleVoltageFactor.Increment = 1

            NumericUpDown_SampleCurrentFactor.Value = 0
            NumericUpDown_SampleCurrentFactor.Maximum = 50
            NumericUpDown_SampleCurrentFactor.Minimum = 0
            NumericUpDown_SampleCurrentFactor.Increment = 5

            NumericUpDown_Samples_Recorded.Visible = False
            Label117.Visible = False

            NumericUpDown_Harmonics.Value = 1
            NumericUpDown_Harmonics.Maximum = 10
            NumericUpDown_Harmonics.Minimum = 1
            NumericUpDown_Harmonics.Increment = 1

            NumericUpDown_FirstSampleDFT.Value = 0
            NumericUpDown_FirstSampleDFT.Maximum = 95
            NumericUpDown_FirstSampleDFT.Minimum = 0
            NumericUpDown_FirstSampleDFT.Increment = 1

            ' The DFT window ends at sample 5 to 95 and starts at 0 to 95; both default to 0..80.
            NumericUpDown_LastSample_DFT.Value = 80
            NumericUpDown_LastSample_DFT.Maximum = 95
            NumericUpDown_LastSample_DFT.Minimum = 5
            NumericUpDown_LastSample_DFT.Increment = 1

            ' Samples_M may be 1 to 100 and Samples_N 10 to 30, and both start at 20.
            NumericUpDown_Samples_M.Value = 20
            NumericUpDown_Samples_M.Maximum = 100
            NumericUpDown_Samples_M.Minimum = 1
            NumericUpDown_Samples_M.Increment = 1

            NumericUpDown_Samples_N.Value = 20
            NumericUpDown_Samples_N.Maximum = 30
            NumericUpDown_Samples_N.Minimum = 10
            NumericUpDown_Samples_N.Increment = 1

            NumericUpDown_FirstSampleDEB.Value = 0
            NumericUpDown_FirstSampleDEB.Maximum = 95
            NumericUpDown_FirstSampleDEB.Minimum = 0
            NumericUpDown_FirstSampleDEB.Increment = 1

            ' Unlike the DFT window, the end of the DEB window may be set as low as 0.
            NumericUpDown_LastSample_DEB.Value = 80
            NumericUpDown_LastSample_DEB.Maximum = 95
            NumericUpDown_LastSample_DEB.Minimum = 0
            NumericUpDown_LastSample_DEB.Increment = 1

            ' The operation criteria run from 1 to 60, so index 2 selects "3". DropDownHeight 92
            ' keeps the long lists as short scrolling pop-ups.
            For i = 1 To 60
                ComboBox_OperationCriteria.Items.Add(i.ToString)
            Next
            ComboBox_OperationCriteria.SelectedIndex = 2
            ComboBox_OperationCriteria.DropDownHeight = 92

            ' The loop stops when i reaches 200, so LFMax holds -90 to 190 in steps of 10 (29
            ' items). Index 24 is -90 + 24*10 = 150.
            i = -90
            While i < 200
                ComboBox_LFMax.Items.Add(i.ToString)
                i = i + 10
            End While
            ComboBox_LFMax.SelectedIndex = 24
            ComboBox_LFMax.DropDownHeight = 92

            i = -90
            While i < 200
                ComboBox_LFMin.Items.Add(i.ToString)
                i = i + 10
            End While
            ' LFMin holds the same values, and index 4 is -90 + 4*10 = -50.
            ComboBox_LFMin.SelectedIndex = 4
            ComboBox_LFMin.DropDownHeight = 92

            ' The LF step list is 1, 2, 5, 10, 20, 30, 40, 50, so index 3 selects "10".
            ComboBox_LFStep.Items.Add("1")
            ComboBox_LFStep.Items.Add("2")
            ComboBox_LFStep.Items.Add("5")
            i = 10
            While i < 60
                ComboBox_LFStep.Items.Add(i.ToString)
                i = i + 10
            End While
            ComboBox_LFStep.SelectedIndex = 3
            ComboBox_LFStep.DropDownHeight = 92

            ' RFMax holds 1, 2, 5, then 10 to 100 in tens, then 200 to 500 in hundreds. Index 12
            ' is the tenth entry of the tens run, which is "100".
            ComboBox_RFMax.Items.Add("1")
            ComboBox_RFMax.Items.Add("2")
            ComboBox_RFMax.Items.Add("5")
            i = 10
            While i < 110
                ComboBox_RFMax.Items.Add(i.ToString)
                i = i + 10
            End While
            i = 200
            While i < 600
                ComboBox_RFMax.Items.Add(i.ToString)
                i = i + 100
            End While

            ComboBox_RFMax.SelectedIndex = 12
            ComboBox_RFMax.DropDownHeight = 92

            ' The RF step list is 1, 2, 5, then 10 to 100 in tens, so index 3 selects "10".
            ComboBox_RFStep.Items.Add("1")
            ComboBox_RFStep.Items.Add("2")
            ComboBox_RFStep.Items.Add("5")
            i = 10
            While i < 110
                ComboBox_RFStep.Items.Add(i.ToString)
                i = i + 10
            End While
            ComboBox_RFStep.SelectedIndex = 3
            ComboBox_RFStep.DropDownHeight = 92

            ' RFMark holds 1, 2, then 5 to 100 in steps of 5 (the bound 101 keeps 100). Index 5 is
            ' "20".
            ComboBox_RFMark.Items.Add("1")
            ComboBox_RFMark.Items.Add("2")
            i = 5
            While i < 101
                ComboBox_RFMark.Items.Add(i.ToString)
                i = i + 5
            End While

            ComboBox_RFMark.SelectedIndex = 5
            ComboBox_RFMark.DropDownHeight = 92

            ' The column headers below are built from these texts with every "A" removed, so
            ' "UL1A/IL1A+KN*INA" becomes "UL1/IL1+KN*IN (ohm)". Editing these texts changes the
            ' headers.
            RadioButton_Diagram1.Checked = True
            RadioButton_Diagram1.Text = "UL1A/IL1A+KN*INA"
            RadioButton_Diagram2.Text = "UL1A/IL1A"
            RadioButton_Diagram3.Text = "UL1B/IL1B+KN*INB"
            RadioButton_Diagram4.Text = "UL1B/IL1B"

            ' The horizontal bar runs along the bottom 15 pixels of the plot box and the vertical
            ' bar along its right edge. Both range from 1 to 100. With LargeChange 1, the user can
            ' scroll all the way to 100.
            hScrollBar1.Height = 15
            hScrollBar1.Width = GroupBox_Plot.Width - 15
            GroupBox_Plot.Controls.Add(hScrollBar1)
            hScrollBar1.Minimum = 1
            hScrollBar1.Maximum = 100
            hScrollBar1.Value = 70
            hScrollBar1.Location = New System.Drawing.Point(0, GroupBox_Plot.Height - 15)
            hScrollBar1.LargeChange = 1
            hScrollBar1.SmallChange = 1

            vScrollBar1.Height = GroupBox_Plot.Height
            vScrollBar1.Width = 15
            GroupBox_Plot.Controls.Add(vScrollBar1)
            vScrollBar1.Minimum = 1
            vScrollBar1.Maximum = 100
            vScrollBar1.Value = 35
            vScrollBar1.Location = New System.Drawing.Point(GroupBox_Plot.Width - 15, 0)
            vScrollBar1.LargeChange = 1
            vScrollBar1.SmallChange = 1

            ' The handlers are attached after the start values 70 and 35 are set, so those
            ' assignments do not fire scroll events.
            AddMyScrollEventHandlers()

            First = False

            ' Each list view gets its columns only when it has none, so a later call cannot stack
            ' duplicate headers.
            If ListView_Impedance.Columns.Count = 0 Then
                ListView_Impedance.View = View.Details
                ListView_Impedance.Columns.Add("Relay", 40, HorizontalAlignment.Left)
                ListView_Impedance.Columns.Add("LF (%)", 45, HorizontalAlignment.Left)
                ListView_Impedance.Columns.Add("RF (ohm)", 55, HorizontalAlignment.Left)
                ListView_Impedance.Columns.Add(Replace(RadioButton_Diagram1.Text, "A", "") & " (ohm)", 130, HorizontalAlignment.Left)
                ListView_Impedance.Columns.Add(Replace(RadioButton_Diagram2.Text, "A", "") & " (ohm)", 130, HorizontalAlignment.Left)
            End If

            If ListView_Characteristic.Columns.Count = 0 Then
                ListView_Characteristic.View = View.Details
                ListView_Characteristic.Columns.Add("Type", 65, HorizontalAlignment.Left)
                ListView_Characteristic.Columns.Add("LF (%)", 45, HorizontalAlignment.Left)
                ListView_Characteristic.Columns.Add("RF (ohm)", 55, HorizontalAlignment.Left)
                ListView_Characteristic.Columns.Add(Replace(RadioButton_Diagram1.Text, "A", "") & " (ohm)", 130, HorizontalAlignment.Left)
                ListView_Characteristic.Columns.Add(Replace(RadioButton_Diagram2.Text, "A", "") & " (ohm)", 130, HorizontalAlignment.Left)
            End If

            If ListView_VoltageCurrent.Columns.Count = 0 Then
                ListView_VoltageCurrent.View = View.Details
                ListView_VoltageCurrent.Columns.Add("Relay", 40, HorizontalAlignment.Left)
                ListView_VoltageCurrent.Columns.Add("LF (%)", 45, HorizontalAlignment.Left)
                ListView_VoltageCurrent.Columns.Add("RF (ohm)", 55, HorizontalAlignment.Left)
                ListView_VoltageCurrent.Columns.Add("UL1 (kV)", 110, HorizontalAlignment.Left)
                ListView_VoltageCurrent.Columns.Add("UL2 (kV)", 110, HorizontalAlignment.Left)
                ListView_VoltageCurrent.Columns.Add("UL3 (kV)", 110, HorizontalAlignment.Left)
                ListView_VoltageCurrent.Columns.Add("IL1 (kA)", 110, HorizontalAlignment.Left)
                ListView_VoltageCurrent.Columns.Add("IL2 (kA)", 110, HorizontalAlignment.Left)
                ListView_VoltageCurrent.Columns.Add("IL3 (kA)", 110, HorizontalAlignment.Left)
                ListView_VoltageCurrent.Columns.Add("IN (kA)", 110, HorizontalAlignment.Left)
            End If

            If ListView_Load.Columns.Count = 0 Then
                ListView_Load.View = View.Details
                ListView_Load.Columns.Add("EA (kV)", 55, HorizontalAlignment.Left)
                ListView_Load.Columns.Add("EB (kV)", 55, HorizontalAlignment.Left)
                ListView_Load.Columns.Add("ø (deg)", 55, HorizontalAlignment.Left)
                ListView_Load.Columns.Add("UA (kV)", 110, HorizontalAlignment.Left)
                ListView_Load.Columns.Add("UB (kV)", 110, HorizontalAlignment.Left)
                ListView_Load.Columns.Add("S (MVA)", 55, HorizontalAlignment.Left)
                ListView_Load.Columns.Add("P (MW)", 55, HorizontalAlignment.Left)
                ListView_Load.Columns.Add("Q (MVAr)", 55, HorizontalAlignment.Left)
                ListView_Load.Columns.Add("IL (kA)", 110, HorizontalAlignment.Left)
                ListView_Load.Columns.Add("ZLA (p.u.)", 110, HorizontalAlignment.Left)
                ListView_Load.Columns.Add("ZLB (p.u.)", 110, HorizontalAlignment.Left)
            End If

            ' Further headers come from CreateColumnHeaders, and its failure text is passed on
            ' unchanged.
            Answer = CreateColumnHeaders()
            If Answer <> "OK" Then
                InitiateObjects = Answer
                Exit Function
            End If

            Label_FaultImpedanceLoopRMS.Text = ""
            Label_OperationStatusRMS.Text = ""
            Label_OperationStatusDFT.Text = ""
            Label_FaultImpedanceLoopDFT.Text = ""
            Label_FaultImpedanceLoopDEB.Text = ""

            Label_ViewSample.Text = "0"
            Label_OperationSample.Text = ""

            ' The DFT sample range, the plot option boxes and superimposing all start disabled.
            Label_SampleDFT.Enabled = False
            NumericUpDown_FirstSampleDFT.Enabled = False
            NumericUpDown_LastSample_DFT.Enabled = False

            CheckBox_PlotFaultImpedance.Enabled = False
            CheckBox_PlotCalculatedCharacteristic.Enabled = False
            CheckBox_PlotStaticCharacteristic.Enabled = False

            CheckBox_Superimpose.Enabled = False

            ' In running mode "4", the station list holds only the local station. The relay list
            ' holds each terminal whose second column contains "REL6" or "RED6". The two InStr
            ' positions are Or-ed, so the test is nonzero whenever either text occurs.
            If Station.RunningMode = "4" Then
                ComboBox_StationList.Items.Add(Station.StationNameLocal)
                Dim TmlIndex As Integer
                For TmlIndex = 0 To LV_TmlList.Items.Count - 1 Step 1
                    If InStr(LV_TmlList.Items(TmlIndex).SubItems(1).Text, "REL6") Or InStr(LV_TmlList.Items(TmlIndex).SubItems(1).Text, "RED6") Then
                        ComboBox_RelayObjectList.Items.Add(LV_TmlList.Items(TmlIndex).Text)
                    End If
                Next
            Else
                ' In any other mode, the stations are the children of the first root node in the
                ' main form's tree.
                Dim j As Integer
                For j = 0 To frmMain.TreeView_Central.Nodes(0).Nodes.Count - 1
                    ComboBox_StationList.Items.Add(frmMain.TreeView_Central.Nodes(0).Nodes(j).Text)
                Next
            End If

            MyImpedanceDialog.Color = Color.Red
            MyCharacteristicDialog.Color = Color.Blue

        Catch ex As Exception
            ' The exception is logged with the form name and returned as text, so the caller sees
            ' a failure rather than a crash.
            WriteToLogFile(ErrorLogFile, Me.Name & ".InitiateObjects: " & ex.Message, True)
            InitiateObjects = ex.Message
        End Try
    End Function


    ''' <summary>
    ''' Converts each selected axis range into pixels per ohm by dividing half the plot box width by
    ''' it. The chosen value is then the ohms from the centre to the edge: a width of 600 and a
    ''' scale of "5" gives 300 / 5 = 60. Both factors use the width, so equal scale choices give
    ''' equal spacing on both axes.
    ''' </summary>
    Public Function GetScaleFactor(ByRef ScaleFactor_R As Single, ByRef ScaleFactor_X As Single)
        Dim Number As String = ""
        GetScaleFactor = "OK"
        Try
            ' The list texts use "." as the decimal point. When the separator in use is ",", it is
            ' swapped in first so that CSng can parse "0.5".
            If digitSeparator = "," Then
                Number = Replace(ComboBox_Rscale.SelectedItem, ".", ",")
            Else
                Number = ComboBox_Rscale.SelectedItem
            End If
            ScaleFactor_R = GroupBox_Plot.Width / 2 / CSng(Number)
            If digitSeparator = "," Then
                Number = Replace(ComboBox_Xscale.SelectedItem, ".", ",")
            Else
                Number = ComboBox_Xscale.SelectedItem
            End If
            ScaleFactor_X = GroupBox_Plot.Width / 2 / CSng(Number)
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".GetScaleFactor: " & ex.Message, True)
            GetScaleFactor = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Reads the selected relay's Tml.txt to find the folder where the file dialog opens. The
    ''' chosen .dpc file is then read. Only after that read succeeds is the file path kept and saved
    ''' to the registry.
    ''' </summary>
    Public Function OpenInputFile()
        Dim Answer As Object
        Dim Tml As TerminalData
        Dim f_name As String
        Dim TmlPath As String
        Dim mykey As String
        Tml = Nothing
        OpenInputFile = "OK"
        Try
            ' The path is built from the install folder, the selected project and the selected
            ' relay object. If either list has no selection, the exception is caught below and its
            ' message is returned.
            TmlPath = InstalledDir + "\Project\" + ComboBox_ProjectList.SelectedItem.ToString + "\" + ComboBox_RelayObjectList.SelectedItem
            f_name = TmlPath & "\Tml.txt"
            Answer = ReadTerminalData(f_name, Tml)
            If Answer <> "OK" Then
                OpenInputFile = Answer
                Exit Function
            End If

            OpenFileDialog1.Title = "Open Dpc File"
            OpenFileDialog1.Filter = "Input Files (*.dpc)|*.dpc|All files |*.*"
            OpenFileDialog1.InitialDirectory = Tml.DownloadPath
            OpenFileDialog1.FileName = ""

            Dim msg = OpenFileDialog1.ShowDialog
            ' Cancelling returns "OK" and leaves the current input file and all views unchanged.
            If msg = Windows.Forms.DialogResult.Cancel Then Exit Function

            Answer = ReadDapCalcInputData(OpenFileDialog1.FileName, "")

            If Answer <> "OK" Then
                OpenInputFile = Answer : Exit Function
            End If

            InputFile = OpenFileDialog1.FileName

            mykey = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO\DapCalc"

            My.Computer.Registry.SetValue(mykey, "InputFile", InputFile)

            ' Both group captions show the loaded file name, so the user can see which file the
            ' settings and system data came from.
            GroupBox_DistanceProtectionSettings.Text = "Relay Setting Data  (" & Path.GetFileName(InputFile) & ")"

            GroupBox_PowerSystem.Text = "Power System Data  (" & Path.GetFileName(InputFile) & ")"

            ' Plot selections, status labels and result lists are cleared, so no result from the
            ' previous file stays visible against the new data.
            CheckBox_PlotVoltageCurrentSamplesTime.Checked = False
            CheckBox_PlotVoltageCurrentSamplesDFTTime.Checked = False
            CheckBox_PlotImpedanceValueRMS.Checked = False
            CheckBox_PlotVoltageCurrentSamplesDFT.Checked = False
            CheckBox_PlotImpedanceSamplesDFT.Checked = False
            CheckBox_PlotCalculatedFaultLocationDFT.Checked = False

            CheckBox_PlotVoltage.Checked = False
            CheckBox_PlotCurrent.Checked = False

            Label_OperationStatusRMS.Text = ""
            Label_OperationStatusDFT.Text = ""

            Label_FaultImpedanceLoopRMS.Text = ""
            Label_FaultImpedanceLoopDFT.Text = ""
            Label_FaultImpedanceLoopDEB.Text = ""

            ListView_DisturbanceList.Items.Clear()
            ListView_VoltageCurrentRMS.Items.Clear()
            ListView_VoltageCurrentDFT.Items.Clear()
            ListView_ImpedanceRMS.Items.Clear()
            ListView_ImpedanceDFT.Items.Clear()
            ListView_OperationStatusRMS.Items.Clear()
            ListView_OperationStatusDFT.Items.Clear()
            ListView_CalculatedFaultLocationDFT.Items.Clear()
            ListView_TripSignals.Items.Clear()

            Dim g As Graphics = Nothing
            ' A CreateAxis failure is shown in a message box here and the function returns without
            ' its text, so the power system calculation is skipped.
            Answer = CreateAxis(g, True)
            If Answer <> "OK" Then
                MsgBox(Answer, vbCritical, "DAP 640")
                Exit Function
            End If

            ' The power system calculation runs only after the axes exist. A failure returns its
            ' text before the characteristic box is checked.
            Answer = PowerSystemCalculation()
            If Answer <> "OK" Then
                OpenInputFile = Answer : Exit Function
            End If

            CheckBox_PlotCalculatedCharacteristic.Checked = True

            ' The Home button handler is called directly with an empty sender and no event
            ' arguments.
            Button_Home_Click("", Nothing)
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".OpenInputFile: " & ex.Message, True)
            OpenInputFile = ex.Message
        End Try
    End Function

End Class
