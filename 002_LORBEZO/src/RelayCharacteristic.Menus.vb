' Handles the form's menu commands: saving the settings and power system data, running the power
' system calculation, capturing the plot, choosing colours, and fetching setting or channel files
' from a server or from the relay. Almost every handler follows one pattern: a helper returns the
' string "OK" or an error text, and any other value is shown in a message box and ends the
' handler. The download handlers fill a TerminalData through GetStnData, and its DownloadPath and
' RootURL decide where files land locally and which server path is requested, with the project and
' relay combo box selections forming both paths. The relay download adds a remote login check, a
' relay-side request, a rename of the returned file and a re-read of the disturbance header.
Imports System.IO

Partial Public Class RelayCharacteristic
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves through SaveInputFile in "MenuSave" mode, which differs from the Save As handler below
    ''' only in that mode string.
    ''' </summary>
    Private Sub SaveSettingsDataFileToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveSettingsDataFileToolStripMenuItem.Click

        ' Left at its default until SaveInputFile runs; it is only read after that call, to decide
        ' whether to confirm the save.
        Dim sResponse As [DialogResult]
        ' Declared Object, so the comparison with "OK" below is late-bound and works on whatever
        ' text the helper returns.
        Dim Status As Object
        Status = SaveInputFile(InputFile, "MenuSave", sResponse)

        If Status <> "OK" Then
            MsgBox(Status, MsgBoxStyle.Exclamation, "DAP 640")
            Return
        End If

        ' A status of "OK" with a response other than OK ends the handler with no message at all.
        If sResponse = DialogResult.OK Then
            MsgBox("Relay Settings and Power System Data saved", MsgBoxStyle.Information, "DAP 640")
        End If

    End Sub
    ''' <summary>
    ''' Same flow as the plain save, with "SaveAs" passed as the mode instead of "MenuSave".
    ''' </summary>
    Private Sub SaveSettingsDataFileAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveSettingsDataFileAsToolStripMenuItem.Click

        Dim sResponse As [DialogResult]
        Dim Status As Object
        Status = SaveInputFile(InputFile, "SaveAs", sResponse)

        If Status <> "OK" Then
            MsgBox(Status, MsgBoxStyle.Exclamation, "DAP 640")
            Return
        End If

        If sResponse = DialogResult.OK Then
            MsgBox("Relay Settings and Power System Data saved", MsgBoxStyle.Information, "DAP 640")
        End If

    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Disposing the form closes it.
        Dispose()
    End Sub
    Private Sub PowerSystemCalculationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PowerSystemCalculationToolStripMenuItem.Click
        ' Any non-"OK" text from the calculation is shown as a warning.
        Dim Status As Object = PowerSystemCalculation()
        If Status <> "OK" Then
            MsgBox(Status, MsgBoxStyle.Exclamation, "DAP 640")
            Return
        End If
    End Sub
    Private Sub CapturePlottingImageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CapturePlottingImageToolStripMenuItem.Click
        Dim Status As Object = CapturePlottingImage()
        If Status <> "OK" Then
            MsgBox(Status, MsgBoxStyle.Exclamation, "DAP 640")
            Return
        End If
    End Sub
    Private Sub SetImpedanceColorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetImpedanceColorToolStripMenuItem.Click
        Dim Status As Object
        Status = SetImpedanceColor()
        If Status <> "OK" Then
            MsgBox(Status, MsgBoxStyle.Exclamation, "DAP 640")
            Return
        End If
    End Sub
    Private Sub SetCharacteristicColorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetCharacteristicColorToolStripMenuItem.Click
        Dim Status As Object
        Status = SetCharacteristicColor()
        If Status <> "OK" Then
            MsgBox(Status, MsgBoxStyle.Exclamation, "DAP 640")
            Return
        End If
    End Sub
    ''' <summary>
    ''' Opens the channel configuration form modally, so this form waits until it is closed.
    ''' </summary>
    Private Sub ChannelConfigurationToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChannelConfigurationToolStripMenuItem1.Click
        ChannelConfiguration.ShowDialog()
    End Sub
    ''' <summary>
    ''' Fetches RelaySettingsBase.dpc from the server into the local download folder and loads it
    ''' into the form.
    ''' </summary>
    Private Sub DownloadSettingDataFromServerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DownloadSettingDataFromServerToolStripMenuItem.Click

        Dim sResponse As MsgBoxResult
        Dim Status As Object
        Dim DownLoadAddress As New TerminalData

        Try
            sResponse = MsgBox("Download Setting Data from Server ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Connect to Server")
            If sResponse = MsgBoxResult.No Then
                Return
            End If

            ' Only the relay list is checked, although the message also names the station list.
            If ComboBox_RelayObjectList.SelectedItem = vbNullString Then
                MsgBox("Select first an item in Station List and Relay Object List", MsgBoxStyle.Exclamation, "DAP 640")
                Return
            End If

            ' Fills DownLoadAddress with the local DownloadPath and the server RootURL for the
            ' selected station, project and relay; the checks and the download below depend on it.
            Status = GetStnData(ComboBox_StationList.SelectedItem, ComboBox_ProjectList.SelectedItem, ComboBox_RelayObjectList.SelectedItem, DownLoadAddress)

            If Status <> "OK" Then
                MsgBox(Status, MsgBoxStyle.Exclamation, "DAP 640")
                Return
            End If

            ' An existing local file is only replaced after the user agrees; answering No leaves
            ' it untouched.
            If My.Computer.FileSystem.FileExists(DownLoadAddress.DownloadPath & "\RelaySettingsBase.dpc") = True Then
                sResponse = MsgBox("Setting Data file already exits !" & vbCrLf & "Overwrite ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "DAP 640")
                If sResponse = MsgBoxResult.No Then
                    Return
                End If
            End If

            ' The request path is RootURL followed by project, relay and file name; for project
            ' "P1" and relay "R7" it ends in "P1/R7/RelaySettingsBase.dpc".
            Status = Download(DownLoadAddress.RootURL + ComboBox_ProjectList.SelectedItem + "/" + ComboBox_RelayObjectList.SelectedItem + "/RelaySettingsBase.dpc", DownLoadAddress)
            ' A failed download shows its message but does not return, so the read below still
            ' runs against whatever RelaySettingsBase.dpc is already in the download folder.
            If Status <> "OK" Then
                MsgBox("No Setting Data File (RelaySettingsBase.dpc) could be found on Server !" & vbCrLf & "Click Configuration/Remote Functions/Download Setting Data from Relay to download the file. ", MsgBoxStyle.Exclamation, "Connect to Server")
            Else
                MsgBox("Downloading Setting Data from Server completed !", MsgBoxStyle.Exclamation, "DAP 640")
            End If

            ' Loads the downloaded settings file into the form's calculation input data.
            Status = ReadDapCalcInputData(DownLoadAddress.DownloadPath & "\RelaySettingsBase.dpc", "")
            If Status <> "OK" Then
                MsgBox(Status, MsgBoxStyle.Exclamation, "DAP 640")
                Return
            End If

        Catch ex As Exception
            ' The log entry is prefixed with the form name and handler name so the source of the
            ' exception can be found.
            WriteToLogFile(ErrorLogFile, Name & ".DownloadSettingDataFromServerToolStripMenuItem_Click: " & ex.Message, True)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "DAP 640")

        End Try

    End Sub
    ''' <summary>
    ''' Same steps as the settings download, but for ChannelConfig.txt, and the file is only
    ''' downloaded, not read into the form.
    ''' </summary>
    Private Sub DownloadChannelDataFromSeverToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DownloadChannelDataFromSeverToolStripMenuItem.Click

        Dim sResponse As MsgBoxResult
        Dim Status As Object
        Dim DownLoadAddress As New TerminalData

        Try

            sResponse = MsgBox("Download Channel Data from Server ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Connect to Server")
            If sResponse = MsgBoxResult.No Then
                Return
            End If

            If ComboBox_RelayObjectList.SelectedItem = vbNullString Then
                MsgBox("Select first an item in Station List and Relay Object List", MsgBoxStyle.Exclamation, "DAP 640")
                Return
            End If

            Status = GetStnData(ComboBox_StationList.SelectedItem, ComboBox_ProjectList.SelectedItem, ComboBox_RelayObjectList.SelectedItem, DownLoadAddress)

            If Status <> "OK" Then
                MsgBox(Status, MsgBoxStyle.Exclamation, "DAP 640")
                Return
            End If

            If My.Computer.FileSystem.FileExists(DownLoadAddress.DownloadPath & "\ChannelConfig.txt") = True Then
                sResponse = MsgBox("Channel Data file already exits !" & vbCrLf & "Overwrite ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "DAP 640")
                If sResponse = MsgBoxResult.No Then
                    Return
                End If
            End If

            Status = Download(DownLoadAddress.RootURL + ComboBox_ProjectList.SelectedItem + "/" + ComboBox_RelayObjectList.SelectedItem + "/ChannelConfig.txt", DownLoadAddress)
            ' Unlike the settings download, a failure here returns at once.
            If Status <> "OK" Then
                MsgBox("No Channel Configuration File (ChannelConfig.txt) could be found on Server !" & vbCrLf & "Click Configuration/Channel Configuration to create a file.", MsgBoxStyle.Exclamation, "DAP 640")
                Return
            End If
            MsgBox("Downloading Channel Data from Server completed !", MsgBoxStyle.Exclamation, "DAP 640")

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Name & ".DownloadChannelDataFromSeverToolStripMenuItem_Click: " & ex.Message, True)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "DAP 640")

        End Try


    End Sub
    ''' <summary>
    ''' Gets the settings of the relay that recorded the focused disturbance file. Running mode "4"
    ''' reads them locally and redraws the axes; other modes ask the relay through a remote call,
    ''' download the result, rename it to RelaySettingsBase.dpc, load it, and save a copy named
    ''' after the disturbance file.
    ''' </summary>
    Private Sub DownloadSettingDataFromRelayToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DownloadSettingDataFromRelayToolStripMenuItem.Click

        Dim sResponse As MsgBoxResult
        Dim Status As Object
        Dim DownLoadAddress As New TerminalData

        Dim SpaComData As New SpaComData
        Dim TcpComData As New TcpComData
        Dim CentralFtpServerData As New CentralFtpServerData

        Dim level As Integer
        Dim ServerRootPath As String = ""
        Dim Password As String = ""
        Dim HdrFileName As String = ""
        Dim UseFileTransfer As Boolean = False
        Dim OpenTerminal As Boolean = False
        Dim ErrMsg As String = ""
        ' Default setting group passed to the relay when no header file is present locally.
        Dim SettingGroup As String = "1"
        Dim NewDpcFileName As String
        Dim NewDpcFilePath As String
        Dim StationData As New StationData

        Try
            ' Read first, because RunningMode decides both how the relay selection is validated
            ' and which download path is taken.
            Status = GetRegistryStationData(StationData)
            If Status <> "OK" Then
                MsgBox(Status, MsgBoxStyle.Exclamation, "DAP 640")
                Return
            End If

            sResponse = MsgBox("Download Setting Data from Relay ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Connect to Relay")
            If sResponse = MsgBoxResult.No Then
                Return
            End If

            ' In mode "3" an empty selection counts as missing; in other modes the combo box
            ' placeholder text "Select a Relay" does.
            If StationData.RunningMode = "3" Then
                If ComboBox_RelayObjectList.SelectedItem = vbNullString Then
                    MsgBox("Select first an item in Relay Object List", MsgBoxStyle.Exclamation, "DAP 640")
                    Return
                End If
            ElseIf ComboBox_RelayObjectList.Text = "Select a Relay" Then
                MsgBox("Select first an item in Relay Object List", MsgBoxStyle.Exclamation, "DAP 640")
                Return
            End If

            ' A disturbance file counts as selected when any list item has focus; FocusedItem
            ' below relies on this.
            Dim selected As Boolean = False
            For intIndex As Integer = 0 To ListView_DisturbanceList.Items.Count - 1
                If ListView_DisturbanceList.Items(intIndex).Focused = True Then selected = True
            Next
            If selected = False Then
                MsgBox("No Disturbance file selected", MsgBoxStyle.Exclamation, "DAP 640")
                Return
            End If

            ' The header file shares the disturbance file's name; "fault01.cfg" gives
            ' "fault01.hdr".
            HdrFileName = Path.ChangeExtension(ListView_DisturbanceList.FocusedItem.Text, ".hdr")

            ' Mode "4" builds the folder from InstalledDir instead of GetStnData and never shows
            ' the Progress form.
            If StationData.RunningMode = "4" Then
                DownLoadAddress.DownloadPath = InstalledDir + "\Project\" + ComboBox_ProjectList.SelectedItem.ToString + "\" + ComboBox_RelayObjectList.SelectedItem

                If My.Computer.FileSystem.FileExists(DownLoadAddress.DownloadPath & "\RelaySettingsBase.dpc") = True Then
                    sResponse = MsgBox("Setting Data file already exits !" & vbCrLf & "Overwrite ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "DAP 640")
                    If sResponse = MsgBoxResult.No Then
                        Return
                    End If
                End If

                ' Reads the settings for "project\relay" from the header in the local folder,
                ' passing "Database" as the source.
                Status = ReadRelaySettingData(ComboBox_ProjectList.SelectedItem + "\" + ComboBox_RelayObjectList.SelectedItem, DownLoadAddress.DownloadPath & "\" & HdrFileName, "Database", ServerRootPath)

                If Status <> "OK" Then
                    MsgBox(Status, MsgBoxStyle.Exclamation, "DAP 640")
                    Return
                End If

                Dim CrossHairZone1 As Graphics = Nothing
                ' Redraws the axes with the loaded settings; no Graphics object is passed in.
                Status = CreateAxis(CrossHairZone1, True)
                If Status <> "OK" Then
                    MsgBox(Status, MsgBoxStyle.Critical, "DAP 640")
                    Return
                Else
                    ' Both plot check boxes are disabled after a local load.
                    CheckBox_PlotFaultImpedance.Enabled = False
                    CheckBox_PlotCalculatedCharacteristic.Enabled = False
                    MsgBox("Downloading Setting Data from Relay completed !", MsgBoxStyle.Exclamation, "DAP 640")
                End If
                Return
            End If

            ' From here every early return disposes the Progress form so it does not stay open.
            Progress.Show()

            Status = GetStnData(ComboBox_StationList.SelectedItem, ComboBox_ProjectList.SelectedItem, ComboBox_RelayObjectList.SelectedItem, DownLoadAddress)
            If Status <> "OK" Then
                MsgBox(Status, MsgBoxStyle.Exclamation, "DAP 640")
                Progress.Dispose()
                Return
            End If
            ' The progress caption shows the relay's IP address taken from the station data.
            Progress.Text = "Connecting to " & DownLoadAddress.IpAddress & " ..."

            If My.Computer.FileSystem.FileExists(DownLoadAddress.DownloadPath & "\RelaySettingsBase.dpc") = True Then
                sResponse = MsgBox("Setting Data file already exits !" & vbCrLf & "Overwrite ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "DAP 640")
                If sResponse = MsgBoxResult.No Then
                    Progress.Dispose()
                    Return
                End If
            End If

            '
            ' Read the header file (.hdr) 
            Dim HdrFilePath As String = DownLoadAddress.DownloadPath & "\" & HdrFileName
            ' The header is read here only if it is already in the download folder; SettingGroup
            ' starts as "1" and takes the header's setting group. The second read after the .dpc
            ' is loaded passes an empty string instead.
            If My.Computer.FileSystem.FileExists(HdrFilePath) = True Then
                Status = ReadHdrSettingData(HdrFilePath, SettingGroup, "", "")
                If Status <> "OK" Then
                    MsgBox(Status, MsgBoxStyle.Exclamation, "DAP 640")
                    Progress.Dispose()
                    Return
                End If
            End If

            ' A login failure is only reported; access is decided by the level check below.
            Status = CheckRemoteLogin("", UseFileTransfer, level, Password)
            If Status <> "OK" Then
                MsgBox(Status, MsgBoxStyle.Exclamation, "DAP 640")
            End If

            ' Only a level above 1 may ask the relay for its settings; anything else ends with
            ' "Access is denied".
            If level > 1 Then
                ' The argument is "project\relay" followed by a comma and the setting group, so the
                ' relay-side call receives the group of the first header read.
                Status = frmMain.RemoteFunctionsClient("RemoteRelaySettings", ComboBox_ProjectList.SelectedItem + "\" + ComboBox_RelayObjectList.SelectedItem + "," + SettingGroup, ErrMsg)
                If Status <> "OK" Then
                    MsgBox(Status, MsgBoxStyle.Exclamation, "DAP 640")
                    Progress.Dispose()
                    Return
                End If
            Else
                MsgBox("Access is denied !", MsgBoxStyle.Exclamation, "DAP 640")
                Progress.Dispose()
                Return
            End If

            ' Fetches the client copy that the remote call is expected to have placed under
            ' project/relay on the server.
            Status = Download(DownLoadAddress.RootURL + ComboBox_ProjectList.SelectedItem + "/" + ComboBox_RelayObjectList.SelectedItem + "/RelaySettingsBaseClient.dpc", DownLoadAddress)
            If Status <> "OK" Then
                MsgBox("RelaySettingsBaseClient.dpc file not found on Server", MsgBoxStyle.Exclamation, "DAP 640")
                Progress.Dispose()
                Return
            Else
                ' The old base file is deleted first so that the rename below has a free target
                ' name.
                If My.Computer.FileSystem.FileExists(DownLoadAddress.DownloadPath & "\RelaySettingsBase.dpc") = True Then
                    My.Computer.FileSystem.DeleteFile(DownLoadAddress.DownloadPath & "\RelaySettingsBase.dpc")
                End If

                ' The rename only runs if the client file exists locally, so RelaySettingsBase.dpc
                ' is the freshly downloaded data.
                If My.Computer.FileSystem.FileExists(DownLoadAddress.DownloadPath & "\RelaySettingsBaseClient.dpc") = True Then
                    Rename(DownLoadAddress.DownloadPath & "\RelaySettingsBaseClient.dpc", DownLoadAddress.DownloadPath & "\RelaySettingsBase.dpc")
                End If
            End If

            ' Loads the renamed file into the form's calculation input data.
            Status = ReadDapCalcInputData(DownLoadAddress.DownloadPath & "\RelaySettingsBase.dpc", "")
            If Status <> "OK" Then
                MsgBox(Status, MsgBoxStyle.Exclamation, "DAP 640")
                Progress.Dispose()
                Return
            End If

            '
            ' Read the header file (.hdr) 
            Status = ReadHdrSettingData(HdrFilePath, "", "", "")
            ' This second header read uses an empty setting group, after the .dpc data is loaded,
            ' and now runs whether or not the header file exists.
            If Status <> "OK" Then
                MsgBox(Status, MsgBoxStyle.Exclamation, "DAP 640")
                Progress.Dispose()
                Return
            End If

            '   Change the file name and save the file on downloaded folder
            NewDpcFileName = Path.ChangeExtension(ListView_DisturbanceList.FocusedItem.Text, ".dpc")
            ' The copy takes the disturbance file's name with a .dpc extension; "fault01.cfg"
            ' gives "fault01.dpc" in the download folder.
            NewDpcFilePath = DownLoadAddress.DownloadPath & "\" & NewDpcFileName
            ' Writes the current input data, including what the header read set, to that copy in
            ' "Save" mode.
            Status = WriteDapCalcInputdata(NewDpcFilePath, "Save")
            If Status <> "OK" Then
                MsgBox(Status, MsgBoxStyle.Exclamation, "Remote Relay Settings")
                Progress.Dispose()
                Return
            End If

            MsgBox("Downloading Setting Data from Relay completed !", MsgBoxStyle.Exclamation, "DAP 640")

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Name & ".DownloadSettingDataFromRelayToolStripMenuItem_Click: " & ex.Message, True)
            ' The Progress form is disposed here as well, since an exception can happen after it
            ' was shown.
            Progress.Dispose()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "DAP 640")

        End Try
    End Sub
End Class
