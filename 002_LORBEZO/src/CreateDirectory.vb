''' <summary>
''' A dialog that asks for a name and creates one of four kinds of node: a remote FTP directory, or
''' a local station, project or relay folder under InstalledDir\StationClientFolder. It then adds
''' the name as a child of the node selected in one of frmMain's trees and selects that child. The
''' shared CreateNode value chooses the mode, so it must be set before the form loads. Load sets the
''' captions and the CreateNodeText prompt that the OK handler later uses. Failures keep the dialog
''' open so the name can be edited. Success, a "No" answer or Cancel disposes it.
''' </summary>
Public Class CreateDirectory

    ''' <summary>
    ''' Set by Load and used in the confirmation prompt. It stays empty if CreateNode matches none
    ''' of the four modes.
    ''' </summary>
    Public CreateNodeText As String = ""

    Private Sub CreateDirectory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Only these four CreateNode values change the captions. Any other value keeps the
        ' designer texts.
        If CreateNode = "Directory" Then

            Me.Text = "Create a Directory"
            CreateNodeText = "Create Directory"
            GroupBox_DirectoryName.Text = "Type Directory Name"

        ElseIf CreateNode = "RootRS232" Then

            Me.Text = "Add Station for Dial-up Connection"
            CreateNodeText = "Add Station"
            GroupBox_DirectoryName.Text = "Type Station Name"

        ElseIf CreateNode = "StationRS232" Then

            Me.Text = "Add Project for Dial-up Connection"
            CreateNodeText = "Add Project"
            GroupBox_DirectoryName.Text = "Type Project Name"

        ElseIf CreateNode = "ProjectRS232" Then

            Me.Text = "Add Relay for Dial-up Connection"
            CreateNodeText = "Add Relay"
            GroupBox_DirectoryName.Text = "Type Relay Name"

        End If

        ' Clears the name box each time the form loads, so an earlier name is not offered again.
        TextBox_CreateDir.Text = ""

    End Sub

    Private Sub Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OK.Click
        Dim Result As MsgBoxResult
        Dim ReturnValue As Object
        Dim TmlData As New TerminalData
        Dim MyTreeView As TreeView = Nothing
        Dim NodeCount As Integer
        Dim iRetry As Integer
        Dim wsURL As String
        Dim Enc As System.Text.Encoding
        Dim wsFile As String
        Dim i As Integer

        Try

            ' In VB, comparing a string to Nothing is the same as comparing it to "", so an empty
            ' name is rejected. A name of only spaces still passes.
            If TextBox_CreateDir.Text = Nothing Then
                MsgBox("Invalid Directory Name", MsgBoxStyle.Critical, "Create Directory")
                Exit Sub
            End If

            Dim DoubleQuote As String = ControlChars.Quote

            ' InStr returns the position of the character, or 0 if it is absent, and Or combines
            ' these as integers. For example, "a:b" gives 2 for ":" and 0 for the others, so the
            ' result is 2 and counts as True.
            If InStr(TextBox_CreateDir.Text, "\") Or _
               InStr(TextBox_CreateDir.Text, "/") Or _
               InStr(TextBox_CreateDir.Text, ":") Or _
               InStr(TextBox_CreateDir.Text, "*") Or _
               InStr(TextBox_CreateDir.Text, "?") Or _
               InStr(TextBox_CreateDir.Text, DoubleQuote) Or _
               InStr(TextBox_CreateDir.Text, "<") Or _
               InStr(TextBox_CreateDir.Text, ">") Or _
               InStr(TextBox_CreateDir.Text, "|") Then
                MsgBox("Invalid character in Directory Name !" & vbCrLf & _
                        "\" & "/:*?" & "<>|" & DoubleQuote & " are not valid !", _
                        MsgBoxStyle.Critical, _
                        "Create Directory")
                Exit Sub
            End If

            ' The prompt reads, for example, "Add Station North ?" with the mode's window title as
            ' caption.
            Result = MsgBox(CreateNodeText & " " & TextBox_CreateDir.Text & " ?", _
                            MsgBoxStyle.YesNo + MsgBoxStyle.Question, _
                            Me.Text)

            ' Answering No closes the dialog and creates nothing.
            If Result = MsgBoxResult.No Then
                Me.Dispose()
                Exit Sub
            End If

            If CreateNode = "Directory" Then

                ' we are creating a directory for FTP connections.
                ' check if the FTP client is communicating
                ReturnValue = GetTmlDataInit("Remote", TmlData)

                If ReturnValue <> "OK" Then
                    MsgBox(ReturnValue, MsgBoxStyle.Critical, "Create Directory")
                    Exit Sub
                End If

                ' which node is selected in frmMain.TreeView_DisList
                MyTreeView = frmMain.TreeView_DirList
                ' The next line reads CurrentURL, which this call is relied on to have set for the
                ' selected node. The typed name is appended to it directly, with no separator
                ' added here.
                ReturnValue = frmMain.GetCurrentURL(MyTreeView)

                If ReturnValue <> "OK" Then
                    MsgBox(ReturnValue, MsgBoxStyle.Critical, "Create Directory")
                    Exit Sub
                End If

                wsURL = CurrentURL & TextBox_CreateDir.Text
                iRetry = 1

                ' try defined number of times to create a directory.
                Do
                    ' The test comes after the body, so there is always at least one attempt. With
                    ' ConnectionRetries = 3, attempts run at iRetry 1, 2 and 3, and the loop ends
                    ' when iRetry reaches 4. A value of 0 or less still gives one attempt.
                    ReturnValue = MakeDirectory(wsURL, TmlData)
                    If ReturnValue = "OK" Then Exit Do
                    iRetry = iRetry + 1
                Loop Until iRetry > TmlData.ConnectionRetries

                ' after the defined number of retries, show the error message
                If ReturnValue <> "OK" Then
                    MsgBox(ReturnValue, MsgBoxStyle.Critical, "Create Directory")
                    Exit Sub
                End If

            Else

                ' the following part is used to create Stations and Directories for LAPTOP
                ' into the TreeView_StationsList.

                ReturnValue = GetTmlDataInit("Local", TmlData)

                If ReturnValue <> "OK" Then
                    MsgBox(ReturnValue, _
                           MsgBoxStyle.Critical, _
                           "Create Directory")
                    Exit Sub
                End If

                ' All three dial-up modes work on the Central tree and on local folders.
                MyTreeView = frmMain.TreeView_Central

                ' create  a new directory in Central Workstation only.
                ' from Station there is no need to creat any stations or projects, because these 
                ' will be in the UNIT and we open them in the TreeView_StationsList.
                ' therefore we need no code in the block of creating Stations.
                If CreateNode = "RootRS232" Then

                    ' Only station creation treats an existing folder as an error. The project and
                    ' relay branches reuse an existing folder and still add the tree node.
                    If Not My.Computer.FileSystem.DirectoryExists(InstalledDir & "\" & StationClientFolder & "\" & TextBox_CreateDir.Text) Then
                        My.Computer.FileSystem.CreateDirectory(InstalledDir & "\" & StationClientFolder & "\" & TextBox_CreateDir.Text)
                    Else ' directory already exists
                        MsgBox("Directory already exists", vbOKOnly + vbCritical, "Create Directory")
                        Exit Sub
                    End If

                    ' create the station Stn.txt file with the station data
                    '##############################
                    ' the following data are just for information
                    ' they have no meaning for contacting the statcion
                    wsFile = InstalledDir & "\" & StationClientFolder & "\" & TextBox_CreateDir.Text & "\Stn.txt"

                    Enc = System.Text.Encoding.ASCII
                    My.Computer.FileSystem.WriteAllText(wsFile, "DialUpConnection=" & "1" & vbCrLf, True, Enc)          ' no trailing spaces
                    My.Computer.FileSystem.WriteAllText(wsFile, "PhoneNumber=" & "123" & vbCrLf, True, Enc)         ' no trailing spaces
                    My.Computer.FileSystem.WriteAllText(wsFile, "ModemName=" & "US Robotics Sportster 56k" & vbCrLf, True, Enc)
                    My.Computer.FileSystem.WriteAllText(wsFile, "ConnectionTimeoutModem=" & "30" & vbCrLf, True, Enc)
                    My.Computer.FileSystem.WriteAllText(wsFile, "MainProtocol=" & "RS232" & vbCrLf, True, Enc)

                ElseIf CreateNode = "StationRS232" Then

                    ' The folder path uses the selected node's text as the station name, so the
                    ' selected node must be a station. If nothing is selected, the resulting
                    ' exception is caught and logged below.
                    If Not My.Computer.FileSystem.DirectoryExists(InstalledDir & "\" & StationClientFolder & "\" & MyTreeView.SelectedNode.Text & "\" & TextBox_CreateDir.Text) Then
                        My.Computer.FileSystem.CreateDirectory(InstalledDir & "\" & StationClientFolder & "\" & MyTreeView.SelectedNode.Text & "\" & TextBox_CreateDir.Text)
                    End If

                ElseIf CreateNode = "ProjectRS232" Then

                    ' The selected node is the project; the relay folder goes under its station.
                    If Not My.Computer.FileSystem.DirectoryExists(InstalledDir & "\" & StationClientFolder & "\" & MyTreeView.SelectedNode.Parent.Text & "\" & MyTreeView.SelectedNode.Text & "\" & TextBox_CreateDir.Text) Then
                        ' The relay path is built as station\project\relay, taking the station
                        ' from the selected project's parent node.
                        My.Computer.FileSystem.CreateDirectory(InstalledDir & "\" & StationClientFolder & "\" & MyTreeView.SelectedNode.Parent.Text & "\" & MyTreeView.SelectedNode.Text & "\" & TextBox_CreateDir.Text)
                    End If

                End If

            End If

            ' Runs for both modes. In the FTP mode the selected node belongs to TreeView_DirList.
            MyTreeView.SelectedNode.Nodes.Add(TextBox_CreateDir.Text)
            ' This is set after the node is added and before the selection change below.
            frmMain.ManualNavigate = False

            NodeCount = MyTreeView.SelectedNode.Nodes.Count

            ' Selects the first child whose text equals the new name. If a child with that name
            ' already existed, the earlier one is selected.
            For i = 0 To MyTreeView.SelectedNode.Nodes.Count - 1

                If MyTreeView.SelectedNode.Nodes(i).Text = TextBox_CreateDir.Text Then
                    MyTreeView.SelectedNode = MyTreeView.SelectedNode.Nodes(i)
                    Exit For
                End If

            Next

            ' Reached only when creation succeeded. The Exit Sub paths above leave the dialog
            ' open.
            Me.Dispose()

        Catch ex As Exception
            ' Any exception is logged with the form and method name and then shown, and the dialog
            ' stays open.
            WriteToLogFile(ErrorLogFile, Me.Name & ".Button_OK_Click: " & ex.Message, True)
            MsgBox(ex.Message, vbExclamation + vbOKOnly, "DAP 640")
        End Try

    End Sub

    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        ' Closes the dialog without creating a folder or a tree node.
        Me.Dispose()
    End Sub

End Class
