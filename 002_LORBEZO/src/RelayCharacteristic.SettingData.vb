' Loads relay setting data into the form from a setting header file, a database, an XRIO file or
' previously saved .dpc input files, and writes the loaded data back out as .dpc files.
' ReadRelaySettingData resolves the setting group and the relay object folder, whose layout
' depends on the station running mode read from the registry. It then picks a source by Mode and
' by which files exist, copies the relay settings into the power system settings and saves through
' SaveInputFile. ReadRelaySettingDataClient takes the database path for a given project and saves
' to a client base file. Each method returns the string "OK" on success or an error message, and
' caught exceptions are also logged.
Imports System.Diagnostics.FileVersionInfo
Imports System.Data.OleDb
Imports System.Math
Imports System.IO
Partial Public Class RelayCharacteristic
    Inherits System.Windows.Forms.Form

#Region " Declarations and Methods"

    ''' <summary>
    ''' Writes the form data to a .dpc file through WriteDapCalcInputdata and returns "OK" or the
    ''' error text. With Mode "SaveAs" or an empty FileName, the user first picks the path in a
    ''' dialog opened in the relay object folder. The chosen path is stored in the registry and in
    ''' InputFile, and the group box titles are updated. Result hands the dialog outcome back to the
    ''' caller.
    ''' </summary>
    Private Function SaveInputFile(ByVal FileName As String, ByVal Mode As String, ByRef Result As DialogResult) As Object
        Dim InputData As New TerminalData
        Dim InitialDirectory As String = ""
        Dim ReturnValue As Object
        Dim ReturnStatus As Object = "OK"
        Try
            If Mode = "SaveAs" Or FileName = "" Then
                Dim Station As New PublicDeclarations.StationData
                Dim Key As String

                ReturnValue = GetRegistryStationData(Station)
                If ReturnValue <> "OK" Then
                    MsgBox(ReturnValue, MsgBoxStyle.Exclamation, "DAP 640")
                    ' The caller gets "OK" here although nothing was written; the message box is
                    ' the only report of the registry failure.
                    Return ReturnStatus
                End If

                ' Running mode "3" nests relay folders under the station client folder by selected
                ' station, project and relay object; other modes use the Project folder without
                ' the station level, so project P1 and relay R1 give InstalledDir\Project\P1\R1.
                If Station.RunningMode = "3" Then
                    InitialDirectory = InstalledDir + "\" + StationClientFolder + "\" + ComboBox_StationList.SelectedItem.ToString + "\" + _
                                        ComboBox_ProjectList.SelectedItem.ToString + "\" + ComboBox_RelayObjectList.SelectedItem
                Else
                    InitialDirectory = InstalledDir + "\Project\" + ComboBox_ProjectList.SelectedItem.ToString + "\" + ComboBox_RelayObjectList.SelectedItem
                End If

                SaveFileDialog1.Title = "Save Data File"
                SaveFileDialog1.InitialDirectory = InitialDirectory
                SaveFileDialog1.Filter = "Input Files (*.dpc)|*.dpc|All files |*.*"
                SaveFileDialog1.FileName = "RelaySettingsBase.dpc"
                Result = SaveFileDialog1.ShowDialog()

                ' Cancelling returns before the registry value and InputFile change, so the
                ' previously remembered input file stays in effect.
                If Result = Windows.Forms.DialogResult.Cancel Then
                    Return ReturnStatus
                End If
                FileName = SaveFileDialog1.FileName
                Key = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO\DapCalc"
                ' Persisting the chosen path lets later sessions find the last used input file.
                My.Computer.Registry.SetValue(Key, "InputFile", FileName)
                InputFile = FileName

                ReturnValue = WriteDapCalcInputdata(FileName, Mode)
                If ReturnValue <> "OK" Then
                    ReturnStatus = ReturnValue
                Else
                    ' The titles change only after a successful write, so they name the file that
                    ' actually holds the data.
                    GroupBox_DistanceProtectionSettings.Text = "Relay Setting Data  (" + Path.GetFileName(InputFile) + ")"
                    GroupBox_PowerSystem.Text = "Power System Data  (" + Path.GetFileName(InputFile) + ")"
                End If
            Else
                ' A plain save to a known name skips the dialog, the registry and the titles, and
                ' leaves Result untouched.
                ReturnValue = WriteDapCalcInputdata(FileName, Mode)
                If ReturnValue <> "OK" Then
                    ReturnStatus = ReturnValue
                End If
            End If

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name + ".SaveInputFile: " + ex.Message, True)
            ReturnStatus = ex.Message
        End Try
        Return ReturnStatus
    End Function

    ''' <summary>
    ''' Fills the form with the settings of the selected relay object and saves them as .dpc files.
    ''' The return value carries errors, while Status carries the load outcome: "OK" when settings
    ''' were loaded, or a message when no source exists.
    ''' </summary>
    Public Function ReadRelaySettingData(ByVal Project_RelayName As String, ByVal HdrFile As String, ByVal Mode As String, ByRef Status As String) As Object
        Dim ReturnValue As Object
        Dim SettingGroup As String = ""
        Dim ItemResult As DialogResult
        Dim InputData As New TerminalData
        ' Holds 51 entries (indexes 0 to 50), shared by the header and XRIO readers and
        ' FillTextBoxes.
        Dim ParameterValue(50) As String
        Dim RelayVersionNumber As String = ""
        Dim StationUnitName As String = ""
        Dim ReturnStatus As Object = "OK"
        Try
            ReturnValue = InitiateObjects()
            If ReturnValue <> "OK" Then
                Return ReturnValue
            End If

            Dim RelaySettingBase As String

            ' An existing header file supplies the setting group, and its version and station unit
            ' outputs are discarded; without one, the combo box gives the group and the fault type
            ' is reset to the first entry.
            If My.Computer.FileSystem.FileExists(HdrFile) Then
                Dim DummyRelayVersion As String = ""
                Dim DummyStationUnit As String = ""
                ReturnValue = ReadHdrSettingData(HdrFile, SettingGroup, DummyRelayVersion, DummyStationUnit)
                If ReturnValue <> "OK" Then
                    Return ReturnValue
                End If
            Else
                SettingGroup = ComboBox_SettingGroup.SelectedItem
                ComboBox_FaultType.SelectedIndex = 0
            End If

            Dim Station As New PublicDeclarations.StationData

            ReturnValue = GetRegistryStationData(Station)
            If ReturnValue <> "OK" Then
                Return ReturnValue
            End If

            RelaySettingBase = ""
            ' The same folder rule as in SaveInputFile applies; Tml.txt there supplies the
            ' terminal data, including the relay version.
            If Station.RunningMode = "3" Then
                RelaySettingBase = InstalledDir + "\" + StationClientFolder + "\" + ComboBox_StationList.SelectedItem.ToString + "\" + _
                    ComboBox_ProjectList.SelectedItem.ToString + "\" + ComboBox_RelayObjectList.SelectedItem
                Dim TerminalFile As String = RelaySettingBase + "\Tml.txt"

                ReturnValue = ReadTerminalData(TerminalFile, InputData)
                If ReturnValue <> "OK" Then
                    Return ReturnValue
                End If
            Else
                RelaySettingBase = InstalledDir + "\Project\" + ComboBox_ProjectList.SelectedItem.ToString + "\" + ComboBox_RelayObjectList.SelectedItem
                Dim TerminalFile As String = RelaySettingBase + "\Tml.txt"
                ReturnValue = ReadTerminalData(TerminalFile, InputData)
                If ReturnValue <> "OK" Then
                    Return ReturnValue
                End If
            End If

            Dim RioFile As String = System.IO.Path.ChangeExtension(HdrFile, ".rio")
            ' The .dpc file sits beside the header file, so C:\x\R1.hdr gives C:\x\R1.dpc.
            Dim DpcFile As String = System.IO.Path.ChangeExtension(HdrFile, ".dpc")
            Dim SettingDataBaseFile = RelaySettingBase + "\RelaySettingsBase.dpc"
            ' The major version picks the family: "1.5" gives "1", while "2.0" or "10.1" give "2".
            ' A non-numeric first part makes CInt throw, which ends in the Catch.
            Dim ChoppedVersion As String() = Strings.Split(InputData.RelayVersion, ".")
            If CInt(ChoppedVersion(0)) < 2 Then
                RelayVersionNumber = "1"
            Else
                RelayVersionNumber = "2"
            End If

            ' ReadRelaySettingDataHdr may replace this sentinel; the branches below test it to see
            ' whether the header held settings.
            Status = "No Settings"

            If Mode <> "Database" And Mode <> "Xrio" Then
                ReturnValue = ReadRelaySettingDataHdr(HdrFile, ParameterValue, StationUnitName, Status)
                If ReturnValue <> "OK" Then
                    Return ReturnValue
                End If
            End If

            ' Database mode applies to version 1 relays only. For version 2 the header was not
            ' read either, so Status stays "No Settings" and loading falls through to the .dpc
            ' files.
            If Mode = "Database" And RelayVersionNumber = "1" Then

                ReturnValue = ReadRelaySettingDataDB(Project_RelayName, SettingGroup)
                If ReturnValue <> "OK" Then
                    Return ReturnValue
                End If
                ' The four calculations run in this order after the database load, and the first
                ' failure stops the chain.
                ReturnValue = FaultLocator()
                If ReturnValue <> "OK" Then
                    Return ReturnValue
                End If
                ReturnValue = DistanceZones()
                If ReturnValue <> "OK" Then
                    Return ReturnValue
                End If
                ReturnValue = Direction()
                If ReturnValue <> "OK" Then
                    Return ReturnValue
                End If
                ReturnValue = PhaseSelection()
                If ReturnValue <> "OK" Then
                    Return ReturnValue
                End If

                Status = "OK"

            ElseIf Mode = "Xrio" Then

                Dim ParamNameFile As String = InstalledDir + "\Modules\RelaySettingParameterNames_" + InputData.RelayVersion + ".txt"
                Dim OpenedXrioFile As String = ""

                ReturnValue = ReadXrioFile(ParameterValue, ItemResult)
                If ReturnValue <> "OK" Then
                    Return ReturnValue
                End If
                ' A cancelled XRIO dialog returns "OK" with Status still "No Settings", so nothing
                ' is copied or saved.
                If ItemResult = Windows.Forms.DialogResult.Cancel Then
                    Return ReturnStatus
                End If
                ReturnValue = FillTextBoxes(ParameterValue, HdrFile, "Xrio", StationUnitName)
                If ReturnValue <> "OK" Then
                    Return ReturnValue
                End If

                Status = "OK"

            ElseIf Status <> "No Settings" Then

                ReturnValue = FillTextBoxes(ParameterValue, HdrFile, "Hdr", StationUnitName)
                If ReturnValue <> "OK" Then
                    Return ReturnValue
                End If

                Status = "OK"
            ElseIf My.Computer.FileSystem.FileExists(DpcFile) Then
                ' Read Input Data
                ReturnValue = ReadDapCalcInputData(DpcFile, "")
                If ReturnValue <> "OK" Then
                    Return ReturnValue
                End If
                Status = "OK"
            ElseIf My.Computer.FileSystem.FileExists(SettingDataBaseFile) Then
                ' Read Input Data
                ReturnValue = ReadDapCalcInputData(RelaySettingBase + "\RelaySettingsBase.dpc", "")
                If ReturnValue <> "OK" Then
                    Return ReturnValue
                End If
                Status = "OK"
            Else
                ' The return value is still "OK" here, so callers must inspect Status to learn
                ' that nothing was loaded.
                Status = "No Setting Data could be found !"
                Return ReturnStatus
            End If

            ' Every branch that reaches this point has set Status to "OK", so the copy and save
            ' follow each successful load, including a reload from a .dpc file.
            If Not Status = "No Settings" Or (Mode = "Database" And RelayVersionNumber = "1") Or Mode = "Xrio" Then

                ReturnValue = CopyRelaySettingDataToPowerSettingData(HdrFile)
                If ReturnValue <> "OK" Then
                    Return ReturnValue
                End If

                ' The base file is written only when it is missing, so the first loaded settings
                ' stay as the base; the per-header .dpc is rewritten on every load.
                If Not My.Computer.FileSystem.FileExists(SettingDataBaseFile) Then
                    ReturnValue = SaveInputFile(SettingDataBaseFile, "Save", ItemResult)
                    If ReturnValue <> "OK" Then
                        ReturnStatus = ReturnValue
                    End If
                End If

                ' Save errors do not stop the method; an error from either save is returned, the
                ' later one taking precedence.
                ReturnValue = SaveInputFile(DpcFile, "Save", ItemResult)
                If ReturnValue <> "OK" Then
                    ReturnStatus = ReturnValue
                End If
            End If

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name + ".ReadRelaySettingData: " + ex.Message, True)
            ReturnStatus = ex.Message
        End Try
        Return ReturnStatus
    End Function

    ''' <summary>
    ''' Loads the settings for Project_RelayName and SettingGroup from the database without header
    ''' files or registry lookups. It then runs the same four calculations and copies the relay
    ''' settings into the power system settings. Finally it overwrites RelaySettingsBaseClient.dpc
    ''' in that project's folder and returns "OK" or the first error.
    ''' </summary>
    Public Function ReadRelaySettingDataClient(ByVal Project_RelayName As String, ByVal SettingGroup As String) As Object
        Dim ReturnValue As Object = "OK"
        Dim ItemResult As DialogResult
        Dim InputData As New TerminalData
        Try
            ReturnValue = InitiateObjects()

            If ReturnValue <> "OK" Then
                Return ReturnValue
            End If

            ' For Project_RelayName "P1" the target is
            ' InstalledDir\Project\P1\RelaySettingsBaseClient.dpc.
            Dim RelaySettingBase As String = InstalledDir + "\Project\" + Project_RelayName + "\RelaySettingsBaseClient.dpc"

            ReturnValue = ReadRelaySettingDataDB(Project_RelayName, SettingGroup)
            If ReturnValue <> "OK" Then
                Return ReturnValue
            End If

            ReturnValue = FaultLocator()
            If ReturnValue <> "OK" Then
                Return ReturnValue
            End If

            ReturnValue = DistanceZones()
            If ReturnValue <> "OK" Then
                Return ReturnValue
            End If

            ReturnValue = Direction()
            If ReturnValue <> "OK" Then
                Return ReturnValue
            End If

            ReturnValue = PhaseSelection()
            If ReturnValue <> "OK" Then
                Return ReturnValue
            End If

            ' An empty header name is passed because this path has no header file.
            ReturnValue = CopyRelaySettingDataToPowerSettingData("")
            If ReturnValue <> "OK" Then
                Return ReturnValue
            End If

            ' A non-empty name with "Save" makes SaveInputFile write directly without showing a
            ' dialog.
            ReturnValue = SaveInputFile(RelaySettingBase, "Save", ItemResult)
            If ReturnValue <> "OK" Then
                Return ReturnValue
            End If


        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name + ".ReadRelaySettingDataClient: " + ex.Message, True)
            ReturnValue = ex.Message
        End Try
        Return ReturnValue
    End Function

#End Region
End Class
