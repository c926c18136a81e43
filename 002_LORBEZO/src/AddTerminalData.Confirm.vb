' This is the OK button handler of the add/edit relay object dialog. It reads the station settings
' from the registry and, if the boxes are ticked, checks the backup paths and the channel
' configuration file. It then saves the terminal data locally through SaveTerminalData. In remote
' mode (running mode "3") it also uploads the saved Tml.txt to the server, calling RemoteAddRelay
' or RemoteEditRelay depending on AddFlag. The form is disposed only when no step exits early, so
' most failures leave the dialog open for another try. Any exception is written to ErrorLogFile
' and shown to the user.
Imports System
Imports System.IO
Imports System.Data.SqlClient
Imports System.Math
Imports Microsoft.Win32

Partial Public Class AddTerminalData
    Inherits System.Windows.Forms.Form

    Private Sub Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OK.Click
        Try
            ' StnData is filled from the registry. TmlData is filled by GetStnData only in remote
            ' mode, and its RootURL and DownloadPath are used only in the remote branches further
            ' down.
            Dim StnData As New StationData
            Dim TmlData As New TerminalData

            ' Check holds the string status each helper returns: "OK" means success, and any other
            ' text is the message to show.
            Dim Check As Object
            Dim ProgName As String = ""
            Dim Msg As String = ""
            Dim LoginReply As String = ""
            Dim Reply As String
            Dim TmlText As String
            Reply = ""
            TmlText = ""

            ' The registry read has to come first, because RunningMode, DialUpConnection and the
            ' project names decide every later branch.
            Check = GetRegistryStationData(StnData)
            If Check <> "OK" Then
                MsgBox(Check, MsgBoxStyle.Exclamation, "Add Object Data")
                Exit Sub
            End If
            If StnData.RunningMode = "3" Then   ' Remote Connection
                ' In remote mode the text of the selected tree node is passed as the name to
                ' GetStnData, which fills TmlData for the server listing below.
                Check = GetStnData(StnData.StationNameRemote, StnData.StationProjectNameRemote, frmMain.TreeView_Central.SelectedNode.Text, TmlData)
                If Check <> "OK" Then
                    MsgBox(Check, MsgBoxStyle.Exclamation, "DAP 640")
                    Exit Sub
                End If
            End If

            ' The backup paths are validated only when copy/move is ticked. Both must be existing
            ' directories, otherwise nothing is saved.
            If CheckBox_CopyMove.Checked = True Then
                If My.Computer.FileSystem.DirectoryExists(TextBox_BackupSourcePath.Text) = False Then
                    MsgBox("Source Path missing or not valid", MsgBoxStyle.Exclamation, "Backup Files")
                    Exit Sub
                End If
                If My.Computer.FileSystem.DirectoryExists(TextBox_BackupDestinationPath.Text) = False Then
                    MsgBox("Destination Path missing or not valid", MsgBoxStyle.Exclamation, "Backup Files")
                    Exit Sub
                End If
            End If

            If CheckBox_CheckOperation.Checked = True Then
                If StnData.RunningMode = "3" Then   ' Remote Connection
                    ' DownloadPath is set before ListDir runs, because ListDir receives TmlData.
                    TmlData.DownloadPath = InstalledDir & "\" & frmMain.TreeView_Central.SelectedNode.FullPath       ' Path where files will be saved

                    ' Check if Channel Configuration File exists on Server.  Otherwise exit with error message
                    Dim FileList As String = ""
                    ' The listing address is RootURL, then the remote project name, "/" and the
                    ' node text. FileList comes back as one string, so the test below is a
                    ' substring search.
                    Check = ListDir(TmlData.RootURL & StnData.StationProjectNameRemote & "/" & frmMain.TreeView_Central.SelectedNode.Text, TmlData, FileList)
                    If Check <> "OK" Then
                        MsgBox(Check, MsgBoxStyle.Critical, "List Files")
                        Exit Sub
                    End If
                    ' InStr returns 0 when the name is absent. On the remote side a missing file
                    ' only clears the checkbox and carries on, so the object is still saved. In
                    ' local mode the same case also exits, so the user must press OK again with
                    ' the box now cleared.
                    If InStr(FileList, "ChannelConfig.txt") = 0 Then
                        MsgBox("No Channel Configuration File (ChannelConfig.txt) could be found on Server !" & vbCrLf &
                               "Click Tools/Distance Protection Characteristic and then Configuration/Channel Configuration " &
                               "to create a file and then Configuration/Upload Channel Data to Server" & vbCrLf &
                               "Check Operation is disabled", MsgBoxStyle.Exclamation, "Add/Edit Relay Object")
                        CheckBox_CheckOperation.Checked = False        ' Set Check Operation checkbox false
                    End If
                Else        ' Local Connection
                    If My.Computer.FileSystem.FileExists(TextBox_DownloadPath.Text & "\ChannelConfig.txt") = False Then
                        MsgBox("Channel Configuration file is missing !" & vbCrLf &
                               "Click Tools/Distance Protection Characteristic to create a file." & vbCrLf &
                               "Check Operation is disabled.", MsgBoxStyle.Exclamation, "Add/Edit Relay Object")
                        CheckBox_CheckOperation.Checked = False        ' Set Check Operation checkbox false
                        Exit Sub
                    End If
                End If
            End If

            If StnData.RunningMode = "3" Then   ' Remote Connection
                ' Save Terminal Data Locally
                Check = SaveTerminalData()
                If Check <> "OK" Then
                    MsgBox(Check, MsgBoxStyle.Exclamation, "Add/Edit Relay Object")
                    Exit Sub
                End If

                ' Call Application Remote Function to send terminal data to Server if dialup is not restricted
                If StnData.DialUpConnection <> "1" Then
                    ' The upload is offered only when DialUpConnection is not "1". Answering No
                    ' leaves the local save in place but exits before Dispose, so the dialog stays
                    ' open.
                    Dim Answer As MsgBoxResult
                    Answer = MsgBox("Upload Configuration Data to Station PC  ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Upload to Server")
                    If Answer = MsgBoxResult.No Then Exit Sub

                    Dim Flag As Boolean
                    Dim Level As Integer
                    Check = CheckRemoteLogin("", Flag, Level, LoginReply)
                    If Check <> "OK" Then
                        MsgBox(Check, MsgBoxStyle.Exclamation, "Add/Edit Relay Object")
                        Exit Sub
                    End If
                    ' A login level below 10 refuses the upload, although the local copy has
                    ' already been written.
                    If Level < 10 Then
                        MsgBox("Access is denied !", MsgBoxStyle.Exclamation, "Add/Edit Relay Object")
                        Exit Sub
                    End If
                End If

                ' AddFlag picks the folder layout. When adding, the selected node is the station
                ' folder. When editing, the selected node is the relay itself, so its parent's
                ' text names the station.
                If AddFlag = True Then
                    If StnData.DialUpConnection <> "1" Then     ' Dialup restrictions
                        ' Save the new data on Server
                        If My.Computer.FileSystem.FileExists(StnData.StationProjectPath & "\" & frmMain.TreeView_Central.SelectedNode.Text & "\" & TextBox_TmlName.Text & "\Tml.txt") = True Then
                            TmlText = My.Computer.FileSystem.ReadAllText(StnData.StationProjectPath & "\" & frmMain.TreeView_Central.SelectedNode.Text & "\" & TextBox_TmlName.Text & "\Tml.txt")   ' Read the text file
                        Else
                            MsgBox("File not found " & StnData.StationProjectPath & "\" & frmMain.TreeView_Central.SelectedNode.Text & "\" & TextBox_TmlName.Text & "\Tml.txt", MsgBoxStyle.Exclamation, "Add/Edit Relay Object")
                            Exit Sub
                        End If
                        ' The payload is the station name, "$", the relay name, "£", then the
                        ' whole Tml.txt text, for example "S1$R1£" followed by the file contents.
                        Check = frmMain.RemoteFunctionsClient("RemoteAddRelay", frmMain.TreeView_Central.SelectedNode.Text & "$" & TextBox_TmlName.Text & "£" & TmlText, Reply)   ' send the string to the server
                        ' Check reports whether the call itself worked, and Reply holds the
                        ' server's own answer. A refusal from the server is shown but does not
                        ' exit, so the dialog still closes.
                        If Check <> "OK" Then
                            MsgBox(Check, MsgBoxStyle.Exclamation, "Add Relay Object")
                            Exit Sub
                        ElseIf Reply <> "OK" Then
                            MsgBox(Reply, MsgBoxStyle.Exclamation, "Add Relay Object")
                        Else
                            MsgBox("Configuration Data for Relay Object " & TextBox_TmlName.Text & " uploaded to Server", MsgBoxStyle.Exclamation, "Add Relay Object")
                        End If
                    End If
                Else
                    If StnData.DialUpConnection <> "1" Then     ' Dialup restrictions
                        ' Save the data on Server
                        If My.Computer.FileSystem.FileExists(StnData.StationProjectPath & "\" & frmMain.TreeView_Central.SelectedNode.Parent.Text & "\" & TextBox_TmlName.Text & "\Tml.txt") = True Then
                            TmlText = My.Computer.FileSystem.ReadAllText(StnData.StationProjectPath & "\" & frmMain.TreeView_Central.SelectedNode.Parent.Text & "\" & TextBox_TmlName.Text & "\Tml.txt")   ' Read the text file
                        Else
                            MsgBox("File not found " & StnData.StationProjectPath & "\" & frmMain.TreeView_Central.SelectedNode.Parent.Text & "\" & TextBox_TmlName.Text & "\Tml.txt", MsgBoxStyle.Exclamation, "Add/Edit Relay Object")
                            Exit Sub
                        End If
                        ' This uses the same payload layout as the add case, built from the parent
                        ' node's text and sent to RemoteEditRelay instead.
                        Check = frmMain.RemoteFunctionsClient("RemoteEditRelay", frmMain.TreeView_Central.SelectedNode.Parent.Text & "$" & TextBox_TmlName.Text & "£" & TmlText, Reply)   ' send the string to the server
                        If Check <> "OK" Then
                            MsgBox(Check, MsgBoxStyle.Exclamation, "Edit Relay Object")
                            Exit Sub
                        ElseIf Reply <> "OK" Then
                            MsgBox(Reply, MsgBoxStyle.Exclamation, "Edit Relay Object")
                        Else
                            MsgBox("Configuration Data for Relay Object " & TextBox_TmlName.Text & " uploaded to Server", MsgBoxStyle.Exclamation, "Edit Relay Object")
                        End If
                    End If
                End If
            Else
                ' Save Terminal Data Locally
                Check = SaveTerminalData()
                ' In local mode saving is the only step, and the message title follows AddFlag so
                ' it reads Add or Edit.
                If Check <> "OK" Then
                    If AddFlag = True Then
                        MsgBox(Check, MsgBoxStyle.Exclamation, "Add Object Data")
                    Else
                        MsgBox(Check, MsgBoxStyle.Exclamation, "Edit Object Data")
                    End If
                    Exit Sub
                End If
            End If

            ' Dispose closes the dialog and is reached only when no earlier check exited the Sub.
            Dispose()

        Catch ex As Exception
            ' The log entry is prefixed with the form name and method name. The dialog is not
            ' disposed here, so it stays open after the message.
            WriteToLogFile(ErrorLogFile, Me.Name & ".Button_OK_Click: " & ex.Message, True)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Add/Edit Relay Object")
        End Try
    End Sub
End Class
