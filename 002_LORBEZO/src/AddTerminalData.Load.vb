' Sets up the dialog for adding or editing a terminal object when it loads. The shared AddFlag
' decides between an empty form with fixed defaults and a form filled from a stored terminal
' record. Station data from the registry, the relay type list and the relay version list are read
' first. Any status other than "OK" is shown and loading stops. In edit mode the record comes from
' GetTmlDataInit for a server relay (running mode "3") or from GetTmlData for the focused list
' item, and each field is copied onto a control. Both modes end by reading the project name and
' text from Prj.txt.
Option Strict Off
Option Explicit On 

Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic
Imports System
Imports Microsoft.Win32
Partial Public Class AddTerminalData
    Inherits System.Windows.Forms.Form

    Private Sub AddTerminalData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Edit mode fills the controls from whatever Tdata holds, so fields that a failed or
        ' partial read leaves alone keep the values copied from EmptyTdataStruct.
        Dim Tdata As TerminalData = EmptyTdataStruct
        ' Holds the status string from each helper. Because it is an Object, the comparisons with
        ' "OK" rely on late binding under Option Strict Off.
        Dim ObjectExist As Object = ""
        Dim UserNameExists As Boolean = False
        Dim UserNameExistsDB As Boolean = False

        Try

            Dim UsedStationData As New StationData
            ' Returning here does not dispose the form, unlike the edit-path failures below, so
            ' the dialog opens with its controls still unset.
            ObjectExist = GetRegistryStationData(UsedStationData)
            If Not ObjectExist = "OK" Then
                MsgBox(ObjectExist, MsgBoxStyle.Exclamation, "Edit Object Data")
                Exit Sub
            End If
            ' The list height is fixed in pixels here, and the same height setting is repeated for
            ' the operation criteria combo.
            ComboBox_TmlType.MaxDropDownItems = 15
            ComboBox_TmlType.DropDownHeight = 106

            Dim RegKey As String = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO"
            ' If the key is absent this gives Nothing, and later concatenation treats it as empty,
            ' so the project file path becomes just "\Prj.txt".
            ProjectPath = My.Computer.Registry.GetValue(RegKey, "ProjectPath", vbNullString)

            ' The message title reflects add or edit mode, and either way loading stops. The type
            ' combo is not filled in this method, so the index selections below need it to already
            ' hold items.
            ObjectExist = ReadTerminalModuleList(InstalledDir & "\Modules\RelayList.txt")
            If Not ObjectExist = "OK" Then
                If AddFlag = True Then
                    MsgBox(ObjectExist, MsgBoxStyle.Exclamation, "Add Object")
                    Exit Sub
                Else
                    MsgBox(ObjectExist, MsgBoxStyle.Exclamation, "Edit Object")
                    Exit Sub
                End If
            End If

            ' The relay version combo gets index 0 in add mode and when no version is stored, so
            ' an empty list makes that assignment throw into the handler below.
            ObjectExist = ReadRelayVersionNumber(InstalledDir & "\Modules\RelayVersionList_670.txt")
            If Not ObjectExist = "OK" Then
                If AddFlag = True Then
                    MsgBox(ObjectExist, MsgBoxStyle.Exclamation, "Add Object")
                    Exit Sub
                Else
                    MsgBox(ObjectExist, MsgBoxStyle.Exclamation, "Edit Object")
                    Exit Sub
                End If
            End If

            ' Fills the combo with "1" to "60". The string "2" is converted to index 2, so the
            ' default shown is "3". Edit mode keeps this default whenever the stored sample count
            ' matches no item.
            For I As Integer = 1 To 60
                ComboBox_OperationCriteria.Items.Add(I.ToString)
            Next
            ComboBox_OperationCriteria.SelectedIndex = "2"
            ComboBox_OperationCriteria.DropDownHeight = 92

            Dim strListFtpsDir As String
            Dim strFtpsDir As String
            strListFtpsDir = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO"
            ' The FTP type buttons are shown only if WinSCP.exe exists in the registered FTPS
            ' folder. Their Checked state is still set below in both modes, even when they are
            ' hidden.
            strFtpsDir = My.Computer.Registry.GetValue(strListFtpsDir, "FTPSDir", vbNullString)
            If My.Computer.FileSystem.FileExists(strFtpsDir & "\WinSCP.exe") Then
                RadioButton_FTP_0.Visible = True
                RadioButton_FTP_1.Visible = True
                RadioButton_FTP_2.Visible = True
            Else
                RadioButton_FTP_0.Visible = False
                RadioButton_FTP_1.Visible = False
                RadioButton_FTP_2.Visible = False
            End If

            If AddFlag = True Then
                RadioButton_Passive.Checked = True
                RadioButton_BIN.Checked = True
                RadioButton_TCP.Checked = True
                CheckBox_KeepAlive.Checked = True
                RadioButton_Copy.Checked = True

                ' The timeout list is "1" to "100" and index 9 selects "10". The retry list below
                ' is "1" to "10" and index 2 selects "3". Edit mode builds the same lists and
                ' falls back to the same indexes.
                For I As Integer = 1 To 100
                    ComboBox_ConnectionTimout.Items.Add(I.ToString)
                Next
                ComboBox_ConnectionTimout.SelectedIndex = 9

                For I As Integer = 1 To 10
                    ComboBox_ConnectionRetries.Items.Add(I.ToString)
                Next
                ComboBox_ConnectionRetries.SelectedIndex = 2
                ' Fixed defaults for a new object: TCP port 7001 and FTP port 21. Edit mode uses
                ' these too when the stored port is empty, except in server relay mode.
                TextBox_TcpPortNumber.Text = "7001"
                TextBox_FtpPortNumber.Text = "21"
                RadioButton_FTP_0.Checked = True

                '=============================
                'Add Mode Local Client only;
                'Edit Mode Server Side;
                '=============================
                TextBox_TmlName.Enabled = True
                ComboBox_TmlType.Enabled = True

                If UsedStationData.RunningMode = "3" And UsedStationData.DialUpConnection = "1" Then
                    ' Index 29 needs at least 30 entries from RelayList.txt. A shorter list throws
                    ' here, and the handler below logs it, shows it and closes the dialog.
                    ComboBox_TmlType.SelectedIndex = 29
                Else
                    ComboBox_TmlType.SelectedIndex = 0
                End If
                ' Index 0 throws if the version list read above produced no entries.
                ComboBox_RelayVersion.SelectedIndex = 0
                ' A server relay object (running mode "3") gets its own title and cannot browse or
                ' reset the download path.
                If UsedStationData.RunningMode = "3" Then
                    Text = "Add a Server Relay Object"
                    Button_BrowseDownloadPath.Enabled = False
                    Button_DefaultDownloadPath.Enabled = False
                Else
                    Text = "Add an Object"
                    Button_BrowseDownloadPath.Enabled = True
                    Button_DefaultDownloadPath.Enabled = True
                End If

                ' The project name is only displayed, taken from Prj.txt, and cannot be typed.
                TextBox_ProjectName.Enabled = False

                'Predefine LastProject
                Dim FullPathName As String = ProjectPath & "\Prj.txt"
                If My.Computer.FileSystem.FileExists(FullPathName) Then
                    Dim fileReader As String = My.Computer.FileSystem.ReadAllText(FullPathName)
                    ' Each call is given the key with its "=" and the Text of the matching box.
                    ' The two calls differ only in the key and the target box.
                    ObjectExist = ReadFile(FullPathName, "=", "ProjectName=", TextBox_ProjectName.Text, "Text")
                    ObjectExist = ReadFile(FullPathName, "=", "AdditionalText=", TextBox_ProjectAdditionalText.Text, "Text")
                Else
                    ' When the file is missing, the message body is the last status, which here is
                    ' "OK" from the version list read, and the title names the missing path.
                    MsgBox(ObjectExist, MsgBoxStyle.Information, FullPathName & " does not exist")
                End If
            Else

                If UsedStationData.RunningMode = "3" Then
                    ' The title needs a selected node in TreeView_Central, and otherwise the
                    ' exception path closes the dialog.
                    Text = "Edit Relay Object " & frmMain.TreeView_Central.SelectedNode.Text & " in Station Server " & UsedStationData.StationNameRemote
                    Button_BrowseDownloadPath.Enabled = False
                    Button_DefaultDownloadPath.Enabled = False
                    '=====================================================================================================================================
                    ObjectExist = GetTmlDataInit("ServerRelay", Tdata)
                    If Not ObjectExist = "OK" Then
                        MsgBox(ObjectExist, MsgBoxStyle.Exclamation, "Edit Object Data")
                        ' Dispose is posted with BeginInvoke so that it runs after Load has
                        ' returned, instead of destroying the form inside its own Load handler.
                        BeginInvoke(New MethodInvoker(AddressOf Dispose))
                        Exit Sub
                    End If
                Else
                    ' This needs a focused item in LV_TmlList, just as the server path needs a
                    ' selected node in TreeView_Central. Without one the exception closes the dialog.
                    Text = "Edit Object " & LV_TmlList.FocusedItem.Text
                    ' A failed read here is only reported. Loading goes on and fills the controls
                    ' from whatever Tdata holds.
                    ObjectExist = GetTmlData(LV_TmlList.FocusedItem.Text, Tdata)
                    If Not ObjectExist = "OK" Then
                        MsgBox(ObjectExist, MsgBoxStyle.Exclamation, "Edit Object Data")
                    End If
                End If
                ' Only these five platforms check login data. For any other platform both flags
                ' stay False, so the stored user names and passwords are shown below.
                If Tdata.Platform = "670" Or Tdata.Platform = "650" Or Tdata.Platform = "630" _
                        Or Tdata.Platform = "615" Or Tdata.Platform = "600" Then
                    ObjectExist = CheckLoginData(Tdata, UserNameExists, UserNameExistsDB)
                    If Not ObjectExist = "OK" Then
                        MsgBox(ObjectExist, MsgBoxStyle.Exclamation, "Edit Object Data")
                    End If
                End If
                ' The type is matched by its text. If nothing matches, the selection is left as it
                ' was. The type and name are then locked, so an existing object keeps its
                ' identity.
                For I As Integer = 0 To ComboBox_TmlType.Items.Count - 1
                    If Tdata.Type = ComboBox_TmlType.Items(I).ToString Then
                        ComboBox_TmlType.SelectedIndex = I
                        Exit For
                    End If
                Next I
                ComboBox_TmlType.Enabled = False
                TextBox_TmlName.Text = Tdata.Name
                TextBox_TmlName.Enabled = False

                ' An empty stored version selects the first entry. A non-empty version that
                ' matches nothing leaves the selection unchanged.
                If Not Tdata.RelayVersion = "" Then
                    For I As Integer = 0 To ComboBox_RelayVersion.Items.Count - 1
                        If Tdata.RelayVersion = ComboBox_RelayVersion.Items(I).ToString Then
                            ComboBox_RelayVersion.SelectedIndex = I
                            Exit For
                        End If
                    Next I
                Else
                    ComboBox_RelayVersion.SelectedIndex = 0
                End If
                TextBox_AdditionalText.Text = Tdata.AdditionalText
                If Tdata.CheckedItem = "1" Then
                    CheckBox_Activate.Checked = True
                Else
                    CheckBox_Activate.Checked = False
                End If

                TextBox_IpAddress.Text = Tdata.IpAddress          'All Slave Connections
                '=================================================================================
                'New Platform 500 (RS232/modbus) Variable names depend on the MainProtocol

                If Tdata.Platform = "500" Or Tdata.MainProtocol = "RS232" Then
                    lblIpAddress_SlaveNo.Text = "Slave Number:"
                Else
                    lblIpAddress_SlaveNo.Text = "IP Address:"
                End If
                '=================================================================================
                'Server login data from RetriveServer
                'New Platform 630
                If UserNameExists Then
                    TextBox_UserName.Text = ""
                    TextBox_Password.Text = ""
                Else
                    TextBox_UserName.Text = Tdata.UserName
                    TextBox_Password.Text = Tdata.Password
                End If
                If UserNameExistsDB Then
                    TextBox_UserNameDB.Text = ""
                    TextBox_PasswordDB.Text = ""
                Else
                    TextBox_UserNameDB.Text = Tdata.UserNameDB
                    TextBox_PasswordDB.Text = Tdata.PasswordDB
                End If
                '=================================================================================
                TextBox_ServerPath.Text = Tdata.ServerPath
                TextBox_DownloadPath.Text = Tdata.DownloadPath

                '=================================================================================
                If Tdata.ServerModeActive = "1" Then
                    RadioButton_Active.Checked = True
                Else
                    RadioButton_Passive.Checked = True
                End If
                If Tdata.TransferASCIIDataFormat = "1" Then
                    RadioButton_ASCII.Checked = True
                Else
                    RadioButton_BIN.Checked = True
                End If
                ' Only the exact string "TCP" selects TCP, and every other protocol value falls to
                ' RS232.
                If Tdata.MainProtocol = "TCP" Then
                    RadioButton_TCP.Checked = True
                Else
                    RadioButton_RS232.Checked = True
                End If
                If Tdata.KeepAlive = "1" Then
                    CheckBox_KeepAlive.Checked = True
                Else
                    CheckBox_KeepAlive.Checked = False
                End If
                If Tdata.DisablePing = "1" Then
                    CheckBox_DisablePing.Checked = True
                Else
                    CheckBox_DisablePing.Checked = False
                End If


                For I As Integer = 1 To 100
                    ComboBox_ConnectionTimout.Items.Add(I.ToString)
                Next
                For I As Integer = 0 To ComboBox_ConnectionTimout.Items.Count - 1
                    ' The stored string is compared with an Object item, which works as a string
                    ' comparison under Option Strict Off. For example, "15" matches index 14. A
                    ' value outside "1" to "100", such as "0", selects nothing and gets no default
                    ' either.
                    If Tdata.ConnectionTimeout = ComboBox_ConnectionTimout.Items(I) Then
                        ComboBox_ConnectionTimout.SelectedIndex = I
                        Exit For
                    End If
                Next I
                ' Add the default value if it does not exist in the Registry
                If Tdata.ConnectionTimeout = "" Then
                    ComboBox_ConnectionTimout.SelectedIndex = 9
                End If

                For I As Integer = 1 To 10
                    ComboBox_ConnectionRetries.Items.Add(I.ToString)
                Next
                For I As Integer = 0 To ComboBox_ConnectionRetries.Items.Count - 1
                    ' Same matching as the timeout. For example, "5" selects index 4, and an empty
                    ' value falls back to index 2 ("3") below.
                    If Tdata.ConnectionRetries = ComboBox_ConnectionRetries.Items(I) Then
                        ComboBox_ConnectionRetries.SelectedIndex = I
                        Exit For
                    End If
                Next I
                ' Add the default value if it does not exist in the Registry
                If Tdata.ConnectionRetries = "" Then
                    ComboBox_ConnectionRetries.SelectedIndex = 2
                End If

                ' Comparing a String with Nothing by = also counts an empty string as Nothing. So
                ' an empty port gets "80" in running mode "3" and "7001" in mode "4", and any
                ' other mode leaves the box unchanged.
                If Not Tdata.TcpPortNumber = Nothing Then
                    TextBox_TcpPortNumber.Text = Tdata.TcpPortNumber
                Else
                    'New Platform Server side Relay ==================================
                    If UsedStationData.RunningMode = "3" Then
                        TextBox_TcpPortNumber.Text = "80"
                    ElseIf UsedStationData.RunningMode = "4" Then
                        TextBox_TcpPortNumber.Text = "7001"
                    End If

                End If
                If Not Tdata.FtpPortNumber = Nothing Then
                    TextBox_FtpPortNumber.Text = Tdata.FtpPortNumber
                Else
                    TextBox_FtpPortNumber.Text = "21"
                End If
                ' Only "1" and "2" select the other FTP types. Any other value, including empty,
                ' falls back to type 0.
                If Tdata.FtpType = "0" Then
                    RadioButton_FTP_0.Checked = True
                ElseIf Tdata.FtpType = "1" Then
                    RadioButton_FTP_1.Checked = True
                ElseIf Tdata.FtpType = "2" Then
                    RadioButton_FTP_2.Checked = True
                Else
                    RadioButton_FTP_0.Checked = True
                End If
                '=================================================================================
                If Tdata.SendToCentralServerFTP = "1" Then
                    CheckBox_SendToCentralServerFTP.Checked = True
                Else
                    CheckBox_SendToCentralServerFTP.Checked = False
                End If
                If Tdata.SendToCentralServerWeb = "1" Then
                    CheckBox_SendToCentralServerWeb.Checked = True
                Else
                    CheckBox_SendToCentralServerWeb.Checked = False
                End If
                If Tdata.EventList = "1" Then
                    CheckBox_EventList.Checked = True
                Else
                    CheckBox_EventList.Checked = False
                End If

                If Tdata.MergedEventList = "1" Then
                    CheckBox_MergedEventlist.Checked = True
                Else
                    CheckBox_MergedEventlist.Checked = False
                End If
                '=================================================================================
                If Tdata.CheckOperation = "1" Then
                    CheckBox_CheckOperation.Checked = True
                Else
                    CheckBox_CheckOperation.Checked = False
                End If

                For I As Integer = 0 To ComboBox_OperationCriteria.Items.Count - 1
                    ' A stored sample count such as "10" selects index 9. A value that matches
                    ' nothing keeps the index 2 set at the start.
                    If Tdata.Samples = ComboBox_OperationCriteria.Items(I).ToString Then
                        ComboBox_OperationCriteria.SelectedIndex = I
                        Exit For
                    End If
                Next I

                If Tdata.Samples = "" Then
                    ComboBox_OperationCriteria.SelectedIndex = "2"
                End If

                ComboBox_OperationCriteria.DropDownHeight = 92

                '=================================================================================
                If Tdata.Backup = "1" Then
                    CheckBox_CopyMove.Checked = True
                Else
                    CheckBox_CopyMove.Checked = False
                End If

                ' The copy/move and all/disturbance choices follow the same rule: only "1" selects
                ' the first button, so a new record without these fields shows Move and
                ' disturbance files only.
                If Tdata.BackupCopy = "1" Then
                    RadioButton_Copy.Checked = True
                Else
                    RadioButton_Move.Checked = True
                End If

                If Tdata.BackupAllFiles = "1" Then
                    RadioButton_BackupAllFiles.Checked = True
                Else
                    RadioButton_BackupDisturbanceFiles.Checked = True
                End If

                TextBox_BackupSourcePath.Text = Tdata.BackupSourcePath
                TextBox_BackupDestinationPath.Text = Tdata.BackupDestinationPath

                TextBox_ProjectName.Enabled = False

                'Predefine LastProject
                Dim FullPathName As String = ProjectPath & "\Prj.txt"
                ' Same Prj.txt read as in add mode, so the project name and its additional text
                ' show in both modes.
                If My.Computer.FileSystem.FileExists(FullPathName) Then
                    Dim fileReader As String = My.Computer.FileSystem.ReadAllText(FullPathName)
                    ObjectExist = ReadFile(FullPathName, "=", "ProjectName=", TextBox_ProjectName.Text, "Text")
                    ObjectExist = ReadFile(FullPathName, "=", "AdditionalText=", TextBox_ProjectAdditionalText.Text, "Text")
                Else
                    MsgBox(ObjectExist, MsgBoxStyle.Information, FullPathName & " does not exist")
                End If
            End If

        Catch ex As Exception
            ' Any exception stops loading at that step, is written to the log and shown, and the
            ' partly filled dialog is closed once it is shown.
            WriteToLogFile(ErrorLogFile, Me.Name + ".AddTerminalData_Load: " & ex.Message, True)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Name)
            ' The dialog is closed through a posted Dispose, as in the server relay failure above,
            ' and not disposed directly inside Load.
            BeginInvoke(New MethodInvoker(AddressOf Dispose))
        End Try

    End Sub


End Class
