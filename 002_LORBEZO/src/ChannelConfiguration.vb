''' <summary>
''' Edits ChannelConfig.txt of the relay chosen in RelayCharacteristic, in the relay's download
''' folder beside its records: AnalogueChannelPhaseConfig (the channel numbers of UL1, UL2, UL3,
''' IL1, IL2, IL3, IN and optionally eight R/X pairs of impedance channels), ActivateImpedanceChannelLimit
''' (1 or 0) and BinaryChannelTripSignals (the binary channel numbers of the trip signals).
''' </summary>
Public Class ChannelConfiguration

    ''' <summary>
    ''' Holds the path found by GetConfigFile during Load, and Button_OK_Click writes to it. If the
    ''' lookup fails it stays empty, which is why Load then disables OK.
    ''' </summary>
    Private ConfigFile As String = ""

    Private Sub ChannelConfiguration_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The path is built from the current selection in the RelayCharacteristic form, so that
        ' form must have a project and a relay selected before this dialog opens.
        Dim Answer As Object = GetConfigFile(ConfigFile)
        If Answer <> "OK" Then
            MsgBox(Answer, MsgBoxStyle.Exclamation, "DAP 640")
            Button_OK.Enabled = False
            Exit Sub
        End If
        Label_File.Text = ConfigFile
        ' Value is reset before each read, so a read that does not set it leaves an empty field
        ' rather than the previous key's text.
        Dim Value As Object = ""
        ReadFile(ConfigFile, "=", "AnalogueChannelPhaseConfig", Value, "Txt")
        TextBox_AnalogueChannelPhaseConfig.Text = Trim(Value)
        Value = ""
        ReadFile(ConfigFile, "=", "ActivateImpedanceChannelLimit", Value, "Txt")
        ' The box is checked only for exactly "1" after trimming; any other text, such as "true"
        ' or "yes", leaves it unchecked.
        CheckBox_ActivateImpedanceChannelLimit.Checked = (Trim(Value) = "1")
        Value = ""
        ReadFile(ConfigFile, "=", "BinaryChannelTripSignals", Value, "Txt")
        TextBox_BinaryChannelTripSignals.Text = Trim(Value)
    End Sub

    ''' <summary>The relay's ChannelConfig.txt: its download folder, the relay folder on a station client.</summary>
    Private Function GetConfigFile(ByRef FileName As String) As Object
        Try
            If RelayCharacteristic.ComboBox_ProjectList.SelectedItem Is Nothing Or RelayCharacteristic.ComboBox_RelayObjectList.SelectedItem Is Nothing Then
                Return "Select first an item in Relay Object List"
            End If
            Dim Station As New StationData
            Dim Answer As Object = GetRegistryStationData(Station)
            If Answer <> "OK" Then Return Answer
            Dim RelayFolder As String
            ' In running mode "3" the file sits directly in the station client's relay folder. In
            ' any other mode it sits in the download path that the relay's Tml.txt stores, so a
            ' failed Tml.txt read stops the lookup.
            If Station.RunningMode = "3" Then
                RelayFolder = InstalledDir & "\" & StationClientFolder & "\" & RelayCharacteristic.ComboBox_StationList.SelectedItem.ToString & "\" &
                    RelayCharacteristic.ComboBox_ProjectList.SelectedItem.ToString & "\" & RelayCharacteristic.ComboBox_RelayObjectList.SelectedItem.ToString
                FileName = RelayFolder & "\ChannelConfig.txt"
            Else
                RelayFolder = InstalledDir & "\Project\" & RelayCharacteristic.ComboBox_ProjectList.SelectedItem.ToString & "\" & RelayCharacteristic.ComboBox_RelayObjectList.SelectedItem.ToString
                Dim Tdata As TerminalData = EmptyTdataStruct
                Answer = ReadTerminalData(RelayFolder & "\Tml.txt", Tdata)
                If Answer <> "OK" Then Return Answer
                FileName = Tdata.DownloadPath & "\ChannelConfig.txt"
            End If
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".GetConfigFile: " & ex.Message, True)
            Return ex.Message
        End Try
        Return "OK"
    End Function

    Private Sub Button_OK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_OK.Click
        ' Spaces are removed before the split, so "1, 2,3" gives three items. An empty box gives
        ' one empty item and fails the count check. The entries are not checked to be numbers.
        Dim Channels() As String = Split(Replace(TextBox_AnalogueChannelPhaseConfig.Text, " ", ""), ",")
        ' The readers take 7 channels, or 7 and 8 impedance pairs.
        If Channels.Length <> 7 And Channels.Length <> 23 Then
            MsgBox("Give 7 analogue channel numbers, or 7 and 16 for the impedance channels", MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
        Try
            ' The file is rewritten whole (append False) in ASCII with only these three keys, one
            ' per line, so any other lines it held are lost. The trip signal list only has its
            ' spaces removed and is not counted.
            My.Computer.FileSystem.WriteAllText(ConfigFile,
                "AnalogueChannelPhaseConfig=" & Join(Channels, ",") & vbCrLf &
                "ActivateImpedanceChannelLimit=" & IIf(CheckBox_ActivateImpedanceChannelLimit.Checked, "1", "0") & vbCrLf &
                "BinaryChannelTripSignals=" & Replace(TextBox_BinaryChannelTripSignals.Text, " ", "") & vbCrLf, False, System.Text.Encoding.ASCII)
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".Button_OK_Click: " & ex.Message, True)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End Try
        ' OK is set only after the write succeeded, so the caller sees OK only when the file was
        ' saved.
        DialogResult = DialogResult.OK
        Close()
    End Sub

End Class
