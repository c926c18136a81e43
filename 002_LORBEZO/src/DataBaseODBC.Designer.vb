<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DataBaseODBC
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DataBaseODBC))
        Me.DataSet1 = New System.Data.DataSet()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenRemoteRex6xxODBCDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenLocalAccessODBCDataBaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceProtectionSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingGroup1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone1_1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone2_1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone3_1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone4_1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone5_1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone6_1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PhaseSelection_1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DirectionalImpedance_1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutomaticSOTF_1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PoleSlip_1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PowerSwingDetection_1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingGroup2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone1_2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone2_2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone3_2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone4_2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone5_2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone6_2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PhaseSelection_2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DirectionalImpedance_2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutomaticSOTF_2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PoleSlip_2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PowerSwingDetection_2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingGroup3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone1_3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone2_3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone3_3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone4_3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone5_3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone6_3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PhaseSelection_3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DirectionalImpedance_3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutomaticSOTF_3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PoleSlip_3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PowerSwingDetection_3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingGroup4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone1_4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone2_4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone3_4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone4_4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone5_4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone6_4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PhaseSelection_4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DirectionalImpedance_4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutomaticSOTF_4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PoleSlip_4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PowerSwingDetection_4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingGroup5ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone1_5ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone2_5ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone3_5ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone4_5ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone5_5ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone6_5ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PhaseSelection_5ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DirectionalImpedance_5ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutomaticSOTF_5ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PoleSlip_5ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PowerSwingDetection_5ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingGroup6ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone1_6ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone2_6ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone3_6ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone4_6ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone5_6ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceZone6_6ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PhaseSelection_6ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DirectionalImpedance_6ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutomaticSOTF_6ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PoleSlip_6ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PowerSwingDetection_6ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UsersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.BindingNavigator1 = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorAddNewItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.BindingNavigatorCountItem = New System.Windows.Forms.ToolStripLabel()
        Me.BindingNavigatorDeleteItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMoveFirstItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMovePreviousItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.BindingNavigatorPositionItem = New System.Windows.Forms.ToolStripTextBox()
        Me.BindingNavigatorSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BindingNavigatorMoveNextItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMoveLastItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TerminalListToolStripComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.DataBaseSourceToolStripComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.DataBaseTableToolStripComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.SearchToolStripComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.SearchToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.BindingNavigator1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BindingNavigator1.SuspendLayout()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataSet1
        '
        Me.DataSet1.DataSetName = "NewDataSet"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileStripMenuItem, Me.ViewToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(994, 24)
        Me.MenuStrip1.TabIndex = 5
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileStripMenuItem
        '
        Me.FileStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenRemoteRex6xxODBCDatabaseToolStripMenuItem, Me.OpenLocalAccessODBCDataBaseToolStripMenuItem, Me.SaveDatabaseToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileStripMenuItem.Name = "FileStripMenuItem"
        Me.FileStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileStripMenuItem.Text = "File"
        '
        'OpenRemoteRex6xxODBCDatabaseToolStripMenuItem
        '
        Me.OpenRemoteRex6xxODBCDatabaseToolStripMenuItem.Name = "OpenRemoteRex6xxODBCDatabaseToolStripMenuItem"
        Me.OpenRemoteRex6xxODBCDatabaseToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.OpenRemoteRex6xxODBCDatabaseToolStripMenuItem.Text = "Open Remote Rex6xx Database"
        '
        'OpenLocalAccessODBCDataBaseToolStripMenuItem
        '
        Me.OpenLocalAccessODBCDataBaseToolStripMenuItem.Name = "OpenLocalAccessODBCDataBaseToolStripMenuItem"
        Me.OpenLocalAccessODBCDataBaseToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.OpenLocalAccessODBCDataBaseToolStripMenuItem.Text = "Open Local Access Database"
        '
        'SaveDatabaseToolStripMenuItem
        '
        Me.SaveDatabaseToolStripMenuItem.Name = "SaveDatabaseToolStripMenuItem"
        Me.SaveDatabaseToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.SaveDatabaseToolStripMenuItem.Text = "Save Database"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DistanceProtectionSettingsToolStripMenuItem, Me.UsersToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.ViewToolStripMenuItem.Text = "View"
        '
        'DistanceProtectionSettingsToolStripMenuItem
        '
        Me.DistanceProtectionSettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SettingGroup1ToolStripMenuItem, Me.SettingGroup2ToolStripMenuItem, Me.SettingGroup3ToolStripMenuItem, Me.SettingGroup4ToolStripMenuItem, Me.SettingGroup5ToolStripMenuItem, Me.SettingGroup6ToolStripMenuItem})
        Me.DistanceProtectionSettingsToolStripMenuItem.Name = "DistanceProtectionSettingsToolStripMenuItem"
        Me.DistanceProtectionSettingsToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.DistanceProtectionSettingsToolStripMenuItem.Text = "Distance Protection Settings"
        '
        'SettingGroup1ToolStripMenuItem
        '
        Me.SettingGroup1ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DistanceZone1_1ToolStripMenuItem, Me.DistanceZone2_1ToolStripMenuItem, Me.DistanceZone3_1ToolStripMenuItem, Me.DistanceZone4_1ToolStripMenuItem, Me.DistanceZone5_1ToolStripMenuItem, Me.DistanceZone6_1ToolStripMenuItem, Me.PhaseSelection_1ToolStripMenuItem, Me.DirectionalImpedance_1ToolStripMenuItem, Me.AutomaticSOTF_1ToolStripMenuItem, Me.PoleSlip_1ToolStripMenuItem, Me.PowerSwingDetection_1ToolStripMenuItem})
        Me.SettingGroup1ToolStripMenuItem.Name = "SettingGroup1ToolStripMenuItem"
        Me.SettingGroup1ToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.SettingGroup1ToolStripMenuItem.Text = "Setting Group 1"
        '
        'DistanceZone1_1ToolStripMenuItem
        '
        Me.DistanceZone1_1ToolStripMenuItem.Name = "DistanceZone1_1ToolStripMenuItem"
        Me.DistanceZone1_1ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone1_1ToolStripMenuItem.Text = "Distance Zone 1"
        '
        'DistanceZone2_1ToolStripMenuItem
        '
        Me.DistanceZone2_1ToolStripMenuItem.Name = "DistanceZone2_1ToolStripMenuItem"
        Me.DistanceZone2_1ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone2_1ToolStripMenuItem.Text = "Distance Zone 2"
        '
        'DistanceZone3_1ToolStripMenuItem
        '
        Me.DistanceZone3_1ToolStripMenuItem.Name = "DistanceZone3_1ToolStripMenuItem"
        Me.DistanceZone3_1ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone3_1ToolStripMenuItem.Text = "Distance Zone 3"
        '
        'DistanceZone4_1ToolStripMenuItem
        '
        Me.DistanceZone4_1ToolStripMenuItem.Name = "DistanceZone4_1ToolStripMenuItem"
        Me.DistanceZone4_1ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone4_1ToolStripMenuItem.Text = "Distance Zone 4"
        '
        'DistanceZone5_1ToolStripMenuItem
        '
        Me.DistanceZone5_1ToolStripMenuItem.Name = "DistanceZone5_1ToolStripMenuItem"
        Me.DistanceZone5_1ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone5_1ToolStripMenuItem.Text = "Distance Zone 5"
        '
        'DistanceZone6_1ToolStripMenuItem
        '
        Me.DistanceZone6_1ToolStripMenuItem.Name = "DistanceZone6_1ToolStripMenuItem"
        Me.DistanceZone6_1ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone6_1ToolStripMenuItem.Text = "Distance Zone 6"
        '
        'PhaseSelection_1ToolStripMenuItem
        '
        Me.PhaseSelection_1ToolStripMenuItem.Name = "PhaseSelection_1ToolStripMenuItem"
        Me.PhaseSelection_1ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.PhaseSelection_1ToolStripMenuItem.Text = "Phase Selection"
        '
        'DirectionalImpedance_1ToolStripMenuItem
        '
        Me.DirectionalImpedance_1ToolStripMenuItem.Name = "DirectionalImpedance_1ToolStripMenuItem"
        Me.DirectionalImpedance_1ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DirectionalImpedance_1ToolStripMenuItem.Text = "Directional Impedance"
        '
        'AutomaticSOTF_1ToolStripMenuItem
        '
        Me.AutomaticSOTF_1ToolStripMenuItem.Name = "AutomaticSOTF_1ToolStripMenuItem"
        Me.AutomaticSOTF_1ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.AutomaticSOTF_1ToolStripMenuItem.Text = "Automatic SOTF"
        '
        'PoleSlip_1ToolStripMenuItem
        '
        Me.PoleSlip_1ToolStripMenuItem.Name = "PoleSlip_1ToolStripMenuItem"
        Me.PoleSlip_1ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.PoleSlip_1ToolStripMenuItem.Text = "Pole Slip"
        '
        'PowerSwingDetection_1ToolStripMenuItem
        '
        Me.PowerSwingDetection_1ToolStripMenuItem.Name = "PowerSwingDetection_1ToolStripMenuItem"
        Me.PowerSwingDetection_1ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.PowerSwingDetection_1ToolStripMenuItem.Text = "Power Swing Detection"
        '
        'SettingGroup2ToolStripMenuItem
        '
        Me.SettingGroup2ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DistanceZone1_2ToolStripMenuItem, Me.DistanceZone2_2ToolStripMenuItem, Me.DistanceZone3_2ToolStripMenuItem, Me.DistanceZone4_2ToolStripMenuItem, Me.DistanceZone5_2ToolStripMenuItem, Me.DistanceZone6_2ToolStripMenuItem, Me.PhaseSelection_2ToolStripMenuItem, Me.DirectionalImpedance_2ToolStripMenuItem, Me.AutomaticSOTF_2ToolStripMenuItem, Me.PoleSlip_2ToolStripMenuItem, Me.PowerSwingDetection_2ToolStripMenuItem})
        Me.SettingGroup2ToolStripMenuItem.Name = "SettingGroup2ToolStripMenuItem"
        Me.SettingGroup2ToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.SettingGroup2ToolStripMenuItem.Text = "Setting Group 2"
        '
        'DistanceZone1_2ToolStripMenuItem
        '
        Me.DistanceZone1_2ToolStripMenuItem.Name = "DistanceZone1_2ToolStripMenuItem"
        Me.DistanceZone1_2ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone1_2ToolStripMenuItem.Text = "Distance Zone 1"
        '
        'DistanceZone2_2ToolStripMenuItem
        '
        Me.DistanceZone2_2ToolStripMenuItem.Name = "DistanceZone2_2ToolStripMenuItem"
        Me.DistanceZone2_2ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone2_2ToolStripMenuItem.Text = "Distance Zone 2"
        '
        'DistanceZone3_2ToolStripMenuItem
        '
        Me.DistanceZone3_2ToolStripMenuItem.Name = "DistanceZone3_2ToolStripMenuItem"
        Me.DistanceZone3_2ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone3_2ToolStripMenuItem.Text = "Distance Zone 3"
        '
        'DistanceZone4_2ToolStripMenuItem
        '
        Me.DistanceZone4_2ToolStripMenuItem.Name = "DistanceZone4_2ToolStripMenuItem"
        Me.DistanceZone4_2ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone4_2ToolStripMenuItem.Text = "Distance Zone 4"
        '
        'DistanceZone5_2ToolStripMenuItem
        '
        Me.DistanceZone5_2ToolStripMenuItem.Name = "DistanceZone5_2ToolStripMenuItem"
        Me.DistanceZone5_2ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone5_2ToolStripMenuItem.Text = "Distance Zone 5"
        '
        'DistanceZone6_2ToolStripMenuItem
        '
        Me.DistanceZone6_2ToolStripMenuItem.Name = "DistanceZone6_2ToolStripMenuItem"
        Me.DistanceZone6_2ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone6_2ToolStripMenuItem.Text = "Distance Zone 6"
        '
        'PhaseSelection_2ToolStripMenuItem
        '
        Me.PhaseSelection_2ToolStripMenuItem.Name = "PhaseSelection_2ToolStripMenuItem"
        Me.PhaseSelection_2ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.PhaseSelection_2ToolStripMenuItem.Text = "Phase Selection"
        '
        'DirectionalImpedance_2ToolStripMenuItem
        '
        Me.DirectionalImpedance_2ToolStripMenuItem.Name = "DirectionalImpedance_2ToolStripMenuItem"
        Me.DirectionalImpedance_2ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DirectionalImpedance_2ToolStripMenuItem.Text = "Directional Impedance"
        '
        'AutomaticSOTF_2ToolStripMenuItem
        '
        Me.AutomaticSOTF_2ToolStripMenuItem.Name = "AutomaticSOTF_2ToolStripMenuItem"
        Me.AutomaticSOTF_2ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.AutomaticSOTF_2ToolStripMenuItem.Text = "Automatic SOTF"
        '
        'PoleSlip_2ToolStripMenuItem
        '
        Me.PoleSlip_2ToolStripMenuItem.Name = "PoleSlip_2ToolStripMenuItem"
        Me.PoleSlip_2ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.PoleSlip_2ToolStripMenuItem.Text = "Pole Slip"
        '
        'PowerSwingDetection_2ToolStripMenuItem
        '
        Me.PowerSwingDetection_2ToolStripMenuItem.Name = "PowerSwingDetection_2ToolStripMenuItem"
        Me.PowerSwingDetection_2ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.PowerSwingDetection_2ToolStripMenuItem.Text = "Power Swing Detection"
        '
        'SettingGroup3ToolStripMenuItem
        '
        Me.SettingGroup3ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DistanceZone1_3ToolStripMenuItem, Me.DistanceZone2_3ToolStripMenuItem, Me.DistanceZone3_3ToolStripMenuItem, Me.DistanceZone4_3ToolStripMenuItem, Me.DistanceZone5_3ToolStripMenuItem, Me.DistanceZone6_3ToolStripMenuItem, Me.PhaseSelection_3ToolStripMenuItem, Me.DirectionalImpedance_3ToolStripMenuItem, Me.AutomaticSOTF_3ToolStripMenuItem, Me.PoleSlip_3ToolStripMenuItem, Me.PowerSwingDetection_3ToolStripMenuItem})
        Me.SettingGroup3ToolStripMenuItem.Name = "SettingGroup3ToolStripMenuItem"
        Me.SettingGroup3ToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.SettingGroup3ToolStripMenuItem.Text = "Setting Group 3"
        '
        'DistanceZone1_3ToolStripMenuItem
        '
        Me.DistanceZone1_3ToolStripMenuItem.Name = "DistanceZone1_3ToolStripMenuItem"
        Me.DistanceZone1_3ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone1_3ToolStripMenuItem.Text = "Distance Zone 1"
        '
        'DistanceZone2_3ToolStripMenuItem
        '
        Me.DistanceZone2_3ToolStripMenuItem.Name = "DistanceZone2_3ToolStripMenuItem"
        Me.DistanceZone2_3ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone2_3ToolStripMenuItem.Text = "Distance Zone 2"
        '
        'DistanceZone3_3ToolStripMenuItem
        '
        Me.DistanceZone3_3ToolStripMenuItem.Name = "DistanceZone3_3ToolStripMenuItem"
        Me.DistanceZone3_3ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone3_3ToolStripMenuItem.Text = "Distance Zone 3"
        '
        'DistanceZone4_3ToolStripMenuItem
        '
        Me.DistanceZone4_3ToolStripMenuItem.Name = "DistanceZone4_3ToolStripMenuItem"
        Me.DistanceZone4_3ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone4_3ToolStripMenuItem.Text = "Distance Zone 4"
        '
        'DistanceZone5_3ToolStripMenuItem
        '
        Me.DistanceZone5_3ToolStripMenuItem.Name = "DistanceZone5_3ToolStripMenuItem"
        Me.DistanceZone5_3ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone5_3ToolStripMenuItem.Text = "Distance Zone 5"
        '
        'DistanceZone6_3ToolStripMenuItem
        '
        Me.DistanceZone6_3ToolStripMenuItem.Name = "DistanceZone6_3ToolStripMenuItem"
        Me.DistanceZone6_3ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone6_3ToolStripMenuItem.Text = "Distance Zone 6"
        '
        'PhaseSelection_3ToolStripMenuItem
        '
        Me.PhaseSelection_3ToolStripMenuItem.Name = "PhaseSelection_3ToolStripMenuItem"
        Me.PhaseSelection_3ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.PhaseSelection_3ToolStripMenuItem.Text = "Phase Selection"
        '
        'DirectionalImpedance_3ToolStripMenuItem
        '
        Me.DirectionalImpedance_3ToolStripMenuItem.Name = "DirectionalImpedance_3ToolStripMenuItem"
        Me.DirectionalImpedance_3ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DirectionalImpedance_3ToolStripMenuItem.Text = "Directional Impedance"
        '
        'AutomaticSOTF_3ToolStripMenuItem
        '
        Me.AutomaticSOTF_3ToolStripMenuItem.Name = "AutomaticSOTF_3ToolStripMenuItem"
        Me.AutomaticSOTF_3ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.AutomaticSOTF_3ToolStripMenuItem.Text = "Automatic SOTF"
        '
        'PoleSlip_3ToolStripMenuItem
        '
        Me.PoleSlip_3ToolStripMenuItem.Name = "PoleSlip_3ToolStripMenuItem"
        Me.PoleSlip_3ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.PoleSlip_3ToolStripMenuItem.Text = "Pole Slip"
        '
        'PowerSwingDetection_3ToolStripMenuItem
        '
        Me.PowerSwingDetection_3ToolStripMenuItem.Name = "PowerSwingDetection_3ToolStripMenuItem"
        Me.PowerSwingDetection_3ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.PowerSwingDetection_3ToolStripMenuItem.Text = "Power Swing Detection"
        '
        'SettingGroup4ToolStripMenuItem
        '
        Me.SettingGroup4ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DistanceZone1_4ToolStripMenuItem, Me.DistanceZone2_4ToolStripMenuItem, Me.DistanceZone3_4ToolStripMenuItem, Me.DistanceZone4_4ToolStripMenuItem, Me.DistanceZone5_4ToolStripMenuItem, Me.DistanceZone6_4ToolStripMenuItem, Me.PhaseSelection_4ToolStripMenuItem, Me.DirectionalImpedance_4ToolStripMenuItem, Me.AutomaticSOTF_4ToolStripMenuItem, Me.PoleSlip_4ToolStripMenuItem, Me.PowerSwingDetection_4ToolStripMenuItem})
        Me.SettingGroup4ToolStripMenuItem.Name = "SettingGroup4ToolStripMenuItem"
        Me.SettingGroup4ToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.SettingGroup4ToolStripMenuItem.Text = "Setting Group 4"
        '
        'DistanceZone1_4ToolStripMenuItem
        '
        Me.DistanceZone1_4ToolStripMenuItem.Name = "DistanceZone1_4ToolStripMenuItem"
        Me.DistanceZone1_4ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone1_4ToolStripMenuItem.Text = "Distance Zone 1"
        '
        'DistanceZone2_4ToolStripMenuItem
        '
        Me.DistanceZone2_4ToolStripMenuItem.Name = "DistanceZone2_4ToolStripMenuItem"
        Me.DistanceZone2_4ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone2_4ToolStripMenuItem.Text = "Distance Zone 2"
        '
        'DistanceZone3_4ToolStripMenuItem
        '
        Me.DistanceZone3_4ToolStripMenuItem.Name = "DistanceZone3_4ToolStripMenuItem"
        Me.DistanceZone3_4ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone3_4ToolStripMenuItem.Text = "Distance Zone 3"
        '
        'DistanceZone4_4ToolStripMenuItem
        '
        Me.DistanceZone4_4ToolStripMenuItem.Name = "DistanceZone4_4ToolStripMenuItem"
        Me.DistanceZone4_4ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone4_4ToolStripMenuItem.Text = "Distance Zone 4"
        '
        'DistanceZone5_4ToolStripMenuItem
        '
        Me.DistanceZone5_4ToolStripMenuItem.Name = "DistanceZone5_4ToolStripMenuItem"
        Me.DistanceZone5_4ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone5_4ToolStripMenuItem.Text = "Distance Zone 5"
        '
        'DistanceZone6_4ToolStripMenuItem
        '
        Me.DistanceZone6_4ToolStripMenuItem.Name = "DistanceZone6_4ToolStripMenuItem"
        Me.DistanceZone6_4ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone6_4ToolStripMenuItem.Text = "Distance Zone 6"
        '
        'PhaseSelection_4ToolStripMenuItem
        '
        Me.PhaseSelection_4ToolStripMenuItem.Name = "PhaseSelection_4ToolStripMenuItem"
        Me.PhaseSelection_4ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.PhaseSelection_4ToolStripMenuItem.Text = "Phase Selection"
        '
        'DirectionalImpedance_4ToolStripMenuItem
        '
        Me.DirectionalImpedance_4ToolStripMenuItem.Name = "DirectionalImpedance_4ToolStripMenuItem"
        Me.DirectionalImpedance_4ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DirectionalImpedance_4ToolStripMenuItem.Text = "Directional Impedance"
        '
        'AutomaticSOTF_4ToolStripMenuItem
        '
        Me.AutomaticSOTF_4ToolStripMenuItem.Name = "AutomaticSOTF_4ToolStripMenuItem"
        Me.AutomaticSOTF_4ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.AutomaticSOTF_4ToolStripMenuItem.Text = "Automatic SOTF"
        '
        'PoleSlip_4ToolStripMenuItem
        '
        Me.PoleSlip_4ToolStripMenuItem.Name = "PoleSlip_4ToolStripMenuItem"
        Me.PoleSlip_4ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.PoleSlip_4ToolStripMenuItem.Text = "Pole Slip"
        '
        'PowerSwingDetection_4ToolStripMenuItem
        '
        Me.PowerSwingDetection_4ToolStripMenuItem.Name = "PowerSwingDetection_4ToolStripMenuItem"
        Me.PowerSwingDetection_4ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.PowerSwingDetection_4ToolStripMenuItem.Text = "Power Swing Detection"
        '
        'SettingGroup5ToolStripMenuItem
        '
        Me.SettingGroup5ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DistanceZone1_5ToolStripMenuItem, Me.DistanceZone2_5ToolStripMenuItem, Me.DistanceZone3_5ToolStripMenuItem, Me.DistanceZone4_5ToolStripMenuItem, Me.DistanceZone5_5ToolStripMenuItem, Me.DistanceZone6_5ToolStripMenuItem, Me.PhaseSelection_5ToolStripMenuItem, Me.DirectionalImpedance_5ToolStripMenuItem, Me.AutomaticSOTF_5ToolStripMenuItem, Me.PoleSlip_5ToolStripMenuItem, Me.PowerSwingDetection_5ToolStripMenuItem})
        Me.SettingGroup5ToolStripMenuItem.Name = "SettingGroup5ToolStripMenuItem"
        Me.SettingGroup5ToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.SettingGroup5ToolStripMenuItem.Text = "Setting Group 5"
        '
        'DistanceZone1_5ToolStripMenuItem
        '
        Me.DistanceZone1_5ToolStripMenuItem.Name = "DistanceZone1_5ToolStripMenuItem"
        Me.DistanceZone1_5ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone1_5ToolStripMenuItem.Text = "Distance Zone 1"
        '
        'DistanceZone2_5ToolStripMenuItem
        '
        Me.DistanceZone2_5ToolStripMenuItem.Name = "DistanceZone2_5ToolStripMenuItem"
        Me.DistanceZone2_5ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone2_5ToolStripMenuItem.Text = "Distance Zone 2"
        '
        'DistanceZone3_5ToolStripMenuItem
        '
        Me.DistanceZone3_5ToolStripMenuItem.Name = "DistanceZone3_5ToolStripMenuItem"
        Me.DistanceZone3_5ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone3_5ToolStripMenuItem.Text = "Distance Zone 3"
        '
        'DistanceZone4_5ToolStripMenuItem
        '
        Me.DistanceZone4_5ToolStripMenuItem.Name = "DistanceZone4_5ToolStripMenuItem"
        Me.DistanceZone4_5ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone4_5ToolStripMenuItem.Text = "Distance Zone 4"
        '
        'DistanceZone5_5ToolStripMenuItem
        '
        Me.DistanceZone5_5ToolStripMenuItem.Name = "DistanceZone5_5ToolStripMenuItem"
        Me.DistanceZone5_5ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone5_5ToolStripMenuItem.Text = "Distance Zone 5"
        '
        'DistanceZone6_5ToolStripMenuItem
        '
        Me.DistanceZone6_5ToolStripMenuItem.Name = "DistanceZone6_5ToolStripMenuItem"
        Me.DistanceZone6_5ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone6_5ToolStripMenuItem.Text = "Distance Zone 6"
        '
        'PhaseSelection_5ToolStripMenuItem
        '
        Me.PhaseSelection_5ToolStripMenuItem.Name = "PhaseSelection_5ToolStripMenuItem"
        Me.PhaseSelection_5ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.PhaseSelection_5ToolStripMenuItem.Text = "Phase Selection"
        '
        'DirectionalImpedance_5ToolStripMenuItem
        '
        Me.DirectionalImpedance_5ToolStripMenuItem.Name = "DirectionalImpedance_5ToolStripMenuItem"
        Me.DirectionalImpedance_5ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DirectionalImpedance_5ToolStripMenuItem.Text = "Directional Impedance"
        '
        'AutomaticSOTF_5ToolStripMenuItem
        '
        Me.AutomaticSOTF_5ToolStripMenuItem.Name = "AutomaticSOTF_5ToolStripMenuItem"
        Me.AutomaticSOTF_5ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.AutomaticSOTF_5ToolStripMenuItem.Text = "Automatic SOTF"
        '
        'PoleSlip_5ToolStripMenuItem
        '
        Me.PoleSlip_5ToolStripMenuItem.Name = "PoleSlip_5ToolStripMenuItem"
        Me.PoleSlip_5ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.PoleSlip_5ToolStripMenuItem.Text = "Pole Slip"
        '
        'PowerSwingDetection_5ToolStripMenuItem
        '
        Me.PowerSwingDetection_5ToolStripMenuItem.Name = "PowerSwingDetection_5ToolStripMenuItem"
        Me.PowerSwingDetection_5ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.PowerSwingDetection_5ToolStripMenuItem.Text = "Power Swing Detection"
        '
        'SettingGroup6ToolStripMenuItem
        '
        Me.SettingGroup6ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DistanceZone1_6ToolStripMenuItem, Me.DistanceZone2_6ToolStripMenuItem, Me.DistanceZone3_6ToolStripMenuItem, Me.DistanceZone4_6ToolStripMenuItem, Me.DistanceZone5_6ToolStripMenuItem, Me.DistanceZone6_6ToolStripMenuItem, Me.PhaseSelection_6ToolStripMenuItem, Me.DirectionalImpedance_6ToolStripMenuItem, Me.AutomaticSOTF_6ToolStripMenuItem, Me.PoleSlip_6ToolStripMenuItem, Me.PowerSwingDetection_6ToolStripMenuItem})
        Me.SettingGroup6ToolStripMenuItem.Name = "SettingGroup6ToolStripMenuItem"
        Me.SettingGroup6ToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.SettingGroup6ToolStripMenuItem.Text = "Setting Group 6"
        '
        'DistanceZone1_6ToolStripMenuItem
        '
        Me.DistanceZone1_6ToolStripMenuItem.Name = "DistanceZone1_6ToolStripMenuItem"
        Me.DistanceZone1_6ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone1_6ToolStripMenuItem.Text = "Distance Zone 1"
        '
        'DistanceZone2_6ToolStripMenuItem
        '
        Me.DistanceZone2_6ToolStripMenuItem.Name = "DistanceZone2_6ToolStripMenuItem"
        Me.DistanceZone2_6ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone2_6ToolStripMenuItem.Text = "Distance Zone 2"
        '
        'DistanceZone3_6ToolStripMenuItem
        '
        Me.DistanceZone3_6ToolStripMenuItem.Name = "DistanceZone3_6ToolStripMenuItem"
        Me.DistanceZone3_6ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone3_6ToolStripMenuItem.Text = "Distance Zone 3"
        '
        'DistanceZone4_6ToolStripMenuItem
        '
        Me.DistanceZone4_6ToolStripMenuItem.Name = "DistanceZone4_6ToolStripMenuItem"
        Me.DistanceZone4_6ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone4_6ToolStripMenuItem.Text = "Distance Zone 4"
        '
        'DistanceZone5_6ToolStripMenuItem
        '
        Me.DistanceZone5_6ToolStripMenuItem.Name = "DistanceZone5_6ToolStripMenuItem"
        Me.DistanceZone5_6ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone5_6ToolStripMenuItem.Text = "Distance Zone 5"
        '
        'DistanceZone6_6ToolStripMenuItem
        '
        Me.DistanceZone6_6ToolStripMenuItem.Name = "DistanceZone6_6ToolStripMenuItem"
        Me.DistanceZone6_6ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistanceZone6_6ToolStripMenuItem.Text = "Distance Zone 6"
        '
        'PhaseSelection_6ToolStripMenuItem
        '
        Me.PhaseSelection_6ToolStripMenuItem.Name = "PhaseSelection_6ToolStripMenuItem"
        Me.PhaseSelection_6ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.PhaseSelection_6ToolStripMenuItem.Text = "Phase Selection"
        '
        'DirectionalImpedance_6ToolStripMenuItem
        '
        Me.DirectionalImpedance_6ToolStripMenuItem.Name = "DirectionalImpedance_6ToolStripMenuItem"
        Me.DirectionalImpedance_6ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DirectionalImpedance_6ToolStripMenuItem.Text = "Directional Impedance"
        '
        'AutomaticSOTF_6ToolStripMenuItem
        '
        Me.AutomaticSOTF_6ToolStripMenuItem.Name = "AutomaticSOTF_6ToolStripMenuItem"
        Me.AutomaticSOTF_6ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.AutomaticSOTF_6ToolStripMenuItem.Text = "Automatic SOTF"
        '
        'PoleSlip_6ToolStripMenuItem
        '
        Me.PoleSlip_6ToolStripMenuItem.Name = "PoleSlip_6ToolStripMenuItem"
        Me.PoleSlip_6ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.PoleSlip_6ToolStripMenuItem.Text = "Pole Slip"
        '
        'PowerSwingDetection_6ToolStripMenuItem
        '
        Me.PowerSwingDetection_6ToolStripMenuItem.Name = "PowerSwingDetection_6ToolStripMenuItem"
        Me.PowerSwingDetection_6ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.PowerSwingDetection_6ToolStripMenuItem.Text = "Power Swing Detection"
        '
        'UsersToolStripMenuItem
        '
        Me.UsersToolStripMenuItem.Name = "UsersToolStripMenuItem"
        Me.UsersToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.UsersToolStripMenuItem.Text = "Users"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'BindingNavigator1
        '
        Me.BindingNavigator1.AddNewItem = Me.BindingNavigatorAddNewItem
        Me.BindingNavigator1.BindingSource = Me.BindingSource1
        Me.BindingNavigator1.CountItem = Me.BindingNavigatorCountItem
        Me.BindingNavigator1.DeleteItem = Me.BindingNavigatorDeleteItem
        Me.BindingNavigator1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorMoveFirstItem, Me.BindingNavigatorMovePreviousItem, Me.BindingNavigatorSeparator, Me.BindingNavigatorPositionItem, Me.BindingNavigatorCountItem, Me.BindingNavigatorSeparator1, Me.BindingNavigatorMoveNextItem, Me.BindingNavigatorMoveLastItem, Me.BindingNavigatorSeparator2, Me.BindingNavigatorAddNewItem, Me.BindingNavigatorDeleteItem, Me.ToolStripSeparator1, Me.TerminalListToolStripComboBox, Me.DataBaseSourceToolStripComboBox, Me.DataBaseTableToolStripComboBox, Me.ToolStripSeparator4, Me.SearchToolStripComboBox, Me.SearchToolStripButton, Me.ToolStripSeparator3})
        Me.BindingNavigator1.Location = New System.Drawing.Point(0, 24)
        Me.BindingNavigator1.MoveFirstItem = Me.BindingNavigatorMoveFirstItem
        Me.BindingNavigator1.MoveLastItem = Me.BindingNavigatorMoveLastItem
        Me.BindingNavigator1.MoveNextItem = Me.BindingNavigatorMoveNextItem
        Me.BindingNavigator1.MovePreviousItem = Me.BindingNavigatorMovePreviousItem
        Me.BindingNavigator1.Name = "BindingNavigator1"
        Me.BindingNavigator1.PositionItem = Me.BindingNavigatorPositionItem
        Me.BindingNavigator1.Size = New System.Drawing.Size(994, 25)
        Me.BindingNavigator1.TabIndex = 6
        Me.BindingNavigator1.Text = "BindingNavigator1"
        '
        'BindingNavigatorAddNewItem
        '
        Me.BindingNavigatorAddNewItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorAddNewItem.Image = CType(resources.GetObject("BindingNavigatorAddNewItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorAddNewItem.Name = "BindingNavigatorAddNewItem"
        Me.BindingNavigatorAddNewItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorAddNewItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorAddNewItem.Text = "Add new"
        '
        'BindingNavigatorCountItem
        '
        Me.BindingNavigatorCountItem.Name = "BindingNavigatorCountItem"
        Me.BindingNavigatorCountItem.Size = New System.Drawing.Size(35, 22)
        Me.BindingNavigatorCountItem.Text = "of {0}"
        Me.BindingNavigatorCountItem.ToolTipText = "Total number of items"
        '
        'BindingNavigatorDeleteItem
        '
        Me.BindingNavigatorDeleteItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorDeleteItem.Image = CType(resources.GetObject("BindingNavigatorDeleteItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorDeleteItem.Name = "BindingNavigatorDeleteItem"
        Me.BindingNavigatorDeleteItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorDeleteItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorDeleteItem.Text = "Delete"
        '
        'BindingNavigatorMoveFirstItem
        '
        Me.BindingNavigatorMoveFirstItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveFirstItem.Image = CType(resources.GetObject("BindingNavigatorMoveFirstItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveFirstItem.Name = "BindingNavigatorMoveFirstItem"
        Me.BindingNavigatorMoveFirstItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveFirstItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMoveFirstItem.Text = "Move first"
        '
        'BindingNavigatorMovePreviousItem
        '
        Me.BindingNavigatorMovePreviousItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMovePreviousItem.Image = CType(resources.GetObject("BindingNavigatorMovePreviousItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMovePreviousItem.Name = "BindingNavigatorMovePreviousItem"
        Me.BindingNavigatorMovePreviousItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMovePreviousItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMovePreviousItem.Text = "Move previous"
        '
        'BindingNavigatorSeparator
        '
        Me.BindingNavigatorSeparator.Name = "BindingNavigatorSeparator"
        Me.BindingNavigatorSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'BindingNavigatorPositionItem
        '
        Me.BindingNavigatorPositionItem.AccessibleName = "Position"
        Me.BindingNavigatorPositionItem.AutoSize = False
        Me.BindingNavigatorPositionItem.Name = "BindingNavigatorPositionItem"
        Me.BindingNavigatorPositionItem.Size = New System.Drawing.Size(50, 23)
        Me.BindingNavigatorPositionItem.Text = "0"
        Me.BindingNavigatorPositionItem.ToolTipText = "Current position"
        '
        'BindingNavigatorSeparator1
        '
        Me.BindingNavigatorSeparator1.Name = "BindingNavigatorSeparator1"
        Me.BindingNavigatorSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'BindingNavigatorMoveNextItem
        '
        Me.BindingNavigatorMoveNextItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveNextItem.Image = CType(resources.GetObject("BindingNavigatorMoveNextItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveNextItem.Name = "BindingNavigatorMoveNextItem"
        Me.BindingNavigatorMoveNextItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveNextItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMoveNextItem.Text = "Move next"
        '
        'BindingNavigatorMoveLastItem
        '
        Me.BindingNavigatorMoveLastItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveLastItem.Image = CType(resources.GetObject("BindingNavigatorMoveLastItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveLastItem.Name = "BindingNavigatorMoveLastItem"
        Me.BindingNavigatorMoveLastItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveLastItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMoveLastItem.Text = "Move last"
        '
        'BindingNavigatorSeparator2
        '
        Me.BindingNavigatorSeparator2.Name = "BindingNavigatorSeparator2"
        Me.BindingNavigatorSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'TerminalListToolStripComboBox
        '
        Me.TerminalListToolStripComboBox.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.TerminalListToolStripComboBox.Name = "TerminalListToolStripComboBox"
        Me.TerminalListToolStripComboBox.Size = New System.Drawing.Size(150, 25)
        Me.TerminalListToolStripComboBox.ToolTipText = "Relay Object List"
        '
        'DataBaseSourceToolStripComboBox
        '
        Me.DataBaseSourceToolStripComboBox.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.DataBaseSourceToolStripComboBox.Name = "DataBaseSourceToolStripComboBox"
        Me.DataBaseSourceToolStripComboBox.Size = New System.Drawing.Size(150, 25)
        Me.DataBaseSourceToolStripComboBox.ToolTipText = "Database Sources"
        '
        'DataBaseTableToolStripComboBox
        '
        Me.DataBaseTableToolStripComboBox.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.DataBaseTableToolStripComboBox.Name = "DataBaseTableToolStripComboBox"
        Me.DataBaseTableToolStripComboBox.Size = New System.Drawing.Size(150, 25)
        Me.DataBaseTableToolStripComboBox.ToolTipText = "Database Tables"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'SearchToolStripComboBox
        '
        Me.SearchToolStripComboBox.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.SearchToolStripComboBox.Name = "SearchToolStripComboBox"
        Me.SearchToolStripComboBox.Size = New System.Drawing.Size(150, 25)
        Me.SearchToolStripComboBox.ToolTipText = "Search Item"
        '
        'SearchToolStripButton
        '
        Me.SearchToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SearchToolStripButton.Image = CType(resources.GetObject("SearchToolStripButton.Image"), System.Drawing.Image)
        Me.SearchToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SearchToolStripButton.Name = "SearchToolStripButton"
        Me.SearchToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SearchToolStripButton.ToolTipText = "Search"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'DataGridView1
        '
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 49)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(994, 341)
        Me.DataGridView1.TabIndex = 7
        '
        'DataBaseODBC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(994, 390)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.BindingNavigator1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = "DataBaseODBC"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DataBase Manager"
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.BindingNavigator1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BindingNavigator1.ResumeLayout(False)
        Me.BindingNavigator1.PerformLayout()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
