' Lets the user view and edit the station's general settings in a dialog: scheduling, what runs at
' start, the disturbance evaluation program, file handling options, the running mode and the
' station's name and addresses. Load reads registry data through GetRegistryData and
' GetRegistryStationData plus the external program list file, and maps the stored "0"/"1" style
' strings onto controls. Button_OK validates, calls SaveGeneralSettingsData to write every control
' back to the registry and the list file, updates the Run key through AutoStart, then checks the
' running mode, rolling it back or restarting the executable as needed. The evaluation program
' pickers write their chosen path to the registry at once, whether the dialog later ends with OK
' or Cancel. Helper methods return "OK" or an error text instead of throwing.
Imports System.IO

Public Class GeneralSettings
    ''' <summary>
    ''' Scratch item reused by Button_OpenProgramPath_Click and ReadStartProgramList so the argument
    ''' column can be added right after each row is added.
    ''' </summary>
    Dim itmX1 As System.Windows.Forms.ListViewItem
    ''' <summary>
    ''' Index of the list row last clicked with the mouse, or -1 for none. Button_AddArgument_Click
    ''' and SaveGeneralSettingsData read it; removing a row resets it to -1 so neither touches a
    ''' shifted or vanished row.
    ''' </summary>
    Private SelectedListViewIndex As Integer = -1
    ''' <summary>
    ''' Running mode as stored in the registry when the form loaded. Button_OK_Click compares the
    ''' new choice against it to spot a switch into or out of mode "4", and writes it back to undo a
    ''' mode change that SaveGeneralSettingsData has already stored.
    ''' </summary>
    Dim RunningModeOld As String = ""
    ''' <summary>
    ''' Every early Exit Sub here leaves the remaining controls at their designer state; an
    ''' exception is logged rather than shown, and the dialog still opens.
    ''' </summary>
    Private Sub GeneralSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim StartFunctionName As StartProgram
        Dim Result As Object = ""
        Dim StationName As StationData
        Dim index As Integer
        Dim Index2 As Integer
        Try

            StartFunctionName = EmptyProgStruct
            Result = ""
            ' A result other than "OK" is an error text to show, and loading stops before any
            ' control is filled.
            Result = GetRegistryData(StartFunctionName)
            If Result <> "OK" Then
                MsgBox(Result, MsgBoxStyle.Exclamation, "General Settings")
                Exit Sub
            End If
            StationName = Nothing
            Result = GetRegistryStationData(StationName)
            If Result <> "OK" Then
                MsgBox(Result, MsgBoxStyle.Exclamation, "General Settings")
                Exit Sub
            End If

            ' Only "1" to "4" are copied; any other stored value leaves RunningModeOld empty, and
            ' that empty string is what Button_OK_Click would write back on a rollback.
            If StationName.RunningMode = "1" Then
                RunningModeOld = "1"
            ElseIf StationName.RunningMode = "2" Then
                RunningModeOld = "2"
            ElseIf StationName.RunningMode = "3" Then
                RunningModeOld = "3"
            ElseIf StationName.RunningMode = "4" Then
                RunningModeOld = "4"
            End If
            ' An empty Periodicity shows 3600 seconds, which SaveGeneralSettingsData then stores
            ' if the user leaves it unchanged.
            If StartFunctionName.Periodicity = "" Then
                txtPeriodicity.Text = "3600"
            Else
                txtPeriodicity.Text = StartFunctionName.Periodicity
            End If
            ' Fills "1:00" to "24:00", so index 12 is "13:00", the default kept when the stored
            ' StartTime matches no item, e.g. "0:00" or an empty string.
            For index = 1 To 24
                ComboBox_StartTime.Items.Add(index.ToString & ":00")
            Next
            ComboBox_StartTime.SelectedIndex = 12
            For Index2 = 0 To ComboBox_StartTime.Items.Count - 1
                If StartFunctionName.StartTime = ComboBox_StartTime.Items(Index2) Then
                    ComboBox_StartTime.SelectedIndex = Index2
                    Exit For
                End If
            Next
            ' An empty StartFunction falls back to option "2"; any other unknown value leaves the
            ' radio buttons as designed. Checking RadioButton_RTDS raises its CheckedChanged
            ' handler, which disables the schedule controls.
            If StartFunctionName.StartFunction = "1" Then
                RadioButton_ExternalProgram.Checked = True
            ElseIf StartFunctionName.StartFunction = "2" Then
                RadioButton_DisturbanceDownload.Checked = True
            ElseIf StartFunctionName.StartFunction = "3" Then
                RadioButton_RTDS.Checked = True
            ElseIf StartFunctionName.StartFunction = "" Then
                RadioButton_DisturbanceDownload.Checked = True
            End If
            If StartFunctionName.ManualTrig = "1" Then
                CheckBox_ManualTrig.Checked = True
            Else
                CheckBox_ManualTrig.Checked = False
            End If
            If StartFunctionName.ClearRecordings = "1" Then
                CheckBox_ClearRecordings.Checked = True
            Else
                CheckBox_ClearRecordings.Checked = False
            End If
            txtDisturbanceEvaluationProgram.Text = StartFunctionName.DisturbanceEvaluationProgram
            ' When one of these check boxes changes to True, its CheckedChanged handler runs
            ' during Load: CheckBox_Reval replaces the text with the default path under
            ' InstalledDir, and CheckBox_WinEve, CheckBox_Wavewin or CheckBox_Other take their
            ' shared stored path or open a file dialog when that path is empty. The substring test
            ' is case-insensitive through UCase, and an empty stored program counts as the Reval
            ' choice.
            If (InStr(UCase(txtDisturbanceEvaluationProgram.Text), "REVAL") <> 0 Or StartFunctionName.DisturbanceEvaluationProgram = Nothing) Then
                CheckBox_Reval.Checked = True
                CheckBox_WinEve.Checked = False
                CheckBox_Wavewin.Checked = False
                CheckBox_Other.Checked = False
            ElseIf InStr(UCase(txtDisturbanceEvaluationProgram.Text), "WINEVE") <> 0 Then
                CheckBox_Reval.Checked = False
                CheckBox_WinEve.Checked = True
                CheckBox_Wavewin.Checked = False
                CheckBox_Other.Checked = False
            ElseIf InStr(UCase(txtDisturbanceEvaluationProgram.Text), "WAVEWIN") <> 0 Then
                CheckBox_Reval.Checked = False
                CheckBox_WinEve.Checked = False
                CheckBox_Wavewin.Checked = True
                CheckBox_Other.Checked = False
            Else
                CheckBox_Reval.Checked = False
                CheckBox_WinEve.Checked = False
                CheckBox_Wavewin.Checked = False
                CheckBox_Other.Checked = True
            End If
            ' Any value other than "1", including an empty one, selects the binary format.
            If StartFunctionName.ComtradeASCIIFormat = "1" Then
                RadioButton_ComtradeAsciiFormat.Checked = True
            Else
                RadioButton_ComtradeBinFormat.Checked = True
            End If
            ' Unlike the other check boxes, DeleteDrecFile defaults to checked: only an explicit
            ' "0" clears it, so an empty value gives True.
            If StartFunctionName.DeleteDrecFile = "1" Then
                CheckBox_DeleteDrecFile.Checked = True
            ElseIf StartFunctionName.DeleteDrecFile = "0" Then
                CheckBox_DeleteDrecFile.Checked = False
            Else
                CheckBox_DeleteDrecFile.Checked = True
            End If
            If StartFunctionName.ExtendedFileNames = "1" Then
                CheckBox_ExtendedFileNames.Checked = True
            Else
                CheckBox_ExtendedFileNames.Checked = False
            End If
            If StartFunctionName.ConvertRevalFiles = "1" Then
                CheckBox_ConvertRevalFiles.Checked = True
            Else
                CheckBox_ConvertRevalFiles.Checked = False
            End If
            If StartFunctionName.CreateRioFile = "1" Then
                CheckBox_CreateRioFile.Checked = True
            Else
                CheckBox_CreateRioFile.Checked = False
            End If
            If StartFunctionName.SplitCffFile = "1" Then
                CheckBox_SplitCffFile.Checked = True
            Else
                CheckBox_SplitCffFile.Checked = False
            End If

            If StartFunctionName.DeleteCffFile = "1" Then
                CheckBox_DeleteCffFile.Checked = True
            Else
                CheckBox_DeleteCffFile.Checked = False
            End If
            If StartFunctionName.AutoStart = "1" Then
                CheckBox_AutoStart.Checked = True
            Else
                CheckBox_AutoStart.Checked = False
            End If

            ' The columns must exist before ReadStartProgramList adds rows, since each row carries
            ' a second sub item for the argument.
            ListView_ExternalProgram.ContextMenuStrip = ContextMenuStrip_ExtendedPrograms
            ListView_ExternalProgram.View = Windows.Forms.View.Details
            ListView_ExternalProgram.Columns.Add("Program", 175, HorizontalAlignment.Left)
            ListView_ExternalProgram.Columns.Add("Argument", 60, HorizontalAlignment.Left)
            ' A failure here is only reported; the rest of the form still loads.
            Result = ReadStartProgramList(StartFunctionName)
            If Result <> "OK" Then
                MsgBox(Result, MsgBoxStyle.Exclamation, "General Settings")
            End If

            ' Mode codes map as "1" central FTP, "2" central web, "3" station client and "4"
            ' station server, the same values SaveGeneralSettingsData writes.
            If StationName.RunningMode = "1" Then
                RadioButton_CentralFTPMode.Checked = True
            Else
                RadioButton_CentralFTPMode.Checked = False
            End If
            If StationName.RunningMode = "2" Then
                RadioButton_CentralWebMode.Checked = True
            Else
                RadioButton_CentralWebMode.Checked = False
            End If
            If StationName.RunningMode = "4" Then
                RadioButton_StationServerMode.Checked = True
            Else
                RadioButton_StationServerMode.Checked = False
            End If
            If StationName.RunningMode = "3" Then
                RadioButton_StationClientMode.Checked = True
            Else
                RadioButton_StationClientMode.Checked = False
            End If
            TextBox_StationName.Text = StationName.StationNameLocal
            If TextBox_StationName.Text = "" Then
                ' With no stored station name, GetLocalHost is called with the text box as its
                ' first argument to supply the local host name.
                Result = GetLocalHost(TextBox_StationName.Text, "")
            End If
            TextBox_WanIpAddress.Text = StationName.WanIp
            TextBox_LanIpAddress.Text = StationName.LanIp

            ' The Value is assigned before the limits, so it has to fit the control's current
            ' range; CDec throws on an empty or non-numeric Restart, which lands in the Catch
            ' after everything above has already loaded.
            Me.NumericUpDown_Restart.Value = CDec(StartFunctionName.Restart)
            Me.NumericUpDown_Restart.Maximum = 100
            Me.NumericUpDown_Restart.Minimum = 0
            Me.NumericUpDown_Restart.Increment = 10

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".GeneralSettings_Load: " & ex.Message, True)
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before anything is written. From SaveGeneralSettingsData onward the settings
    ''' are already stored, so a later failure leaves them saved while the dialog stays open.
    ''' </summary>
    Private Sub Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OK.Click
        Try
            Dim Result As Object
            Dim CentralSiteData As CentralFtpServerData
            Dim ComData As SpaComData
            Dim TcpComData As PublicDeclarations.TcpComData
            Dim Login As LoginData

            ' Answering No cancels the whole OK without saving anything.
            If RelayCharacteristic.Visible Then
                Dim answer As MsgBoxResult = MsgBox("Distance Protection Characteristic window is open !" & vbCrLf & _
                                                    "Continue and close the window ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Close Window")
                If answer = MsgBoxResult.No Then
                    Exit Sub
                End If
                RelayCharacteristic.Dispose()
            End If
            ' IsNumeric accepts values such as "1e12" that CInt below cannot hold; the overflow
            ' then goes to the Catch and is only logged.
            If IsNumeric(txtPeriodicity.Text.Trim) = False Then
                MsgBox("No numeric value of Timer Periodicity !", MsgBoxStyle.Exclamation, "Timer Periodicity")
                txtPeriodicity.BackColor = Color.Yellow
                Exit Sub
            End If
            Login = Nothing
            Result = ""
            Result = GetRegistryLoginData(Login)
            If Result <> "OK" Then
                MsgBox(Result, MsgBoxStyle.Exclamation, "General Settings")
                Exit Sub
            End If
            ' Only a SuperAdmin value of "1" may store less than 60 seconds; e.g. "30" is rejected
            ' for everyone else. CInt rounds, so "59.6" becomes 60 and passes.
            If CInt(txtPeriodicity.Text.Trim) < 60 And Login.SuperAdmin <> "1" Then
                MsgBox("Minimum value is 60 seconds !", MsgBoxStyle.Exclamation, "Timer Periodicity")
                Exit Sub
            End If

            Result = ""
            Result = SaveGeneralSettingsData()

            If Result <> "OK" Then
                MsgBox(Result, MsgBoxStyle.Exclamation, "General Settings")
                Exit Sub
            End If

            ' The Run key is updated on every OK, so an unchecked CheckBox_AutoStart removes any
            ' existing entry.
            If CheckBox_AutoStart.Checked = True Then
                Result = AutoStart("Start")
                If Result <> "OK" Then
                    MsgBox(Result, MsgBoxStyle.Critical, StationServerFolder)
                    Exit Sub
                End If
            Else
                Result = AutoStart("Stop")
                If Result <> "OK" Then
                    MsgBox(Result, MsgBoxStyle.Critical, StationServerFolder)
                    Exit Sub
                End If
            End If

            CentralSiteData = Nothing
            ComData = Nothing
            TcpComData = Nothing
            Result = ""
            ' Communication data is read after saving, so the central-site flags are checked
            ' against the current registry state.
            Result = GetRegistryComData(CentralSiteData, ComData, TcpComData)
            If Result <> "OK" Then
                MsgBox(Result, MsgBoxStyle.Exclamation, "General Settings")
                Exit Sub
            End If
            Dim KeyList As String
            KeyList = "HKEY_LOCAL_MACHINE\Software\DRAVEVIO\Panorama\Sms\LORBEZO\FtpStationServer"
            ' SaveGeneralSettingsData has already stored the new RunningMode, so choosing a
            ' central mode whose site flag is "0" rewrites the old value to undo it.
            If (RadioButton_CentralFTPMode.Checked = True And CentralSiteData.CentralSiteActive = "0") Or _
                (RadioButton_CentralWebMode.Checked = True And CentralSiteData.CentralSiteActive_Web = "0") Then
                My.Computer.Registry.SetValue(KeyList, "RunningMode", RunningModeOld)
                MsgBox("Login data for Central Server has not been typed in Communication Settings. Running Mode not changed.", MsgBoxStyle.Exclamation, "General Settings")
            Else
                ' Only a switch into mode "4" or out of it needs a restart; e.g. old "1" to new
                ' "3" goes straight on to CentralServerBrowser.
                If (RadioButton_StationServerMode.Checked = True And RunningModeOld <> "4") Or _
                (RadioButton_StationServerMode.Checked = False And RunningModeOld = "4") Then
                    Dim Text As String = ""
                    If RunningModeOld <> "4" Then
                        Text = "When changing Running Mode to Server Mode DAP 640 must be restarted !"
                    Else
                        Text = "When changing Running Mode to Client Mode DAP 640 must be restarted !"
                    End If
                    Dim answer As MsgBoxResult = MsgBox(Text, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "General Settings")
                    If answer = MsgBoxResult.Yes Then
                        Dim Retur As Int32 = 0
                        ' Starts a fresh LORBEZO.exe. End then stops this process at once, without
                        ' closing forms or running Dispose. The new mode is already in the
                        ' registry at this point.
                        Retur = Shell(InstalledDir & "\LORBEZO.exe", AppWinStyle.MinimizedFocus)
                        End
                    Else
                        ' Declining the restart rolls the registry back to RunningModeOld, while
                        ' the radio buttons and the other saved settings keep the new values.
                        KeyList = "HKEY_LOCAL_MACHINE\Software\DRAVEVIO\Panorama\Sms\LORBEZO\FtpStationServer"
                        My.Computer.Registry.SetValue(KeyList, "RunningMode", RunningModeOld)
                    End If
                End If
                ' Runs for every mode that passed the central-site check, after any restart
                ' decision.
                Result = frmMain.CentralServerBrowser()
                If Result <> "OK" Then
                    MsgBox(Result, MsgBoxStyle.Exclamation, "General Settings")
                   
                    Exit Sub
                End If
            End If

            
            ' The dialog closes with OK only when every step above returned "OK".
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Dispose()
            Exit Sub

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".Button_OK_Click: " & ex.Message, True)
        End Try
    End Sub

    ''' <summary>
    ''' Closes without saving the form's controls; paths already chosen through the evaluation
    ''' program pickers stay in the registry and in the shared path variables.
    ''' </summary>
    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' SelectProgram returns "OK" even on Cancel, leaving FileToOpen empty; VB treats an empty
    ''' string as equal to Nothing, so Cancel ends here.
    ''' </summary>
    Private Sub Button_OpenDisturbanceEvaluationProgram_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OpenDisturbanceEvaluationProgram.Click
        Dim FileToOpen As String = ""
        Dim Answer As DialogResult
        Dim Result As Object
        Result = SelectProgram("Select Disturbance Evaluation Program", FileToOpen, Answer)
        If Result <> "OK" Then
            MsgBox(Result, MsgBoxStyle.Exclamation, "General Settings")
            Exit Sub
        ElseIf FileToOpen = Nothing Then
            Exit Sub
        Else
            txtDisturbanceEvaluationProgram.Text = FileToOpen
            Dim KeyList As String = ""
            KeyList = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO\GeneralSettings"
            ' Each branch stores the path under its own registry value and shared variable at
            ' once, so it is kept even if the dialog is cancelled. With CheckBox_Reval checked
            ' only the text box changes, and the path is saved later as
            ' DisturbanceEvaluationProgram by SaveGeneralSettingsData.
            If CheckBox_WinEve.Checked = True Then
                My.Computer.Registry.SetValue(KeyList, "WinEvePath", FileToOpen)
                txtDisturbanceEvaluationProgram.Text = FileToOpen
                WinEvePath = FileToOpen
            ElseIf CheckBox_Wavewin.Checked = True Then
                My.Computer.Registry.SetValue(KeyList, "WaveWinPath", FileToOpen)
                txtDisturbanceEvaluationProgram.Text = FileToOpen
                WaveWinPath = FileToOpen
            ElseIf CheckBox_Other.Checked = True Then
                My.Computer.Registry.SetValue(KeyList, "OtherEvaluationProgramPath", FileToOpen)
                txtDisturbanceEvaluationProgram.Text = FileToOpen
                OtherEvaluationProgramPath = FileToOpen
            End If

        End If
    End Sub

    Private Sub Button_OpenProgramPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OpenProgramPath.Click
        Dim FileToOpen As String = ""
        Dim result As DialogResult
        result = Nothing
        Try
            ' Cancel returns "OK" with an empty FileToOpen, which matches neither branch below, so
            ' nothing happens.
            Dim Answer As Object = SelectProgram("Select External Program to Start", FileToOpen, result)
            If Answer <> "OK" Then
                MsgBox(Answer, MsgBoxStyle.Exclamation, "General Settings")
                Exit Sub
            ElseIf (InStr(FileToOpen, "DapFtpServer") = 0 And InStr(FileToOpen, "DapAdminServer") = 0 And FileToOpen <> "") Then
                itmX1 = ListView_ExternalProgram.Items.Add(FileToOpen)
                itmX1.SubItems.Add(" ")
                ' The working directory moves to the program's folder; a failure is reported, but
                ' the row has already been added.
                Answer = frmMain.SetCWD(Path.GetDirectoryName(FileToOpen))
                If Answer <> "OK" Then
                    MsgBox(Answer, MsgBoxStyle.Exclamation, "General Settings")
                    Exit Sub
                End If
            ElseIf (InStr(FileToOpen, "DapFtpServer") Or InStr(FileToOpen, "DapAdminServer")) Then
                MsgBox("Program not valid", MsgBoxStyle.Exclamation, "General Settings")
            End If
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".Button_OpenProgramPath_Click: " & ex.Message, True)
        End Try
    End Sub

    ''' <summary>
    ''' Each early exit disposes the progress window itself, because Exit Sub inside the Try skips
    ''' the final Dispose.
    ''' </summary>
    Private Sub Button_IpAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_IpAddress.Click
        Dim LocalHostName As String = ""
        Try
            Dim result As Object
            Progress.Text = "Checking IpAddress ..."
            Progress.Show()
            ' GetExternalIp and GetLocalHost receive the address text boxes as arguments and
            ' report failure as a text other than "OK".
            result = frmMain.GetExternalIp(TextBox_WanIpAddress.Text)
            If result <> "OK" Then
                MsgBox(result, MsgBoxStyle.Exclamation, "WAN Ip Address")
                Progress.Dispose()
                Exit Sub
            End If
            result = GetLocalHost(LocalHostName, TextBox_LanIpAddress.Text)
            If result <> "OK" Then
                MsgBox(result, MsgBoxStyle.Exclamation, "LAN Ip Address")
                Progress.Dispose()
                Exit Sub
            End If
            ' The host name is used only when no station name has been entered.
            If TextBox_StationName.Text = "" Then
                TextBox_StationName.Text = LocalHostName
            End If
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".Button_IpAddress_Click: " & ex.Message, True)

        End Try
        Progress.Dispose()
    End Sub

    Private Sub Button_AddArgument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_AddArgument.Click
        ' Targets the row last clicked with the mouse, not necessarily the row currently
        ' highlighted, since keyboard selection does not update SelectedListViewIndex.
        If SelectedListViewIndex <> -1 Then
            ListView_ExternalProgram.Items.Item(SelectedListViewIndex).SubItems(1).Text = TextBox_Argument.Text
        Else
            MsgBox("No Program selected", MsgBoxStyle.Exclamation, "General Settings")
        End If
        Exit Sub
    End Sub

    Private Sub RemoveFromListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveFromListToolStripMenuItem.Click
        Dim SelectedItemIndex As Integer = -1
        Dim Index As Integer
        Try
            ' Only the first selected row is removed, even when several are selected.
            For Index = 0 To ListView_ExternalProgram.Items.Count - 1
                If ListView_ExternalProgram.Items.Item(Index).Selected = True Then
                    SelectedItemIndex = Index
                    Exit For
                End If
            Next
            If SelectedItemIndex <> -1 Then
                ListView_ExternalProgram.Items.Item(SelectedItemIndex).Remove()
                SelectedListViewIndex = -1
            End If
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".RemoveFromListToolStripMenuItem_Click: " & ex.Message, True)

        End Try
        Exit Sub
    End Sub

    Private Sub ListView_ExternalProgram_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView_ExternalProgram.KeyUp
        If e.KeyCode = Keys.Delete Then
            ' The Delete key reuses the context menu removal, so both paths share the same index
            ' reset.
            RemoveFromListToolStripMenuItem_Click(sender, e)
        End If
    End Sub

    Private Sub ListView_ExternalProgram_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView_ExternalProgram.MouseClick
        ' Records the clicked row's index for Button_AddArgument_Click and
        ' SaveGeneralSettingsData.
        SelectedListViewIndex = ListView_ExternalProgram.FocusedItem.Index
        Exit Sub
    End Sub

    ''' <summary>
    ''' Writes the controls back to the registry keys Load reads from and rebuilds the external
    ''' program list file. Returns "OK", or the exception message after logging it; values written
    ''' before a failure stay in place.
    ''' </summary>
    Private Function SaveGeneralSettingsData() As Object
        Dim KeyList As String
        Dim Result As Object = ""
        SaveGeneralSettingsData = "OK"
        Try

            KeyList = "HKEY_LOCAL_MACHINE\Software\DRAVEVIO\Panorama\Sms\LORBEZO\GeneralSettings"
            My.Computer.Registry.SetValue(KeyList, "StartTime", ComboBox_StartTime.Text)
            ' Program text and argument are joined without a separator, e.g. "C:\Tools\a.exe" and
            ' " -x" give "C:\Tools\a.exe -x"; the placeholder argument " " leaves a trailing
            ' space. With no clicked row the old StartProgramPath is kept.
            If SelectedListViewIndex <> -1 Then
                Dim StringStartProramPath As String = ListView_ExternalProgram.Items.Item(SelectedListViewIndex).Text & ListView_ExternalProgram.Items.Item(SelectedListViewIndex).SubItems(1).Text
                My.Computer.Registry.SetValue(KeyList, "StartProgramPath", StringStartProramPath)
            End If
            My.Computer.Registry.SetValue(KeyList, "Periodicity", txtPeriodicity.Text.Trim)
            ' If none of the three options is checked, StartFunction is left unchanged.
            If RadioButton_ExternalProgram.Checked = True Then
                My.Computer.Registry.SetValue(KeyList, "StartFunction", "1")
            ElseIf RadioButton_DisturbanceDownload.Checked = True Then
                My.Computer.Registry.SetValue(KeyList, "StartFunction", "2")
            ElseIf RadioButton_RTDS.Checked = True Then
                My.Computer.Registry.SetValue(KeyList, "StartFunction", "3")
            End If
            If CheckBox_ManualTrig.Checked = True Then
                My.Computer.Registry.SetValue(KeyList, "ManualTrig", "1")
            Else
                My.Computer.Registry.SetValue(KeyList, "ManualTrig", "0")
            End If
            If CheckBox_ClearRecordings.Checked = True Then
                My.Computer.Registry.SetValue(KeyList, "ClearRecordings", "1")
            Else
                My.Computer.Registry.SetValue(KeyList, "ClearRecordings", "0")
            End If
            ' An empty program falls back to the default path under InstalledDir; the check boxes
            ' are not changed to match.
            If txtDisturbanceEvaluationProgram.Text = Nothing Then
                txtDisturbanceEvaluationProgram.Text = InstalledDir & "\SMS\REVAL\REVAL_NT.EXE"
            End If
            My.Computer.Registry.SetValue(KeyList, "DisturbanceEvaluationProgram", txtDisturbanceEvaluationProgram.Text.Trim)
            ' Keeps the shared OtherEvaluationProgramPath in step with a path typed by hand into
            ' the text box.
            If CheckBox_Other.Checked = True Then
                My.Computer.Registry.SetValue(KeyList, "OtherEvaluationProgramPath", txtDisturbanceEvaluationProgram.Text.Trim)
                OtherEvaluationProgramPath = txtDisturbanceEvaluationProgram.Text.Trim
            End If
            If RadioButton_ComtradeAsciiFormat.Checked = True Then
                My.Computer.Registry.SetValue(KeyList, "ComtradeASCIIFormat", "1")
            Else
                My.Computer.Registry.SetValue(KeyList, "ComtradeASCIIFormat", "0")
            End If
            If CheckBox_DeleteDrecFile.Checked = True Then
                My.Computer.Registry.SetValue(KeyList, "DeleteDrecFile", "1")
            Else
                My.Computer.Registry.SetValue(KeyList, "DeleteDrecFile", "0")
            End If
            If CheckBox_ExtendedFileNames.Checked = True Then
                My.Computer.Registry.SetValue(KeyList, "ExtendedFileNames", "1")
            Else
                My.Computer.Registry.SetValue(KeyList, "ExtendedFileNames", "0")
            End If
            If CheckBox_ConvertRevalFiles.Checked = True Then
                My.Computer.Registry.SetValue(KeyList, "ConvertRevalFiles", "1")
            Else
                My.Computer.Registry.SetValue(KeyList, "ConvertRevalFiles", "0")
            End If
            If CheckBox_CreateRioFile.Checked = True Then
                My.Computer.Registry.SetValue(KeyList, "CreateRioFile", "1")
            Else
                My.Computer.Registry.SetValue(KeyList, "CreateRioFile", "0")
            End If
            If CheckBox_SplitCffFile.Checked = True Then
                My.Computer.Registry.SetValue(KeyList, "SplitCffFile", "1")
            Else
                My.Computer.Registry.SetValue(KeyList, "SplitCffFile", "0")
            End If
            If CheckBox_DeleteCffFile.Checked = True Then
                My.Computer.Registry.SetValue(KeyList, "DeleteCffFile", "1")
            Else
                My.Computer.Registry.SetValue(KeyList, "DeleteCffFile", "0")
            End If
            Dim StartProgramAndArgument As String
            StartProgramAndArgument = ""
            ' The list file is deleted and rebuilt by appending one "program,argument" row per
            ' item, separated by CRLF with none after the last, so the CRLF split in
            ' ReadStartProgramList yields one row per item. An empty list leaves no file at all.
            If My.Computer.FileSystem.FileExists(ExternalProgramLisFile) Then
                My.Computer.FileSystem.DeleteFile(ExternalProgramLisFile)
            End If
            Dim Index As Integer
            For Index = 0 To ListView_ExternalProgram.Items.Count - 1
                StartProgramAndArgument = ListView_ExternalProgram.Items.Item(Index).Text & "," & ListView_ExternalProgram.Items.Item(Index).SubItems(1).Text
                If Index = ListView_ExternalProgram.Items.Count - 1 Then
                    My.Computer.FileSystem.WriteAllText(ExternalProgramLisFile, StartProgramAndArgument, True)
                Else
                    My.Computer.FileSystem.WriteAllText(ExternalProgramLisFile, StartProgramAndArgument & vbCrLf, True)
                End If
            Next
            If CheckBox_AutoStart.Checked = True Then
                My.Computer.Registry.SetValue(KeyList, "Autostart", "1")
            Else
                My.Computer.Registry.SetValue(KeyList, "Autostart", "0")
            End If
            ' The NumericUpDown value is a Decimal; Load converts the stored value back with CDec.
            My.Computer.Registry.SetValue(KeyList, "ReStart", Me.NumericUpDown_Restart.Value)

            ' These four Ifs are independent; if none of the radio buttons is checked, RunningMode
            ' keeps its previous value.
            KeyList = "HKEY_LOCAL_MACHINE\Software\DRAVEVIO\Panorama\Sms\LORBEZO\FtpStationServer"
            If RadioButton_CentralFTPMode.Checked = True Then
                My.Computer.Registry.SetValue(KeyList, "RunningMode", "1")
            End If
            If RadioButton_CentralWebMode.Checked = True Then
                My.Computer.Registry.SetValue(KeyList, "RunningMode", "2")
            End If
            If RadioButton_StationClientMode.Checked = True Then
                My.Computer.Registry.SetValue(KeyList, "RunningMode", "3")
            End If
            If RadioButton_StationServerMode.Checked = True Then
                My.Computer.Registry.SetValue(KeyList, "RunningMode", "4")
            End If
            My.Computer.Registry.SetValue(KeyList, "WanIp", TextBox_WanIpAddress.Text.Trim)
            My.Computer.Registry.SetValue(KeyList, "LanIp", TextBox_LanIpAddress.Text.Trim)
            My.Computer.Registry.SetValue(KeyList, "StationNameLocal", TextBox_StationName.Text.Trim)

            ' A failure to refresh the main window's header is only shown; the save still returns
            ' "OK".
            Result = frmMain.SetMainHeaderText()
            If Result <> "OK" Then
                MsgBox(Result, MsgBoxStyle.Exclamation, "DAP 640")
            End If

            Exit Function
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".SaveGeneralSettingsData: " & ex.Message, True)
            SaveGeneralSettingsData = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Shows an executable picker starting at C:\. On Cancel it still returns "OK" and leaves
    ''' FileName untouched, so callers detect Cancel through Result or an empty name; only an
    ''' exception yields a different return value.
    ''' </summary>
    Private Function SelectProgram(ByVal Title As String, ByRef FileName As String, ByRef Result As DialogResult) As Object
        SelectProgram = "OK"
        Try
            OpenFileDialog1.Title = Title
            OpenFileDialog1.InitialDirectory = "C:\"
            OpenFileDialog1.Filter = "Executeble Files (*.exe)|*.exe|All files |*.*"
            OpenFileDialog1.FileName = ""
            Result = OpenFileDialog1.ShowDialog
            If Result = Windows.Forms.DialogResult.Cancel Then Exit Function
            FileName = OpenFileDialog1.FileName
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".SelectProgram: " & ex.Message, True)
            SelectProgram = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Option "3" has no schedule, so start time and periodicity are greyed out; their values
    ''' remain and are still saved.
    ''' </summary>
    Private Sub RadioButton_RTDS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_RTDS.CheckedChanged
        If RadioButton_RTDS.Checked = True Then
            ComboBox_StartTime.Enabled = False
            Label_StartTime.Enabled = False
            txtPeriodicity.Enabled = False
            Label_Periodicity.Enabled = False
        Else
            ComboBox_StartTime.Enabled = True
            Label_StartTime.Enabled = True
            txtPeriodicity.Enabled = True
            Label_Periodicity.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Checking Reval forces the default path under InstalledDir and unchecks the others;
    ''' unchecking does nothing, so the four boxes behave as a group only on their checked side.
    ''' </summary>
    Private Sub CheckBox_Reval_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_Reval.CheckedChanged
        If CheckBox_Reval.Checked = True Then
            txtDisturbanceEvaluationProgram.Text = InstalledDir & "\SMS\REVAL\REVAL_NT.EXE"
            CheckBox_WinEve.Checked = False
            CheckBox_Wavewin.Checked = False
            CheckBox_Other.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' A stored WinEvePath that is not an existing file is treated as a folder and gets \WinEve.exe
    ''' appended. With no stored path a file dialog opens; a chosen file is saved to the registry at
    ''' once, and Cancel unchecks the box, which re-enters this handler with Checked False and does
    ''' nothing.
    ''' </summary>
    Private Sub CheckBox_WinEve_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_WinEve.CheckedChanged
        If CheckBox_WinEve.Checked = True Then
            Dim Result As Object
            If WinEvePath <> "" Then
                If File.Exists(WinEvePath) Then
                    txtDisturbanceEvaluationProgram.Text = WinEvePath
                Else
                    txtDisturbanceEvaluationProgram.Text = WinEvePath & "\WinEve.exe"
                End If
            Else
                Dim Path As String = ""
                Dim Answer As DialogResult
                Result = SelectProgram("Select Disturbance Evaluation Program", Path, Answer)
                If Result <> "OK" Then
                    MsgBox(Result, MsgBoxStyle.Exclamation, "General Settings")
                    Exit Sub
                ElseIf Answer = Windows.Forms.DialogResult.Cancel Then
                    CheckBox_WinEve.Checked = False
                    Exit Sub
                Else
                    Dim KeyList As String = ""
                    KeyList = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO\GeneralSettings"
                    My.Computer.Registry.SetValue(KeyList, "WinEvePath", Path)
                    txtDisturbanceEvaluationProgram.Text = Path
                    WinEvePath = Path
                End If
            End If
            ' Unchecking the others raises their handlers with Checked False, which do nothing, so
            ' no chain of dialogs follows.
            CheckBox_Reval.Checked = False
            CheckBox_Wavewin.Checked = False
            CheckBox_Other.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Unlike the WinEve handler, a stored WaveWinPath is used as it is, with no file or folder
    ''' check.
    ''' </summary>
    Private Sub CheckBox_Wavewin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_Wavewin.CheckedChanged
        If CheckBox_Wavewin.Checked = True Then
            Dim Result As Object
            If WaveWinPath <> "" Then
                CheckBox_WinEve.Checked = False
                txtDisturbanceEvaluationProgram.Text = WaveWinPath
            Else
                Dim Path As String = ""
                Dim Answer As DialogResult
                Result = SelectProgram("Select Disturbance Evaluation Program", Path, Answer)
                If Result <> "OK" Then
                    MsgBox(Result, MsgBoxStyle.Exclamation, "General Settings")
                    Exit Sub
                ElseIf Answer = Windows.Forms.DialogResult.Cancel Then
                    CheckBox_Wavewin.Checked = False
                    Exit Sub
                Else
                    Dim KeyList As String = ""
                    KeyList = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO\GeneralSettings"
                    My.Computer.Registry.SetValue(KeyList, "WaveWinPath", Path)
                    txtDisturbanceEvaluationProgram.Text = Path
                    WaveWinPath = Path
                End If
            End If
            CheckBox_Reval.Checked = False
            CheckBox_WinEve.Checked = False
            CheckBox_Other.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Follows the same pattern as the other evaluation program boxes, with
    ''' OtherEvaluationProgramPath as the stored path.
    ''' </summary>
    Private Sub CheckBox_Other_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_Other.CheckedChanged
        If CheckBox_Other.Checked = True Then
            If OtherEvaluationProgramPath <> "" Then
                txtDisturbanceEvaluationProgram.Text = OtherEvaluationProgramPath
            Else
                Dim FilePath As String = ""
                Dim Answer As DialogResult
                Dim Result As Object
                Result = SelectProgram("Select Disturbance Evaluation Program", FilePath, Answer)
                If Result <> "OK" Then
                    MsgBox(Result, MsgBoxStyle.Exclamation, "General Settings")
                    Exit Sub
                ElseIf Answer = Windows.Forms.DialogResult.Cancel Then
                    CheckBox_Other.Checked = False
                    Exit Sub
                Else
                    Dim KeyList As String = ""
                    KeyList = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO\GeneralSettings"
                    My.Computer.Registry.SetValue(KeyList, "OtherEvaluationProgramPath", FilePath)
                    txtDisturbanceEvaluationProgram.Text = FilePath
                    OtherEvaluationProgramPath = FilePath
                End If
            End If
            CheckBox_Reval.Checked = False
            CheckBox_WinEve.Checked = False
            CheckBox_Wavewin.Checked = False
        End If
    End Sub

    Private Sub RadioButton_CentralFtpClientMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_CentralFTPMode.CheckedChanged
        If RadioButton_CentralFTPMode.Checked = True Then
        End If
    End Sub

    Private Sub RadioButton_CentralWebClientMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_CentralWebMode.CheckedChanged
        If RadioButton_CentralWebMode.Checked = True Then
        End If
    End Sub

    Private Sub RadioButton_StationFtpClientMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_StationClientMode.CheckedChanged
        If RadioButton_StationClientMode.Checked = True Then
        End If
    End Sub

    Private Sub RadioButton_StationFtpServerMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_StationServerMode.CheckedChanged
        If RadioButton_StationServerMode.Checked = True Then
        End If
    End Sub

    ''' <summary>
    ''' Rows are split on CRLF and each row on commas, taking the first field as program and the
    ''' second as argument, the format SaveGeneralSettingsData writes. A parse exception is logged
    ''' and its message returned, and rows added before it stay in the list.
    ''' </summary>
    Private Function ReadStartProgramList(ByVal StartProg As StartProgram) As Object
        ReadStartProgramList = "OK"
        Try
            Dim OneRowOfTextEx As String
            Dim ReadRowsEx() As String
            Dim ReadColomnsEx() As String
            Dim Index As Integer
            ' Clearing first makes the list reflect only the file's contents, without appending to
            ' earlier rows.
            ListView_ExternalProgram.Items.Clear()
            If My.Computer.FileSystem.FileExists(ExternalProgramLisFile) Then
                OneRowOfTextEx = My.Computer.FileSystem.ReadAllText(ExternalProgramLisFile)
                ReDim ReadRowsEx(100)
                ReadRowsEx = Split(OneRowOfTextEx, vbCrLf)
                ReDim ReadColomnsEx(3)
                For Index = 0 To ReadRowsEx.Length - 1
                    ReadColomnsEx = Split(ReadRowsEx(Index).Trim, ",")
                    itmX1 = ListView_ExternalProgram.Items.Add(ReadColomnsEx(0))
                    itmX1.SubItems.Add(ReadColomnsEx(1))
                Next
            End If
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".ReadStartProgramList: " & ex.Message, True)
            ReadStartProgramList = ex.Message
        End Try
    End Function
    ''' <summary>
    ''' "Start" sets the DAP 640 value in the HKLM Run key to LORBEZO.exe in InstalledDir. Any other
    ''' Mode removes it. Writing under HKLM needs rights to that key, and a failure comes back as
    ''' the exception message.
    ''' </summary>
    Private Function AutoStart(ByVal Mode As String) As Object
        Dim RegKeyAutoStart As String
        Dim PathAutoStart As String
        AutoStart = "OK"
        Try
            If Mode = "Start" Then
                ' Opening the Run key with True makes it writable, and the Using block closes the
                ' handle afterwards.
                Using RunKey As Microsoft.Win32.RegistryKey = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
                    RunKey.SetValue("DAP 640", InstalledDir & "\LORBEZO.exe")
                End Using
            Else
                RegKeyAutoStart = "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Run"
                ' GetValue returns Nothing for a missing value, which CStr turns into an empty
                ' string, so the delete runs only when an entry exists.
                PathAutoStart = CStr(My.Computer.Registry.GetValue(RegKeyAutoStart, "DAP 640", Nothing))
                If PathAutoStart <> "" Then
                    Using RunKey As Microsoft.Win32.RegistryKey = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
                        RunKey.DeleteValue("DAP 640")
                    End Using
                End If
            End If

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".AutoStart: " & ex.Message, True)
            AutoStart = ex.Message
        End Try
    End Function
End Class
