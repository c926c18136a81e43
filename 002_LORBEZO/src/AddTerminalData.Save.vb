' Saves the terminal described on this form, either adding a new terminal or changing the selected
' one, and returns "OK" on success or a message string on failure. Station settings from
' GetRegistryStationData and the input check in CheckTyping must both pass before anything is
' touched. Project paths then come from the registry. RunningMode "3" writes the terminal's
' Tml.txt, and for dial-up stations it also builds a client folder tree. Other modes also maintain
' the project's terminal list, terminal folders, Prj.txt and protocol-specific files. Each helper
' returns "OK" or a message, and the first other result is returned at once, leaving earlier file
' changes in place.
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.Runtime.InteropServices
Imports System.Text


Partial Public Class AddTerminalData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared without a return type, so the result is an Object that always holds a String: "OK",
    ''' a validation message, a helper's message or an exception message. Callers test it against
    ''' "OK".
    ''' </summary>
    Private Function SaveTerminalData()
        Dim strRegistryPath As String
        Dim aFile As Short
        Dim StationData_X As StationData
        Dim TerminalData_X As TerminalData
        Dim strProjectPath As String
        Dim strTerminalData As String
        Dim StartProgram_X As StartProgram
        Dim DirCtrl As String
        Dim strSelectedTmlNewName As String
        Dim strTmlPath As String
        Dim TmlChecked As String
        Dim strPrjPath As String
        Dim DownloadPath As String
        ' Receives each helper's result. Because it is an Object, each comparison with "OK" is
        ' late-bound.
        Dim ret As Object = ""
        Dim strClient As String, strClientProjectPath As String
        Dim strClientTmlPath As String

        Dim EncodingFile As Encoding

        TerminalData_X = New TerminalData
        ' Preset to success, so a run that reaches the end without an early Exit Function reports
        ' "OK".
        SaveTerminalData = "OK"
        Try
            '-------------------------------------------------------------------------
            ' get data from the Registry
            '-------------------------------------------------------------------------
            StationData_X = New StationData
            ' Station data is loaded first because RunningMode, DialUpConnection,
            ' StationProjectPath and the remote names choose every branch below.
            ret = GetRegistryStationData(StationData_X)
            If ret <> "OK" Then
                SaveTerminalData = ret
                Exit Function
            End If
            ' Form input is validated before any directory or file is created.
            ret = CheckTyping()
            If ret <> "OK" Then
                SaveTerminalData = ret
                Exit Function
            End If

            strRegistryPath = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO"
            ' ProjectFilePath is the terminal list file later passed to WriteTerminalList and
            ' ReplaceItem. ProjectPath is the folder holding one subfolder per terminal plus
            ' Prj.txt. ProjectName names the project folder under InstalledDir\Sms. GetValue
            ' returns Nothing when the key or value is absent.
            strPrjPath = My.Computer.Registry.GetValue(strRegistryPath, "ProjectFilePath", Nothing)
            strProjectPath = My.Computer.Registry.GetValue(strRegistryPath, "ProjectPath", Nothing)
            strSelectedTmlNewName = My.Computer.Registry.GetValue(strRegistryPath, "ProjectName", Nothing)

            ' Default Sms-side path of the terminal: with project P1 and terminal T1 it is
            ' InstalledDir\Sms\P1\T1. It is handed to WriteTerminalData and replaced in mode 3.
            strTmlPath = InstalledDir & "\Sms\" & strSelectedTmlNewName & "\" & TextBox_TmlName.Text
            If AddFlag Then
                '-------------------------------------------------------------------------
                ' Add a new Terminal
                '-------------------------------------------------------------------------
                If StationData_X.RunningMode = "3" Then
                    ' Mode 3 derives the Sms path from the download path by replacing "Project"
                    ' with "Sms", so ...\Project\P1\T1 becomes ...\Sms\P1\T1.
                    strTmlPath = VB.Replace(TextBox_DownloadPath.Text, "Project", "Sms")
                    ' The terminal folder lives under the station project path, inside the folder
                    ' named by the node selected in the main form's tree.
                    If My.Computer.FileSystem.DirectoryExists(StationData_X.StationProjectPath & "\" & frmMain.TreeView_Central.SelectedNode.Text & "\" & TextBox_TmlName.Text) = False Then
                        My.Computer.FileSystem.CreateDirectory(StationData_X.StationProjectPath & "\" & frmMain.TreeView_Central.SelectedNode.Text & "\" & TextBox_TmlName.Text)
                    End If
                    strTerminalData = StationData_X.StationProjectPath & "\" & frmMain.TreeView_Central.SelectedNode.Text & "\" & TextBox_TmlName.Text & "\Tml.txt"
                    ' WriteTerminalData writes the form's terminal settings into Tml.txt together
                    ' with the Sms path computed above.
                    ret = WriteTerminalData(strTerminalData, strTmlPath)
                    If ret <> "OK" Then
                        SaveTerminalData = ret
                        Exit Function
                    End If
                    ' Dial-up stations also get a client tree:
                    ' InstalledDir\StationClientFolder\remote station\remote project\terminal,
                    ' with a Choices.dsc at each level.
                    If StationData_X.DialUpConnection = "1" Then
                        EncodingFile = Encoding.ASCII
                        strClient = InstalledDir & "\" & StationClientFolder & "\" & StationData_X.StationNameRemote
                        strClientProjectPath = strClient & "\" & StationData_X.StationProjectNameRemote
                        strClientTmlPath = strClientProjectPath & "\" & TextBox_TmlName.Text
                        If My.Computer.FileSystem.DirectoryExists(strClientProjectPath) = False Then
                            My.Computer.FileSystem.CreateDirectory(strClientProjectPath)
                        End If
                        If My.Computer.FileSystem.DirectoryExists(strClientTmlPath) = False Then
                            My.Computer.FileSystem.CreateDirectory(strClientTmlPath)
                        End If
                        ' In each Choices.dsc the leading number equals the count of entry lines
                        ' that follow. The three upper-level files are written only when missing,
                        ' so existing ones keep their content. The first write uses append False
                        ' to create or truncate the file, and the second appends the entry line.
                        If My.Computer.FileSystem.FileExists(InstalledDir & "\Choices.dsc") = False Then
                            My.Computer.FileSystem.WriteAllText(InstalledDir & "\Choices.dsc", "1" & vbNewLine, False, EncodingFile)
                            My.Computer.FileSystem.WriteAllText(InstalledDir & "\Choices.dsc", "Sms,Sms" & vbNewLine, True, EncodingFile)
                        End If
                        If My.Computer.FileSystem.FileExists(strClient & "\Choices.dsc") = False Then
                            My.Computer.FileSystem.WriteAllText(strClient & "\Choices.dsc", "1" & vbNewLine, False, EncodingFile)
                            My.Computer.FileSystem.WriteAllText(strClient & "\Choices.dsc", "Project,Project" & vbNewLine, True, EncodingFile)
                        End If
                        If My.Computer.FileSystem.FileExists(strClientProjectPath & "\Choices.dsc") = False Then
                            My.Computer.FileSystem.WriteAllText(strClientProjectPath & "\Choices.dsc", "1" & vbNewLine, False, EncodingFile)
                            My.Computer.FileSystem.WriteAllText(strClientProjectPath & "\Choices.dsc", "Relay,Relay" & vbNewLine, True, EncodingFile)
                        End If
                        ' The terminal-level Choices.dsc is always rewritten: the count "2"
                        ' followed by two entries.
                        My.Computer.FileSystem.WriteAllText(strClientTmlPath & "\Choices.dsc", "2" & vbNewLine, False, EncodingFile)
                        My.Computer.FileSystem.WriteAllText(strClientTmlPath & "\Choices.dsc", "M001,M001" & vbNewLine, True, EncodingFile)
                        My.Computer.FileSystem.WriteAllText(strClientTmlPath & "\Choices.dsc", "M002,RECOM REX5XXV1" & vbNewLine, True, EncodingFile)
                        My.Computer.FileSystem.CreateDirectory(strClientTmlPath & "\M001")
                        ' SLAVE.DAT receives the trimmed IP address from the form in append mode,
                        ' so an existing file gains one more line per save.
                        My.Computer.FileSystem.WriteAllText(strClientTmlPath & "\M001\SLAVE.DAT", TextBox_IpAddress.Text.Trim & vbNewLine, True, EncodingFile)
                    End If
                Else
                    ' Dir returns an empty string when nothing matches, which compares equal to
                    ' Nothing. Any match means the terminal folder already exists, and the add is
                    ' refused.
                    If FileSystem.Dir(strProjectPath & "\" & TextBox_TmlName.Text, FileAttribute.Directory) <> Nothing Then
                        SaveTerminalData = TextBox_TmlName.Text & " already exists !"
                        Exit Function
                    End If
                    '-------------------------------------------------------------------------
                    If TextBox_DownloadPath.Text = "" Then
                        TextBox_DownloadPath.Text = strProjectPath & "\" & TextBox_TmlName.Text
                    End If
                    ' The name is added to the project's terminal list before any folder is
                    ' created. A failure here therefore leaves the disk untouched.
                    ret = WriteTerminalList(strPrjPath, TextBox_TmlName.Text)
                    If ret <> "OK" Then
                        SaveTerminalData = ret
                        Exit Function
                    End If
                    ' Dir with the Directory attribute yields "" when the path does not exist, and
                    ' only then is the folder created. The same check follows for the terminal
                    ' folder.
                    DirCtrl = FileSystem.Dir(TextBox_DownloadPath.Text, FileAttribute.Directory)
                    If DirCtrl = "" Then
                        My.Computer.FileSystem.CreateDirectory(TextBox_DownloadPath.Text)
                    End If
                    DirCtrl = FileSystem.Dir(strProjectPath & "\" & TextBox_TmlName.Text, FileAttribute.Directory)
                    If DirCtrl = "" Then
                        My.Computer.FileSystem.CreateDirectory(strProjectPath & "\" & TextBox_TmlName.Text)
                    End If
                    ' Tml.txt is written only after the terminal folder is ensured to exist.
                    strTerminalData = strProjectPath & "\" & TextBox_TmlName.Text & "\Tml.txt"
                    ret = WriteTerminalData(strTerminalData, strTmlPath)
                    If ret <> "OK" Then
                        SaveTerminalData = ret
                        Exit Function
                    End If
                    '-------------------------------------------------------------------------
                    'Write Project
                    '-------------------------------------------------------------------------
                    TmlChecked = ""
                    ' Treated as unchecked when LV_ProjectList has no focused item.
                    If LV_ProjectList.FocusedItem IsNot Nothing AndAlso LV_ProjectList.FocusedItem.Checked Then
                        TmlChecked = "1"
                    Else
                        TmlChecked = "0"
                    End If
                    strPrjPath = strProjectPath & "\Prj.txt"
                    ' Prj.txt is fully rewritten in Output mode with three key=value lines.
                    ' FreeFile supplies an unused file number, kept in aFile so the Catch block
                    ' can close it.
                    aFile = FreeFile()
                    FileOpen(aFile, strPrjPath, OpenMode.Output)
                    PrintLine(aFile, "ProjectName=" & TextBox_ProjectName.Text.Trim)
                    PrintLine(aFile, "AdditionalText=" & TextBox_ProjectAdditionalText.Text.Trim)
                    PrintLine(aFile, "CheckedItem=" & TmlChecked)
                    FileClose(aFile)
                    ' Keeps the second column of the main form's project list in step with the
                    ' additional text just written.
                    If LV_ProjectList.FocusedItem IsNot Nothing Then
                        frmMain.ListView_ProjectList.FocusedItem.SubItems(1).Text = TextBox_ProjectAdditionalText.Text.Trim
                    End If
                    '-------------------------------------------------------------------------
                    ret = GetTmlData(TextBox_TmlName.Text, TerminalData_X)
                    If ret <> "OK" Then
                        SaveTerminalData = ret
                        Exit Function
                    End If
                    '-------------------------------------------------------------------------
                    If TerminalData_X.MainProtocol = "TCP" Then
                        EncodingFile = Encoding.ASCII
                        DownloadPath = TerminalData_X.DownloadPath & "\MeasurementValuesSPAcodes.txt"
                        My.Computer.FileSystem.WriteAllText(DownloadPath, "Apparent Power (S)=R8O4905!" & vbNewLine, True, EncodingFile)
                        My.Computer.FileSystem.WriteAllText(DownloadPath, "Active Power (P)=R8O4908!" & vbNewLine, True, EncodingFile)
                        My.Computer.FileSystem.WriteAllText(DownloadPath, "Reactive Power (Q)=R8O4913!" & vbNewLine, True, EncodingFile)
                        My.Computer.FileSystem.WriteAllText(DownloadPath, "Power Factor (PF)=R8O4920!" & vbNewLine, True, EncodingFile)
                        My.Computer.FileSystem.WriteAllText(DownloadPath, "Calculated Voltage (U)=R8O4927!" & vbNewLine, True, EncodingFile)
                        My.Computer.FileSystem.WriteAllText(DownloadPath, "Calculated Current (I)=R8O4932!" & vbNewLine, True, EncodingFile)
                        My.Computer.FileSystem.WriteAllText(DownloadPath, "System Frequency (F)=R8O4937!" & vbNewLine, True, EncodingFile)
                        StartProgram_X = New StartProgram
                        ' StartProgram settings come from the registry. StartFunction "3"
                        ' additionally needs ten numbered copies of the code file (_1 to _10) and
                        ' a measurement header file.
                        ret = GetRegistryData(StartProgram_X)
                        If ret <> "OK" Then
                            SaveTerminalData = ret
                            Exit Function
                        End If
                        If StartProgram_X.StartFunction = "3" Then
                            FileSystem.FileCopy(DownloadPath, TerminalData_X.DownloadPath & "\MeasurementValuesSPAcodes_1.txt")
                            FileSystem.FileCopy(DownloadPath, TerminalData_X.DownloadPath & "\MeasurementValuesSPAcodes_2.txt")
                            FileSystem.FileCopy(DownloadPath, TerminalData_X.DownloadPath & "\MeasurementValuesSPAcodes_3.txt")
                            FileSystem.FileCopy(DownloadPath, TerminalData_X.DownloadPath & "\MeasurementValuesSPAcodes_4.txt")
                            FileSystem.FileCopy(DownloadPath, TerminalData_X.DownloadPath & "\MeasurementValuesSPAcodes_5.txt")
                            FileSystem.FileCopy(DownloadPath, TerminalData_X.DownloadPath & "\MeasurementValuesSPAcodes_6.txt")
                            FileSystem.FileCopy(DownloadPath, TerminalData_X.DownloadPath & "\MeasurementValuesSPAcodes_7.txt")
                            FileSystem.FileCopy(DownloadPath, TerminalData_X.DownloadPath & "\MeasurementValuesSPAcodes_8.txt")
                            FileSystem.FileCopy(DownloadPath, TerminalData_X.DownloadPath & "\MeasurementValuesSPAcodes_9.txt")
                            FileSystem.FileCopy(DownloadPath, TerminalData_X.DownloadPath & "\MeasurementValuesSPAcodes_10.txt")
                            aFile = FreeFile()
                            ' Output mode replaces any earlier MeasurementValuesRTDS.txt. It holds
                            ' a framed header naming the project and the terminal, followed by a
                            ' blank line.
                            FileOpen(aFile, TerminalData_X.DownloadPath & "\MeasurementValuesRTDS.txt", OpenMode.Output)
                            PrintLine(aFile, "********************************************************************************************")
                            PrintLine(aFile, "DAP 640 - Project: " & strSelectedTmlNewName)
                            PrintLine(aFile, "Measurements Values for " & TerminalData_X.Name)
                            PrintLine(aFile, "********************************************************************************************")
                            PrintLine(aFile, "")
                            FileClose(aFile)
                        End If
                    ElseIf TerminalData_X.MainProtocol = "RS232" Then
                        EncodingFile = Encoding.ASCII
                        strClientProjectPath = InstalledDir & "\Sms\" & strSelectedTmlNewName
                        strClientTmlPath = InstalledDir & "\Sms" & "\" & strSelectedTmlNewName & "\" & TextBox_TmlName.Text
                        If My.Computer.FileSystem.DirectoryExists(strClientProjectPath) = False Then
                            My.Computer.FileSystem.CreateDirectory(strClientProjectPath)
                        End If
                        If My.Computer.FileSystem.DirectoryExists(strClientTmlPath) = False Then
                            My.Computer.FileSystem.CreateDirectory(strClientTmlPath)
                        End If
                        If My.Computer.FileSystem.FileExists(InstalledDir & "\Choices.dsc") = False Then
                            My.Computer.FileSystem.WriteAllText(InstalledDir & "\Choices.dsc", "1" & vbNewLine, False, EncodingFile)
                            My.Computer.FileSystem.WriteAllText(InstalledDir & "\Choices.dsc", "Sms,Sms" & vbNewLine, True, EncodingFile)
                        End If
                        If My.Computer.FileSystem.FileExists(InstalledDir & "\Sms\Choices.dsc") = False Then
                            My.Computer.FileSystem.WriteAllText(InstalledDir & "\Sms\Choices.dsc", "1" & vbNewLine, False, EncodingFile)
                            My.Computer.FileSystem.WriteAllText(InstalledDir & "\Sms\Choices.dsc", "Project,Project" & vbNewLine, True, EncodingFile)
                        End If
                        If My.Computer.FileSystem.FileExists(strClientProjectPath & "\Choices.dsc") = False Then
                            My.Computer.FileSystem.WriteAllText(strClientProjectPath & "\Choices.dsc", "1" & vbNewLine, False, EncodingFile)
                            My.Computer.FileSystem.WriteAllText(strClientProjectPath & "\Choices.dsc", "Relay,Relay" & vbNewLine, True, EncodingFile)
                        End If
                        My.Computer.FileSystem.WriteAllText(strClientTmlPath & "\Choices.dsc", "2" & vbNewLine, False, EncodingFile)
                        My.Computer.FileSystem.WriteAllText(strClientTmlPath & "\Choices.dsc", "M001,M001" & vbNewLine, True, EncodingFile)
                        My.Computer.FileSystem.WriteAllText(strClientTmlPath & "\Choices.dsc", "M002,RECOM REX5XXV1" & vbNewLine, True, EncodingFile)
                        My.Computer.FileSystem.CreateDirectory(strClientTmlPath & "\M001")
                        My.Computer.FileSystem.WriteAllText(strClientTmlPath & "\M001\SLAVE.DAT", TerminalData_X.IpAddress & vbNewLine, True, EncodingFile)
                    End If
                End If
            Else
                If StationData_X.RunningMode = "3" Then
                    '-------------------------------------------------------------------------
                    ' Modify Terminal Mode 3
                    '-------------------------------------------------------------------------
                    strTerminalData = InstalledDir & "\" & frmMain.TreeView_Central.SelectedNode.FullPath.Trim & "\Tml.txt"
                    ' ReadFile is given the DownloadPathSms key, the "=" separator and strTmlPath.
                    ' The value of strTmlPath is then passed to WriteTerminalData in place of the
                    ' default path.
                    ret = ReadFile(strTerminalData, "=", "DownloadPathSms", strTmlPath, "Txt")
                    If ret <> "OK" Then
                        SaveTerminalData = ret
                        Exit Function
                    End If
                    ret = WriteTerminalData(strTerminalData, strTmlPath)
                    If ret <> "OK" Then
                        SaveTerminalData = ret
                        Exit Function
                    End If
                    '--------------------------------------------------------------------------------------
                Else
                    ' Refuses a download path equal to the terminal's Sms-side path.
                    If strTmlPath = TextBox_DownloadPath.Text Then
                        SaveTerminalData = "Invalid directory !"
                        Exit Function
                    End If
                    ' A download path still pointing at the old terminal folder follows the
                    ' rename: old T1, new T2 turns ProjectPath\T1 into ProjectPath\T2.
                    If TextBox_DownloadPath.Text = strProjectPath & "\" & LV_TmlList.FocusedItem.Text Then
                        TextBox_DownloadPath.Text = strProjectPath & "\" & TextBox_TmlName.Text
                    End If
                    ' An empty download path again defaults to the terminal's folder.
                    If TextBox_DownloadPath.Text = "" Then
                        TextBox_DownloadPath.Text = strProjectPath & "\" & TextBox_TmlName.Text
                    End If
                    ' ReplaceItem takes the new name first and the old name second, swapping the
                    ' entry in the project's terminal list.
                    ret = ReplaceItem(strPrjPath, TextBox_TmlName.Text, LV_TmlList.FocusedItem.Text)
                    If ret <> "OK" Then
                        SaveTerminalData = ret
                        Exit Function
                    End If
                    If TextBox_TmlName.Text <> LV_TmlList.FocusedItem.Text Then
                        ' RenameDirectory takes only the new folder name, not a full path. This
                        ' rename must come before the Tml.txt update below, which already uses the
                        ' new folder path.
                        My.Computer.FileSystem.RenameDirectory(strProjectPath & "\" & LV_TmlList.FocusedItem.Text, TextBox_TmlName.Text)
                    End If
                    ' Updates the TerminalName line inside the renamed folder's Tml.txt from the
                    ' old name to the new one.
                    ret = ReplaceItem(strProjectPath & "\" & TextBox_TmlName.Text & "\Tml.txt", "TerminalName=" & TextBox_TmlName.Text, "TerminalName=" & LV_TmlList.FocusedItem.Text)
                    If ret <> "OK" Then
                        SaveTerminalData = ret
                        Exit Function
                    End If

                    ' Terminal data is reloaded under the new name so that Platform and
                    ' MainProtocol can decide whether the Sms-side folder must be renamed too.
                    ret = GetTmlData(TextBox_TmlName.Text, TerminalData_X)
                    If ret <> "OK" Then
                        SaveTerminalData = ret
                        Exit Function
                    End If
                    ' Platform "500" and RS232 terminals also have a folder under
                    ' InstalledDir\Sms\project. It is renamed only when the name actually changed.
                    If (TerminalData_X.Platform = "500" Or TerminalData_X.MainProtocol = "RS232") _
                        AndAlso TextBox_TmlName.Text <> LV_TmlList.FocusedItem.Text Then
                        My.Computer.FileSystem.RenameDirectory(InstalledDir & "\SmS\" & strSelectedTmlNewName & "\" & LV_TmlList.FocusedItem.Text, TextBox_TmlName.Text)
                    End If
                    strTerminalData = strProjectPath & "\" & TextBox_TmlName.Text & "\Tml.txt"
                    ' Rewrites Tml.txt with the form's settings after all renames are done.
                    ret = WriteTerminalData(strTerminalData, strTmlPath)
                    If ret <> "OK" Then
                        SaveTerminalData = ret
                        Exit Function
                    End If
                    '-------------------------------------------------------------------------
                    'Write Project
                    '-------------------------------------------------------------------------
                    TmlChecked = ""
                    ' An empty project list counts as unchecked. Otherwise the focused item's
                    ' checkbox decides the CheckedItem value.
                    If LV_ProjectList.Items.Count = 0 Then
                        TmlChecked = "0"
                    ElseIf LV_ProjectList.FocusedItem.Checked Then
                        TmlChecked = "1"
                    Else
                        TmlChecked = "0"
                    End If
                    strPrjPath = strProjectPath & "\Prj.txt"
                    aFile = FreeFile()
                    ' Prj.txt is rewritten the same way as in the add branch.
                    FileOpen(aFile, strPrjPath, OpenMode.Output)
                    PrintLine(aFile, "ProjectName=" & TextBox_ProjectName.Text.Trim)
                    PrintLine(aFile, "AdditionalText=" & TextBox_ProjectAdditionalText.Text.Trim)
                    PrintLine(aFile, "CheckedItem=" & TmlChecked)
                    FileClose(aFile)
                    ' The main form's project list is updated only when the form's project list
                    ' has items.
                    If LV_ProjectList.Items.Count <> 0 Then
                        frmMain.ListView_ProjectList.FocusedItem.SubItems(1).Text = TextBox_ProjectAdditionalText.Text.Trim
                    End If

                    ' Refreshes the list views for the new terminal name.
                    ret = FillListView(TextBox_TmlName.Text)
                    If ret <> "OK" Then
                        SaveTerminalData = ret
                        Exit Function
                    End If
                    ' Calls the main form's terminal-list click handler directly, with an empty
                    ' sender and no event arguments, so it runs as if the list had been clicked.
                    frmMain.ListView_TmlList_MouseClick("", Nothing)
                End If
            End If
        Catch ex As Exception
            ' Every exception is logged with the form and method name, and its message becomes the
            ' return value.
            WriteToLogFile(ErrorLogFile, Me.Name & ".SaveTerminalData: " & ex.Message, True)
            SaveTerminalData = ex.Message
            ' Releases the file number if the exception struck between FileOpen and FileClose, so
            ' a later FreeFile does not find it still open.
            FileClose(aFile)
        End Try
    End Function


End Class
