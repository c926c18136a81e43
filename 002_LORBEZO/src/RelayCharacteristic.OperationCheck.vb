' Checks whether a relay's recorded disturbance matches its expected operation. CheckOperationInit
' builds the disturbance folder from the station, project and relay combo boxes and picks the
' header file for the focused disturbance. It then calls SampleInterval and CheckOperation, fills
' the fault-loop labels and calls Plot. CheckOperation resolves the terminal data and reads the
' fault loop from the header. It runs either the RMS or the DFT impedance check, calls
' CheckRelayTripSignals, and compares "impedance inside characteristic" against "trip signal
' found" to set the status texts and colours. Each method returns the string "OK" on success, or
' otherwise an error message, and logs any exception.
Imports ZipConvert
Partial Public Class RelayCharacteristic
    Inherits System.Windows.Forms.Form

    ' Fault loop for Zone Diagram (Graphical View)

#Region " Check Operation "

    '''-------------------------------------------------------------------------------
    ''' <summary>
    ''' Check the relay operation.
    ''' </summary>
    '''
    ''' <returns>
    ''' Returns string
    ''' </returns>
    '''-------------------------------------------------------------------------------

    Private Function CheckOperationInit() As Object

        ' Filled only in the non-service branch, where its DownloadPath replaces the folder built
        ' from the combo boxes.
        Dim TmlData As New TerminalData

        ' The return value starts as "OK" and is overwritten only by the station-data,
        ' terminal-data or exception paths. Later failures are shown in a message box instead, so
        ' the function still returns "OK" after them.
        CheckOperationInit = "OK"

        Try

            ' Get the settings for station
            Dim StationSettings As New StationData

            Dim Result As Object = GetRegistryStationData(StationSettings)
            If Result <> "OK" Then
                CheckOperationInit = Result
                Exit Function
            End If

            Dim DfrFileFolder As String = ""

            ' If running in service mode the dfr file folder is UserDocDir
            If StationSettings.RunningMode = "3" Then
                ' Service mode ("3") reads the disturbance files straight from the station client
                ' folder under InstalledDir. Tml.txt is not read in this branch.
                DfrFileFolder = InstalledDir & "\" & StationClientFolder + "\" + ComboBox_StationList.SelectedItem.ToString + "\" _
                & ComboBox_ProjectList.SelectedItem.ToString + "\" + ComboBox_RelayObjectList.SelectedItem
            Else
                ' In the other modes this project folder is only used to locate Tml.txt. The
                ' folder actually used for the header file is the download path stored in the
                ' terminal data.
                DfrFileFolder = InstalledDir & "\Project\" + ComboBox_ProjectList.SelectedItem.ToString + "\" + ComboBox_RelayObjectList.SelectedItem

                ' Reads the terminal data. Used for drawing lines in impedance characteristic
                Dim TmlFile = DfrFileFolder & "\Tml.txt"
                Result = ReadTerminalData(TmlFile, TmlData)
                If Result <> "OK" Then
                    CheckOperationInit = Result
                    Exit Function
                End If

                ' Download path
                DfrFileFolder = TmlData.DownloadPath
            End If

            ' Hdr file
            Dim HdrFile As String = ""
            ' The extension is compared in upper case, so ".cff" and ".CFF" both use the listed
            ' file as it is. Any other extension is swapped for "hdr", e.g. "Fault01.cfg" becomes
            ' "Fault01.hdr". If no list item is focused, FocusedItem is Nothing and the Catch
            ' block handles the exception.
            If UCase(System.IO.Path.GetExtension(ListView_DisturbanceList.FocusedItem.Text)) = ".CFF" Then
                HdrFile = DfrFileFolder & "\" & ListView_DisturbanceList.FocusedItem.Text
            Else
                HdrFile = DfrFileFolder & "\" & System.IO.Path.ChangeExtension(ListView_DisturbanceList.FocusedItem.Text, "hdr")
            End If

            ' SampleInterval runs with the same relay, header file, calculation type and mode
            ' before CheckOperation. If it fails, the message is shown and nothing further is
            ' done.
            Result = SampleInterval(ComboBox_RelayObjectList.SelectedItem, HdrFile, "CheckOperation", "Manual")
            If Result <> "OK" Then
                MsgBox(Result, MsgBoxStyle.Exclamation, "DAP 640")
                Exit Function
            End If

            Dim OperationStatus As String = ""
            Dim OperationSampleDFT As Short = 0
            ' A failure here is only reported. The fault-loop labels and the plot below are still
            ' updated.
            Result = CheckOperation(ComboBox_RelayObjectList.SelectedItem, HdrFile, "CheckOperation", "Manual", OperationStatus, OperationSampleDFT)
            If Result <> "OK" Then
                MsgBox(Result, MsgBoxStyle.Exclamation, "DAP 640")
            End If

            ' Get the fault loop for the Zone diagram(= Zone characteristic in Distance relays)
            PlotLoop = ComboBox_FaultLoop.SelectedIndex + 1
            ' The combo index is shifted by one because column 0 of the impedance list views is
            ' not a loop column, e.g. index 0 selects column 1. The DEB label uses PlotLoop_deb,
            ' which is not assigned in this method.
            Label_FaultImpedanceLoopRMS.Text = ListView_ImpedanceRMS.Columns(CInt(PlotLoop)).Text
            Label_FaultImpedanceLoopDFT.Text = ListView_ImpedanceDFT.Columns(CInt(PlotLoop)).Text
            Label_FaultImpedanceLoopDEB.Text = ListView_ImpedanceDEB.Columns(CInt(PlotLoop_deb)).Text

            ' Plot directional characteristic, add impedances and lines
            Result = Plot("")
            ' Plot("") draws the characteristic with the impedances and lines. A non-"OK" result
            ' is shown but not returned.
            If Result <> "OK" Then
                MsgBox(Result, MsgBoxStyle.Exclamation, "DAP 640")
                Exit Function
            End If

        Catch ex As Exception
            ' The log entry is prefixed with the form name and method name, and the exception
            ' message becomes the return value.
            WriteToLogFile(ErrorLogFile, Name & ".CheckOperationInit: " & ex.Message, True)
            CheckOperationInit = ex.Message
        End Try

    End Function

    '''-------------------------------------------------------------------------------
    ''' <summary>
    ''' Check the relay operation. If distance relay the faulted phase and fault location are checked
    ''' </summary>
    '''
    ''' <param name="RelayName"></param>
    ''' <param name="HdrFile"></param>
    ''' <param name="CalcType">
    '''     CalcType:
    '''     CheckOperation 
    '''     </param>
    ''' <param name="Mode">
    '''     Mode:
    '''     AutoRMS
    '''     AutoDFT
    '''     Manual
    ''' </param>
    ''' <param name="OperationStatus"></param>
    ''' <param name="OperationSampleDFT"></param>
    '''
    ''' <returns>
    ''' Returns string
    ''' </returns>
    '''-------------------------------------------------------------------------------

    Public Function CheckOperation(ByVal RelayName As String, ByVal HdrFile As String, ByVal CalcType As String, ByVal Mode As String _
                          , ByRef OperationStatus As String, ByRef OperationSampleDFT As Short) As Object

        ' Assigning Nothing to a Boolean gives False. If neither impedance branch below runs, the
        ' result is treated as "outside".
        Dim IsImpedanceInsideCharacteristic As Boolean = Nothing
        Dim TripSignalFound As Boolean = Nothing
        ' Filled only by the RMS check and not read again in this method.
        Dim OperationSignals(6, 4) As Boolean
        Dim ResultRMS As String = ""
        Dim Phase(4) As String
        Dim FileName As String
        Dim Result As Object
        ' These arrays receive the header tag identifiers from GetHeaderInfo.
        ' FaultLocation(2).identifier names the element that holds the fault loop.
        Dim HeaderGeneral(35) As HDRGeneral
        Dim AnalogChannels(19) As AnalogChannels
        Dim DigitalChannels(7) As DigitalChannels
        Dim FaultLocation(4) As FaultLocation
        Dim EventChannels(4) As EventChannels
        Dim RelaySettings(55) As RelaySettings
        Dim CalculatedData(10) As CalculatedData
        Dim FaultLoop As Short
        Dim Samples As String
        Dim DisturbanceData As New DisturbanceData
        Dim DfrFileFolder As String = ""
        Dim CheckChannelConfig As String = ""
        Dim SubKey As String

        Dim TmlData As New TerminalData

        ' Same convention as the other methods: "OK" unless a step returns a message or throws.
        CheckOperation = "OK"

        Try

            ' Only the automatic modes reset the shared objects and load the operation defaults
            ' with "Auto". Manual mode relies on the state the form already holds.
            If Mode = "AutoRMS" Or Mode = "AutoDFT" Then

                ' Initiates ImpedanceData, FaultInfo, TmlData, Me.FaultDirection , ..
                Result = InitiateObjects()
                If Result <> "OK" Then
                    CheckOperation = Result
                    Exit Function
                End If

                ' Gets the default value from registry
                Result = ReadOperationData(HdrFile, CalcType, "Auto")

                If Result <> "OK" Then
                    CheckOperation = Result
                    Exit Function
                End If
            End If

            ' Get the settings for station
            Dim StationSettings As New StationData

            Result = GetRegistryStationData(StationSettings)
            If Result <> "OK" Then
                CheckOperation = Result
                Exit Function
            End If


            ' If running in service mode the dfr file folder is UserDocDir
            If StationSettings.RunningMode = "3" Then
                ' Service mode takes precedence over Mode. Terminal data always comes from Tml.txt
                ' in the station client folder here.
                DfrFileFolder = InstalledDir & "\" & StationClientFolder + "\" + ComboBox_StationList.SelectedItem.ToString + "\" _
                & ComboBox_ProjectList.SelectedItem.ToString + "\" + ComboBox_RelayObjectList.SelectedItem

                ' Read the terminal data
                FileName = DfrFileFolder & "\Tml.txt"
                Result = ReadTerminalData(FileName, TmlData)
                If Result <> "OK" Then
                    CheckOperation = Result
                    Exit Function
                End If
                ' If mode is "Manual" the dfr file folder is installdir\project\project name\relay name
            ElseIf Mode = "Manual" Then
                ' Manual mode outside service mode reads Tml.txt from
                ' InstalledDir\Project\<project>\<relay>.
                DfrFileFolder = InstalledDir & "\Project\" + ComboBox_ProjectList.SelectedItem.ToString + "\" + ComboBox_RelayObjectList.SelectedItem

                ' Reads the terminal data
                FileName = DfrFileFolder & "\Tml.txt"
                Result = ReadTerminalData(FileName, TmlData)
                If Result <> "OK" Then
                    CheckOperation = Result
                    Exit Function
                End If
            Else
                ' The automatic modes outside service mode get the terminal data by relay name
                ' instead of from a file path.
                Result = GetTmlData(RelayName, TmlData)
                If Result <> "OK" Then
                    CheckOperation = Result
                    Exit Function
                End If
            End If

            ' Must run before ReadFile, because the tag name used for the fault loop comes from
            ' FaultLocation filled here.
            Result = GetHeaderInfo(HeaderGeneral, AnalogChannels, DigitalChannels, FaultLocation, EventChannels, RelaySettings, CalculatedData)
            If Result <> "OK" Then
                CheckOperation = Result
                Exit Function
            End If

            ' Read the fault loop
            Result = ReadFile(HdrFile, "value=", FaultLocation(2).identifier, DisturbanceData.FaultLoop, "Xml")
            ' ReadFile has just read the "value=" attribute of that tag from the XML header into
            ' DisturbanceData.FaultLoop.
            If Result <> "OK" Then
                CheckOperation = Result
                Exit Function
            End If

            ' The fault type is derived from the raw loop code before the code is replaced below.
            Result = FormatFaultType(DisturbanceData.FaultLoop, DisturbanceData.FaultType)
            If Result <> "OK" Then
                CheckOperation = Result
                Exit Function
            End If

            ' InStr returns the 1-based position or 0, and any non-zero value counts as True. A
            ' comma decimal separator is turned into a dot, e.g. "12,5" becomes "12.5".
            Dim Index As Short
            ' In Linux separator for decimals is "."
            Index = InStr(DisturbanceData.FaultLocation, ",")
            If Index Then
                DisturbanceData.FaultLocation = Replace(DisturbanceData.FaultLocation, ",", ".")
            End If

            ' Loop code "7" is replaced by the loop chosen in ComboBox_FaultLoop. For example,
            ' selected index 2 gives loop 3.
            If DisturbanceData.FaultLoop = "7" Then DisturbanceData.FaultLoop = ComboBox_FaultLoop.SelectedIndex + 1

            ' CInt throws on a non-numeric loop code, which the Catch block turns into the
            ' returned message.
            FaultLoop = CInt(DisturbanceData.FaultLoop)

            ' Get samples
            If Mode = "AutoRMS" Or Mode = "AutoDFT" Then
                ' The automatic modes take the sample criterion from terminal data. Manual mode
                ' takes it from the operation-criteria combo box.
                Samples = TmlData.Samples
            Else
                Samples = ComboBox_OperationCriteria.SelectedItem
            End If

            ' AutoRMS, or Manual with the RMS box checked, uses the RMS check. AutoDFT, or Manual
            ' with the box cleared, uses the DFT check. Any other Mode runs neither, leaving the
            ' impedance result False.
            If Mode = "AutoRMS" Or (Mode = "Manual" And CheckBox_CheckOperationRMS.Checked) Then
                ' If RMS selected, take the operation signals on samples during fault and check if impedance is inside characteristic
                Result = CheckAnalyzedDisturbanceVoltageCurrentRMS(FaultLoop, OperationSignals, IsImpedanceInsideCharacteristic)
                If Result <> "OK" Then
                    CheckOperation = Result
                    Exit Function
                End If
            ElseIf Mode = "AutoDFT" Or (Mode = "Manual" And CheckBox_CheckOperationRMS.Checked = False) Then
                ' Take the operation signals on selected operation sample and check if impedance is inside characteristic
                ' Calculated sample is sample on data i.e. excluded the sample in the beginning without data. For sample
                ' in the impedance characteristic table add the missing sample i.e. NumericUpDown_FirstSampleDFT.Value
                Result = CheckAnalyzedDisturbanceVoltageCurrentDFT(FaultLoop, Samples, Mode, IsImpedanceInsideCharacteristic, OperationSampleDFT)
                ' On success the DFT operation sample is written to the DapCalc registry key, so
                ' the value stays available outside this call.
                If Result <> "OK" Then
                    CheckOperation = Result
                    Exit Function
                End If

                SubKey = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO\DapCalc"
                My.Computer.Registry.SetValue(SubKey, "OperationSampleDFT", OperationSampleDFT)
            End If

            Phase(1) = "L"
            Phase(2) = "B"
            Phase(3) = "D"
            Phase(4) = "N"

            ' Check if relay has operated
            '------------------------------
            Result = CheckRelayTripSignals(RelayName, HdrFile, Mode, TripSignalFound)
            ' The trip check runs after the impedance check. Its result is combined with
            ' IsImpedanceInsideCharacteristic below.
            If Result <> "OK" Then
                CheckOperation = Result
                Exit Function
            End If

            ' Four outcomes: inside with trip gives "Yes (in)" in green; inside without trip gives
            ' "No (in)" in red; outside without trip gives "Yes (out)" in green; outside with trip
            ' gives "No (out)" in red. Only AutoDFT with a correct inside result adds the sample,
            ' e.g. "Correct: inside (42)".
            If IsImpedanceInsideCharacteristic = True Then
                If TripSignalFound = True Then
                    ResultRMS = "Yes (in)"
                    If Mode = "AutoDFT" Then
                        OperationStatus = "Correct: inside (" & OperationSampleDFT & ")"
                    Else
                        OperationStatus = "Correct: inside"
                    End If
                    ' Change the text color
                    frmMain.ToolStripStatusLabel3.ForeColor = System.Drawing.Color.Green
                    ' The status strip label and both result labels are set to bold 8-point so the
                    ' coloured verdict stands out.
                    frmMain.ToolStripStatusLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8, System.Drawing.FontStyle.Bold)
                    Label_OperationStatusRMS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8, System.Drawing.FontStyle.Bold)
                    Label_OperationStatusRMS.ForeColor = System.Drawing.Color.Green
                    Label_OperationStatusDFT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8, System.Drawing.FontStyle.Bold)
                    Label_OperationStatusDFT.ForeColor = System.Drawing.Color.Green
                Else
                    ResultRMS = "No (in)"
                    OperationStatus = "Incorrect: inside"
                    ' Change the text color
                    frmMain.ToolStripStatusLabel3.ForeColor = System.Drawing.Color.Red
                    frmMain.ToolStripStatusLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8, System.Drawing.FontStyle.Bold)
                    Label_OperationStatusRMS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8, System.Drawing.FontStyle.Bold)
                    Label_OperationStatusRMS.ForeColor = System.Drawing.Color.Red
                    Label_OperationStatusDFT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8, System.Drawing.FontStyle.Bold)
                    Label_OperationStatusDFT.ForeColor = System.Drawing.Color.Red
                End If
            ElseIf IsImpedanceInsideCharacteristic = False Then
                ' Here the impedance lies outside the characteristic, so operating correctly means
                ' no trip signal was found.
                If TripSignalFound = False Then
                    ResultRMS = "Yes (out)"
                    OperationStatus = "Correct: outside"
                    ' Change the text color
                    frmMain.ToolStripStatusLabel3.ForeColor = System.Drawing.Color.Green
                    frmMain.ToolStripStatusLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8, System.Drawing.FontStyle.Bold)
                    Label_OperationStatusRMS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8, System.Drawing.FontStyle.Bold)
                    Label_OperationStatusRMS.ForeColor = System.Drawing.Color.Green
                    Label_OperationStatusDFT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8, System.Drawing.FontStyle.Bold)
                    Label_OperationStatusDFT.ForeColor = System.Drawing.Color.Green
                Else
                    ResultRMS = "No (out)"
                    OperationStatus = "Incorrect: outside"
                    ' Change the text color
                    frmMain.ToolStripStatusLabel3.ForeColor = System.Drawing.Color.Red
                    frmMain.ToolStripStatusLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8, System.Drawing.FontStyle.Bold)
                    Label_OperationStatusRMS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8, System.Drawing.FontStyle.Bold)
                    Label_OperationStatusRMS.ForeColor = System.Drawing.Color.Red
                    Label_OperationStatusDFT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8, System.Drawing.FontStyle.Bold)
                    Label_OperationStatusDFT.ForeColor = System.Drawing.Color.Red
                End If
            End If

            ' The status bar always shows the short verdict (ResultRMS), whichever check was used.
            frmMain.ToolStripStatusLabel3.Text = "Relay Operation Status: " & ResultRMS

            ' Check operation state
            If Mode = "Manual" Then ListView_DisturbanceList.FocusedItem.SubItems(4).Text = ResultRMS

            ' In Manual mode, the line before this also writes the verdict to column 4 of the
            ' focused disturbance row. Only one result label is filled, chosen by the RMS checkbox
            ' even in the automatic modes, and the other is cleared.
            If CheckBox_CheckOperationRMS.Checked Then
                Label_OperationStatusRMS.Text = ResultRMS
                Label_OperationStatusDFT.Text = ""
            Else
                Label_OperationStatusDFT.Text = ResultRMS
                Label_OperationStatusRMS.Text = ""
            End If

            ' Put right samples for operation sample and sample in the impedance charcateristic text boxes
            Label_ViewSample.Text = 0

            ' 0 means no DFT operation sample, so the label is left blank. Otherwise the
            ' first-sample offset converts a data-sample index to a table row, e.g. 40 + 12 shows
            ' "(52)".
            If OperationSampleDFT = 0 Then
                Label_OperationSample.Text = ""
            Else
                Label_OperationSample.Text = "(" & (OperationSampleDFT + NumericUpDown_FirstSampleDFT.Value) & ")"
            End If

        Catch ex As Exception
            ' Any exception, including from GUI access when a combo box has no selection, is
            ' logged and returned as the message.
            WriteToLogFile(ErrorLogFile, Name & ".CheckOperation: " & ex.Message, True)
            CheckOperation = ex.Message
        End Try

    End Function

    '''-------------------------------------------------------------------------------
    ''' <summary>
    ''' Check if the relay has operated. If distance relay the faulted phase and fault location are checked
    ''' </summary>
    '''
    ''' <param name="RelayName"></param>
    ''' <param name="HdrFile"></param>
    ''' <param name="Mode">
    '''     Mode:
    '''     AutoRMS
    '''     AutoDFT
    '''     Manual
    ''' </param>
    ''' <param name="TripSignalFound"></param>
    '''
    ''' <returns>
    ''' Returns string
    ''' </returns>
    '''-------------------------------------------------------------------------------

    Private Function CheckRelayTripSignals(ByVal RelayName As String, ByVal HdrFile As String, ByVal Mode As String, ByRef TripSignalFound As Boolean) As Object

        Dim TmlData As New TerminalData
        Dim TripSignals As String = ""
        Dim CheckChannelConfig As String
        Dim SignalFields(5) As String
        Dim Event1(3) As String
        Dim Event2(3) As String
        Dim Event3(3) As String
        Dim TripOutput(3) As String
        ' FreeFile reserves the next unused file number when the method starts. It is released by
        ' FileClose on both the normal and the error path.
        Dim FileNo As Integer = FreeFile()
        Dim TripSignalText As String = ""
        Dim Result As Object
        ' The declared size does not matter because Split replaces the array with one element per
        ' configured channel.
        Dim ChannelNoTripSignals(100) As String

        CheckRelayTripSignals = "OK"

        Try

            ' The list is cleared first, so it shows only the signals found in this header file.
            ListView_TripSignals.Items.Clear()

            ' Get the settings for station
            Dim StationSettings As New StationData

            ' Station settings decide whether the channel configuration comes from the station
            ' client folder.
            Result = GetRegistryStationData(StationSettings)
            If Result <> "OK" Then
                CheckRelayTripSignals = Result
                Exit Function
            End If

            ' If running in service mode the dfr file folder is UserDocDir
            If StationSettings.RunningMode = "3" Then
                ' If running in service mode the dfr file folder is UserDocDir
                CheckChannelConfig = InstalledDir & "\" & StationClientFolder + "\" + ComboBox_StationList.SelectedItem.ToString + "\" + ComboBox_ProjectList.SelectedItem.ToString + "\" + ComboBox_RelayObjectList.SelectedItem
            ElseIf Mode = "Manual" Then
                ' Manual mode reads ChannelConfig.txt from the project folder chosen in the combo
                ' boxes.
                CheckChannelConfig = InstalledDir & "\Project\" + ComboBox_ProjectList.SelectedItem.ToString + "\" + ComboBox_RelayObjectList.SelectedItem
            Else
                ' Get the current folder
                Dim SubKey As String = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO"
                ' The automatic modes take the project from the ProjectName registry value and the
                ' relay from the RelayName argument, not from the combo boxes.
                Dim CurrentProject As String = My.Computer.Registry.GetValue(SubKey, "ProjectName", Nothing)
                CheckChannelConfig = InstalledDir & "\Project\" & CurrentProject & "\" & RelayName
            End If

            ' Read the binary channels used for checking the trip signals from the channel configuration file
            CheckChannelConfig = CheckChannelConfig & "\ChannelConfig.txt"
            ' Without a channel configuration no trip channel is known, so the method returns a
            ' message telling the user how to create the file.
            If Not IO.File.Exists(CheckChannelConfig) Then
                CheckRelayTripSignals = "Channel Configuration File for checking trip signals not found !" + vbNewLine + " Click Configuration/Channel Configuration to create a file."
                Exit Function
            End If

            ' Reads the comma-separated channel numbers after "=" on the BinaryChannelTripSignals
            ' line.
            Result = ReadFile(CheckChannelConfig, "=", "BinaryChannelTripSignals", TripSignals, "Txt")
            If Result <> "OK" Then
                CheckRelayTripSignals = Result
                Exit Function
            End If

            ' For example, "3,7" becomes {"3","7"}. Each entry is matched as an exact quoted
            ' channel number below.
            ChannelNoTripSignals = Split(TripSignals, ",")

            ' Read the hdr/rcd file to find out if the relay has operated
            If My.Computer.FileSystem.FileExists(HdrFile) Then
                ' The header file is opened only if it exists. Otherwise the EOF call below raises
                ' an error, and the Catch block returns it as the message.
                FileOpen(FileNo, HdrFile, OpenMode.Input)
            End If

            ' Loop
            TripSignalFound = False

            ' Lines are read one at a time until end of file or an exact "</events>" line, so the
            ' scan stops after the events section.
            Do Until EOF(FileNo)
                TripSignalText = LineInput(FileNo)

                ' The quotes around the number make the match exact, e.g. configured channel "1"
                ' does not match channelno="12". A line matching several configured entries is
                ' added once per match.
                If InStr(TripSignalText, "<event channelno") Then
                    ' Loop
                    For row = 0 To ChannelNoTripSignals.Length - 1
                        If InStr(TripSignalText, "channelno=" & Chr(34) & ChannelNoTripSignals(row) & Chr(34)) Then
                            ' The line is split on a closing quote followed by a space into
                            ' attribute fields. The code depends on the attributes keeping their
                            ' order, with the signal value in field 3.
                            SignalFields = Split(TripSignalText, Chr(34) & " ")

                            ' Get the signal value
                            TripOutput = Split(SignalFields(3), "=")
                            TripOutput(1) = Replace(TripOutput(1), Chr(34), "")

                            ' Get the value
                            If TripOutput(1) = "On" Then
                                ' Relay signal name event channel
                                Event1 = Split(SignalFields(0), "=")
                                Event1(1) = Replace(Event1(1), Chr(34), "")

                                Dim CS = ListView_TripSignals.Items.Add(Event1(1))
                                ' Relay signal name channel number
                                Event2 = Split(SignalFields(2), "=")
                                Event2(1) = Replace(Event2(1), Chr(34), "")
                                CS.SubItems.Add(Event2(1))

                                ' Criteria
                                Event3 = Split(SignalFields(1), "=")
                                Event3(1) = Replace(Event3(1), Chr(34), "")

                                CS.SubItems.Add(Event3(1))
                                CS.SubItems.Add(TripOutput(1))

                                TripSignalFound = True
                            End If
                        End If
                    Next
                ElseIf TripSignalText = "</events>" Then

                    Exit Do
                End If
            Loop

            ' Closes the header file. The Catch block also closes it, so the file number is
            ' released when reading fails.
            FileClose(FileNo)

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Name & ".CheckRelayTripSignals: " & ex.Message, True)
            CheckRelayTripSignals = ex.Message
            FileClose(FileNo)
        End Try

    End Function

#End Region

End Class
