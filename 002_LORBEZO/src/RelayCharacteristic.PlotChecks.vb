' Handles the events that load a chosen disturbance record and switch between plot views on the
' relay characteristic form. Clicking a record clears every plot option and result list, works out
' the setting and disturbance file paths from the station running mode and the combo selections,
' and reads the setting data. If settings are found, it records the setting file in the registry,
' reads the operation data, and prepares the axes and derived parameters. The checkbox handlers
' clear one group of plot options when the other is picked, then redraw through Plot, sharing the
' selected loop PlotLoop across calls. Helpers report success with the string "OK"; any other
' return value is shown to the user as the message.
Imports System.Math
Imports System.IO


Partial Public Class RelayCharacteristic
    Inherits System.Windows.Forms.Form


#Region "Form Events"

    ''' <summary>
    ''' Runs the full load sequence for the clicked disturbance row. Each step must return "OK"
    ''' before the next one runs, and the first failure shows its message and returns. The order
    ''' matters because later steps read what earlier ones fill in: station data, then terminal
    ''' data, then file paths, then setting data, then operation data, then axes and parameters.
    ''' </summary>
    Private Sub ListView_DisturbanceList_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView_DisturbanceList.MouseClick

        'This flag is needed to interrupt the application operation in case of error
        Dim returnFlag As Boolean = False
        ' Holds either the string "OK" or an error text from a helper, and is compared and shown
        ' as a string.
        Dim retval As Object
        Dim terminalData As New TerminalData
        '---> This flag is set if the setting data are missing
        Dim missingParDetected As Boolean = False
        Dim tripSignals As String = ""
        Dim argArray() As String, argArrayPar() As String
        Dim dpcFileName As String, distFileName As String, setRelayParFileName As String, tripSigFileName As String
        Dim parIndex As Integer
        Dim repStr As String = """"
        Dim parameterName As String, ValueStr As String
        Dim stationData As New StationData
        Dim dstParFileName As String
        Dim dpcFilePath As String
        Dim distFilePath As String
        Dim path As String
        Dim parFilePath As String
        Dim myGraph As Graphics
        Dim regPath As String
        Dim regKeyPath As String

        Dim Value As String

        ' Any exception thrown in the load sequence, such as no focused row or no selected combo
        ' item, lands in the Catch block, where it is logged and shown.
        Try
            '---> Just return if the check mark "Read distrubance file at load disturbance file" is not checked
            If Me.Checkbox_ReadDistusbanceFile.Checked = False Then
                ' With the option unchecked, clicking a row does nothing at all, so earlier plots
                ' and lists stay as they are.
                Exit Sub
            End If
            '**************************
            'Station data setting
            retval = GetRegistryStationData(stationData)
            If retval <> "OK" Then
                MsgBox(retval, MsgBoxStyle.Exclamation, "DAP 640")
                Exit Sub
            End If
            '**************************
            'Reset all plotting flags because a data set manipulation is requested
            CheckBox_PlotFaultImpedance.Checked = False
            ' Unchecking a box raises its CheckedChanged handler only if the box was checked.
            ' Several of those handlers call Plot or clear other boxes, so this reset can redraw a
            ' few times before every plot mode ends up off for the new record.
            CheckBox_PlotCalculatedCharacteristic.Checked = False
            CheckBox_PlotStaticCharacteristic.Checked = False
            CheckBox_PlotVoltageCurrentSamplesDFT.Checked = False
            CheckBox_PlotImpedanceSamplesDFT.Checked = False
            CheckBox_CheckOperationDFT.Checked = False
            CheckBox_CalculateFaultLocationDFT.Checked = False
            CheckBox_PlotCalculatedFaultLocationDFT.Checked = False

            Label_OperationStatusDFT.Text = ""
            Label_OperationSample.Text = ""
            Label_ViewSample.Text = ""

            CheckBox_PlotImpedanceValueRMS.Checked = False

            Label_FaultImpedanceLoopRMS.Text = ""

            CheckBox_CheckOperationRMS.Checked = False
            CheckBox_CalculateFaultLocationRMS.Checked = False
            CheckBox_PlotVoltageCurrentSamplesTime.Checked = False
            CheckBox_PlotBothUI.Checked = False
            CheckBox_ViewPoints.Checked = False
            CheckBox_PlotVoltageCurrentSamplesDFTTime.Checked = False
            CheckBox_PlotBothUIDFT.Checked = False
            CheckBox_ViewPointsDFT.Checked = False

            ListView_OperationStatusRMS.Items.Clear()
            ListView_OperationStatusDFT.Items.Clear()
            ListView_CalculatedFaultLocationDFT.Items.Clear()
            ListView_TripSignals.Items.Clear()

            '************************************************************************
            '----> READ Relay Setting Parameters
            dpcFileName = System.IO.Path.ChangeExtension(ListView_DisturbanceList.FocusedItem.Text, ".dpc")
            distFileName = System.IO.Path.ChangeExtension(ListView_DisturbanceList.FocusedItem.Text, ".hdr")

            GroupBox_DistanceProtectionSettings.Text = "Relay Setting Data  (" & dpcFileName & ")"
            GroupBox_PowerSystem.Text = "Power System Data  (" & dpcFileName & ")"

            dpcFilePath = ""
            distFilePath = ""

            ' Running mode "3" looks for files in the station client tree (station\project\relay
            ' object) and reads Tml.txt there only for the terminal data. The other modes read
            ' Tml.txt from the project folder and then switch to the terminal's download folder.
            If stationData.RunningMode = "3" Then
                ' SelectedItem.ToString throws if no station or project is selected; the Catch
                ' block reports it.
                dpcFilePath = InstalledDir & "\" & StationClientFolder & "\" & ComboBox_StationList.SelectedItem.ToString & "\" & ComboBox_ProjectList.SelectedItem.ToString & "\" & _
                              ComboBox_RelayObjectList.SelectedItem
                parFilePath = dpcFilePath & "\Tml.txt"
                retval = ReadTerminalData(parFilePath, terminalData)
                If retval <> "OK" Then
                    MsgBox(retval, MsgBoxStyle.Exclamation, "DAP 640")
                    Exit Sub
                End If
            Else
                dpcFilePath = InstalledDir & "\Project\" & ComboBox_ProjectList.SelectedItem.ToString & "\" & ComboBox_RelayObjectList.SelectedItem
                parFilePath = dpcFilePath & "\Tml.txt"
                retval = ReadTerminalData(parFilePath, terminalData)
                If retval <> "OK" Then
                    MsgBox(retval, MsgBoxStyle.Exclamation, "DAP 640")
                    Exit Sub
                End If

                ' From here on the setting file and the disturbance file are both looked up in the
                ' download folder, not in the project folder that held Tml.txt.
                dpcFilePath = terminalData.DownloadPath
            End If
            ' For example, a download folder "D:\Dl" and a row "R1.cfg" give "D:\Dl\R1.dpc".
            setRelayParFileName = dpcFilePath & "\" & dpcFileName

            ' UCase makes the extension test case-insensitive. For a ".cfg" row, the matching
            ' ".hdr" file is used as the disturbance file ("R1.CFG" becomes "...\R1.hdr"); any
            ' other row is used by its own name.
            If UCase(System.IO.Path.GetExtension(ListView_DisturbanceList.FocusedItem.Text)) = ".CFG" Then
                distFilePath = dpcFilePath & "\" & System.IO.Path.ChangeExtension(ListView_DisturbanceList.FocusedItem.Text, ".hdr")
            Else
                distFilePath = dpcFilePath & "\" & ListView_DisturbanceList.FocusedItem.Text
            End If

            '**********************************
            'read the parameter name of the relay according to the type

            regPath = InstalledDir & "\Modules\RelaySettingParameterNames_" & terminalData.RelayVersion & ".txt"


            ' Both arrays get indices 0 to 50, which is 51 slots. argArrayPar is filled by
            ' FillArgumentArrayValues before CalculateRERL_XEXL reads it.
            ReDim argArray(50)
            parIndex = 0
            ReDim argArrayPar(50)
            repStr = Chr(34)
            Value = ""
            ' The return value reports read errors, while Value separately tells whether setting
            ' data was found. Only Value = "OK" continues to the calculation steps.
            retval = ReadRelaySettingData(ComboBox_ProjectList.SelectedItem + "\" + ComboBox_RelayObjectList.SelectedItem, distFilePath, "Manual", Value)
            If retval <> "OK" Then
                MsgBox(retval, MsgBoxStyle.Exclamation, "DAP 640")
                Exit Sub
            End If

            ' When no settings are found, only running modes "4" and "3" get a hint on where to
            ' download them; other modes return silently.
            If Value = "OK" Then
                '*********************************************
                ' Distance Line for Calculation
                ' 11.02.2009
                '*********************************************

                regKeyPath = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO\DapCalc"
                ' Passes the setting file path to the calculation module through the registry. A
                ' refused write throws and is handled by the Catch block.
                My.Computer.Registry.SetValue(regKeyPath, "InputFile", setRelayParFileName)

                ' InStr returns 0 when the text is absent. On a "Recorded Samples" tab the data is
                ' read in "Normal" mode; on any other tab it is read in "CheckOperation" mode.
                If InStr(TabControl_CalculatedData.SelectedTab.Text, "Recorded Samples") <> 0 Then
                    retval = ReadOperationData(distFilePath, "Normal", "Manual")
                    If retval <> "OK" Then
                        MsgBox(retval, MsgBoxStyle.Exclamation, "DAP 640")
                        ' Each early exit inside this block disposes Progress itself, because
                        ' returning here skips the Dispose call after the Try block.
                        Progress.Dispose()
                        Exit Sub
                    End If
                Else
                    retval = ReadOperationData(distFilePath, "CheckOperation", "Manual")
                    If retval <> "OK" Then
                        MsgBox(retval, MsgBoxStyle.Exclamation, "DAP 640")
                        Progress.Dispose()
                        Exit Sub
                    End If
                End If

                '************************************************
                PlotLoop = Me.ComboBox_FaultLoop.SelectedIndex + 1
                ' The loop combo is zero-based while column 0 of the impedance lists is not a
                ' loop, so the index is shifted by one. SelectedIndex 0 picks column 1; with
                ' nothing selected (-1) the result is column 0.
                Label_FaultImpedanceLoopRMS.Text = ListView_ImpedanceRMS.Columns(CInt(PlotLoop)).Text
                Label_FaultImpedanceLoopDFT.Text = ListView_ImpedanceDFT.Columns(CInt(PlotLoop)).Text
                ' Uses PlotLoop_deb, which this handler does not set, so the DEB label keeps its
                ' previously chosen loop.
                Label_FaultImpedanceLoopDEB.Text = ListView_ImpedanceDEB.Columns(CInt(PlotLoop_deb)).Text

                'Set the charcteristic graphics area
                myGraph = Nothing
                ' CreateAxis is given no existing graphics object and returns "OK" once the
                ' characteristic area is drawn. A failure here is treated as critical.
                retval = CreateAxis(myGraph, True)
                If retval <> "OK" Then
                    MsgBox(retval, MsgBoxStyle.Critical, "DAP 640")
                    Progress.Dispose()
                    Exit Sub
                End If

                ' Derives the zone 1 line percentage from the zone 1 reactance and Z1 percent
                ' boxes in "Default" mode before the RE/RL and XE/XL calculation.
                retval = Me.ZLperCent("", TextBox_DistanceZone1X1.Text, "", "", TextBox_Z1perCentZone1.Text, "Default")
                If retval <> "OK" Then
                    MsgBox(retval, MsgBoxStyle.Exclamation, "DAP 640")
                    Progress.Dispose()
                    Exit Sub
                End If


                ValueStr = ""

                'Calculates RE-RL & XE-XL parameters  
                retval = FillArgumentArrayValues(argArrayPar)
                If retval <> "OK" Then
                    MsgBox(retval, MsgBoxStyle.Exclamation, "DAP 640")
                    Progress.Dispose()
                    Exit Sub
                End If
                ' Must run after FillArgumentArrayValues because it reads argArrayPar; ValueStr
                ' starts empty for this call.
                retval = CalculateRERL_XEXL(ValueStr, argArrayPar)
                If retval <> "OK" Then
                    MsgBox(retval, MsgBoxStyle.Exclamation, "DAP 640")
                    Progress.Dispose()
                    Exit Sub
                End If
            Else
                If stationData.RunningMode = "4" Then
                    MsgBox("No Setting Data could be found !" & ControlChars.NewLine & "Click Configuration/Remote Functions/Download Setting Data from Relay to download setting data or manually type the data in the text boxes and then save.", MsgBoxStyle.Exclamation, "DAP 640")
                ElseIf stationData.RunningMode = "3" Then
                    MsgBox("No Setting Data could be found !" & ControlChars.NewLine & "Click Configuration/Remote Functions/Download Setting Data from Server to download setting data or manually type the data in the text boxes and then save.", MsgBoxStyle.Exclamation, "DAP 640")
                End If
            End If

        Catch ex As Exception
            ' The log entry is prefixed with the form and handler name so the failing step can be
            ' traced.
            WriteToLogFile(ErrorLogFile, Me.Name & ".ListView_DisturbanceList_MouseClick: " & ex.Message, True)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "DAP 640")
        End Try

        ' Reached after normal completion, after the "no settings" branch, and after a caught
        ' exception. The early returns inside the Value = "OK" branch dispose Progress before
        ' leaving.
        Progress.Dispose()

    End Sub
    ''' <summary>
    ''' Clicking any row redraws with the current PlotLoop; the clicked row itself is not read here.
    ''' </summary>
    Private Sub ListView_ImpedanceRMS_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView_ImpedanceRMS.MouseClick
        Dim retval As Object


        retval = Plot("")
        If retval <> "OK" Then
            MsgBox(retval, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Selects the loop to plot from the clicked column header. Column 0 is ignored. Clicking
    ''' column 3 sets PlotLoop to "3" and copies that header into the RMS label before redrawing.
    ''' </summary>
    Private Sub ListView_ImpedanceRMS_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView_ImpedanceRMS.ColumnClick
        Dim retval As Object

        PlotLoop = e.Column.ToString
        If PlotLoop = "0" Then
            Exit Sub
        End If
        Label_FaultImpedanceLoopRMS.Text = ListView_ImpedanceRMS.Columns(CInt(PlotLoop)).Text
        retval = Plot("")
        If retval <> "OK" Then
            MsgBox(retval, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Fault impedance, calculated characteristic and static characteristic belong to the
    ''' impedance-plane group. Turning any of them on or off clears every voltage/current and
    ''' fault-location view, each of which may raise its own handler, and then redraws.
    ''' </summary>
    Private Sub CheckBox_PlotFaultImpedance_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_PlotFaultImpedance.CheckedChanged
        Dim retval As Object

        CheckBox_PlotVoltage.Checked = False
        CheckBox_PlotCurrent.Checked = False
        CheckBox_PlotVoltageCurrentSamplesTime.Checked = False
        CheckBox_PlotBothUI.Checked = False
        CheckBox_PlotVoltageCurrentSamplesDFTTime.Checked = False
        CheckBox_PlotBothUIDFT.Checked = False
        CheckBox_PlotVoltageCurrentSamplesDFT.Checked = False
        CheckBox_PlotCalculatedFaultLocationDFT.Checked = False

        retval = Plot("")
        If retval <> "OK" Then
            MsgBox(retval, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same exclusion as the fault impedance box: clears all time-sample and DFT views before the
    ''' redraw.
    ''' </summary>
    Private Sub CheckBox_PlotCalculatedCharacteristic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_PlotCalculatedCharacteristic.CheckedChanged
        Dim retval As Object

        CheckBox_PlotVoltage.Checked = False
        CheckBox_PlotCurrent.Checked = False
        CheckBox_PlotVoltageCurrentSamplesTime.Checked = False
        CheckBox_PlotBothUI.Checked = False
        CheckBox_PlotVoltageCurrentSamplesDFTTime.Checked = False
        CheckBox_PlotBothUIDFT.Checked = False
        CheckBox_PlotVoltageCurrentSamplesDFT.Checked = False
        CheckBox_PlotCalculatedFaultLocationDFT.Checked = False

        retval = Plot("")
        If retval <> "OK" Then
            MsgBox(retval, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same exclusion as the other impedance-plane boxes, so the static characteristic is never
    ''' drawn together with a sample plot.
    ''' </summary>
    Private Sub CheckBox_PlotStaticCharacteristic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_PlotStaticCharacteristic.CheckedChanged
        Dim retval As Object

        CheckBox_PlotVoltage.Checked = False
        CheckBox_PlotCurrent.Checked = False
        CheckBox_PlotVoltageCurrentSamplesTime.Checked = False
        CheckBox_PlotBothUI.Checked = False
        CheckBox_PlotVoltageCurrentSamplesDFTTime.Checked = False
        CheckBox_PlotBothUIDFT.Checked = False
        CheckBox_PlotVoltageCurrentSamplesDFT.Checked = False
        CheckBox_PlotCalculatedFaultLocationDFT.Checked = False

        retval = Plot("")
        If retval <> "OK" Then
            MsgBox(retval, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Toggling this box does nothing by itself; its state is only read when a disturbance row is
    ''' clicked.
    ''' </summary>
    Private Sub Checkbox_ReadDistusbanceFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Checkbox_ReadDistusbanceFile.CheckedChanged

    End Sub

    ''' <summary>
    ''' Turning superimposition off resets the overlay count and restores the default colours, red
    ''' for impedance and blue for the characteristic, so the next plot starts fresh.
    ''' </summary>
    Private Sub CheckBox_Superimpose_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_Superimpose.CheckedChanged
        If CheckBox_Superimpose.Checked = False Then
            CountSuperImpose = 0
            MyImpedanceDialog.Color = Color.Red
            MyCharacteristicDialog.Color = Color.Blue
        End If
    End Sub

    ''' <summary>
    ''' The voltage view clears the impedance-plane group and resets the scale before drawing. If
    ''' the scale reset fails, Plot is not called.
    ''' </summary>
    Private Sub CheckBox_PlotVoltage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_PlotVoltage.CheckedChanged
        Dim retval As Object

        CheckBox_PlotFaultImpedance.Checked = False
        CheckBox_PlotCalculatedCharacteristic.Checked = False
        CheckBox_PlotStaticCharacteristic.Checked = False

        retval = SetDefaultScale()
        If retval <> "OK" Then
            MsgBox(retval, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
        
        retval = Plot("")
        If retval <> "OK" Then
            MsgBox(retval, MsgBoxStyle.Exclamation, "DAP 640")
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as the voltage box: clear the impedance-plane boxes, reset the scale, then
    ''' redraw only if the reset succeeded.
    ''' </summary>
    Private Sub CheckBox_PlotCurrent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_PlotCurrent.CheckedChanged
        Dim retval As Object

        CheckBox_PlotFaultImpedance.Checked = False
        CheckBox_PlotCalculatedCharacteristic.Checked = False
        CheckBox_PlotStaticCharacteristic.Checked = False

        retval = SetDefaultScale()
        If retval <> "OK" Then
            MsgBox(retval, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
        retval = Plot("")
        If retval <> "OK" Then
            MsgBox(retval, MsgBoxStyle.Exclamation, "DAP 640")
        End If
    End Sub

    ''' <summary>
    ''' A selected loop of 7 is replaced by loop 1 before the time-sample plot is drawn. The
    ''' impedance-plane group is then cleared and the scale reset before the redraw.
    ''' </summary>
    Private Sub CheckBox_PlotVoltageCurrentSamplesTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_PlotVoltageCurrentSamplesTime.CheckedChanged
        Dim retval As Object

        If PlotLoop = 7 Then
            PlotLoop = 1
        End If

        CheckBox_PlotFaultImpedance.Checked = False
        CheckBox_PlotCalculatedCharacteristic.Checked = False
        CheckBox_PlotStaticCharacteristic.Checked = False

        retval = SetDefaultScale()
        If retval <> "OK" Then
            MsgBox(retval, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
        retval = Plot("")
        If retval <> "OK" Then
            MsgBox(retval, MsgBoxStyle.Exclamation, "DAP 640")
        End If
    End Sub

    ''' <summary>
    ''' Shares the time-sample handler, so showing both voltage and current follows the same loop
    ''' reset, exclusion and scale steps.
    ''' </summary>
    Private Sub CheckBox_PlotBothUI_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_PlotBothUI.CheckedChanged
        CheckBox_PlotVoltageCurrentSamplesTime_CheckedChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Showing or hiding sample points changes only the marks, so the handler just redraws without
    ''' a scale reset.
    ''' </summary>
    Private Sub CheckBox_ViewPoints_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_ViewPoints.CheckedChanged
        Dim retval As Object

        retval = Plot("")
        If retval <> "OK" Then
            MsgBox(retval, MsgBoxStyle.Exclamation, "DAP 640")
        End If
    End Sub

    ''' <summary>
    ''' DFT counterpart of the time-sample handler: replaces loop 7 with 1, clears the
    ''' impedance-plane group, resets the scale and redraws.
    ''' </summary>
    Private Sub CheckBox_PlotVoltageCurrentSamplesDFTTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_PlotVoltageCurrentSamplesDFTTime.CheckedChanged
        Dim retval As Object

        If PlotLoop = 7 Then
            PlotLoop = 1
        End If

        CheckBox_PlotFaultImpedance.Checked = False
        CheckBox_PlotCalculatedCharacteristic.Checked = False
        CheckBox_PlotStaticCharacteristic.Checked = False

        retval = SetDefaultScale()
        If retval <> "OK" Then
            MsgBox(retval, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
        retval = Plot("")
        If retval <> "OK" Then
            MsgBox(retval, MsgBoxStyle.Exclamation, "DAP 640")
        End If
    End Sub

    ''' <summary>
    ''' Delegates to the DFT time-sample handler, so both views go through one path.
    ''' </summary>
    Private Sub CheckBox_PlotBothUIDFT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_PlotBothUIDFT.CheckedChanged
        CheckBox_PlotVoltageCurrentSamplesDFTTime_CheckedChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Only the DFT point marks change, so the handler just redraws.
    ''' </summary>
    Private Sub CheckBox_ViewPointsDFT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_ViewPointsDFT.CheckedChanged
        Dim retval As Object

        retval = Plot("")
        If retval <> "OK" Then
            MsgBox(retval, MsgBoxStyle.Exclamation, "DAP 640")
        End If
    End Sub

    ''' <summary>
    ''' Replaces loop 7 with 1 so the RMS label can read a valid column, then redraws. No scale
    ''' reset is done here.
    ''' </summary>
    Private Sub CheckBox_PlotImpedanceValueRMS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_PlotImpedanceValueRMS.CheckedChanged
        Dim retval As Object

        If PlotLoop = 7 Then
            PlotLoop = 1
        End If

        Label_FaultImpedanceLoopRMS.Text = ListView_ImpedanceRMS.Columns(CInt(PlotLoop)).Text
        retval = Plot("")
        If retval <> "OK" Then
            MsgBox(retval, MsgBoxStyle.Exclamation, "DAP 640")
        End If
    End Sub

    ''' <summary>
    ''' Clears the DFT voltage/current and fault-location views only while the DFT impedance-samples
    ''' box is checked. The DEB label follows PlotLoop_deb, not PlotLoop.
    ''' </summary>
    Private Sub CheckBox_PlotImpedanceSamplesDEB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim retval As Object
        If CheckBox_PlotImpedanceSamplesDFT.Checked = True Then
            CheckBox_PlotVoltageCurrentSamplesDFT.Checked = False
            CheckBox_PlotCalculatedFaultLocationDFT.Checked = False
        End If
        Label_FaultImpedanceLoopDEB.Text = ListView_ImpedanceDEB.Columns(CInt(PlotLoop_deb)).Text
        retval = Plot("")
        If retval <> "OK" Then
            MsgBox(retval, MsgBoxStyle.Exclamation, "DAP 640")
        End If
    End Sub

    ''' <summary>
    ''' The exclusions and the loop 7 to 1 reset apply only when the box is checked. The scale reset
    ''' and the redraw run on both check and uncheck.
    ''' </summary>
    Private Sub CheckBox_PlotVoltageCurrentSamplesDFT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_PlotVoltageCurrentSamplesDFT.CheckedChanged
        Dim retval As Object

        If CheckBox_PlotVoltageCurrentSamplesDFT.Checked = True Then
            CheckBox_PlotCalculatedFaultLocationDFT.Checked = False
            CheckBox_PlotImpedanceSamplesDFT.Checked = False

            CheckBox_PlotFaultImpedance.Checked = False
            CheckBox_PlotCalculatedCharacteristic.Checked = False
            CheckBox_PlotStaticCharacteristic.Checked = False
            CheckBox_PlotCalculatedFaultLocationDFT.Checked = False

            If PlotLoop = 7 Then
                PlotLoop = 1
            End If

            Label_FaultImpedanceLoopDFT.Text = ListView_ImpedanceDFT.Columns(CInt(PlotLoop)).Text

        End If
        ' Plot runs only after a successful scale reset; otherwise only the scale error is shown.
        retval = SetDefaultScale()
        If retval <> "OK" Then
            MsgBox(retval, MsgBoxStyle.Exclamation, "DAP 640")
        Else
            retval = Plot("")
            If retval <> "OK" Then
                MsgBox(retval, MsgBoxStyle.Exclamation, "DAP 640")
            End If
        End If

    End Sub
#End Region


End Class
