<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenameProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshProjectListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ObjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddObjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditObjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddStationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddDialUpStationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddDialUpProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddDialUpRelayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshTreeViewCentralToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshDirListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateDirListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteDirListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateCentralDirectoriesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CommunicationSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GeneralSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UsersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CalendarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditStationListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckForUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataBaseManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RelayCharacteristicToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ErrorLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.StartToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.StopToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.ListView_ProjectList = New System.Windows.Forms.ListView()
        Me.TreeView_Central = New System.Windows.Forms.TreeView()
        Me.ListView_TmlList = New System.Windows.Forms.ListView()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage_FileList = New System.Windows.Forms.TabPage()
        Me.TabPage_DistList = New System.Windows.Forms.TabPage()
        Me.TabPage_EventList = New System.Windows.Forms.TabPage()
        Me.TabPage_DirList = New System.Windows.Forms.TabPage()
        Me.ListView_FileList = New System.Windows.Forms.ListView()
        Me.ListView_DistList = New System.Windows.Forms.ListView()
        Me.DisturbanceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GeneralInfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChannelInfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SignalNamesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListView_EventListMain = New System.Windows.Forms.ListView()
        Me.TreeView_DirList = New System.Windows.Forms.TreeView()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()

        Me.SuspendLayout()
        Me.FileToolStripMenuItem.Text = "File"
        Me.ExitToolStripMenuItem.Text = "Exit"
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem})
        Me.ProjectToolStripMenuItem.Text = "Project"
        Me.NewProjectToolStripMenuItem.Text = "New Project ..."
        Me.RenameProjectToolStripMenuItem.Text = "Rename Project ..."
        Me.RefreshProjectListToolStripMenuItem.Text = "Refresh Project List"
        Me.ProjectToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewProjectToolStripMenuItem, Me.RenameProjectToolStripMenuItem, Me.RefreshProjectListToolStripMenuItem})
        Me.ObjectToolStripMenuItem.Text = "Object"
        Me.AddObjectToolStripMenuItem.Text = "Add Object ..."
        Me.EditObjectToolStripMenuItem.Text = "Edit Object ..."
        Me.ObjectToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddObjectToolStripMenuItem, Me.EditObjectToolStripMenuItem})
        Me.StationToolStripMenuItem.Text = "Station"
        Me.AddStationToolStripMenuItem.Text = "Add Station ..."
        Me.AddDialUpStationToolStripMenuItem.Text = "Add Dial-up Station ..."
        Me.AddDialUpProjectToolStripMenuItem.Text = "Add Dial-up Project ..."
        Me.AddDialUpRelayToolStripMenuItem.Text = "Add Dial-up Relay ..."
        Me.RefreshTreeViewCentralToolStripMenuItem.Text = "Refresh Station List"
        Me.RefreshDirListToolStripMenuItem.Text = "Refresh Server Directories"
        Me.CreateDirListToolStripMenuItem.Text = "Create Server Directory ..."
        Me.DeleteDirListToolStripMenuItem.Text = "Delete Server Directory"
        Me.CreateCentralDirectoriesToolStripMenuItem.Text = "Create Central Directories"
        Me.StationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddDialUpStationToolStripMenuItem, Me.AddDialUpProjectToolStripMenuItem, Me.AddDialUpRelayToolStripMenuItem, Me.RefreshTreeViewCentralToolStripMenuItem, Me.RefreshDirListToolStripMenuItem, Me.CreateDirListToolStripMenuItem, Me.DeleteDirListToolStripMenuItem, Me.CreateCentralDirectoriesToolStripMenuItem, Me.AddStationToolStripMenuItem})
        Me.SettingsToolStripMenuItem.Text = "Settings"
        Me.CommunicationSettingsToolStripMenuItem.Text = "Communication Settings ..."
        Me.GeneralSettingsToolStripMenuItem.Text = "General Settings ..."
        Me.UsersToolStripMenuItem.Text = "Users ..."
        Me.SettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CommunicationSettingsToolStripMenuItem, Me.GeneralSettingsToolStripMenuItem, Me.UsersToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Text = "Tools"
        Me.CalendarToolStripMenuItem.Text = "Calendar ..."
        Me.EditStationListToolStripMenuItem.Text = "Edit Central Station List ..."
        Me.CheckForUpdatesToolStripMenuItem.Text = "Check for Updates ..."
        Me.DataBaseManagerToolStripMenuItem.Text = "Database Manager ..."
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CalendarToolStripMenuItem, Me.EditStationListToolStripMenuItem, Me.CheckForUpdatesToolStripMenuItem, Me.DataBaseManagerToolStripMenuItem, Me.RelayCharacteristicToolStripMenuItem})
        Me.RelayCharacteristicToolStripMenuItem.Text = "Distance Protection Characteristic ..."
        Me.ViewToolStripMenuItem.Text = "View"
        Me.ErrorLogToolStripMenuItem.Text = "Error Log"
        Me.StatusLogToolStripMenuItem.Text = "Status Log"
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ErrorLogToolStripMenuItem, Me.StatusLogToolStripMenuItem})
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ProjectToolStripMenuItem, Me.ObjectToolStripMenuItem, Me.StationToolStripMenuItem, Me.SettingsToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.ViewToolStripMenuItem})
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'ToolStrip1
        '
        Me.StartToolStripButton.Text = "Start"
        Me.StartToolStripButton.Name = "StartToolStripButton"
        Me.StopToolStripButton.Text = "Stop"
        Me.StopToolStripButton.Name = "StopToolStripButton"
        Me.StopToolStripButton.Enabled = False
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StartToolStripButton, Me.StopToolStripButton})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'StatusStrip1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Spring = True
        Me.ToolStripStatusLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel3})
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'ListView_ProjectList
        '
        Me.ListView_ProjectList.CheckBoxes = True
        Me.ListView_ProjectList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView_ProjectList.FullRowSelect = True
        Me.ListView_ProjectList.HideSelection = False
        Me.ListView_ProjectList.MultiSelect = False
        Me.ListView_ProjectList.Name = "ListView_ProjectList"
        Me.ListView_ProjectList.View = System.Windows.Forms.View.Details
        Me.ListView_ProjectList.Columns.Add("Project", 120)
        Me.ListView_ProjectList.Columns.Add("Additional Text", 140)
        '
        'TreeView_Central
        '
        Me.TreeView_Central.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView_Central.HideSelection = False
        Me.TreeView_Central.Name = "TreeView_Central"
        '
        'ListView_TmlList
        '
        Me.ListView_TmlList.CheckBoxes = True
        Me.ListView_TmlList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView_TmlList.FullRowSelect = True
        Me.ListView_TmlList.HideSelection = False
        Me.ListView_TmlList.MultiSelect = False
        Me.ListView_TmlList.Name = "ListView_TmlList"
        Me.ListView_TmlList.View = System.Windows.Forms.View.Details
        Me.ListView_TmlList.Columns.Add("Name", 110)
        Me.ListView_TmlList.Columns.Add("Type", 110)
        Me.ListView_TmlList.Columns.Add("Text", 120)
        Me.ListView_TmlList.Columns.Add("IP Address", 100)
        Me.ListView_TmlList.Columns.Add("Download Path", 220)
        Me.ListView_TmlList.Columns.Add("Protocol", 60)
        '
        'ListView_FileList
        '
        Me.ListView_FileList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView_FileList.FullRowSelect = True
        Me.ListView_FileList.Name = "ListView_FileList"
        Me.ListView_FileList.View = System.Windows.Forms.View.Details
        Me.ListView_FileList.Columns.Add("File", 220)
        Me.ListView_FileList.Columns.Add("Size", 80)
        Me.ListView_FileList.Columns.Add("Date", 140)
        '
        'ListView_DistList
        '
        Me.ListView_DistList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView_DistList.FullRowSelect = True
        Me.ListView_DistList.Name = "ListView_DistList"
        Me.ListView_DistList.View = System.Windows.Forms.View.Details
        Me.ListView_DistList.Columns.Add("No", 40)
        Me.ListView_DistList.Columns.Add("Date", 80)
        Me.ListView_DistList.Columns.Add("Time", 80)
        Me.ListView_DistList.Columns.Add("Trig", 80)
        Me.ListView_DistList.Columns.Add("Fault Type", 80)
        Me.ListView_DistList.Columns.Add("Fault Location", 90)
        Me.ListView_DistList.Columns.Add("File", 180)
        Me.DisturbanceToolStripMenuItem.Text = "Disturbance"
        Me.GeneralInfoToolStripMenuItem.Text = "General Info ..."
        Me.ChannelInfoToolStripMenuItem.Text = "Channel Info ..."
        Me.SignalNamesToolStripMenuItem.Text = "Signal Names ..."
        Me.DisturbanceToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GeneralInfoToolStripMenuItem, Me.ChannelInfoToolStripMenuItem, Me.SignalNamesToolStripMenuItem})
        Me.MenuStrip1.Items.Add(Me.DisturbanceToolStripMenuItem)
        '
        'ListView_EventListMain
        '
        Me.ListView_EventListMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView_EventListMain.FullRowSelect = True
        Me.ListView_EventListMain.Name = "ListView_EventListMain"
        Me.ListView_EventListMain.View = System.Windows.Forms.View.Details
        Me.ListView_EventListMain.Columns.Add("Time", 140)
        Me.ListView_EventListMain.Columns.Add("Signal", 160)
        Me.ListView_EventListMain.Columns.Add("Value", 80)
        '
        'TreeView_DirList
        '
        Me.TreeView_DirList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView_DirList.HideSelection = False
        Me.TreeView_DirList.Name = "TreeView_DirList"
        '
        'TabControl1
        '
        Me.TabPage_FileList.Text = "Files"
        Me.TabPage_FileList.Controls.Add(Me.ListView_FileList)
        Me.TabPage_DistList.Text = "Disturbance Records"
        Me.TabPage_DistList.Controls.Add(Me.ListView_DistList)
        Me.TabPage_EventList.Text = "Event List"
        Me.TabPage_EventList.Controls.Add(Me.ListView_EventListMain)
        Me.TabPage_DirList.Text = "Server Directories"
        Me.TabPage_DirList.Controls.Add(Me.TreeView_DirList)
        Me.TabControl1.Controls.Add(Me.TabPage_FileList)
        Me.TabControl1.Controls.Add(Me.TabPage_DistList)
        Me.TabControl1.Controls.Add(Me.TabPage_EventList)
        Me.TabControl1.Controls.Add(Me.TabPage_DirList)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        '
        'SplitContainer2 (projects over stations)
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer2.Panel1.Controls.Add(Me.ListView_ProjectList)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TreeView_Central)
        Me.SplitContainer2.Size = New System.Drawing.Size(280, 560)
        Me.SplitContainer2.SplitterDistance = 280
        '
        'SplitContainer3 (relays over files)
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer3.Panel1.Controls.Add(Me.ListView_TmlList)
        Me.SplitContainer3.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer3.Size = New System.Drawing.Size(700, 560)
        Me.SplitContainer3.SplitterDistance = 280
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer1.Size = New System.Drawing.Size(984, 560)
        Me.SplitContainer1.SplitterDistance = 280
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 640)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.Text = "LORBEZO"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewProjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenameProjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefreshProjectListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddObjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditObjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddStationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddDialUpStationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddDialUpProjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddDialUpRelayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefreshTreeViewCentralToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefreshDirListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreateDirListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteDirListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreateCentralDirectoriesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CommunicationSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GeneralSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UsersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CalendarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditStationListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckForUpdatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataBaseManagerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ErrorLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents StartToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents StopToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents ListView_ProjectList As System.Windows.Forms.ListView
    Friend WithEvents TreeView_Central As System.Windows.Forms.TreeView
    Friend WithEvents ListView_TmlList As System.Windows.Forms.ListView
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage_FileList As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_DistList As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_EventList As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_DirList As System.Windows.Forms.TabPage
    Friend WithEvents ListView_FileList As System.Windows.Forms.ListView
    Friend WithEvents ListView_DistList As System.Windows.Forms.ListView
    Friend WithEvents DisturbanceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GeneralInfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChannelInfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SignalNamesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListView_EventListMain As System.Windows.Forms.ListView
    Friend WithEvents TreeView_DirList As System.Windows.Forms.TreeView
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents RelayCharacteristicToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
