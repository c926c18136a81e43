' Reads the terminal-type and relay-version lists from text files into the form's combo boxes.
' Writes a terminal's settings as key=value lines to a file, and appends the terminal's name to a
' list file. Every function returns the string "OK" on success or an error text otherwise, and
' logs exceptions through WriteToLogFile, so callers test the result against "OK". The two readers
' add to ComboBox_TmlType and ComboBox_RelayVersion without clearing them first. WriteTerminalData
' takes nearly all its values from the form's controls, and WriteTerminalList adds one line per
' call to a shared list file.
Option Strict Off
Option Explicit On
Imports System.ServiceProcess

Partial Public Class AddTerminalData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills ComboBox_TmlType from a text file, one entry per usable line, and returns "OK", "File
    ''' not found: " followed by the name, or the exception message.
    ''' </summary>
    Private Function ReadTerminalModuleList _
    (ByVal FileName As String) As Object

        Dim FileNumber As Short
        Dim Tmp As String
        Dim ResultArrayString(10) As String
        Dim DirPath As String

        ' The result starts as "OK" and is replaced only on failure; GoTo EndOfSub then leaves the
        ' function with that message.
        ReadTerminalModuleList = "OK"

        Try
            ' Dir returns an empty string when no file matches, which ends the function before any
            ' file is opened.
            DirPath = Dir(FileName)
            If DirPath = "" Then
                ReadTerminalModuleList = "File not found: " & FileName
                GoTo EndOfSub
            End If

            ' FreeFile gives a file number not already in use, so this handle does not clash with
            ' other open files.
            FileNumber = FreeFile()
            FileOpen(FileNumber, FileName, OpenMode.Input)
            While Not EOF(FileNumber)

                Tmp = LineInput(FileNumber)
                Tmp = Tmp.Trim
                ' A line containing "@500" anywhere adds a single-space item, which shows as a
                ' blank entry in the list; this test comes first, so such a line is never split.
                If InStr(Tmp, "@500") <> 0 Then
                    ComboBox_TmlType.Items.Add(" ")
                ElseIf Tmp <> "" And InStr(Tmp, "#") = 0 Then
                    ' Blank lines and any line containing "#" anywhere are skipped. For "TypeA, 4,
                    ' x" the item added is "TypeA", the trimmed text before the first comma.
                    ResultArrayString = Split(Tmp, ",")
                    ComboBox_TmlType.Items.Add(ResultArrayString(0).Trim)
                End If
            End While

            FileClose(FileNumber)
        Catch ex As Exception

            WriteToLogFile(ErrorLogFile, Me.Name & ".ReadTerminalModuleList: " & ex.Message, True)
            ReadTerminalModuleList = ex.Message
            ' Closing here as well means the file is released when reading fails partway through.
            FileClose(FileNumber)
        End Try

EndOfSub:


    End Function

    ''' <summary>
    ''' Fills ComboBox_RelayVersion with the trimmed text before the first "£" on each line. A line
    ''' without "£" is added whole, and a blank line adds an empty item because no line is skipped.
    ''' </summary>
    Private Function ReadRelayVersionNumber _
    (ByVal FileName As String) As Object

        Dim FileNumber As Short
        Dim Tmp As String
        Dim ResultArrayString() As String
        Dim DirPath As String

        ReadRelayVersionNumber = "OK"

        Try
            DirPath = Dir(FileName)
            If DirPath = "" Then
                ReadRelayVersionNumber = "File not found: " & FileName
                GoTo EndOfSub
            End If

            FileNumber = FreeFile()
            FileOpen(FileNumber, FileName, OpenMode.Input)
            While Not EOF(FileNumber)

                Tmp = LineInput(FileNumber)
                ResultArrayString = Split(Tmp, "£")
                ComboBox_RelayVersion.Items.Add(ResultArrayString(0).Trim)
            End While

            FileClose(FileNumber)
        Catch ex As Exception

            WriteToLogFile(ErrorLogFile, Me.Name & ".ReadRelayVersionNumber: " & ex.Message, True)
            ReadRelayVersionNumber = ex.Message
            FileClose(FileNumber)
        End Try

