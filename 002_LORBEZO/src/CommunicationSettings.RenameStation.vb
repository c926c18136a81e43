' Renames a remote FTP station from this settings form. It logs in remotely, checks the reply,
' asks the server to rename the station, then renames the matching local folder and writes the new
' name into the registry and the station's Stn.txt. The main form supplies the remote calls and
' the tree node that identifies the local folder, so a node must be selected there. Checked steps
' stop at the first answer other than "OK", and anything already done by then stays done.
Partial Public Class CommunicationSettings
    Inherits System.Windows.Forms.Form

    Private Sub Button_RenameStationNameRemote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_RenameStationNameRemote.Click
        Dim RemoteData As String = ""
        Dim RemoteData_() As String
        Dim WClientVersion As String = ""
        Dim WServerName As String = ""
        Dim WAnswer As Object
        Dim WData As String = ""
        Dim WDirectory As String
        Dim OldName As String = ""
        Dim RegKey As String
        Dim PathFile As String
        Try
            WAnswer = LORBEZO.frmMain.RemoteFunctionsClient("RemoteLogin", "", RemoteData)
            If WAnswer <> "OK" Then
                MsgBox(WAnswer, vbExclamation, "Remote Login")
                Exit Sub
            End If
            ' A reply without a "|" separator is treated as a message and shown to the user as it
            ' stands.
            If InStr(RemoteData, "|") = 0 Then
                MsgBox(RemoteData, vbExclamation, "Remote Login")
                Exit Sub
            End If

            ' The login reply holds the current station name, the client version and the server
            ' name, in that order.
            RemoteData_ = Split(RemoteData, "|")
            If RemoteData_.Length > 1 Then
                OldName = RemoteData_(0)
                WClientVersion = RemoteData_(1)
                WServerName = RemoteData_(2)
            Else
                MsgBox(RemoteData, vbExclamation, "Remote Login")
                Exit Sub
            End If

            ' The version text is compared as a number: "12" goes on to the rename, while "9" ends
            ' in "Access denied".
            If WClientVersion >= 10 Then
                ' The new name is rejected if a folder of that name already exists under the
                ' station client folder. This is checked before asking the user and again just
                ' before the local rename.
                If My.Computer.FileSystem.DirectoryExists(InstalledDir & "\" & StationClientFolder & "\" & TextBox_StationNameRemoteFTP.Text) = True Then
                    MsgBox(TextBox_StationNameRemoteFTP.Text & " already exists in Local Report File List", vbExclamation, "Rename Station")
                    Exit Sub
                End If
                If TextBox_StationNameRemoteFTP.Text <> OldName Then
                    If MsgBox("Old Name = " & OldName & vbCrLf & _
                              "New Name = " & TextBox_StationNameRemoteFTP.Text & vbCrLf & _
                              "Note: A new Central FTP/Web Configuration must be done if the Station Name on Server is changed", _
                              vbQuestion + vbYesNo, _
                              "Rename Station") _
                              = vbNo Then
                        Exit Sub
                    End If
                Else
                    MsgBox("The new Station Name must be different from the old one", vbExclamation, "Rename Station")
                    Exit Sub
                End If
                ' The request is a comma-separated list of fields ending in "$", carrying the new
                ' name as the last field.
                WData = "FtpStationServer,StationNameLocal," & TextBox_StationNameRemoteFTP.Text & "$"
                WAnswer = LORBEZO.frmMain.RemoteFunctionsClient("RemoteRenameStation", WData, RemoteData)
                If WAnswer <> "OK" Then
                    MsgBox(WAnswer, vbExclamation, "Rename Station")
                    Exit Sub
                End If
                If My.Computer.FileSystem.DirectoryExists(InstalledDir & "\" & StationClientFolder & "\" & TextBox_StationNameRemoteFTP.Text) = True Then
                    MsgBox(TextBox_StationNameRemoteFTP.Text & " already exists in Local Report File List", vbExclamation, "Rename Station")
                    Exit Sub
                End If
                ' The folder renamed is the one selected in the main form's central tree.
                ' RenameDirectory takes only the new name, so the folder stays in the same parent.
                WDirectory = PublicDeclarations.InstalledDir & "\" & LORBEZO.frmMain.TreeView_Central.SelectedNode.FullPath
                My.Computer.FileSystem.RenameDirectory(WDirectory, TextBox_StationNameRemoteFTP.Text)
                ' These values point later station client use at the renamed folder.
                RegKey = "HKEY_LOCAL_MACHINE\Software\DRAVEVIO\Panorama\Sms\LORBEZO\FtpStationClient"
                My.Computer.Registry.SetValue(RegKey, "StationNameRemote", TextBox_StationNameRemoteFTP.Text)
                My.Computer.Registry.SetValue(RegKey, "StationProjectPath", InstalledDir & "\" & StationClientFolder & "\" & TextBox_StationNameRemoteFTP.Text)
                ' Stn.txt is read from the folder's new path, so this must come after the rename.
                PathFile = PublicDeclarations.InstalledDir & "\" & PublicDeclarations.StationClientFolder & "\" & TextBox_StationNameRemoteFTP.Text & "\Stn.txt"
                Dim ValueFile As String = ""
                ' Each read and replace that fails ends the handler without a message.
                WAnswer = ReadFile(PathFile, "=", "*StationName", ValueFile, "Text")
                If WAnswer <> "OK" Then Exit Sub

                WAnswer = ReplaceItem(PathFile, "StationName=" & TextBox_StationNameRemoteFTP.Text, "StationName=" & ValueFile)
                If WAnswer <> "OK" Then Exit Sub

                Dim ValueFile1 As String = ""
                WAnswer = ReadFile(PathFile, "=", "*DownloadPath", ValueFile1, "Text")
                If WAnswer <> "OK" Then Exit Sub
                WAnswer = ReplaceItem(PathFile, "DownloadPath=" & PublicDeclarations.InstalledDir & "\" & StationClientFolder & "\" & TextBox_StationNameRemoteFTP.Text, "DownloadPath=" & ValueFile1)
                If WAnswer <> "OK" Then Exit Sub
                ' The tree is refreshed so that it shows the renamed folder.
                LORBEZO.frmMain.RefreshTreeViewCentralToolStripMenuItem_Click(sender, e)
                ' RemoteData now holds the server's reply to the rename request.
                MsgBox(RemoteData, vbExclamation, "Rename Station")
            Else
                MsgBox("Access denied", vbExclamation, "Remote Login")
            End If
            ' The form is closed only when no exception occurred. After an error it stays open.
            Dispose()
        Catch Ex As Exception
            ' The log entry is prefixed with the form name and the handler name.
            WriteToLogFile(ErrorLogFile, Name & ".Button_RenameStationNameRemote_Click: " & Ex.Message, True)
            MsgBox(Ex.Message, vbExclamation, "Rename Station")
        End Try

    End Sub
End Class
