''' <summary>
''' Main window: the project list, the relay objects of the current project, the local station
''' list and the menus that open every dialog. PublicDeclarations binds these controls when the
''' module is first used, so nothing here runs in the constructor.
''' </summary>
Public Class frmMain
    ''' <summary>False while code (not the user) changes the selection of a tree.</summary>
    Public ManualNavigate As Boolean = True

    ''' <summary>
    ''' Every registry value the main window reads or writes sits under this key; the station list
    ''' writes the remote-station values to its FtpStationClient subkey.
    ''' </summary>
    Private Const RegKey As String = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO"

    ''' <summary>
    ''' The order matters: the title goes first, then the project list, which also fills the relay
    ''' list for the current project, then the station tree. Both error checks write to the same
    ''' status label, so a station-tree error replaces a project-list error.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Result As Object
        Result = SetMainHeaderText()
        Result = ReadProjectListFile()
        If Result <> "OK" Then ToolStripStatusLabel2.Text = Result
        Result = CentralServerBrowser()
        If Result <> "OK" Then ToolStripStatusLabel2.Text = Result
    End Sub

    ''' <summary>
    ''' Application.Exit also closes the modeless windows opened from here, such as Calendar,
    ''' WebBrowser and the log viewers.
    ''' </summary>
    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Application.Exit()
    End Sub

