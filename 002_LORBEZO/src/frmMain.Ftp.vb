''' <summary>
''' The main window's FTP members: the folder tree of the station server of the station client
''' settings (tab Server Directories, TreeView_DirList), creating and deleting its folders, and
''' the central folders and pages of Central FTP and Central Web mode.
''' </summary>
Partial Public Class frmMain

    ''' <summary>
    ''' Fills TreeView_DirList from the station server's root: a node for the server (its IP
    ''' address) with the root's entries below. Returns "OK" or an error text.
    ''' </summary>
    Public Function FtpServerBrowser() As Object
        FtpServerBrowser = "OK"
        Try
            TreeView_DirList.Nodes.Clear()
            Dim Tdata As TerminalData = EmptyTdataStruct
            Dim Result As Object = GetTmlDataInit("Remote", Tdata)
            If Result <> "OK" Then Return Result
            Dim Root As TreeNode = TreeView_DirList.Nodes.Add(Tdata.IpAddress)
            Root.Tag = "Listed"
            TreeView_DirList.SelectedNode = Root
            FtpServerBrowser = ListDirNode(Root)
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".FtpServerBrowser: " & ex.Message, True)
            FtpServerBrowser = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Lists the folder of Node, the selected node, on the station server and puts its entries
    ''' below it. Node.Tag marks a folder that has been listed. Returns "OK" or an error text.
    ''' </summary>
    Private Function ListDirNode(ByVal Node As TreeNode) As Object
        Dim Tdata As TerminalData = EmptyTdataStruct
        Dim Listing As String = ""
        ListDirNode = GetTmlDataInit("Remote", Tdata)
        If ListDirNode <> "OK" Then Exit Function
        ListDirNode = GetCurrentURL(TreeView_DirList)
        If ListDirNode <> "OK" Then Exit Function
        ListDirNode = ListDir(CurrentURL, Tdata, Listing)
        If ListDirNode <> "OK" Then Exit Function
        Node.Tag = "Listed"
        Node.Nodes.Clear()
        For Each Entry As String In Listing.Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            If Entry.Trim <> "" Then Node.Nodes.Add(Entry.Trim)
        Next
        Node.Expand()
    End Function

    ''' <summary>A folder chosen for the first time is listed (a file's listing fails: status bar).</summary>
    Private Sub TreeView_DirList_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView_DirList.AfterSelect
        If e.Node.Tag IsNot Nothing Then Exit Sub
        Dim Result As Object = ListDirNode(e.Node)
        If Result <> "OK" Then ToolStripStatusLabel2.Text = Result
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedTab Is TabPage_DirList AndAlso TreeView_DirList.Nodes.Count = 0 Then
            Dim Result As Object = FtpServerBrowser()
            If Result <> "OK" Then ToolStripStatusLabel2.Text = Result
        End If
    End Sub

    Private Sub RefreshDirListToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefreshDirListToolStripMenuItem.Click
        TabControl1.SelectedTab = TabPage_DirList
        Dim Result As Object = FtpServerBrowser()
        If Result <> "OK" Then MsgBox(Result, MsgBoxStyle.Exclamation, "Server Directories")
    End Sub

    Private Sub CreateDirListToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CreateDirListToolStripMenuItem.Click
        If TreeView_DirList.SelectedNode Is Nothing Then
            MsgBox("Select a folder in Server Directories first", MsgBoxStyle.Exclamation, "Create Directory")
            Exit Sub
        End If
        CreateNode = "Directory"
        ShowDialogBox(CreateDirectory)
    End Sub

    ''' <summary>Removes the selected (empty) folder from the station server and from the tree.</summary>
    Private Sub DeleteDirListToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteDirListToolStripMenuItem.Click
        Dim Node As TreeNode = TreeView_DirList.SelectedNode
        If Node Is Nothing OrElse Node.Level = 0 Then
            MsgBox("Select a folder in Server Directories first", MsgBoxStyle.Exclamation, "Delete Directory")
            Exit Sub
        End If
        If MsgBox("Delete Directory " & Node.Text & " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Delete Directory") = MsgBoxResult.No Then Exit Sub
        Dim Tdata As TerminalData = EmptyTdataStruct
        Dim Result As Object = GetTmlDataInit("Remote", Tdata)
        If Result = "OK" Then Result = GetCurrentURL(TreeView_DirList)
        If Result = "OK" Then Result = DeleteDirectory(CurrentURL, Tdata)
        If Result <> "OK" Then
            MsgBox(Result, MsgBoxStyle.Exclamation, "Delete Directory")
            Exit Sub
        End If
        Node.Remove()
    End Sub

    ''' <summary>
    ''' Central FTP mode ("1") makes the station's folders on the central FTP server, Central Web
    ''' mode ("2") on the central web server with their pages and layout.css.
    ''' </summary>
    Private Sub CreateCentralDirectoriesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CreateCentralDirectoriesToolStripMenuItem.Click
        Dim Sdata As StationData = Nothing
        Dim Msg As String = ""
        Dim Result As Object = GetRegistryStationData(Sdata)
        If Result = "OK" Then
            If Sdata.RunningMode = "1" Then
                Result = CreateCentralDirectories("CentralFTP", Msg)
            ElseIf Sdata.RunningMode = "2" Then
                Result = CreateCentralDirectories("CentralWeb", Msg)
            Else
                Result = "Central directories are made in Central FTP or Central Web Mode (General Settings)"
            End If
        End If
        If Result <> "OK" Then
            MsgBox(Result, MsgBoxStyle.Exclamation, "Central Directories")
        Else
            MsgBox(Msg, MsgBoxStyle.Information, "Central Directories")
        End If
    End Sub

End Class
