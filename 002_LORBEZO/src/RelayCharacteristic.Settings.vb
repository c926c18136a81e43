Option Explicit On
Imports System.IO

''' <summary>
''' The window's relay selection (station, project and relay lists, the relay's records), the
''' settings menus (settings file, Xrio file, uploads to the station server), the setting-name
''' and Rio-file helpers, and the zone edits that redraw the characteristic.
''' </summary>
Partial Public Class RelayCharacteristic
    Inherits System.Windows.Forms.Form

#Region " Station, project and relay lists "
    ''' <summary>The folder that holds the projects: the station's folder on a station client.</summary>
    Private Function ProjectBaseFolder() As String
        ' Reads the station data from the registry each time and ignores the returned status, so
        ' only RunningMode decides the folder. In mode "3" the folder is the selected station's
        ' folder under StationClientFolder. Every other mode uses InstalledDir\Project, whatever
        ' station is selected.
        Dim Station As New StationData
        GetRegistryStationData(Station)
        If Station.RunningMode = "3" Then
            ' With no station selected the result is "". Callers append "\project" to it without
            ' checking, so their path then starts with "\".
            If ComboBox_StationList.SelectedItem Is Nothing Then Return ""
            Return InstalledDir & "\" & StationClientFolder & "\" & ComboBox_StationList.SelectedItem.ToString
        End If
        Return InstalledDir & "\Project"
    End Function

    ''' <summary>
    ''' Rebuilds the station list every time the list opens, from the children of the first root
    ''' node of frmMain's central tree.
    ''' </summary>
    Private Sub ComboBox_StationList_DropDown(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox_StationList.DropDown
        Dim Station As New StationData
        ' If the registry data cannot be read, the list keeps whatever it held before.
        If GetRegistryStationData(Station) <> "OK" Then Exit Sub
        ' In mode "4" the station list is never rebuilt here.
        If Station.RunningMode = "4" Then Exit Sub
        Dim Selected As Object = ComboBox_StationList.SelectedItem
        ComboBox_StationList.Items.Clear()
        For j As Integer = 0 To frmMain.TreeView_Central.Nodes(0).Nodes.Count - 1
            ComboBox_StationList.Items.Add(frmMain.TreeView_Central.Nodes(0).Nodes(j).Text)
        Next
        If Selected IsNot Nothing AndAlso ComboBox_StationList.Items.Contains(Selected) Then ComboBox_StationList.SelectedItem = Selected
    End Sub

    ''' <summary>
    ''' Projects, relays and records all hang on the station's folder, so changing the station
    ''' empties the three lists. They are refilled when each list is opened again.
    ''' </summary>
    Private Sub ComboBox_StationList_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox_StationList.SelectedIndexChanged
        ComboBox_ProjectList.Items.Clear()
        ComboBox_RelayObjectList.Items.Clear()
        ListView_DisturbanceList.Items.Clear()
    End Sub

    ''' <summary>Projects: ProjectList.txt, or the station's project folders on a station client.</summary>
    Private Sub ComboBox_ProjectList_DropDown(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox_ProjectList.DropDown
        Try
            Dim Selected As Object = ComboBox_ProjectList.SelectedItem
            Dim Station As New StationData
            ' The list is cleared before the source is chosen. A missing ProjectList.txt, a
            ' missing folder or no selected station therefore leaves it empty.
            GetRegistryStationData(Station)
            ComboBox_ProjectList.Items.Clear()
            If Station.RunningMode = "3" Then
                Dim Folder As String = ProjectBaseFolder()
                ' On a station client every subfolder of the station folder counts as a project,
                ' with no further check.
                If Folder <> "" AndAlso Directory.Exists(Folder) Then
                    For Each Project As String In Directory.GetDirectories(Folder)
                        ComboBox_ProjectList.Items.Add(Path.GetFileName(Project))
                    Next
                End If
            ElseIf File.Exists(InstalledDir & "\ProjectFiles\ProjectList.txt") Then
                ' Lines are trimmed and blank lines skipped. A project named twice in the file
                ' appears twice in the list.
                For Each Line As String In File.ReadAllLines(InstalledDir & "\ProjectFiles\ProjectList.txt")
                    If Line.Trim <> "" Then ComboBox_ProjectList.Items.Add(Line.Trim)
                Next
            End If
            If Selected IsNot Nothing AndAlso ComboBox_ProjectList.Items.Contains(Selected) Then ComboBox_ProjectList.SelectedItem = Selected
        Catch ex As Exception
            ' A failure is logged and shown, and the list stays as far as it had been filled.
            WriteToLogFile(ErrorLogFile, Me.Name & ".ComboBox_ProjectList_DropDown: " & ex.Message, True)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "DAP 640")
        End Try
    End Sub

    Private Sub ComboBox_ProjectList_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox_ProjectList.SelectedIndexChanged
        ' Calls the relay list's drop-down handler directly, so the relay list is filled as soon
        ' as a project is picked, before the user opens it.
        ComboBox_RelayObjectList_DropDown(sender, e)
    End Sub

    ''' <summary>The project's distance relays (REL6/RED6 terminals), as InitiateObjects lists them.</summary>
    Private Sub ComboBox_RelayObjectList_DropDown(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox_RelayObjectList.DropDown
        Try
            ' The check comes before the Clear, so with no project selected the relay list keeps
            ' its old entries.
            If ComboBox_ProjectList.SelectedItem Is Nothing Then Exit Sub
            Dim Selected As Object = ComboBox_RelayObjectList.SelectedItem
            Dim Folder As String = ProjectBaseFolder() & "\" & ComboBox_ProjectList.SelectedItem.ToString
            ComboBox_RelayObjectList.Items.Clear()
            If Not Directory.Exists(Folder) Then Exit Sub
            For Each Relay As String In Directory.GetDirectories(Folder)
                Dim Tdata As TerminalData = EmptyTdataStruct
                ' Subfolders without a readable Tml.txt are skipped without a message.
                If ReadTerminalData(Relay & "\Tml.txt", Tdata) <> "OK" Then Continue For
                ' InStr returns a position, or 0 when the text is absent, and Or works bitwise on
                ' the two numbers. A Type containing "RED6" at its start gives 0 Or 1 = 1, which
                ' is true. The test passes when either text occurs.
                If InStr(Tdata.Type, "REL6") Or InStr(Tdata.Type, "RED6") Then ComboBox_RelayObjectList.Items.Add(Path.GetFileName(Relay))
            Next
            If Selected IsNot Nothing AndAlso ComboBox_RelayObjectList.Items.Contains(Selected) Then ComboBox_RelayObjectList.SelectedItem = Selected
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".ComboBox_RelayObjectList_DropDown: " & ex.Message, True)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "DAP 640")
        End Try
    End Sub

    ''' <summary>Lists the relay's records (.cfg and .cff) of its download folder.</summary>
    Private Sub ComboBox_RelayObjectList_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox_RelayObjectList.SelectedIndexChanged
        Try
            ' The record list is emptied first, so every early exit below leaves it blank.
            ListView_DisturbanceList.Items.Clear()
            If ComboBox_ProjectList.SelectedItem Is Nothing Or ComboBox_RelayObjectList.SelectedItem Is Nothing Then Exit Sub
            Dim RelayFolder As String = ProjectBaseFolder() & "\" & ComboBox_ProjectList.SelectedItem.ToString & "\" & ComboBox_RelayObjectList.SelectedItem.ToString
            Dim Tdata As TerminalData = EmptyTdataStruct
            ' A failed Tml.txt read is shown with its message, unlike the silent skip in the relay
            ' list.
            Dim Answer As Object = ReadTerminalData(RelayFolder & "\Tml.txt", Tdata)
            If Answer <> "OK" Then MsgBox(Answer, MsgBoxStyle.Exclamation, "DAP 640") : Exit Sub
            Dim Station As New StationData
            GetRegistryStationData(Station)
            ' On a station client the records lie in the relay's own folder. Otherwise they lie in
            ' the DownloadPath from Tml.txt. IIf evaluates both arguments, which is harmless here
            ' because both are plain values.
            Dim Records As String = IIf(Station.RunningMode = "3", RelayFolder, Tdata.DownloadPath)
            ' An empty or missing record folder ends the fill silently.
            If Records = "" OrElse Not Directory.Exists(Records) Then Exit Sub
            For Each Record As String In Directory.GetFiles(Records)
                ' UCase makes the extension test case-blind, so "A.cfg" and "A.CFG" both match.
                Dim Ext As String = UCase(Path.GetExtension(Record))
                ' The record name is followed by four blank subitems, so each row has five cells
                ' from the start.
                If Ext = ".CFG" Or Ext = ".CFF" Then ListView_DisturbanceList.Items.Add(Path.GetFileName(Record)).SubItems.AddRange({"", "", "", ""})
            Next
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".ComboBox_RelayObjectList_SelectedIndexChanged: " & ex.Message, True)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "DAP 640")
        End Try
    End Sub
#End Region

#Region " Settings menus "
    Private Sub OpenSettingsDataFileToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OpenSettingsDataFileToolStripMenuItem.Click
        Dim Answer As Object = OpenInputFile()
        ' Anything other than "OK" from OpenInputFile is taken as an error text and shown.
        If Answer <> "OK" Then MsgBox(Answer, MsgBoxStyle.Exclamation, "DAP 640")
    End Sub

    Private Sub ReadSettingDataFromXrioFileToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ReadSettingDataFromXrioFileToolStripMenuItem.Click
        Try
            ' Both the project and the relay are needed, because the relay key below is built as
            ' "project\relay".
            If ComboBox_ProjectList.SelectedItem Is Nothing Or ComboBox_RelayObjectList.SelectedItem Is Nothing Then
                MsgBox("Select first an item in Relay Object List", MsgBoxStyle.Exclamation, "DAP 640")
                Exit Sub
            End If
            ' With no focused record, HdrFile stays "" and ReadRelaySettingData gets an empty
            ' header path.
            Dim HdrFile As String = ""
            If ListView_DisturbanceList.FocusedItem IsNot Nothing Then
                Dim Tdata As TerminalData = EmptyTdataStruct
                ReadTerminalData(ProjectBaseFolder() & "\" & ComboBox_ProjectList.SelectedItem.ToString & "\" & ComboBox_RelayObjectList.SelectedItem.ToString & "\Tml.txt", Tdata)
                ' The header is the focused record's name with the extension ".hdr", in the
                ' relay's DownloadPath. For example, "A1.cfg" becomes DownloadPath\A1.hdr.
                HdrFile = Tdata.DownloadPath & "\" & Path.ChangeExtension(ListView_DisturbanceList.FocusedItem.Text, ".hdr")
            End If
            Dim Status As String = ""
            Dim Answer As Object = ReadRelaySettingData(ComboBox_ProjectList.SelectedItem & "\" & ComboBox_RelayObjectList.SelectedItem, HdrFile, "Xrio", Status)
            If Answer <> "OK" Then MsgBox(Answer, MsgBoxStyle.Exclamation, "DAP 640") : Exit Sub
            ' A non-OK Status ends the click without a message. Only a non-OK Answer is reported.
            If Status <> "OK" Then Exit Sub
            ' The static-characteristic box is enabled only after a successful read.
            CheckBox_PlotStaticCharacteristic.Enabled = True
            ' If the box is already ticked, the plot is redrawn here. If not, ticking it is the
            ' only step taken, and Answer still holds the read's "OK", so the check below reports
            ' nothing.
            If CheckBox_PlotStaticCharacteristic.Checked Then
                Answer = Plot("")
            Else
                CheckBox_PlotStaticCharacteristic.Checked = True
            End If
            If Answer <> "OK" Then MsgBox(Answer, MsgBoxStyle.Exclamation, "DAP 640")
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".ReadSettingDataFromXrioFileToolStripMenuItem_Click: " & ex.Message, True)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "DAP 640")
        End Try
    End Sub

    Private Sub UploadSettingDataToServerToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UploadSettingDataToServerToolStripMenuItem.Click
        ' Both upload items share UploadToServer and differ only in the label shown and the file
        ' sent.
        UploadToServer("Setting Data", "RelaySettingsBase.dpc")
    End Sub

    Private Sub UploadChannelDataToServerToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UploadChannelDataToServerToolStripMenuItem.Click
        UploadToServer("Channel Data", "ChannelConfig.txt")
    End Sub

    ''' <summary>
    ''' Uploads the relay's file to the station server, where the downloads of the Remote
    ''' Functions menu take it from.
    ''' </summary>
    Private Sub UploadToServer(ByVal What As String, ByVal FileName As String)
        Try
            ' Answering No cancels before any selection is checked.
            If MsgBox("Upload " & What & " to Server ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Connect to Server") = MsgBoxResult.No Then Exit Sub
            ' A VB comparison treats Nothing as equal to vbNullString, so an unselected relay
            ' fails this test. Station and project are not checked here.
            If ComboBox_RelayObjectList.SelectedItem = vbNullString Then
                MsgBox("Select first an item in Station List and Relay Object List", MsgBoxStyle.Exclamation, "DAP 640")
                Exit Sub
            End If
            Dim Address As New TerminalData
            ' GetStnData fills Address from the three selections. Its DownloadPath and RootURL are
            ' used below.
            Dim Status As Object = GetStnData(ComboBox_StationList.SelectedItem, ComboBox_ProjectList.SelectedItem, ComboBox_RelayObjectList.SelectedItem, Address)
            If Status <> "OK" Then MsgBox(Status, MsgBoxStyle.Exclamation, "DAP 640") : Exit Sub
            Dim LocalFile As String = Address.DownloadPath & "\" & FileName
            ' The file must already be in the relay's download folder, or nothing is sent.
            If Not File.Exists(LocalFile) Then
                MsgBox("File not found: " & LocalFile, MsgBoxStyle.Exclamation, "DAP 640")
                Exit Sub
            End If
            ' RootURL is joined with no separator, so it must end in "/" for the project to form
            ' its own path segment. With project P1, relay R1 and ChannelConfig.txt, the URL ends
            ' in P1/R1/ChannelConfig.txt.
            Status = Upload(Address.RootURL + ComboBox_ProjectList.SelectedItem + "/" + ComboBox_RelayObjectList.SelectedItem + "/" + FileName, LocalFile, Address)
            If Status <> "OK" Then MsgBox(Status, MsgBoxStyle.Exclamation, "DAP 640") : Exit Sub
            MsgBox("Uploading " & What & " to Server completed !", MsgBoxStyle.Exclamation, "DAP 640")
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".UploadToServer: " & ex.Message, True)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "DAP 640")
        End Try
    End Sub
#End Region

#Region " Setting names, Xrio and Rio files "
    ''' <summary>Phase selection values from RelayCharacteristicSettings, as Direction reads its own.</summary>
    Private Function PhaseSelection()
        ' The result is "OK" unless an exception occurs, in which case it is the exception's
        ' message.
        PhaseSelection = "OK"
        Try
            ' Only rows whose text is "PhaseSelection" are used. Column 1 names the setting and
            ' column 2 holds its value. Unknown names are ignored, and a later row of the same
            ' name overwrites an earlier one.
            For Each Item As ListViewItem In RelayCharacteristicSettings.ListView_Characteristic.Items
                If Item.Text = "PhaseSelection" Then
                    Select Case Item.SubItems(1).Text
                        ' Setting TextBox_PhaseX1 raises ZoneX1_TextChanged. That recalculates the
                        ' phase-selection per cent and may redraw the plot.
                        Case "X1" : Me.TextBox_PhaseX1.Text = Item.SubItems(2).Text
                        Case "X0" : Me.TextBox_PhaseX0.Text = Item.SubItems(2).Text
                        Case "RFFwPP" : Me.TextBox_PhaseRFFwPP.Text = Item.SubItems(2).Text
                        Case "RFRvPP" : Me.TextBox_PhaseRFRvPP.Text = Item.SubItems(2).Text
                        Case "RFFwPE" : Me.TextBox_PhaseRFFwPE.Text = Item.SubItems(2).Text
                        Case "RFRvPE" : Me.TextBox_PhaseRFRvPE.Text = Item.SubItems(2).Text
                    End Select
                End If
            Next
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".PhaseSelection: " & ex.Message, True)
            PhaseSelection = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Reads the [Hdr] or [Xrio] section (Mode) of a setting-name file: "Group=marker$count" lines
    ''' give the groups from 1, "Name=name" lines the parameter names from 1; NumOfParams is the
    ''' count of names.
    ''' </summary>
    Private Function ReadSettingNames(ByVal SettingNameFile As String, ByVal Mode As String, ByVal ParameterNameType As String, ByRef ParameterNames() As String, ByRef Groups() As String, ByRef NumOfParams As Integer) As Object
        Try
            If Not File.Exists(SettingNameFile) Then Return "File not found: " & SettingNameFile
            ' Every "[" line opens a new section. Names are gathered only while the current header
            ' is exactly "[" & Mode & "]", so several such sections add up.
            Dim InSection As Boolean = False
            Dim GroupCount As Integer = 0
            NumOfParams = 0
            For Each Line As String In File.ReadAllLines(SettingNameFile)
                Line = Line.Trim
                If Line.StartsWith("[") Then
                    ' The match is case-sensitive after trimming. With Mode "Xrio", "[Xrio]" opens
                    ' the section and "[xrio]" does not.
                    InSection = (Line = "[" & Mode & "]")
                ElseIf InSection And Line.StartsWith("Group=") Then
                    ' Groups and names fill from index 1, and index 0 is left untouched. A file
                    ' with more entries than the caller's arrays hold raises an exception, which
                    ' is returned as its message.
                    GroupCount += 1
                    ' Mid from position 7 drops the six characters "Group=". For example,
                    ' "Group=A$3" stores "A$3".
                    Groups(GroupCount) = Mid(Line, 7)
                ElseIf InSection And Line.StartsWith("Name=") Then
                    NumOfParams += 1
                    ' Mid from position 6 drops the five characters "Name=".
                    ParameterNames(NumOfParams) = Mid(Line, 6)
                End If
            Next
            ' A file that exists but has no names in the section is an error too.
            ' ParameterNameType appears only in this message.
            If NumOfParams = 0 Then Return "No " & Mode & " Setting Parameter Names of type " & ParameterNameType & " in " & SettingNameFile
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".ReadSettingNames: " & ex.Message, True)
            Return ex.Message
        End Try
        Return "OK"
    End Function

    ''' <summary>
    ''' Asks for an Xrio file and reads its settings into ArgumentArrayValues (the indexes that
    ''' FillTextBoxes reads). ItemResult is the dialog's answer.
    ''' </summary>
    Private Function ReadXrioFile(ByRef ArgumentArrayValues() As String, ByRef ItemResult As DialogResult) As Object
        ' These bounds limit the name file to 50 names and 10 groups, because ReadSettingNames
        ' stores from index 1.
        Dim ParameterNames(50) As String
        Dim Groups(10) As String
        Dim NumOfParams As Integer
        Try
            OpenFileDialog1.Title = "Open Xrio File"
            OpenFileDialog1.Filter = "Xrio Files (*.xrio)|*.xrio|All files |*.*"
            OpenFileDialog1.FileName = ""
            ' A cancelled dialog returns "OK" with ItemResult set to Cancel. Callers must test
            ' ItemResult to tell a cancel from a completed read.
            ItemResult = OpenFileDialog1.ShowDialog()
            If ItemResult = DialogResult.Cancel Then Return "OK"
            Dim XrioFile As String = OpenFileDialog1.FileName
            Dim ParameterNameType As String
            ' The whole file is read as text. Only files containing "ZMQPDIS" are accepted, and
            ' they select the name file of type 3.
            If InStr(File.ReadAllText(XrioFile), "ZMQPDIS") Then
                ParameterNameType = "3"
            Else
                Return "No Setting Parameter Name found"
            End If
            ' The result is InstalledDir\Modules\RelaySettingParameterNames_3.txt, read in its
            ' [Xrio] section.
            Dim Answer As Object = ReadSettingNames(InstalledDir & "\Modules\RelaySettingParameterNames_" & ParameterNameType & ".txt", "Xrio", ParameterNameType, ParameterNames, Groups, NumOfParams)
            If Answer <> "OK" Then Return Answer
            Return ReadXrioFileType3(XrioFile, ParameterNames, Groups, NumOfParams, ArgumentArrayValues)
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".ReadXrioFile: " & ex.Message, True)
            Return ex.Message
        End Try
    End Function

    ''' <summary>The automatic form of CreateRioFileManual: the Rio file for the values given.</summary>
    Private Function CreateRioFile(ByVal RioPath As String, ByVal ArgumentArrayValues() As String, ByVal RelayName As String, ByRef LogText As String) As Object
        ' RioPath is passed both as given and with its extension changed. For example, R1.xrio
        ' also gives R1.rio.
        Return CreateRioFileManual(RioPath, Path.ChangeExtension(RioPath, ".rio"), RelayName)
    End Function
