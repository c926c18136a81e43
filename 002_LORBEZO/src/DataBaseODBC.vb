' Declares, as WithEvents fields, the data objects and Windows Forms controls this form works
' with: a DataSet and BindingSource for the data, a grid, a binding navigator, a menu strip with
' file, save and view entries, and tool-strip combo boxes for source, table and search. Because
' each field is WithEvents, any method of this partial class can handle its events with a Handles
' clause. Assigning a new object to a field detaches those handlers from the old object and
' attaches them to the new one.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Windows.Forms.DataGridView

Partial Public Class DataBaseODBC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every field here is declared without New, so each one is Nothing until an object is
    ''' assigned, and using it before then throws a NullReferenceException.
    ''' </summary>
    Friend WithEvents DataSet1 As DataSet
    Friend WithEvents BindingSource1 As BindingSource
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenLocalAccessODBCDataBaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' The navigator's buttons act on whatever object is set as its BindingSource property, not on
    ''' a particular field.
    ''' </summary>
    Friend WithEvents BindingNavigator1 As System.Windows.Forms.BindingNavigator
    ''' <summary>
    ''' Once these items are set on the navigator's matching item properties, they add, delete and
    ''' move records and show the position and count with no extra code.
    ''' </summary>
    Friend WithEvents BindingNavigatorAddNewItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorCountItem As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BindingNavigatorDeleteItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMoveFirstItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMovePreviousItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorPositionItem As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents BindingNavigatorSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorMoveNextItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMoveLastItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator2 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' If the grid's DataSource is the same BindingSource as the navigator's, the two share one
    ''' current row, so moving in either moves both.
    ''' </summary>
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents DataBaseSourceToolStripComboBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents DataBaseTableToolStripComboBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveDatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SearchToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SearchToolStripComboBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The menu nesting comes from the DropDownItems collections, not from these declarations.
    ''' </summary>
    Friend WithEvents DistanceProtectionSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingGroup1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingGroup2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingGroup3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingGroup4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingGroup5ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingGroup6ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DistanceZone2_1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DistanceZone3_1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DistanceZone4_1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DistanceZone1_2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PhaseSelection_1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DirectionalImpedance_1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutomaticSOTF_1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PoleSlip_1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PowerSwingDetection_1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The order of these fields has no effect on the order of the menu entries, which follows the
    ''' order of DropDownItems.
    ''' </summary>
    Friend WithEvents DistanceZone1_1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
