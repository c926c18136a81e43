' Declares the RelayCharacteristic window as a Windows Forms Form. Its controls, menu items and a
' colour dialog are held in Friend WithEvents fields, alongside private fields for two scroll
' bars, Single pan and R0/X0 values, Boolean flags, strings, two more colour dialogs, a Short
' counter and an Integer zoom value. No methods are declared here, and every field is instance
' state open to any member of the class. Each field starts at its type's default (Nothing, False
' or zero) until it is assigned. The DesignerGenerated attribute marks the class as managed by the
' Windows Forms designer, and Partial lets other declarations of RelayCharacteristic add members
' to this same type.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RelayCharacteristic
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents on each control field lets procedures attach to its events through Handles
    ''' clauses. Assigning a different control to the field moves those handlers to the new
    ''' instance, and assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents Label94 As System.Windows.Forms.Label
    Friend WithEvents Label109 As System.Windows.Forms.Label
    ''' <summary>
    ''' A NumericUpDown reports its Value as a Decimal held between its Minimum and Maximum, so
    ''' copying it into Integer or Single state needs an explicit conversion.
    ''' </summary>
    Friend WithEvents NumericUpDown_Samples_Recorded As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents TextBox_X0A As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_R0A As System.Windows.Forms.TextBox
    Friend WithEvents Label118 As System.Windows.Forms.Label
    Friend WithEvents Label119 As System.Windows.Forms.Label
    Friend WithEvents TextBox_X0B As System.Windows.Forms.TextBox
    Friend WithEvents Label125 As System.Windows.Forms.Label
    Friend WithEvents TextBox_R0B As System.Windows.Forms.TextBox
    Friend WithEvents Label126 As System.Windows.Forms.Label
    Friend WithEvents CheckBox_Superimpose As System.Windows.Forms.CheckBox
    Friend WithEvents CapturePlottingImageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A ColorDialog only shows its picker when ShowDialog is called; when the user cancels, its
    ''' Color property keeps the previous value.
    ''' </summary>
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents SetImpedanceColorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetCharacteristicColorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComboBox_OperationCriteria As Windows.Forms.ComboBox
    Friend WithEvents Label127 As Windows.Forms.Label
    Friend WithEvents Label_SampleDFT As Windows.Forms.Label
    Friend WithEvents NumericUpDown_LastSample_DFT As Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown_FirstSampleDFT As Windows.Forms.NumericUpDown
    Friend WithEvents Label128 As Windows.Forms.Label
    Friend WithEvents CheckBox_EqualScale As Windows.Forms.CheckBox
    Friend WithEvents Button_ZoomIn As Windows.Forms.Button
    Friend WithEvents Button_ZoomOut As Windows.Forms.Button
    Friend WithEvents ComboBox_StationList As Windows.Forms.ComboBox
    Friend WithEvents Label83 As Windows.Forms.Label
    Friend WithEvents ToolStripSeparator3 As Windows.Forms.ToolStripSeparator
    Friend WithEvents ConfigurationToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChannelConfigurationToolStripMenuItem1 As Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoteFunctionsToolStripMenuItem1 As Windows.Forms.ToolStripMenuItem
    Friend WithEvents DownloadSettingDataFromServerToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents DownloadSettingDataFromRelayToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents UploadChannelDataToServerToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents UploadSettingDataToServerToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As Windows.Forms.ToolStripSeparator
    Friend WithEvents DownloadChannelDataFromSeverToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComboBox_ProjectList As Windows.Forms.ComboBox
    Friend WithEvents Label84 As Windows.Forms.Label
    Friend WithEvents TextBox_StationA As Windows.Forms.TextBox
    Friend WithEvents ReadSettingDataFromXrioFileToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyRioFileToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents Checkbox_ReadDistusbanceFile As Windows.Forms.CheckBox
    Friend WithEvents TabPage_DEB As Windows.Forms.TabPage
    Friend WithEvents Label120 As Windows.Forms.Label
    Friend WithEvents Label129 As Windows.Forms.Label
    Friend WithEvents ComboBox1 As Windows.Forms.ComboBox
    Friend WithEvents Label130 As Windows.Forms.Label
    Friend WithEvents Label131 As Windows.Forms.Label
    Friend WithEvents Label132 As Windows.Forms.Label
    Friend WithEvents Label133 As Windows.Forms.Label
    Friend WithEvents CheckBox1 As Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As Windows.Forms.CheckBox
    Friend WithEvents Label134 As Windows.Forms.Label
    Friend WithEvents Label135 As Windows.Forms.Label
    Friend WithEvents ListView1 As Windows.Forms.ListView
    Friend WithEvents Label136 As Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As Windows.Forms.NumericUpDown
    Friend WithEvents Label137 As Windows.Forms.Label
    Friend WithEvents NumericUpDown2 As Windows.Forms.NumericUpDown
    Friend WithEvents Label138 As Windows.Forms.Label
    Friend WithEvents Label139 As Windows.Forms.Label
    Friend WithEvents Label140 As Windows.Forms.Label
    Friend WithEvents CheckBox3 As Windows.Forms.CheckBox
    Friend WithEvents Label141 As Windows.Forms.Label
    Friend WithEvents Label142 As Windows.Forms.Label
    Friend WithEvents ListView2 As Windows.Forms.ListView
    Friend WithEvents Label143 As Windows.Forms.Label
    Friend WithEvents CheckBox4 As Windows.Forms.CheckBox
    Friend WithEvents Label144 As Windows.Forms.Label
    Friend WithEvents CheckBox5 As Windows.Forms.CheckBox
    Friend WithEvents ListView3 As Windows.Forms.ListView
    Friend WithEvents ListView4 As Windows.Forms.ListView
    Friend WithEvents Label146 As Windows.Forms.Label
    Friend WithEvents Label147 As Windows.Forms.Label
    Friend WithEvents CheckBox_PlotImpedanceSamplesDEB As Windows.Forms.CheckBox
    ''' <summary>
    ''' ListView rows are ListViewItem objects; columns after the first live in each item's SubItems
    ''' collection, indexed from 1.
    ''' </summary>
    Friend WithEvents ListView_ImpedanceDEB As Windows.Forms.ListView
    Friend WithEvents Label145 As Windows.Forms.Label
    Friend WithEvents ListView_SamplesDEB As Windows.Forms.ListView
    Friend WithEvents CreateRioFileToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label148 As Windows.Forms.Label
    Friend WithEvents CheckBox_KN_Compensation As Windows.Forms.CheckBox
    Friend WithEvents NumericUpDown_FirstSampleDEB As Windows.Forms.NumericUpDown
    Friend WithEvents Label149 As Windows.Forms.Label
    Friend WithEvents NumericUpDown_LastSample_DEB As Windows.Forms.NumericUpDown
    Friend WithEvents TabPage_RioFileData As Windows.Forms.TabPage
    Friend WithEvents Label150 As Windows.Forms.Label
    Friend WithEvents Label151 As Windows.Forms.Label
    Friend WithEvents TextBox_XEXL As Windows.Forms.TextBox
    Friend WithEvents TextBox_RERL As Windows.Forms.TextBox
    Friend WithEvents Button_CreateRioFile As Windows.Forms.Button
    Friend WithEvents Label_RioFilePath As Windows.Forms.Label
    Friend WithEvents TextBox_RioFilePath As Windows.Forms.TextBox
    Friend WithEvents Label_FaultImpedanceLoopDEB As Windows.Forms.Label

    ''' <summary>
    ''' Starts as Nothing rather than an empty string, so instance calls such as Length on it throw
    ''' until it is assigned.
    ''' </summary>
    Private InputFile As String

    ''' <summary>
    ''' The scroll bars are plain Private fields without WithEvents, so Handles clauses cannot
    ''' target them. Their events can only be wired with AddHandler, and both stay Nothing until
    ''' created.
    ''' </summary>
    Private vScrollBar1 As VScrollBar
    Private hScrollBar1 As HScrollBar

    ''' <summary>
    ''' Single keeps about seven significant digits, so very large pan offsets lose fine resolution.
    ''' </summary>
    Private RPanValue As Single   ' View the start value associated with the
    ' vertical ScrollBar.

    Private XPanValue As Single   ' View the start value associated with the
    ' horizontal ScrollBar.

    Private R0 As Single
    ''' <summary>
    ''' R0 and X0 both start at 0 until assigned.
    ''' </summary>
    Private X0 As Single

    ''' <summary>
    ''' Starts False until set.
    ''' </summary>
    Private First As Boolean


    ''' <summary>
    ''' Starts as Nothing until assigned.
    ''' </summary>
    Private digitSeparator As String

    ''' <summary>
    ''' PlotLoop and PlotLoop_deb are independent strings, each Nothing until assigned.
    ''' </summary>
    Private PlotLoop As String
    Private PlotLoop_deb As String

    ''' <summary>
    ''' Both flags start False.
    ''' </summary>
    Private PlotSelectedVoltageCurrentSample As Boolean
    Private PlotSelectedImpedanceSample As Boolean

    ''' <summary>
    ''' These dialogs are separate from ColorDialog1 and are Nothing until a ColorDialog is created
    ''' and assigned. Each keeps its own Color and CustomColors, so a choice made in one does not
    ''' appear in the others.
    ''' </summary>
    Private MyImpedanceDialog As ColorDialog
    Private MyCharacteristicDialog As ColorDialog

    ''' <summary>
    ''' Short holds -32,768 to 32,767. Under Visual Basic's default overflow checking, adding 1 to
    ''' 32,767 throws OverflowException instead of wrapping.
    ''' </summary>
    Private CountSuperImpose As Short

    ''' <summary>
    ''' Both colour strings start as Nothing until assigned.
    ''' </summary>
    Private ImpedanceColorFile As String
    Private CharacteristicColorFile As String

    ''' <summary>
    ''' Starts at 0. With that value, 10 / ZoomFactor gives Double infinity while 10 \ ZoomFactor
    ''' throws DivideByZeroException, so it needs a nonzero value before it serves as a divisor.
    ''' </summary>
    Private ZoomFactor As Integer

    ''' <summary>
    ''' Starts False until set.
    ''' </summary>
    Private SkipRead As Boolean

    ''' <summary>
    ''' Starts False until set.
    ''' </summary>
    Private ReadHdrFiles As Boolean

End Class