#End Region

#Region " Zone edits "
    Private Sub TabControl_RelaySettings_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TabControl_RelaySettings.SelectedIndexChanged
        ' Switching tabs redraws through RedrawStatic, which does nothing until drawing is
        ' allowed.
        RedrawStatic()
    End Sub

    Private Sub CheckBox_ConnectedParallelLine_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox_ConnectedParallelLine.CheckedChanged
        ' An earthed parallel line is a connected one.
        If Not CheckBox_ConnectedParallelLine.Checked Then CheckBox_EarthedParallelLine.Checked = False
        ' The earthed box is cleared before it is disabled, so it can never stay ticked while
        ' greyed out.
        CheckBox_EarthedParallelLine.Enabled = CheckBox_ConnectedParallelLine.Checked
    End Sub

    ''' <summary>A changed reach shows as per cent of the line and redraws the static zones.</summary>
    Private Sub ZoneX1_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox_DistanceZone1X1.TextChanged, TextBox_DistanceZone2X1.TextChanged, TextBox_DistanceZone3X1.TextChanged, TextBox_DistanceZone4X1.TextChanged, TextBox_DistanceZone5X1.TextChanged, TextBox_PhaseX1.TextChanged
        ' The two arrays are parallel. The sender's index in Zones picks its per-cent box at the
        ' same index.
        Dim Zones() As TextBox = {TextBox_DistanceZone1X1, TextBox_DistanceZone2X1, TextBox_DistanceZone3X1, TextBox_DistanceZone4X1, TextBox_DistanceZone5X1, TextBox_PhaseX1}
        Dim PerCent() As TextBox = {TextBox_Z1perCentZone1, TextBox_Z1perCentZone2, TextBox_Z1perCentZone3, TextBox_Z1perCentZone4, TextBox_Z1perCentZone5, TextBox_Z1perCentPhaseSelection}
        ' The handler is wired only to the six boxes in Zones, so i is never -1.
        Dim i As Integer = Array.IndexOf(Zones, sender)
        ' "Default" mode gets only the reach and the per-cent text, with R1, R0 and X0 left empty.
        Dim Answer As Object = ZLperCent("", Zones(i).Text, "", "", PerCent(i).Text, "Default")
        ' On an error the plot is not redrawn, so the drawing keeps the previous reach.
        If Answer <> "OK" Then MsgBox(Answer, MsgBoxStyle.Exclamation, "DAP 640") : Exit Sub
        RedrawStatic()
    End Sub

    ''' <summary>Sets a zone's R1, X1, R0 and X0 from its per cent of the line.</summary>
    Private Sub Button_ZLperCent_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_ZLperCentZone1.Click, Button_ZLperCentZone2.Click, Button_ZLperCentZone3.Click, Button_ZLperCentZone4.Click, Button_ZLperCentZone5.Click, Button_ZLperCentPhaseSelection.Click
        Dim Answer As Object
        ' Each zone button passes its own zone's R1, X1, R0 and X0 with its per-cent box in
        ' "Calculate" mode.
        If sender Is Button_ZLperCentZone1 Then
            Answer = ZLperCent(TextBox_DistanceZone1R1.Text, TextBox_DistanceZone1X1.Text, TextBox_DistanceZone1R0.Text, TextBox_DistanceZone1X0.Text, TextBox_Z1perCentZone1.Text, "Calculate")
        ElseIf sender Is Button_ZLperCentZone2 Then
            Answer = ZLperCent(TextBox_DistanceZone2R1.Text, TextBox_DistanceZone2X1.Text, TextBox_DistanceZone2R0.Text, TextBox_DistanceZone2X0.Text, TextBox_Z1perCentZone2.Text, "Calculate")
        ElseIf sender Is Button_ZLperCentZone3 Then
            Answer = ZLperCent(TextBox_DistanceZone3R1.Text, TextBox_DistanceZone3X1.Text, TextBox_DistanceZone3R0.Text, TextBox_DistanceZone3X0.Text, TextBox_Z1perCentZone3.Text, "Calculate")
        ElseIf sender Is Button_ZLperCentZone4 Then
            Answer = ZLperCent(TextBox_DistanceZone4R1.Text, TextBox_DistanceZone4X1.Text, TextBox_DistanceZone4R0.Text, TextBox_DistanceZone4X0.Text, TextBox_Z1perCentZone4.Text, "Calculate")
        ElseIf sender Is Button_ZLperCentZone5 Then
            Answer = ZLperCent(TextBox_DistanceZone5R1.Text, TextBox_DistanceZone5X1.Text, TextBox_DistanceZone5R0.Text, TextBox_DistanceZone5X0.Text, TextBox_Z1perCentZone5.Text, "Calculate")
        Else
            ' Phase selection has reactances only.
            Answer = ZLperCent("", TextBox_PhaseX1.Text, "", TextBox_PhaseX0.Text, TextBox_Z1perCentPhaseSelection.Text, "Calculate")
        End If
        ' Only errors are reported. This handler does not call RedrawStatic itself.
        If Answer <> "OK" Then MsgBox(Answer, MsgBoxStyle.Exclamation, "DAP 640")
    End Sub

    Private Sub RedrawStatic()
        ' Every zone edit and tab change ends here. Nothing is drawn while First is True or the
        ' static-characteristic box is unticked.
        If First Or Not CheckBox_PlotStaticCharacteristic.Checked Then Exit Sub
        ' Plot("") redraws the static characteristic, and any non-OK answer is shown to the user.
        Dim Answer As Object = Plot("")
        If Answer <> "OK" Then MsgBox(Answer, MsgBoxStyle.Exclamation, "DAP 640")
    End Sub
#End Region

End Class
