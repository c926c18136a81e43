''' <summary>
''' The main window's station jobs: in Station Server Mode it starts the station server listener;
''' in Station Client Mode it adds network stations to the station list (StationClient\name with
''' the Stn.txt that Communication Settings fills) and adds/edits relays of a station's project.
''' </summary>
Partial Public Class frmMain

    Private Sub frmMain_StationServer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Sdata As StationData = Nothing
        If GetRegistryStationData(Sdata) <> "OK" OrElse Sdata.RunningMode <> "4" Then Exit Sub
        Dim Result As Object = StartStationServer(Me)
        If Result <> "OK" Then ToolStripStatusLabel2.Text = "Station Server: " & Result
    End Sub

    ''' <summary>True in Station Client Mode, where relays belong to the projects of the station list.</summary>
    Private Function StationClientMode() As Boolean
        Dim Sdata As StationData = Nothing
        Return GetRegistryStationData(Sdata) = "OK" AndAlso Sdata.RunningMode = "3"
    End Function

    ''' <summary>In Station Client Mode: is a node of Level (2 project, 3 relay) selected in the station list?</summary>
    Private Function StationNodeSelected(ByVal Level As Integer, ByVal Title As String) As Boolean
        If TreeView_Central.SelectedNode IsNot Nothing AndAlso TreeView_Central.SelectedNode.Level = Level Then Return True
        MsgBox("Select a " & If(Level = 2, "project", "relay") & " of a station in the station list first", MsgBoxStyle.Exclamation, Title)
        Return False
    End Function

    Private Sub AddStationToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddStationToolStripMenuItem.Click
        Dim Name As String = AskFolderName("Station", "Add Station")
        If Name = "" Then Exit Sub
        Try
            Dim Folder As String = InstalledDir & "\" & StationClientFolder & "\" & Name
            If My.Computer.FileSystem.DirectoryExists(Folder) Then
                MsgBox(Name & " already exists !", MsgBoxStyle.Exclamation, "Add Station")
                Exit Sub
            End If
            My.Computer.FileSystem.CreateDirectory(Folder)
            ' The keys Communication Settings reads and replaces; TcpPortNumber before TcpPortNumberAdmin,
            ' since it takes the first line that holds a key's name.
            My.Computer.FileSystem.WriteAllText(Folder & "\Stn.txt",
                "StationName=" & Name & vbCrLf & "DialUpConnection=0" & vbCrLf & "MainProtocol=TCP" & vbCrLf &
                "IpAddress=" & vbCrLf & "UserName=" & vbCrLf & "Password=" & vbCrLf & "ServerModeActive=0" & vbCrLf &
                "TransferASCIIDataFormat=0" & vbCrLf & "KeepAlive=1" & vbCrLf & "DisablePing=1" & vbCrLf &
                "ConnectionRetries=3" & vbCrLf & "ConnectionTimeout=60" & vbCrLf & "TcpPortNumber=" & vbCrLf &
                "TcpPortNumberAdmin=" & vbCrLf & "FtpPortNumber=" & vbCrLf & "DownloadPath=" & Folder & vbCrLf, False, System.Text.Encoding.ASCII)
            Dim Result As Object = CentralServerBrowser()
            For Each Node As TreeNode In TreeView_Central.Nodes(0).Nodes
                If Node.Text = Name Then TreeView_Central.SelectedNode = Node
            Next
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".AddStation: " & ex.Message, True)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Add Station")
        End Try
    End Sub

    ''' <summary>
    ''' Users in Station Client Mode edits the station server's Up.dll: a copy in InstalledDir\Tmp,
    ''' fetched from the station's FTP server before the window opens and sent back after a save.
    ''' </summary>
    Private Sub ShowRemoteUsers()
        Dim Tdata As TerminalData = Nothing
        Dim Result As Object = GetTmlDataInit("Remote", Tdata)
        If Result = "OK" Then
            Tdata.DownloadPath = InstalledDir & "\Tmp"
            My.Computer.FileSystem.CreateDirectory(Tdata.DownloadPath)
            Result = Download(Tdata.RootURL & "Up.dll", Tdata)
        End If
        If Result <> "OK" Then
            MsgBox(Result, MsgBoxStyle.Exclamation, "Users")
            Exit Sub
        End If
        Dim Answer As DialogResult = Users.ShowDialog(Me)
        Me.Enabled = True
        If Answer = DialogResult.OK Then Result = Upload(Tdata.RootURL & "Up.dll", Tdata.DownloadPath & "\Up.dll", Tdata)
        If Result <> "OK" Then MsgBox(Result, MsgBoxStyle.Exclamation, "Users")
    End Sub

End Class
