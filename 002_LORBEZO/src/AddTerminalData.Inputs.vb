' Handles the input side of the add/edit object dialog: it checks typed fields, proposes a free
' object name and a default download path from the selected type, switches which connection
' controls apply, and writes entered or reloaded data into the list view. Each function returns
' the string "OK" on success or a message text on failure, logging caught exceptions to
' ErrorLogFile, so callers compare results against "OK". AddFlag chooses between adding a new row
' and updating the focused one. Changing the type combo drives most of the flow:
' GetFreeTerminalDirectory looks the type up through GetProductInfo, and the resulting name is
' then used to build the download path.
Imports System.IO
Imports System.Data.OleDb

Partial Public Class AddTerminalData
    Inherits Form

#Region " Windows Form Designer generated code "

#Region "Functions/Procedures"
    ''' <summary>
    ''' Returns "OK" or an error text rather than throwing. In add mode it builds a new row from the
    ''' form controls with subitems in this fixed order: type plus relay version, additional text,
    ''' address, download path, protocol. In edit mode it reloads the stored data for NodeName and
    ''' overwrites the focused row in the same column order, so both branches must keep that order
    ''' in step.
    ''' </summary>
    Private Function FillListView(ByVal NodeName As String)

        Dim Tdata As TerminalData = EmptyTdataStruct
        Dim LvItem As System.Windows.Forms.ListViewItem
        Dim Result
        Result = ""
        FillListView = "OK"
        Try
            ' In add mode the row's check state mirrors the Activate box. The edit branch below
            ' leaves the existing check state alone.
            If AddFlag Then
                LvItem = LV_TmlList.Items.Add(TextBox_TmlName.Text.Trim)
                LvItem.SubItems.Add(ComboBox_TmlType.SelectedItem + " " + ComboBox_RelayVersion.Text)
                LvItem.SubItems.Add(TextBox_AdditionalText.Text.Trim)
                LvItem.SubItems.Add(TextBox_IpAddress.Text.Trim)
                LvItem.SubItems.Add(TextBox_DownloadPath.Text.Trim)
                If RadioButton_TCP.Checked Then
                    LvItem.SubItems.Add("TCP")
                Else
                    LvItem.SubItems.Add("RS232")
                End If
                If CheckBox_Activate.Checked Then
                    LvItem.Checked = True
                Else
                    LvItem.Checked = False
                End If
            Else
                ' A failing lookup returns its message unchanged and leaves the focused row
                ' untouched.
                Result = GetTmlData(NodeName, Tdata)
                If Result <> "OK" Then
                    FillListView = Result
                    Exit Function
                Else
                    ' If no item has focus, FocusedItem is Nothing, and the resulting exception is
                    ' caught below and returned as the message.
                    LV_TmlList.FocusedItem.Text = Tdata.Name
                    LV_TmlList.FocusedItem.SubItems(1).Text = Tdata.Type + " " + ComboBox_RelayVersion.Text
                    LV_TmlList.FocusedItem.SubItems(2).Text = Tdata.AdditionalText
                    LV_TmlList.FocusedItem.SubItems(3).Text = Tdata.IpAddress
                    LV_TmlList.FocusedItem.SubItems(4).Text = Tdata.DownloadPath
                    ' The protocol column is taken from the radio buttons on the form, not from
                    ' the reloaded Tdata.
                    If RadioButton_TCP.Checked Then
                        LV_TmlList.FocusedItem.SubItems(5).Text = "TCP"
                    Else
                        LV_TmlList.FocusedItem.SubItems(5).Text = "RS232"
                    End If
                End If
            End If

        Catch Ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".FillListView: " & Ex.Message, True)
            FillListView = Ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Validates the form in a fixed order and returns only the first failure found, or "OK". The
    ''' name is later used as a folder name and as the last part of the download path, so it must be
    ''' non-empty and free of characters that Windows does not allow in file names.
    ''' </summary>
    Private Function CheckTyping()
        Dim DoubleQuote As String = Chr(34)
        CheckTyping = "OK"
        Try
            If TextBox_TmlName.Text = "" Then
                CheckTyping = "Name is missing !"
                Exit Function
            End If

            ' InStr returns 0 when the text is absent, and Nothing compared with an Integer is 0,
            ' so each "<> Nothing" test means "the character was found".
            If InStr(TextBox_TmlName.Text, "\") <> Nothing Or InStr(TextBox_TmlName.Text, "/") <> Nothing Or InStr(TextBox_TmlName.Text, ":") <> Nothing Or InStr(TextBox_TmlName.Text, "*") <> Nothing Or _
               InStr(TextBox_TmlName.Text, "?") <> Nothing Or InStr(TextBox_TmlName.Text, DoubleQuote) <> Nothing Or InStr(TextBox_TmlName.Text, "<") <> Nothing Or InStr(TextBox_TmlName.Text, ">") <> Nothing Or _
               InStr(TextBox_TmlName.Text, "|") <> Nothing Then
                CheckTyping = "Invalid character in Object Name !" & vbCrLf & _
                              "\/:*?<>|" & DoubleQuote & " are not valid !"
                Exit Function
            End If
            If ComboBox_TmlType.SelectedItem = "" Then
                CheckTyping = "Object Type is invalid !"
                Exit Function
            End If
            If TextBox_IpAddress.Text = "" Then
                CheckTyping = "IP Address/Slave Number is missing !"
                Exit Function
            End If
            ' The additional text may not contain "|" or "@"; any other character passes.
            If InStr(TextBox_AdditionalText.Text, "|") <> Nothing Or InStr(TextBox_AdditionalText.Text, "@") <> Nothing Then
                CheckTyping = "Invalid character in Object Name !" & vbCrLf & _
                              "|@ are not valid !"
                Exit Function
            End If
        Catch Ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".CheckTyping: " & Ex.Message, True)
            CheckTyping = Ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Scans InstalledDir\Modules\RelayList.txt for the first line that contains the selected combo
    ''' text as a substring, and fills ModuleData from its comma-separated fields. If no line
    ''' matches, ModuleData keeps its incoming values and the result is still "OK".
    ''' </summary>
    Private Function GetProductInfo(ByVal ComboBoxSelectedItem As String, ByRef ModuleData As ModuleNames) As Object
        Dim FileData As String
        Dim TempData(10) As String
        Dim FileNumber As Short
        Dim Tempfile As String
        Dim DirFileName As String

        GetProductInfo = "OK"
        Try
            Tempfile = InstalledDir & "\Modules\RelayList.txt"
            ' Dir returns "" when the path does not exist, so a missing list is reported without
            ' opening the file.
            DirFileName = Dir(Tempfile)
            If DirFileName = "" Then
                GetProductInfo = "File not found: " & Tempfile
                Exit Function
            End If

            FileNumber = FreeFile()
            FileOpen(FileNumber, Tempfile, OpenMode.Input)

            Do Until EOF(FileNumber)
                FileData = LineInput(FileNumber)
                FileData = FileData.Trim
                ' Skips blank lines and any line with "#" anywhere in it, not only at the start.
                If FileData <> "" And InStr(FileData, "#") = Nothing Then
                    ' A non-zero InStr position converts to True. Because this is a substring
                    ' test, a shorter selection can match a longer entry that appears earlier in
                    ' the file.
                    If InStr(FileData, ComboBoxSelectedItem) Then
                        ' Split replaces the preallocated array with one sized to the line. A line
                        ' with fewer than five fields throws on the indexing below; that is
                        ' caught, logged and returned, and the file is still closed.
                        TempData = Split(FileData, ",")
                        ModuleData.NodeName = TempData(0).Trim
                        ModuleData.ModuleName = TempData(1).Trim
                        ModuleData.ProductName = TempData(2).Trim
                        ModuleData.AdditionalText = TempData(3).Trim
                        ModuleData.Respond = TempData(4).Trim
                        ' Type is the first six characters of the untrimmed first field. For
                        ' example, a line "ABC123_X, M, P, T, Y" gives NodeName "ABC123_X" and
                        ' Type "ABC123".
                        ModuleData.Type = Mid(TempData(0), 1, 6)
                        Exit Do
                    End If
                End If
            Loop
            ' Closing here and again in the Catch releases the file number on both the normal and
            ' the failing path.
            FileClose(FileNumber)

        Catch Ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".GetProductInfo: " & Ex.Message, True)
            GetProductInfo = Ex.Message
            FileClose(FileNumber)
        End Try
    End Function

    Private Sub ComboBox_TmlType_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Handles ComboBox_TmlType.GiveFeedback

    End Sub

    Private Sub ComboBox_TmlType_Invalidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles ComboBox_TmlType.Invalidated

    End Sub


    ''' <summary>
    ''' Reacts to a new object type. It reads station settings, proposes a free name in add mode,
    ''' chooses one of three control layouts, and finally rebuilds the download path from the
    ''' current name. The name is set before the path so the path ends with the new name.
    ''' </summary>
    Private Sub ComboBox_TmlType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_TmlType.SelectedIndexChanged
        Dim Result
        Dim TerminalDir As String = ""
        Dim Sdata As New StationData
        Dim Tdata As New TerminalData

        Try
            Result = GetRegistryStationData(Sdata)
            If Result <> "OK" Then
                MsgBox(Result, MsgBoxStyle.Exclamation, "Edit Object Data")
                Exit Sub
            End If

            ' A blank placeholder entry is replaced by index 0. Setting SelectedIndex to a
            ' different value raises this event again, so the rest of the work runs in that nested
            ' call.
            If ComboBox_TmlType.SelectedItem = " " Then
                ComboBox_TmlType.SelectedIndex = 0
                Exit Sub
            End If

            If AddFlag Then
                ' Only new objects get a generated name; in edit mode the existing name is kept.
                Result = GetFreeTerminalDirectory(TerminalDir)
                If Result <> "OK" Then
                    If AddFlag Then
                        MsgBox(Result, MsgBoxStyle.Exclamation, "Add Object")
                    Else
                        MsgBox(Result, MsgBoxStyle.Exclamation, "Edit Object")
                    End If
                    Exit Sub
                End If

                TextBox_TmlName.Text = TerminalDir
            End If

            ' With RunningMode "3" and DialUpConnection "1", indices below 25 are refused and
            ' index 29 is forced. Setting the index raises this handler again for the forced
            ' entry, which then completes the layout and path work.
            If Sdata.RunningMode = "3" And Sdata.DialUpConnection = "1" And ComboBox_TmlType.SelectedIndex < 25 Then
                MsgBox("Only possible to select Relays of 500 series for Dial-up connection", MsgBoxStyle.Exclamation, "Add Object")
                ComboBox_TmlType.SelectedIndex = 29
                Exit Sub
            End If

            ' Three layouts follow. The FTP client type enables the network fields but locks the
            ' protocol group with TCP selected. Serial types, detected by a "5" as the fourth
            ' character or by "REOR" in the name, clear and disable the network fields and force
            ' RS232. All other types enable everything with TCP as the default.
            If InStr(ComboBox_TmlType.SelectedItem, "FTPClientObject") Then
                ComboBox_RelayVersion.Enabled = True
                LabelUserName.Enabled = True
                LabelPassword.Enabled = True
                LabelServerPath.Enabled = True
                TextBox_UserName.Enabled = True
                TextBox_Password.Enabled = True
                TextBox_ServerPath.Enabled = True

                GroupBox_ServerMode.Enabled = True
                GroupBox_DataFormat.Enabled = True
                GroupBox_MainProtocol.Enabled = False
                RadioButton_TCP.Checked = True
                lblIpAddress_SlaveNo.Text = "IP Address:"
                CheckBox_KeepAlive.Enabled = True
                CheckBox_DisablePing.Enabled = True
                Label_ConnectionRetries.Enabled = True
                ComboBox_ConnectionRetries.Enabled = True
                Label_ConnectionTimeout.Enabled = True
                ComboBox_ConnectionTimout.Enabled = True
                Label_TcpPortNumber.Enabled = True
                TextBox_TcpPortNumber.Enabled = True
                Label_FtpPortNumber.Enabled = True
                TextBox_FtpPortNumber.Enabled = True
                GroupBox_CalculateRelayOperation.Enabled = True
                GroupBox_SendToCentralServer.Enabled = True
                GroupBox_EventList.Enabled = True

            ElseIf Mid(ComboBox_TmlType.SelectedItem, 4, 1) = "5" Or InStr(ComboBox_TmlType.SelectedItem, "REOR") <> Nothing Then
                ComboBox_RelayVersion.Enabled = False
                LabelUserName.Enabled = False
                LabelPassword.Enabled = False
                LabelServerPath.Enabled = False

                TextBox_UserName.Text = ""
                TextBox_Password.Text = ""
                TextBox_ServerPath.Text = ""

                TextBox_UserName.Enabled = False
                TextBox_Password.Enabled = False
                TextBox_ServerPath.Enabled = False


                GroupBox_ServerMode.Enabled = False
                GroupBox_DataFormat.Enabled = False
                GroupBox_MainProtocol.Enabled = False
                ' Checking RS232 also moves the address label to slave-number wording, so the same
                ' text box holds either value.
                RadioButton_RS232.Checked = True
                lblIpAddress_SlaveNo.Text = "Slave Number:"
                CheckBox_KeepAlive.Enabled = False
                CheckBox_DisablePing.Enabled = False
                Label_ConnectionRetries.Enabled = False
                ComboBox_ConnectionRetries.Enabled = False
                Label_ConnectionTimeout.Enabled = False
                ComboBox_ConnectionTimout.Enabled = False
                Label_TcpPortNumber.Enabled = False
                TextBox_TcpPortNumber.Enabled = False
                Label_FtpPortNumber.Enabled = False
                TextBox_FtpPortNumber.Enabled = False
                GroupBox_CalculateRelayOperation.Enabled = False
                GroupBox_SendToCentralServer.Enabled = False
                GroupBox_EventList.Enabled = False
            Else
                ComboBox_RelayVersion.Enabled = True
                LabelUserName.Enabled = True
                LabelPassword.Enabled = True
                LabelServerPath.Enabled = True
                TextBox_UserName.Enabled = True
                TextBox_Password.Enabled = True
                TextBox_ServerPath.Enabled = True
                GroupBox_ServerMode.Enabled = True
                GroupBox_DataFormat.Enabled = True
                GroupBox_MainProtocol.Enabled = True
                RadioButton_TCP.Checked = True
                lblIpAddress_SlaveNo.Text = "IP Address:"
                CheckBox_KeepAlive.Enabled = True
                CheckBox_DisablePing.Enabled = True
                Label_ConnectionRetries.Enabled = True
                ComboBox_ConnectionRetries.Enabled = True
                Label_ConnectionTimeout.Enabled = True
                ComboBox_ConnectionTimout.Enabled = True
                Label_TcpPortNumber.Enabled = True
                TextBox_TcpPortNumber.Enabled = True
                Label_FtpPortNumber.Enabled = True
                TextBox_FtpPortNumber.Enabled = True
                GroupBox_CalculateRelayOperation.Enabled = True
                GroupBox_SendToCentralServer.Enabled = True
                GroupBox_EventList.Enabled = True
            End If

            ' The download path depends on the running mode. In mode "3" without dial-up it uses
            ' the server path read from the station's Stn.txt. With dial-up it is built under
            ' InstalledDir\StationClientFolder from the remote station and project names.
            ' Otherwise it is ProjectPath\name; for example, ProjectPath "C:\P" and name "X_1"
            ' give "C:\P\X_1".
            If Sdata.RunningMode = "3" Then
                If Sdata.DialUpConnection <> "1" Then
                    Result = ReadTerminalData(Sdata.StationProjectPath & "\Stn.txt", Tdata)
                    If Result <> "OK" Then
                        If AddFlag Then
                            MsgBox(Result, MsgBoxStyle.Critical, "Add Object")
                        Else
                            MsgBox(Result, MsgBoxStyle.Critical, "Edit Object")
                        End If
                        Exit Sub
                    End If
                    TextBox_DownloadPath.Text = Tdata.StationProjectServerPath & "\" & TextBox_TmlName.Text
                Else
                    Dim Path1 As String = InstalledDir & "\" & StationClientFolder & "\" & Sdata.StationNameRemote
                    Dim Path2 As String = Path1 & "\" & Sdata.StationProjectNameRemote
                    Dim Path3 As String = Path2 & "\" & TextBox_TmlName.Text
                    TextBox_DownloadPath.Text = Path3
                End If
            Else
                TextBox_DownloadPath.Text = ProjectPath & "\" & TextBox_TmlName.Text
            End If
        Catch Ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".ComboBox_TmlType_SelectedIndexChanged: " & Ex.Message, True)
            MsgBox(Ex.Message, MsgBoxStyle.Exclamation, "DAP 640")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the first unused folder name of the form NodeName_N, counting N up from 1. For
    ''' example, if X_1 and X_2 already exist, TerminalDir becomes "X_3". NodeName comes from
    ''' GetProductInfo for the current combo selection.
    ''' </summary>
    Private Function GetFreeTerminalDirectory(ByRef TerminalDir As String)
        Dim Counter As Short = 1
        Dim ModuleData As ModuleNames = EmptyModuleNameStruct
        Dim Result
        Dim Sdata As New StationData

        GetFreeTerminalDirectory = "OK"
        Try
            Result = GetRegistryStationData(Sdata)
            ' A registry failure is shown to the user here, and TerminalDir is left unchanged.
            If Result <> "OK" Then
                MsgBox(Result, MsgBoxStyle.Exclamation, "Edit Object Data")
                Exit Function
            End If

            Result = GetProductInfo(ComboBox_TmlType.SelectedItem, ModuleData)
            If Result <> "OK" Then
                GetFreeTerminalDirectory = Result
                Exit Function
            End If

            ' In mode "3" existence is checked under the station project path plus the node
            ' currently selected in the main tree, so that tree must have a selection; otherwise
            ' it is checked directly under ProjectPath.
            If Sdata.RunningMode = "3" Then
                Do Until Dir(Sdata.StationProjectPath & "\" & frmMain.TreeView_Central.SelectedNode.Text & "\" & ModuleData.NodeName & "_" & Counter, FileAttribute.Directory) = ""
                    ' Counter is a Short, so counting past 32767 overflows; the exception is
                    ' caught and returned as the message.
                    Counter = Counter + 1
                Loop
            Else
                Do Until Dir(ProjectPath & "\" & ModuleData.NodeName & "_" & Counter, FileAttribute.Directory) = ""
                    Counter = Counter + 1
                Loop
            End If

            TerminalDir = ModuleData.NodeName & "_" & Counter

        Catch Ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".GetFreeTerminalDirectory: " & Ex.Message, True)
            GetFreeTerminalDirectory = Ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Uses this form's own folder dialog and does not allow creating a new folder from the dialog.
    ''' </summary>
    Private Sub Button_BrowseDownloadPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_BrowseDownloadPath.Click
        FolderBrowserDialog1.ShowNewFolderButton = False
        FolderBrowserDialog1.Description = "Select a Folder to store Downloaded Disturbance Files"
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            TextBox_DownloadPath.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Always resets to ProjectPath\name, whatever the running mode, unlike the mode-specific path
    ''' set when the type changes.
    ''' </summary>
    Private Sub Button_DefaultDownloadPath_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_DefaultDownloadPath.Click
        TextBox_DownloadPath.Text = ProjectPath & "\" & TextBox_TmlName.Text
    End Sub

    Private Sub Button_DefaultSourcePath_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_DefaultSourcePath.Click
        ' Copies the current download path as the backup source.
        TextBox_BackupSourcePath.Text = TextBox_DownloadPath.Text
    End Sub

    Private Sub Button_BrowseSourcePath_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_BrowseSourcePath.Click
        ' Both backup browse buttons reuse the main form's shared dialog and start it at
        ' InstalledDir each time, so a previous selection does not carry over.
        frmMain.FolderBrowserDialog1.SelectedPath = InstalledDir
        frmMain.FolderBrowserDialog1.ShowNewFolderButton = False
        frmMain.FolderBrowserDialog1.Description = "Select Source Folder"
        If frmMain.FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            TextBox_BackupSourcePath.Text = frmMain.FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub Button_BrowseDestinationPath_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_BrowseDestinationPath.Click
        frmMain.FolderBrowserDialog1.SelectedPath = InstalledDir
        frmMain.FolderBrowserDialog1.ShowNewFolderButton = False
        frmMain.FolderBrowserDialog1.Description = "Select Destination Folder"
        If frmMain.FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            TextBox_BackupDestinationPath.Text = frmMain.FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Sets flags telling whether the stored login, and for some families the stored database
    ''' login, still equal that family's default credential pair. The family is chosen by the first
    ''' substring found in Type, tested in the order 670, 650, 630, 615, 600, so the first match
    ''' wins. For example, Type "XYZ650" takes the 650 branch.
    ''' </summary>
    Private Function CheckLoginData(ByVal Tdata As TerminalData, ByRef DefaultLogin As Boolean, ByRef DefaultLoginDB As Boolean)

        CheckLoginData = "OK"
        Try
            'Test for new terminals with DB fields
            DefaultLogin = False
            ' DefaultLogin is reset above, but DefaultLoginDB is only ever set to True, so the
            ' caller's incoming value stays when nothing matches. Only the 670, 650 and 600
            ' families check the database pair.
            If InStr(Tdata.Type, "670") <> Nothing Then
                If Tdata.UserName = "Administrator" And Tdata.Password = "Administrator" Then
                    DefaultLogin = True
                End If
                If Tdata.UserNameDB = "Administrator" And Tdata.PasswordDB = "Administrator" Then
                    DefaultLoginDB = True
                End If
            ElseIf InStr(Tdata.Type, "650") <> Nothing Then
                If Tdata.UserName = "Administrator" And Tdata.Password = "Administrator" Then
                    DefaultLogin = True
                End If
                If Tdata.UserNameDB = "Administrator" And Tdata.PasswordDB = "Administrator" Then
                    DefaultLoginDB = True
                End If
            ElseIf InStr(Tdata.Type, "630") <> Nothing Then
                'Change logon for REF630 and RET630
                If InStr(UCase(Tdata.Type), "REF630") <> Nothing Or InStr(UCase(Tdata.Type), "RET630") <> Nothing Then
                    If Tdata.UserName = "SuperUser" And Tdata.Password = "SuperUser" Then
                        DefaultLogin = True
                    End If
                Else
                    If Tdata.UserName = "Administrator" And Tdata.Password = "Administrator" Then
                        DefaultLogin = True
                    End If
                End If
            ElseIf InStr(Tdata.Type, "615") <> Nothing Then
                ' The 615 family has its own default pair and no database check.
                If Tdata.UserName = "USERADMINISTRATOR" And Tdata.Password = "remote0004" Then
                    DefaultLogin = True
                End If
            ElseIf InStr(Tdata.Type, "600") <> Nothing Then
                If Tdata.UserName = "Administrator" And Tdata.Password = "Administrator" Then
                    DefaultLogin = True
                End If
                If Tdata.UserNameDB = "Administrator" And Tdata.PasswordDB = "Administrator" Then
                    DefaultLoginDB = True
                End If
            End If


        Catch Ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".CheckLoginData: " & Ex.Message, True)
            CheckLoginData = Ex.Message
        End Try
    End Function

    Private Sub TextBox_TmlName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_TmlName.TextChanged

    End Sub

    Private Sub TextBox_AdditionalText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_AdditionalText.TextChanged

    End Sub


    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub

#End Region

#End Region

End Class
