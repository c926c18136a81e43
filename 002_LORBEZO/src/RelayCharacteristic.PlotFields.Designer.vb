Imports System.Windows.Forms

Partial Class RelayCharacteristic
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBox_Xscale As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Rscale As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox_PlotCalculatedCharacteristic As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_PlotStaticCharacteristic As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_PlotFaultImpedance As System.Windows.Forms.CheckBox
    Friend WithEvents SaveSettingsDataFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents TabControl_CalculatedData As System.Windows.Forms.TabControl
    Friend WithEvents TabPage_Impedance As System.Windows.Forms.TabPage
    Friend WithEvents ListView_Impedance As System.Windows.Forms.ListView
    Friend WithEvents TabPage_VoltageCurrent As System.Windows.Forms.TabPage
    Friend WithEvents CheckBox_PlotCurrent As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_PlotVoltage As System.Windows.Forms.CheckBox
    Friend WithEvents ListView_VoltageCurrent As System.Windows.Forms.ListView
    Friend WithEvents TabPage_LoadData As System.Windows.Forms.TabPage
    Friend WithEvents ListView_Load As System.Windows.Forms.ListView
    Friend WithEvents TabPage_RMS As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_Characteristic As System.Windows.Forms.TabPage
    Friend WithEvents ListView_Characteristic As System.Windows.Forms.ListView
    Friend WithEvents Button_Home As System.Windows.Forms.Button
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents TextBox_RPN As System.Windows.Forms.TextBox
    Friend WithEvents Label102 As System.Windows.Forms.Label
    Friend WithEvents TabControl_RelaySettings As System.Windows.Forms.TabControl
    Friend WithEvents TabPage_Zone1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button_ZLperCentZone1 As System.Windows.Forms.Button
    Friend WithEvents TextBox_Z1perCentZone1 As System.Windows.Forms.TextBox
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents TextBox_IBase As System.Windows.Forms.TextBox
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents TextBox_UBase As System.Windows.Forms.TextBox
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents TextBox_DistanceZone1RFPE As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox_DistanceZone1RFPP As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox_DistanceZone1X0 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_DistanceZone1R0 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_DistanceZone1X1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_DistanceZone1R1 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TabPage_Zone2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Button_ZLperCentZone2 As System.Windows.Forms.Button
    Friend WithEvents TextBox_Z1perCentZone2 As System.Windows.Forms.TextBox
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents TextBox_DistanceZone2RFPE As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox_DistanceZone2RFPP As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TextBox_DistanceZone2X0 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_DistanceZone2R0 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_DistanceZone2X1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_DistanceZone2R1 As System.Windows.Forms.TextBox
End Class