EndOfSub:

    End Function

    ''' <summary>
    ''' Overwrites FileName with the terminal's settings, one key=value line each, taken from the
    ''' form's controls. DownloadPathSms is the only value supplied by the caller instead of a
    ''' control.
    ''' </summary>
    Private Function WriteTerminalData _
    (ByVal FileName As String, _
    ByVal DownloadPathSms As String) As Object

        Dim FileNumber As Short
        Dim TerminalType As String
        Dim UserName As String = ""
        Dim ResultObject As Object
        Dim UserNameDB As String = ""
        Dim Password As String = ""
        Dim PasswordDB As String = ""

        WriteTerminalData = "OK"

        Try
            Dim StationData As PublicDeclarations.StationData
            ' StationData is filled here and used later for RunningMode. A result other than "OK"
            ' is shown to the user and returned, and no file is written.
            ResultObject = GetRegistryStationData(StationData)
            If ResultObject <> "OK" Then
                MsgBox(ResultObject, MsgBoxStyle.Exclamation, "Edit Object Data")
                WriteTerminalData = ResultObject
                GoTo EndOfSub
            End If

            ' Each of the four credential fields goes through EncryptPassword, and the value
            ' written is the second argument after the call. The first failure returns its message
            ' before the file is opened, so an existing file stays untouched.
            ResultObject = EncryptPassword _
            (TextBox_UserName.Text.Trim, UserName)
            If ResultObject <> "OK" Then
                WriteTerminalData = ResultObject
                GoTo EndOfSub
            End If

            ResultObject = EncryptPassword _
            (TextBox_Password.Text.Trim, Password)
            If ResultObject <> "OK" Then
                WriteTerminalData = ResultObject
                GoTo EndOfSub
            End If

            ResultObject = EncryptPassword _
            (TextBox_UserNameDB.Text.Trim, UserNameDB)
            If ResultObject <> "OK" Then
                WriteTerminalData = ResultObject
                GoTo EndOfSub
            End If

            ResultObject = EncryptPassword _
            (TextBox_PasswordDB.Text.Trim, PasswordDB)
            If ResultObject <> "OK" Then
                WriteTerminalData = ResultObject
                GoTo EndOfSub
            End If

            FileNumber = FreeFile()
            ' OpenMode.Output replaces any existing content, so every setting has to be written
            ' again on each save.
            FileOpen(FileNumber, FileName, OpenMode.Output)
            PrintLine(FileNumber, "TerminalName=" & TextBox_TmlName.Text.Trim)
            TerminalType = ComboBox_TmlType.SelectedItem
            PrintLine(FileNumber, "TerminalType=" & TerminalType.Trim)
            PrintLine(FileNumber, "RelayVersion=" + ComboBox_RelayVersion.SelectedItem)
            PrintLine(FileNumber, "IpAddress=" & TextBox_IpAddress.Text.Trim)
            PrintLine(FileNumber, "AdditionalText=" & TextBox_AdditionalText.Text.Trim)

            PrintLine(FileNumber, "UserName=" & UserName)
            PrintLine(FileNumber, "Password=" & Password)
            PrintLine(FileNumber, "UserNameDB=" & UserNameDB)
            PrintLine(FileNumber, "PasswordDB=" & PasswordDB)


            PrintLine(FileNumber, "ServerPath=" & TextBox_ServerPath.Text.Trim)
            PrintLine(FileNumber, "DownloadPath=" & TextBox_DownloadPath.Text.Trim)
            PrintLine(FileNumber, "DownloadPathSms=" & DownloadPathSms)

            ' Checkboxes and radio buttons are stored as 1 or 0, except the protocol, which is
            ' stored as TCP or RS232.
            If RadioButton_Active.Checked = True Then
                PrintLine(FileNumber, "ServerModeActive=1")
            Else
                PrintLine(FileNumber, "ServerModeActive=0")
            End If

            If RadioButton_ASCII.Checked = True Then
                PrintLine(FileNumber, "TransferASCIIDataFormat=1")
            Else
                PrintLine(FileNumber, "TransferASCIIDataFormat=0")
            End If


            If RadioButton_TCP.Checked = True Then
                PrintLine(FileNumber, "MainProtocol=TCP")
            Else
                PrintLine(FileNumber, "MainProtocol=RS232")
            End If


            If CheckBox_KeepAlive.Checked = True Then
                PrintLine(FileNumber, "KeepAlive=1")
            Else
                PrintLine(FileNumber, "KeepAlive=0")
            End If

            If CheckBox_DisablePing.Checked = True Then
                PrintLine(FileNumber, "DisablePing=1")
            Else
                PrintLine(FileNumber, "DisablePing=0")
            End If

            PrintLine(FileNumber, "ConnectionRetries=" & _
            ComboBox_ConnectionRetries.SelectedItem.ToString)
            PrintLine(FileNumber, "ConnectionTimeout=" & _
            ComboBox_ConnectionTimout.SelectedItem.ToString)

            PrintLine(FileNumber, "TcpPortNumber=" & TextBox_TcpPortNumber.Text)
            PrintLine(FileNumber, "FtpPortNumber=" & TextBox_FtpPortNumber.Text)

            If CheckBox_SendToCentralServerFTP.Checked = True Then
                PrintLine(FileNumber, "SendToCentralServerFTP=1")
            Else
                PrintLine(FileNumber, "SendToCentralServerFTP=0")
            End If

            If CheckBox_SendToCentralServerWeb.Checked = True Then
                PrintLine(FileNumber, "SendToCentralServerWeb=1")
            Else
                PrintLine(FileNumber, "SendToCentralServerWeb=0")
            End If


            If CheckBox_EventList.Checked = True Then
                PrintLine(FileNumber, "EventList=1")
            Else
                PrintLine(FileNumber, "EventList=0")
            End If


            If CheckBox_MergedEventlist.Checked = True Then
                PrintLine(FileNumber, "MergedEventList=1")
            Else
                PrintLine(FileNumber, "MergedEventList=0")
            End If


            ' The value is fixed at 0 here, whatever the form shows.
            PrintLine(FileNumber, "SortAscendingEventList=0")

            If CheckBox_CheckOperation.Checked = True Then
                PrintLine(FileNumber, "CheckOperation=1")
            Else
                PrintLine(FileNumber, "CheckOperation=0")
            End If

            ' With no selection, the sample count defaults to 3.
            If ComboBox_OperationCriteria.SelectedItem <> Nothing Then
                PrintLine(FileNumber, "Samples=" + ComboBox_OperationCriteria.SelectedItem)
            Else
                PrintLine(FileNumber, "Samples=3")
            End If


            If CheckBox_Activate.Checked = True Then
                PrintLine(FileNumber, "CheckedItem=1")
                ' Only when running mode is "4" and AddFlag is False is the check mark of the
                ' focused row in LV_TmlList set to match the checkbox. This keeps the list in step
                ' with the saved file.
                If StationData.RunningMode = "4" Then
                    If AddFlag = False Then
                        LV_TmlList.FocusedItem.Checked = True
                    End If
                End If
            Else
                PrintLine(FileNumber, "CheckedItem=0")
                If StationData.RunningMode = "4" Then
                    If AddFlag = False Then
                        LV_TmlList.FocusedItem.Checked = False
                    End If
                End If
            End If


            If CheckBox_CopyMove.Checked = True Then
                PrintLine(FileNumber, "Backup=1")
            Else
                PrintLine(FileNumber, "Backup=0")
            End If


            If RadioButton_Copy.Checked = True Then
                PrintLine(FileNumber, "BackupCopy=1")
            Else
                PrintLine(FileNumber, "BackupCopy=0")
            End If


            If RadioButton_BackupAllFiles.Checked = True Then
                PrintLine(FileNumber, "BackupAllFiles=1")
            Else
                PrintLine(FileNumber, "BackupAllFiles=0")
            End If

            PrintLine(FileNumber, "BackupSourcePath=" & TextBox_BackupSourcePath.Text.Trim)
            PrintLine(FileNumber, "BackupDestinationPath=" & TextBox_BackupDestinationPath.Text.Trim)

            ' If none of the three FTP radio buttons is checked, no FtpType line is written at
            ' all.
            If RadioButton_FTP_0.Checked = True Then
                PrintLine(FileNumber, "FtpType=" & "0")
            ElseIf RadioButton_FTP_1.Checked = True Then
                PrintLine(FileNumber, "FtpType=" & "1")
            ElseIf RadioButton_FTP_2.Checked = True Then
                PrintLine(FileNumber, "FtpType=" & "2")
            End If

            FileClose(FileNumber)
        Catch ex As Exception

            ' The exception text is logged and returned, and FileClose also releases the file when
            ' a write fails midway.
            WriteToLogFile(ErrorLogFile, Me.Name & ".WriteTerminalData: " & ex.Message, True)
            WriteTerminalData = ex.Message
            FileClose(FileNumber)
        End Try

EndOfSub:

    End Function

    ''' <summary>
    ''' Appends RelayName as a new line to FileName, creating the file if it does not exist, so each
    ''' call adds one terminal to the list.
    ''' </summary>
    Public Function WriteTerminalList _
   (ByVal FileName As String, ByVal RelayName As String) As Object

        Dim FileNumber As Short
        Dim Tmp As String = ""
        Dim MyServer As Object = ""

        WriteTerminalList = "OK"

        '*****************************
        'Initialize
        '*****************************

        Try

            FileNumber = FreeFile()
            FileOpen(FileNumber, FileName, OpenMode.Append)
            PrintLine(FileNumber, RelayName)
            FileClose(FileNumber)
        Catch ex As Exception

            WriteToLogFile(ErrorLogFile, Me.Name & ".WriteTerminalList: " & ex.Message, True)
            WriteTerminalList = ex.Message
            FileClose(FileNumber)
        End Try

EndOfSub:

    End Function

    Private Sub Button_Cancel_Click _
    (ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click

        ' Disposing the form closes it without writing any file, so entries that were not saved
        ' are lost.
        Dispose()

    End Sub


End Class