#Region "Projects and relay objects"

    ''' <summary>
    ''' Fills the project list from ProjectFiles\ProjectList.txt (one project name a line), each
    ''' row with the AdditionalText and CheckedItem of the project's Prj.txt, and focuses the
    ''' current project (registry ProjectName). Returns "OK" or an error text.
    ''' </summary>
    Public Function ReadProjectListFile() As Object
        ReadProjectListFile = "OK"
        Try
            Dim ListFile As String = InstalledDir & "\ProjectFiles\ProjectList.txt"
            ListView_ProjectList.Items.Clear()
            ' The list has already been cleared, so a missing ProjectList.txt leaves it empty and
            ' the relay list untouched.
            If Not My.Computer.FileSystem.FileExists(ListFile) Then
                Return "File not found: " & ListFile
            End If
            ' If no ProjectName is stored, Current is Nothing, no row matches, nothing gets focus,
            ' and the relay list is not refilled below.
            Dim Current As String = My.Computer.Registry.GetValue(RegKey, "ProjectName", Nothing)
            ' Splitting on both CR and LF with RemoveEmptyEntries gives one entry per line for
            ' CRLF, LF or CR endings, with no empty entries between.
            For Each Line As String In My.Computer.FileSystem.ReadAllText(ListFile).Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
                Dim Prj As ProjectData = Nothing
                Prj.Name = Line.Trim
                ' Lines of only whitespace trim to "" and are skipped.
                If Prj.Name = "" Then Continue For
                Dim PrjFile As String = InstalledDir & "\Project\" & Prj.Name & "\Prj.txt"
                Prj.AdditionalText = ""
                Prj.CheckedItem = ""
                ReadFile(PrjFile, "=", "AdditionalText=", Prj.AdditionalText, "Text")
                ReadFile(PrjFile, "=", "CheckedItem=", Prj.CheckedItem, "Text")
                Dim Item As ListViewItem = ListView_ProjectList.Items.Add(Prj.Name)
                Item.SubItems.Add(Prj.AdditionalText)
                ' A row is checked only when CheckedItem reads exactly "1"; "0", empty or any
                ' other text leaves it unchecked.
                Item.Checked = (Prj.CheckedItem = "1")
                ' If a name is listed twice, both rows are selected and focus ends on the later
                ' one.
                If Prj.Name = Current Then
                    Item.Selected = True
                    Item.Focused = True
                End If
            Next
            ' The relay list is filled only for a focused current project, and its result becomes
            ' this function's result.
            If ListView_ProjectList.FocusedItem IsNot Nothing Then
                Return FillTmlList()
            End If
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".ReadProjectListFile: " & ex.Message, True)
            ReadProjectListFile = ex.Message
        End Try
    End Function

    ''' <summary>Makes Name the current project in the registry, as the dialogs read it.</summary>
    Private Sub SetCurrentProject(ByVal Name As String)
        ' All four values come from the one name. For Name "North" they are
        ' InstalledDir\Project\North, InstalledDir\Sms\North and
        ' InstalledDir\ProjectFiles\North.dap. FillTmlList reads ProjectFilePath, so this must run
        ' before it.
        My.Computer.Registry.SetValue(RegKey, "ProjectName", Name)
        My.Computer.Registry.SetValue(RegKey, "ProjectPath", InstalledDir & "\Project\" & Name)
        My.Computer.Registry.SetValue(RegKey, "ProjectPathSms", InstalledDir & "\Sms\" & Name)
        My.Computer.Registry.SetValue(RegKey, "ProjectFilePath", InstalledDir & "\ProjectFiles\" & Name & ".dap")
    End Sub

    ''' <summary>
    ''' Fills the relay list from the current project's .dap file (one relay name a line) and
    ''' each relay's Tml.txt. Returns "OK" or an error text.
    ''' </summary>
    Private Function FillTmlList() As Object
        FillTmlList = "OK"
        Try
            ' The file and record lists belong to the previous relay list's focused relay, so they
            ' are cleared too and no stale rows stay.
            ListView_TmlList.Items.Clear()
            ListView_FileList.Items.Clear()
            ListView_DistList.Items.Clear()
            ' A missing value gives Nothing, which VB compares equal to "", so it is reported as
            ' "File not found: " with no path.
            Dim PrjFile As String = My.Computer.Registry.GetValue(RegKey, "ProjectFilePath", Nothing)
            If PrjFile = "" OrElse Not My.Computer.FileSystem.FileExists(PrjFile) Then
                Return "File not found: " & PrjFile
            End If
            For Each Line As String In My.Computer.FileSystem.ReadAllText(PrjFile).Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
                If Line.Trim = "" Then Continue For
                Dim Tdata As TerminalData = EmptyTdataStruct
                ' The row is added before the relay data is read, so a relay whose data fails
                ' still appears, with its name only.
                Dim Item As ListViewItem = ListView_TmlList.Items.Add(Line.Trim)
                Dim Result As Object = GetTmlData(Line.Trim, Tdata)
                ' A failing relay does not stop the loop; the function returns the text of the
                ' last failure after all lines are listed.
                If Result <> "OK" Then
                    FillTmlList = Result
                    Continue For
                End If
                ' Columns after the name: type and version, additional text, IP address, download
                ' folder, main protocol.
                Item.SubItems.Add(Tdata.Type & " " & Tdata.RelayVersion)
                Item.SubItems.Add(Tdata.AdditionalText)
                Item.SubItems.Add(Tdata.IpAddress)
                Item.SubItems.Add(Tdata.DownloadPath)
                Item.SubItems.Add(Tdata.MainProtocol)
                Item.Checked = (Tdata.CheckedItem = "1")
            Next
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".FillTmlList: " & ex.Message, True)
            FillTmlList = ex.Message
        End Try
    End Function

    Private Sub ListView_ProjectList_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView_ProjectList.MouseClick
        If ListView_ProjectList.FocusedItem Is Nothing Then Exit Sub
        SetCurrentProject(ListView_ProjectList.FocusedItem.Text)
        Dim Result As Object = FillTmlList()
        If Result <> "OK" Then MsgBox(Result, MsgBoxStyle.Exclamation, "Project")
        Result = SetMainHeaderText()
    End Sub

    ''' <summary>
    ''' Shows the focused relay's download folder in the file list. Called by the list and, after
    ''' a relay is saved, by AddTerminalData with ("", Nothing).
    ''' </summary>
    Public Sub ListView_TmlList_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView_TmlList.MouseClick
        ' The same click also runs ListView_TmlList_Records, which fills the record list for the
        ' same focused relay. Errors here are only logged, never shown.
        Try
            ListView_FileList.Items.Clear()
            If ListView_TmlList.FocusedItem Is Nothing Then Exit Sub
            Dim Tdata As TerminalData = EmptyTdataStruct
            Dim Result As Object = GetTmlData(ListView_TmlList.FocusedItem.Text, Tdata)
            If Result <> "OK" Then
                ToolStripStatusLabel2.Text = Result
                Exit Sub
            End If
            ToolStripStatusLabel2.Text = Tdata.Name & " (" & Tdata.Type & " " & Tdata.RelayVersion & ", " & Tdata.IpAddress & ")"
            If My.Computer.FileSystem.DirectoryExists(Tdata.DownloadPath) Then
                ' GetFiles without a search option lists the top folder only, so subfolders of the
                ' download folder are not shown.
                For Each FileName As String In My.Computer.FileSystem.GetFiles(Tdata.DownloadPath)
                    Dim Info As New System.IO.FileInfo(FileName)
                    Dim Item As ListViewItem = ListView_FileList.Items.Add(Info.Name)
                    Item.SubItems.Add(Info.Length.ToString)
                    Item.SubItems.Add(Info.LastWriteTime.ToString)
                Next
            End If
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".ListView_TmlList_MouseClick: " & ex.Message, True)
        End Try
    End Sub

    ''' <summary>Asks for the name of a new folder; "" when none is typed or it holds a character no folder name may.</summary>
    Private Function AskFolderName(ByVal What As String, ByVal Title As String) As String
        ' InputBox returns "" on Cancel, so a cancelled and an empty entry both end as "" and
        ' callers treat that as no name.
        Dim Name As String = InputBox(What & " Name:", Title).Trim
        ' Any of \ / : * ? " < > | rejects the name; "A/B" gives the message and "".
        If Name.IndexOfAny("\/:*?""<>|".ToCharArray) >= 0 Then
            MsgBox("Invalid character in " & What & " Name !", MsgBoxStyle.Exclamation, Title)
            Return ""
        End If
        Return Name
    End Function

    Private Sub NewProjectToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewProjectToolStripMenuItem.Click
        Dim Name As String = AskFolderName("Project", "New Project")
        If Name = "" Then Exit Sub
        Try
            ' Only the Project folder is checked for a name clash; the Sms folder and .dap file
            ' are then created or overwritten.
            If My.Computer.FileSystem.DirectoryExists(InstalledDir & "\Project\" & Name) Then
                MsgBox(Name & " already exists !", MsgBoxStyle.Exclamation, "New Project")
                Exit Sub
            End If
            My.Computer.FileSystem.CreateDirectory(InstalledDir & "\Project\" & Name)
            My.Computer.FileSystem.CreateDirectory(InstalledDir & "\Sms\" & Name)
            ' An empty .dap means the new project starts with no relays in its relay list.
            My.Computer.FileSystem.WriteAllText(InstalledDir & "\ProjectFiles\" & Name & ".dap", "", False, System.Text.Encoding.ASCII)
            My.Computer.FileSystem.WriteAllText(InstalledDir & "\Project\" & Name & "\Prj.txt", "ProjectName=" & Name & vbCrLf & "AdditionalText=" & vbCrLf & "CheckedItem=0" & vbCrLf, False, System.Text.Encoding.ASCII)
            ' The True argument appends, so the new name goes to the end of the existing list.
            My.Computer.FileSystem.WriteAllText(InstalledDir & "\ProjectFiles\ProjectList.txt", Name & vbCrLf, True, System.Text.Encoding.ASCII)
            ' The project is made current before the list is reread, so ReadProjectListFile
            ' focuses it and fills its empty relay list.
            SetCurrentProject(Name)
            Dim Result As Object = ReadProjectListFile()
            If Result <> "OK" Then MsgBox(Result, MsgBoxStyle.Exclamation, "New Project")
            Result = SetMainHeaderText()
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".NewProject: " & ex.Message, True)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "New Project")
        End Try
    End Sub

    Private Sub RenameProjectToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RenameProjectToolStripMenuItem.Click
        If ListView_ProjectList.FocusedItem Is Nothing Then
            MsgBox("Select a project first", MsgBoxStyle.Exclamation, "Rename Project")
            Exit Sub
        End If
        ' AddProjectData reads the project to rename from the registry, so the focused one is made
        ' current first.
        SetCurrentProject(ListView_ProjectList.FocusedItem.Text)
        ShowDialogBox(AddProjectData)
        Dim Result As Object = SetMainHeaderText()
    End Sub

    Private Sub RefreshProjectListToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefreshProjectListToolStripMenuItem.Click
        Dim Result As Object = ReadProjectListFile()
        If Result <> "OK" Then MsgBox(Result, MsgBoxStyle.Exclamation, "Project")
    End Sub

    Private Sub AddObjectToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddObjectToolStripMenuItem.Click
        ' In Station Client Mode a new relay belongs to the project selected in the station tree
        ' (level 2); otherwise it belongs to the focused project, made current so the dialog
        ' writes to it.
        Dim ClientMode As Boolean = StationClientMode()
        If ClientMode Then
            If Not StationNodeSelected(2, "Add Object") Then Exit Sub
        ElseIf ListView_ProjectList.FocusedItem Is Nothing Then
            MsgBox("Select a project first", MsgBoxStyle.Exclamation, "Add Object")
            Exit Sub
        Else
            SetCurrentProject(ListView_ProjectList.FocusedItem.Text)
        End If
        ' AddFlag tells AddTerminalData to create a relay rather than edit one.
        AddFlag = True
        ShowDialogBox(AddTerminalData)
        Dim Result As Object = FillTmlList()
        ' In Station Client Mode the tree is rebuilt so the new relay folder shows under its
        ' project.
        If ClientMode Then Result = CentralServerBrowser()
    End Sub

    ''' <summary>
    ''' Also runs on a double-click on the relay list. In Station Client Mode a relay node (level 3)
    ''' must be selected; otherwise the focused relay of the current project is edited.
    ''' </summary>
    Private Sub EditObjectToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditObjectToolStripMenuItem.Click, ListView_TmlList.DoubleClick
        If StationClientMode() Then
            If Not StationNodeSelected(3, "Edit Object") Then Exit Sub
        ElseIf ListView_TmlList.FocusedItem Is Nothing Then
            MsgBox("Select an object first", MsgBoxStyle.Exclamation, "Edit Object")
            Exit Sub
        End If
        AddFlag = False
        ShowDialogBox(AddTerminalData)
        ' The list is refilled so changed type, address or folder show at once.
        Dim Result As Object = FillTmlList()
    End Sub

#End Region

#Region "Stations"

    ''' <summary>
    ''' Fills TreeView_Central with the local station list: the StationClient folder with its
    ''' stations, their projects and relays. Returns "OK" or an error text.
    ''' </summary>
    Public Function CentralServerBrowser() As Object
        CentralServerBrowser = "OK"
        Try
            ' Per its rule, ManualNavigate is False while the tree is rebuilt and selected by
            ' code.
            ManualNavigate = False
            TreeView_Central.Nodes.Clear()
            Dim Root As TreeNode = TreeView_Central.Nodes.Add(StationClientFolder)
            ' A depth of 3 gives stations at level 1, projects at level 2 and relays at level 3,
            ' the levels StationNodeSelected and the create-directory menus test.
            AddFolderNodes(Root, InstalledDir & "\" & StationClientFolder, 3)
            Root.Expand()
            ' Selecting the root raises AfterSelect with level 0, which returns without writing
            ' the registry.
            TreeView_Central.SelectedNode = Root
            ManualNavigate = True
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".CentralServerBrowser: " & ex.Message, True)
            CentralServerBrowser = ex.Message
        End Try
    End Function

    Private Sub AddFolderNodes(ByVal Node As TreeNode, ByVal Folder As String, ByVal Levels As Integer)
        ' Levels counts down with each folder depth, so recursion stops after three levels; a
        ' missing folder simply adds no children.
        If Levels = 0 OrElse Not My.Computer.FileSystem.DirectoryExists(Folder) Then Exit Sub
        Dim SubFolders As New List(Of String)(My.Computer.FileSystem.GetDirectories(Folder))
        ' Sorting makes the tree order alphabetical, independent of the order the file system
        ' returns.
        SubFolders.Sort()
        For Each SubFolder As String In SubFolders
            AddFolderNodes(Node.Nodes.Add(System.IO.Path.GetFileName(SubFolder)), SubFolder, Levels - 1)
        Next
    End Sub

    Public Sub RefreshTreeViewCentralToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefreshTreeViewCentralToolStripMenuItem.Click
        Dim Result As Object = CentralServerBrowser()
        If Result <> "OK" Then MsgBox(Result, MsgBoxStyle.Exclamation, "Station List")
    End Sub

    ''' <summary>
    ''' Selecting a station or one of its projects makes it the remote station the station
    ''' client dialogs read (FtpStationClient StationNameRemote, StationProjectPath,
    ''' StationProjectNameRemote).
    ''' </summary>
    Private Sub TreeView_Central_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView_Central.AfterSelect
        Dim Key As String = RegKey & "\FtpStationClient"
        Dim Station As TreeNode = e.Node
        ' The root is only the folder itself and names no station, so nothing is stored.
        If Station.Level = 0 Then Exit Sub
        ' Walk up from any deeper node to its station; a relay at level 3 reaches it in two steps.
        While Station.Level > 1
            Station = Station.Parent
        End While
        My.Computer.Registry.SetValue(Key, "StationNameRemote", Station.Text)
        My.Computer.Registry.SetValue(Key, "StationProjectPath", InstalledDir & "\" & StationClientFolder & "\" & Station.Text)
        ' StationProjectNameRemote is written only for a project or relay; selecting just a
        ' station leaves the earlier project name in place.
        If e.Node.Level >= 2 Then
            Dim Project As TreeNode = e.Node
            While Project.Level > 2
                Project = Project.Parent
            End While
            My.Computer.Registry.SetValue(Key, "StationProjectNameRemote", Project.Text)
        End If
    End Sub

    Private Sub ShowCreateDirectory(ByVal Node As String, ByVal Level As Integer, ByVal What As String)
        ' The tree may not be built yet; building it gives the root that level 0 needs.
        If TreeView_Central.Nodes.Count = 0 Then CentralServerBrowser()
        ' Level 0 needs no choice and selects the root; levels 1 and 2 need a station or project
        ' already selected.
        If Level = 0 Then
            TreeView_Central.SelectedNode = TreeView_Central.Nodes(0)
        ElseIf TreeView_Central.SelectedNode Is Nothing OrElse TreeView_Central.SelectedNode.Level <> Level Then
            MsgBox("Select a " & What & " in the station list first", MsgBoxStyle.Exclamation, "Create Directory")
            Exit Sub
        End If
        ' CreateNode tells the CreateDirectory dialog which kind of folder to create under the
        ' selected node.
        CreateNode = Node
        ShowDialogBox(CreateDirectory)
    End Sub

    Private Sub AddDialUpStationToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddDialUpStationToolStripMenuItem.Click
        ShowCreateDirectory("RootRS232", 0, "")
    End Sub

    Private Sub AddDialUpProjectToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddDialUpProjectToolStripMenuItem.Click
        ShowCreateDirectory("StationRS232", 1, "station")
    End Sub

    Private Sub AddDialUpRelayToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddDialUpRelayToolStripMenuItem.Click
        ShowCreateDirectory("ProjectRS232", 2, "project")
    End Sub

#End Region

#Region "Settings and tools"

    ''' <summary>
    ''' Shows a dialog modally. The dialogs close themselves with Dispose; under Mono that leaves
    ''' the main window disabled, so it is enabled again here.
    ''' </summary>
    Private Sub ShowDialogBox(ByVal Dialog As Form)
        ' The dialog runs modally with the main window as owner, and control returns here only
        ' after it closes.
        Dialog.ShowDialog(Me)
        ' Re-enabling after the dialog closes keeps the main window usable even if closing the
        ' dialog left it disabled.
        Me.Enabled = True
    End Sub

    Private Sub CommunicationSettingsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CommunicationSettingsToolStripMenuItem.Click
        ShowDialogBox(CommunicationSettings)
    End Sub

    Private Sub GeneralSettingsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GeneralSettingsToolStripMenuItem.Click
        ShowDialogBox(GeneralSettings)
    End Sub

    Private Sub UsersToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsersToolStripMenuItem.Click
        ' In Station Client Mode the users of the station server are edited through a fetched
        ' copy; otherwise the local user list is edited.
        If StationClientMode() Then
            ShowRemoteUsers()
        Else
            ShowDialogBox(Users)
        End If
    End Sub

    Private Sub CalendarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CalendarToolStripMenuItem.Click
        ' Modeless, so the main window stays usable while the calendar is open.
        Calendar.Show()
    End Sub

    Private Sub EditStationListToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditStationListToolStripMenuItem.Click
        ShowDialogBox(EditStationList)
    End Sub

    Private Sub CheckForUpdatesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckForUpdatesToolStripMenuItem.Click
        WebBrowser.Show()
    End Sub

    Private Sub ErrorLogToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ErrorLogToolStripMenuItem.Click
        Dim Result As Object = ViewLogFile(ErrorLogFile)
        If Result <> "OK" Then MsgBox(Result, MsgBoxStyle.Information, "Error Log")
    End Sub

    Private Sub StatusLogToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StatusLogToolStripMenuItem.Click
        Dim Result As Object = ViewLogFile(StatusLogFile)
        If Result <> "OK" Then MsgBox(Result, MsgBoxStyle.Information, "Status Log")
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>Shows a text file read-only in a window of its own. Returns "OK" or an error text.</summary>
    Public Function ViewLogFile(ByVal LogFile As String) As Object
        ViewLogFile = "OK"
        Try
            ' A log not yet written is reported as a message, not as an error.
            If Not My.Computer.FileSystem.FileExists(LogFile) Then Return "No information available !"
            ' Each call opens a new, separate, modeless window owned by the main window, so
            ' several logs can be open at once.
            Dim Viewer As New Form With {.Text = LogFile, .Width = 700, .Height = 500}
            Viewer.Controls.Add(New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False,
                                                  .Dock = DockStyle.Fill, .Text = My.Computer.FileSystem.ReadAllText(LogFile)})
            Viewer.Show(Me)
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".ViewLogFile: " & ex.Message, True)
            ViewLogFile = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Lets the user pick a file. FileName gets the choice, Reply the dialog's answer. Returns
    ''' "OK" or an error text.
    ''' </summary>
    Public Function FileBrowser(ByVal Title As String, ByVal Filter As String, ByVal InitialDirectory As String, ByRef FileName As String, ByRef Reply As DialogResult) As Object
        FileBrowser = "OK"
        Try
            OpenFileDialog1.Title = Title
            OpenFileDialog1.Filter = Filter
            OpenFileDialog1.InitialDirectory = InitialDirectory
            ' Clearing the name stops the previous choice from being preselected.
            OpenFileDialog1.FileName = ""
            Reply = OpenFileDialog1.ShowDialog(Me)
            ' FileName changes only on OK; on Cancel the caller's value is kept, and Reply tells
            ' the two apart.
            If Reply = DialogResult.OK Then FileName = OpenFileDialog1.FileName
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".FileBrowser: " & ex.Message, True)
            FileBrowser = ex.Message
        End Try
    End Function

    ''' <summary>Makes Path the working folder. Returns "OK" or an error text.</summary>
    Public Function SetCWD(ByVal Path As String) As Object
        SetCWD = "OK"
        Try
            ' ChDir changes the process working folder. The signal-name editor depends on this,
            ' since its file dialog opens in the record's folder.
            ChDir(Path)
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".SetCWD: " & ex.Message, True)
            SetCWD = ex.Message
        End Try
    End Function

    ''' <summary>Title: program, local station name, running mode and current project.</summary>
    Public Function SetMainHeaderText() As Object
        SetMainHeaderText = "OK"
        Try
            Dim Sdata As StationData = Nothing
            Dim Result As Object = GetRegistryStationData(Sdata)
            If Result <> "OK" Then Return Result
            Dim Mode As String
            ' Running modes "1" to "4" map to the four named modes; an empty or unknown value
            ' shows as Local Mode.
            Select Case Sdata.RunningMode
                Case "1" : Mode = "Central FTP Mode"
                Case "2" : Mode = "Central Web Mode"
                Case "3" : Mode = "Station Client Mode"
                Case "4" : Mode = "Station Server Mode"
                Case Else : Mode = "Local Mode"
            End Select
            ' For example: "LORBEZO - StnA - Station Client Mode - North". The status bar shows
            ' only the mode.
            Me.Text = "LORBEZO - " & Sdata.StationNameLocal & " - " & Mode & " - " & My.Computer.Registry.GetValue(RegKey, "ProjectName", "")
            ToolStripStatusLabel3.Text = Mode
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".SetMainHeaderText: " & ex.Message, True)
            SetMainHeaderText = ex.Message
        End Try
    End Function

#End Region

End Class
