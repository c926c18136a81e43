' Reads relay settings and writes derived data for the relay characteristic form, using the form's
' text boxes and list view as shared state. WriteRelayOperationData resolves the relay's terminal
' data and a calculated fault location, then appends one row per disturbance to a text log.
' CopyRelaySettingDataToPowerSettingData derives the power-system impedance and source fields from
' the relay fault-locator fields. ReadRelaySettingDataDB checks the terminal is reachable, loads a
' parameter-name file, queries the relay database for one setting group, and fills the settings
' list view. Each method returns "OK" or an error message, and stops at the first step that does
' not return "OK".
Imports System.Globalization

Partial Public Class RelayCharacteristic
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends one formatted status line for a disturbance to RelayOperation.txt in the terminal's
    ''' download folder, creating the file with a header block first if it is absent.
    ''' </summary>
    Private Function WriteRelayOperationData(ByVal HdrFile As String, ByVal RelayName As String, ByVal DistData As PublicDeclarations.DisturbanceData, ByVal OperationText As String, ByVal Mode As String) As Object
        Dim RegKey As String = ""
        Dim ProjectName As String = ""
        Dim File_Number As String = ""
        Dim Result As Object
        Dim FaultLocation As String = ""
        Dim FaultResistance As String = ""
        Dim Tdata As PublicDeclarations.TerminalData = Nothing
        Dim FilePath As String
        Dim Stn As PublicDeclarations.StationData

        WriteRelayOperationData = "OK"
        Try
            RegKey = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO"
            ' ProjectName is read only to be printed in the header of a new log file.
            ProjectName = My.Computer.Registry.GetValue(RegKey, "ProjectName", Nothing)

            'Read Registry
            Stn = Nothing
            ' The station data is needed before the bay lookup because its RunningMode decides
            ' which lookup is used.
            Result = GetRegistryStationData(Stn)
            If Result <> "OK" Then
                WriteRelayOperationData = Result
                Exit Function
            End If

            ' In running mode "3", the terminal data is found through the station and project
            ' selected in the combo boxes; in every other mode it is found by relay name alone.
            ' Tdata must be filled here because its DownloadPath gives the output folder.
            If Stn.RunningMode = "3" Then
                'Read selected Baydata
                Result = GetStnData(ComboBox_StationList.SelectedItem, ComboBox_ProjectList.SelectedItem, RelayName, Tdata)
                If Result <> "OK" Then
                    WriteRelayOperationData = Result
                    Exit Function
                End If
            Else
                'Read selected Baydata
                Result = GetTmlData(RelayName, Tdata)
                If Result <> "OK" Then
                    WriteRelayOperationData = Result
                    Exit Function
                End If
            End If

            ' CalculateFaultLocation fills FaultLocation and FaultResistance for the header file.
            ' A failure here ends the method before any file is opened, so no partial line is
            ' written.
            Result = CalculateFaultLocation(RelayName, HdrFile, FaultLocation, FaultResistance, "CalcFaultLocRMS", Mode)
            If Result <> "OK" Then
                WriteRelayOperationData = Result
                Exit Function
            End If

            FilePath = Tdata.DownloadPath & "\RelayOperation.txt"
            File_Number = FreeFile()
            ' The header is written only when the file is created; later calls open in Append mode
            ' and add one data line each.
            If Not My.Computer.FileSystem.FileExists(Tdata.DownloadPath & "\RelayOperation.txt") Then
                FileOpen(File_Number, FilePath, OpenMode.Output)
                PrintLine(File_Number, "********************************************************************************************************************")
                PrintLine(File_Number, "DAP 640 - Project: " & ProjectName)
                PrintLine(File_Number, "Calculated Relay Operation Status for " & RelayName)
                PrintLine(File_Number, "Calculated Fault Location in brackets")
                PrintLine(File_Number, "--------------------------------------------------------------------------------------------------------------------")
                ' The TAB positions 24, 37, 54, 73, 87 and 97 are the column starts. The data line
                ' below uses the same positions so its values sit under these headings.
                PrintLine(File_Number, "Trig Time", TAB(24), "Fault Type", TAB(37), "Fault Location", TAB(54), "Fault Resistance", TAB(73), "Trig Signal", TAB(87), "Status", TAB(97), "File Name")
                PrintLine(File_Number, "--------------------------------------------------------------------------------------------------------------------")
            Else
                FileOpen(File_Number, FilePath, OpenMode.Append)
            End If
            ' The recorded fault location is printed with the newly calculated location in
            ' brackets next to it, matching the header note.
            PrintLine(File_Number, DistData.DateTime, TAB(24), DistData.FaultType, TAB(37), DistData.FaultLocation, " (" & FaultLocation & ")", TAB(54), FaultResistance, TAB(73), DistData.TrigSignal, TAB(87), OperationText, TAB(97), DistData.FileName)
            FileClose(File_Number)
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".WriteRelayOperationData: " & ex.Message, True)
            WriteRelayOperationData = ex.Message
            ' The file number is closed here as well, so a failure after FileOpen does not leave
            ' the file open.
            FileClose(File_Number)
        End Try
    End Function

    ''' <summary>
    ''' Fills the power-setting fields from the relay setting fields. The positive-sequence values
    ''' are copied, and the zero-sequence source values are derived through KN. All decimal text
    ''' written back uses a dot.
    ''' </summary>
    Public Function CopyRelaySettingDataToPowerSettingData(ByVal HdrFile As String) As Object
        Dim Result As Object
        Dim KN As Single
        Dim ComplexKN As PublicDeclarations.ComplexNumber

        CopyRelaySettingDataToPowerSettingData = "OK"
        Try
            ' A field that is empty or holds only "." cannot be converted to a number, so the
            ' method stops with a message before any field is changed.
            If TextBox_R1A.Text = "" Or TextBox_X1A.Text = "" Or TextBox_R1B.Text = "" Or TextBox_X1B.Text = "" Or _
                TextBox_R1A.Text = "." Or TextBox_X1A.Text = "." Or TextBox_R1B.Text = "." Or TextBox_X1B.Text = "." Then
                CopyRelaySettingDataToPowerSettingData = "No Fault Locator Data"
                Exit Function
            End If

            Dim R0L As Single
            Dim X0L As Single

            ' With a comma culture the dot-decimal text is converted to commas first, so the
            ' implicit conversion to Single reads it correctly.
            If digitSeparator = "," Then
                R0L = Replace(TextBox_R0L.Text, ".", ",")
                X0L = Replace(TextBox_X0L.Text, ".", ",")
            Else
                R0L = TextBox_R0L.Text
                X0L = TextBox_X0L.Text
            End If

            ' CalculateComplexKN returns both a complex KN and a magnitude, which is passed by
            ' reference.
            Result = CalculateComplexKN(TextBox_R1L.Text, TextBox_X1L.Text, TextBox_R0L.Text, TextBox_X0L.Text, ComplexKN, KN)
            If Result <> "OK" Then
                CopyRelaySettingDataToPowerSettingData = Result
                Exit Function
            End If
            ' The magnitude from CalculateComplexKN is replaced by the real part of ComplexKN,
            ' which drives the scaling below.
            KN = ComplexKN.Real

            Dim Z0A_X As Single
            Dim Z0B_X As Single

            If digitSeparator = "," Then
                ' The reactance is scaled by (3 * KN + 1). Example: KN 0.5 gives a factor of
                ' 2.5, so X1A 4.00 becomes 10.00. Format rounds the result to two decimals before
                ' it is stored back as Single.
                Z0A_X = Format(CSng(Replace(TextBox_X1A.Text, ".", ",")) * (3 * KN + 1), "#0.00")
                Z0B_X = Format(CSng(Replace(TextBox_X1B.Text, ".", ",")) * (3 * KN + 1), "#0.00")
            Else
                Z0A_X = Format(CSng(TextBox_X1A.Text) * (3 * KN + 1), "#0.00")
                Z0B_X = Format(CSng(TextBox_X1B.Text) * (3 * KN + 1), "#0.00")
            End If

            Dim Z0A_R As Single
            Dim Z0B_R As Single

            ' The zero-sequence resistance keeps the line's zero-sequence X/R ratio. Example:
            ' Z0A_X 10.00 with X0L 3 and R0L 1 gives a ratio of 3, so Z0A_R becomes 3.33.
            Z0A_R = Format(Z0A_X / (CSng(X0L) / CSng(R0L)), "#0.00")
            Z0B_R = Format(Z0B_X / (CSng(X0L) / CSng(R0L)), "#0.00")

            ' Station names get default labels only when station A is blank; station B is then set
            ' as well, whatever it held.
            If TextBox_StationA.Text = "" Then
                TextBox_StationA.Text = "Station A"
                TextBox_StationB.Text = "Station B"
            End If
            ' Positive-sequence source impedances are copied unchanged from the relay's R1/X1
            ' fields for each end.
            TextBox_Z1A_R.Text = TextBox_R1A.Text
            TextBox_Z1A_X.Text = TextBox_X1A.Text
            TextBox_Z1B_R.Text = TextBox_R1B.Text
            TextBox_Z1B_X.Text = TextBox_X1B.Text

            TextBox_Z0A_R.Text = Z0A_R.ToString
            TextBox_Z0A_X.Text = Z0A_X.ToString
            TextBox_Z0B_R.Text = Z0B_R.ToString
            TextBox_Z0B_X.Text = Z0B_X.ToString

            ' The line, parallel-line and P impedance fields all take the same R1L/X1L and R0L/X0L
            ' values. The mutual zero-sequence field takes R0M/X0M.
            TextBox_Z1L_R.Text = TextBox_R1L.Text
            TextBox_Z1L_X.Text = TextBox_X1L.Text
            TextBox_Z0L_R.Text = TextBox_R0L.Text
            TextBox_Z0L_X.Text = TextBox_X0L.Text

            TextBox_Z1LP_R.Text = TextBox_R1L.Text
            TextBox_Z1LP_X.Text = TextBox_X1L.Text
            TextBox_Z0LP_R.Text = TextBox_R0L.Text
            TextBox_Z0LP_X.Text = TextBox_X0L.Text

            TextBox_Z0M_R.Text = TextBox_R0M.Text
            TextBox_Z0M_X.Text = TextBox_X0M.Text

            TextBox_Z1P_R.Text = TextBox_R1L.Text
            TextBox_Z1P_X.Text = TextBox_X1L.Text
            TextBox_Z0P_R.Text = TextBox_R0L.Text
            TextBox_Z0P_X.Text = TextBox_X0L.Text

            ' The four derived values were formatted under the current culture, so their commas
            ' are turned back into dots to keep every field in dot notation.
            If digitSeparator = "," Then
                TextBox_Z0A_R.Text = Replace(TextBox_Z0A_R.Text, ",", ".")
                TextBox_Z0A_X.Text = Replace(TextBox_Z0A_X.Text, ",", ".")
                TextBox_Z0B_R.Text = Replace(TextBox_Z0B_R.Text, ",", ".")
                TextBox_Z0B_X.Text = Replace(TextBox_Z0B_X.Text, ",", ".")
            End If

            ' When the header file exists and ReadCalculatedData succeeds for "RMSfaultImpedance",
            ' the source voltages and S are left as they are. Otherwise they default from the base
            ' values.
            If My.Computer.FileSystem.FileExists(HdrFile) Then
                Result = ReadCalculatedData("RMSfaultImpedance", HdrFile)
                If Result <> "OK" Then
                    TextBox_EA.Text = TextBox_UBase.Text
                    TextBox_EB.Text = TextBox_UBase.Text
                    If digitSeparator = "," Then
                        TextBox_UBase.Text = Replace(TextBox_UBase.Text, ".", ",")
                        TextBox_IBase.Text = Replace(TextBox_IBase.Text, ".", ",")
                    End If
                    ' S is computed as U × I × √3 / 1000. Example: UBase 20 and IBase 1000 give 20
                    ' × 1000 × 1.732 / 1000 = 34.64, shown as "34.6".
                    Dim SBase As Double = (CDbl(TextBox_UBase.Text) * CDbl(TextBox_IBase.Text) * Math.Sqrt(3)) / 1000
                    TextBox_S.Text = Replace(Format(SBase, "#0.0"), ",", ".")
                End If
            Else
                TextBox_EA.Text = TextBox_UBase.Text
                TextBox_EB.Text = TextBox_UBase.Text
                If digitSeparator = "," Then
                    TextBox_UBase.Text = Replace(TextBox_UBase.Text, ".", ",")
                    TextBox_IBase.Text = Replace(TextBox_IBase.Text, ".", ",")
                End If
                Dim SBase As Double = (CDbl(TextBox_UBase.Text) * CDbl(TextBox_IBase.Text) * Math.Sqrt(3)) / 1000
                TextBox_S.Text = Replace(Format(SBase, "#0.0"), ",", ".")
            End If

            ' UBase and IBase were switched to commas only for the CDbl conversions above, and are
            ' restored to dot notation here.
            If digitSeparator = "," Then
                TextBox_UBase.Text = Replace(TextBox_UBase.Text, ",", ".")
                TextBox_IBase.Text = Replace(TextBox_IBase.Text, ",", ".")
            End If

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".CopyRelaySettingDataToPowerSettingData: " & ex.Message, True)
            CopyRelaySettingDataToPowerSettingData = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Loads the relay parameter list and reads the values for one setting group from the relay's
    ''' database into ListView_Characteristic, with columns for headline, parameter name, value and
    ''' index.
    ''' </summary>
    Public Function ReadRelaySettingDataDB(ByVal Project_RelayName As String, ByVal SettingGroup As String) As Object
        Dim FNum As Short
        Dim TmlFile As String = ""
        Dim File As String = ""
        Dim Line As String = ""
        Dim Result As Object
        Dim dbConn As String = ""
        Dim TempTable As DataTable = Nothing
        Dim k As Integer = 0
        Dim ListViewRowItem As ListViewItem = Nothing
        Dim p As Integer = 0
        Dim NumberDecimalSeparator As String
        Dim SelectStr As String
        Dim MpsData(5) As String
        Dim ParameterArray(12, 500) As PublicDeclarations.DistanceProtectionParameterName

        Dim BayParameter(12) As String
        Dim DBParameter(12) As String
        Dim TempArray(500) As PublicDeclarations.DistanceProtectionParameterName

        ReadRelaySettingDataDB = "OK"
        Try
            ' The list view is cleared first, so on any early exit it stays empty rather than
            ' showing data from an earlier read.
            RelayCharacteristicSettings.ListView_Characteristic.Clear()

            Dim TerminalData As PublicDeclarations.TerminalData = PublicDeclarations.EmptyTdataStruct
            Dim VersionList As PublicDeclarations.RelayVersionList
            Dim NewPassword As String
            Dim Database As String
            Dim Table As String
            Dim ParaList As String

            ' The terminal definition is read from the Tml.txt file in the project folder named
            ' after the relay.
            TmlFile = InstalledDir & "\Project\" & Project_RelayName & "\Tml.txt"

            Result = ReadTerminalData(TmlFile, TerminalData)
            If Result <> "OK" Then
                ReadRelaySettingDataDB = Result
                Exit Function
            End If

            Result = ReadTerminalDataPlatform(TerminalData)
            If Result <> "OK" Then
                ReadRelaySettingDataDB = Result
                Exit Function
            End If
            System.Windows.Forms.Application.DoEvents()

            ' The ODBC DSN and DBQ registry entries for "VARDATA" are created from the terminal
            ' data before any database access.
            Result = CreateRegistryDSN("VARDATA", TerminalData)
            If Result <> "OK" Then
                ReadRelaySettingDataDB = Result
                Exit Function
            End If

            Result = CreateRegistryDBQ("VARDATA", TerminalData)
            If Result <> "OK" Then
                ReadRelaySettingDataDB = Result
                Exit Function
            End If

            'Ping Terminal
            Result = PingTerminal(TerminalData, File)
            If Result <> "OK" Then
                ReadRelaySettingDataDB = Result
                Exit Function
            End If
            ' PingTerminal returns its outcome through File. Any value other than "Success" is
            ' reported as a lost connection with the terminal's name and IP address.
            If File <> "Success" Then
                ReadRelaySettingDataDB = "No Connection to " & TerminalData.Name & " (" & TerminalData.IpAddress & ")"
                Exit Function
            End If

            'Open ParameterFile
            ParaList = InstalledDir & "\Modules\" & "Rex670_1.2_ParameterNames.txt"

            FNum = FreeFile()
            If ParaList <> "" Then
                ' Dir returns an empty string when the parameter file does not exist. That case is
                ' reported before FileOpen is tried.
                File = Dir(ParaList, FileAttribute.Normal)
                If File <> "" Then
                    FileOpen(FNum, ParaList, OpenMode.Input)
                Else
                    ReadRelaySettingDataDB = "File not found: " & ParaList
                    Progress.Dispose()
                    Exit Function
                End If
            Else
                ReadRelaySettingDataDB = "File not found: " & ParaList
                Progress.Dispose()
                Exit Function
            End If

            Dim DBParameterCheck As String = ""
            Dim RecNr As Integer = 0
            Dim DBrecNr As Integer = 0
            ' Each non-empty line is split on commas into headline, database parameter name,
            ' displayed parameter name and index. A database name is added to DBParameter only
            ' when it differs from the previous line's, so repeats are collapsed only when they
            ' are on consecutive lines.
            While EOF(FNum) = False
                Line = LineInput(FNum)
                If Line <> "" Then
                    MpsData = Split(Line, ",")
                    TempArray(p).HeadLine = MpsData(0)
                    TempArray(p).DBParameterName = MpsData(1)
                    TempArray(p).RealParameterName = MpsData(2)
                    TempArray(p).Index = MpsData(3)
                    If MpsData(1) <> DBParameterCheck Then
                        DBParameter(k) = MpsData(1)
                        DBParameterCheck = MpsData(1)
                        k = k + 1
                    End If
                    p = p + 1
                End If
            End While
            ' DBrecNr counts the distinct database names to query, and RecNr counts all parameter
            ' lines used for matching later.
            DBrecNr = k
            RecNr = p
            FileClose(FNum)

            Dim SettingGroupNumber As Integer
            ' The setting group is parsed to an integer so that only a number is placed into the
            ' SQL text.
            If Not Integer.TryParse(SettingGroup, SettingGroupNumber) Then
                ReadRelaySettingDataDB = "Invalid Setting Group: " & SettingGroup
                Exit Function
            End If

            SelectStr = "SELECT ObjOid, LineId, SettingGroup, SetValue FROM ObjSettings WHERE ObjOid = '"
            For p = 0 To DBrecNr - 1
                ' Each name is added as an ObjOid condition, with single quotes doubled so the
                ' name stays inside its SQL string literal. Every condition ends with "OR ObjOid =
                ' '".
                SelectStr = SelectStr & Replace(DBParameter(p), "'", "''") & "' AND SettingGroup = " & SettingGroupNumber & "OR ObjOid = '"
            Next
            ' Removes the trailing 13 characters, which are exactly the unused "OR ObjOid = '"
            ' after the last condition.
            SelectStr = Mid(SelectStr, 1, SelectStr.Length - 13)

            Progress.Text = "Connecting to " & TerminalData.Name & " ..."
            Progress.Show()

            'Open VersionListFile and read DatabaseName and Tablename
            VersionList = Nothing
            ' The version list file gives the DSN, user, encrypted password and database details
            ' for this terminal.
            Result = ReadRelayVersionListFile(TerminalData, VersionList)
            If Result <> "OK" Then
                ReadRelaySettingDataDB = Result
                Progress.Dispose()
                Exit Function
            End If

            'Decrypt Password
            NewPassword = ""
            Result = DecryptPassword(VersionList.PWD, NewPassword)
            If Result <> "OK" Then
                ReadRelaySettingDataDB = Result
                Progress.Dispose()
                Exit Function
            End If

            Database = VersionList.Database
            Table = VersionList.Table

            ' The connection uses the DSN created earlier together with the decrypted password.
            dbConn = "dsn=" & VersionList.DSN & ";UID=" & VersionList.UID & ";PWD=" & NewPassword & ";"

            'ReadData
            Result = GetDatabaseTableContent(dbConn, "ObjectSettings", SelectStr, TempTable)
            If Result <> "OK" Then
                ReadRelaySettingDataDB = Result
                Progress.Dispose()
                Exit Function
            End If

            ' A parameter line matches a row when ObjOid equals its database name and LineId
            ' equals its index. Each match adds one list view row, and a parameter line with no
            ' matching row adds nothing.
            For p = 0 To RecNr - 1
                For k = 0 To TempTable.Rows.Count - 1
                    If TempArray(p).DBParameterName = TempTable.Rows(k).Item(0).ToString And TempArray(p).Index = TempTable.Rows(k).Item(1).ToString Then

                        ' The value text from the database uses a dot. Under a comma culture it is
                        ' switched to commas so CSng can parse it, formatted with the "F"
                        ' fixed-point format, then switched back to a dot for display.
                        NumberDecimalSeparator = NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
                        If NumberDecimalSeparator = "," Then
                            TempTable.Rows(k).Item(3) = Replace(TempTable.Rows(k).Item(3), ".", ",")
                        End If
                        TempTable.Rows(k).Item(3) = Format(CSng(TempTable.Rows(k).Item(3)), "F")
                        If NumberDecimalSeparator = "," Then
                            TempTable.Rows(k).Item(3) = Replace(TempTable.Rows(k).Item(3), ",", ".")
                        End If
                        ListViewRowItem = RelayCharacteristicSettings.ListView_Characteristic.Items.Add(TempArray(p).HeadLine)
                        ListViewRowItem.SubItems.Add(TempArray(p).RealParameterName)
                        ListViewRowItem.SubItems.Add(TempTable.Rows(k).Item(3).ToString)
                        ListViewRowItem.SubItems.Add(TempArray(p).Index)

                    End If
                Next
            Next

            ' The progress window shown before the database steps is disposed on success and on
            ' every later failure path, including the exception handler.
            Progress.Dispose()

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".ReadRelaySettingDataDB: " & ex.Message, True)
            ReadRelaySettingDataDB = ex.Message
            Progress.Dispose()
            FileClose(FNum)
        End Try
    End Function

End Class
