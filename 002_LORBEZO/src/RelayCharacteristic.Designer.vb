Partial Class RelayCharacteristic
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RelayCharacteristic))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenSettingsDataFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveSettingsDataFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveSettingsDataFileAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SavePowerSystemDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PowerSystemCalculationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.CapturePlottingImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetImpedanceColorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetCharacteristicColorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ChannelConfigurationToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.RemoteFunctionsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.DownloadSettingDataFromServerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DownloadChannelDataFromSeverToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DownloadSettingDataFromRelayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.UploadSettingDataToServerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UploadChannelDataToServerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReadSettingDataFromXrioFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CopyRioFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CreateRioFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox_Plot = New System.Windows.Forms.GroupBox
        Me.ListView_ImpedanceDFT_UI = New System.Windows.Forms.ListView
        Me.ListView_ImpedanceDFT_UIKNIN = New System.Windows.Forms.ListView
        Me.GroupBox_DistanceProtectionSettings = New System.Windows.Forms.GroupBox
        Me.TabControl_RelaySettings = New System.Windows.Forms.TabControl
        Me.TabPage_Zone1 = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Button_ZLperCentZone1 = New System.Windows.Forms.Button
        Me.TextBox_Z1perCentZone1 = New System.Windows.Forms.TextBox
        Me.Label96 = New System.Windows.Forms.Label
        Me.TextBox_IBase = New System.Windows.Forms.TextBox
        Me.Label80 = New System.Windows.Forms.Label
        Me.TextBox_UBase = New System.Windows.Forms.TextBox
        Me.Label79 = New System.Windows.Forms.Label
        Me.TextBox_DistanceZone1RFPE = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TextBox_DistanceZone1RFPP = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TextBox_DistanceZone1X0 = New System.Windows.Forms.TextBox
        Me.TextBox_DistanceZone1R0 = New System.Windows.Forms.TextBox
        Me.TextBox_DistanceZone1X1 = New System.Windows.Forms.TextBox
        Me.TextBox_DistanceZone1R1 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TabPage_Zone2 = New System.Windows.Forms.TabPage
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Button_ZLperCentZone2 = New System.Windows.Forms.Button
        Me.TextBox_Z1perCentZone2 = New System.Windows.Forms.TextBox
        Me.Label98 = New System.Windows.Forms.Label
        Me.TextBox_DistanceZone2RFPE = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.TextBox_DistanceZone2RFPP = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.TextBox_DistanceZone2X0 = New System.Windows.Forms.TextBox
        Me.TextBox_DistanceZone2R0 = New System.Windows.Forms.TextBox
        Me.TextBox_DistanceZone2X1 = New System.Windows.Forms.TextBox
        Me.TextBox_DistanceZone2R1 = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.TabPage_Zone3 = New System.Windows.Forms.TabPage
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.Button_ZLperCentZone3 = New System.Windows.Forms.Button
        Me.TextBox_Z1perCentZone3 = New System.Windows.Forms.TextBox
        Me.Label99 = New System.Windows.Forms.Label
        Me.TextBox_DistanceZone3RFPE = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.TextBox_DistanceZone3RFPP = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.TextBox_DistanceZone3X0 = New System.Windows.Forms.TextBox
        Me.TextBox_DistanceZone3R0 = New System.Windows.Forms.TextBox
        Me.TextBox_DistanceZone3X1 = New System.Windows.Forms.TextBox
        Me.TextBox_DistanceZone3R1 = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.TabPage_Zone4 = New System.Windows.Forms.TabPage
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.Button_ZLperCentZone4 = New System.Windows.Forms.Button
        Me.TextBox_Z1perCentZone4 = New System.Windows.Forms.TextBox
        Me.Label100 = New System.Windows.Forms.Label
        Me.TextBox_DistanceZone4RFPE = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.TextBox_DistanceZone4RFPP = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.TextBox_DistanceZone4X0 = New System.Windows.Forms.TextBox
        Me.TextBox_DistanceZone4R0 = New System.Windows.Forms.TextBox
        Me.TextBox_DistanceZone4X1 = New System.Windows.Forms.TextBox
        Me.TextBox_DistanceZone4R1 = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.TabPage_Zone5 = New System.Windows.Forms.TabPage
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.Button_ZLperCentZone5 = New System.Windows.Forms.Button
        Me.TextBox_Z1perCentZone5 = New System.Windows.Forms.TextBox
        Me.Label101 = New System.Windows.Forms.Label
        Me.TextBox_DistanceZone5RFPE = New System.Windows.Forms.TextBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.TextBox_DistanceZone5RFPP = New System.Windows.Forms.TextBox
        Me.Label42 = New System.Windows.Forms.Label
        Me.TextBox_DistanceZone5X0 = New System.Windows.Forms.TextBox
        Me.TextBox_DistanceZone5R0 = New System.Windows.Forms.TextBox
        Me.TextBox_DistanceZone5X1 = New System.Windows.Forms.TextBox
        Me.TextBox_DistanceZone5R1 = New System.Windows.Forms.TextBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.TabPage_Direction = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.TextBox_DirectionArgDir = New System.Windows.Forms.TextBox
        Me.TextBox_DirectionArgNegRes = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.TabPage_PhaseSelection = New System.Windows.Forms.TabPage
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Button_ZLperCentPhaseSelection = New System.Windows.Forms.Button
        Me.TextBox_Z1perCentPhaseSelection = New System.Windows.Forms.TextBox
        Me.Label81 = New System.Windows.Forms.Label
        Me.TextBox_PhaseRFRvPE = New System.Windows.Forms.TextBox
        Me.TextBox_PhaseRFFwPE = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.TextBox_PhaseRFRvPP = New System.Windows.Forms.TextBox
        Me.TextBox_PhaseRFFwPP = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.TextBox_PhaseX0 = New System.Windows.Forms.TextBox
        Me.TextBox_PhaseX1 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.TabPage_Load = New System.Windows.Forms.TabPage
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.TextBox_LoadArgLd = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.TextBox_LoadRLdRv = New System.Windows.Forms.TextBox
        Me.TextBox_LoadRLdFw = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.TabPage_FaultLocator = New System.Windows.Forms.TabPage
        Me.GroupBox21 = New System.Windows.Forms.GroupBox
        Me.TextBox_X0B = New System.Windows.Forms.TextBox
        Me.Label125 = New System.Windows.Forms.Label
        Me.TextBox_R0B = New System.Windows.Forms.TextBox
        Me.Label126 = New System.Windows.Forms.Label
        Me.TextBox_X0A = New System.Windows.Forms.TextBox
        Me.TextBox_R0A = New System.Windows.Forms.TextBox
        Me.Label118 = New System.Windows.Forms.Label
        Me.Label119 = New System.Windows.Forms.Label
        Me.TextBox_LineLength = New System.Windows.Forms.TextBox
        Me.Label78 = New System.Windows.Forms.Label
        Me.TextBox_X0M = New System.Windows.Forms.TextBox
        Me.TextBox_R0M = New System.Windows.Forms.TextBox
        Me.Label76 = New System.Windows.Forms.Label
        Me.Label77 = New System.Windows.Forms.Label
        Me.TextBox_X0L = New System.Windows.Forms.TextBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.TextBox_R0L = New System.Windows.Forms.TextBox
        Me.Label73 = New System.Windows.Forms.Label
        Me.TextBox_X1L = New System.Windows.Forms.TextBox
        Me.TextBox_R1L = New System.Windows.Forms.TextBox
        Me.Label74 = New System.Windows.Forms.Label
        Me.Label75 = New System.Windows.Forms.Label
        Me.TextBox_X1B = New System.Windows.Forms.TextBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.TextBox_R1B = New System.Windows.Forms.TextBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.TextBox_X1A = New System.Windows.Forms.TextBox
        Me.TextBox_R1A = New System.Windows.Forms.TextBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label87 = New System.Windows.Forms.Label
        Me.ComboBox_RelayObjectList = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ComboBox_SettingGroup = New System.Windows.Forms.ComboBox
        Me.GroupBox_PowerSystem = New System.Windows.Forms.GroupBox
        Me.TabControl_PowerSystemSettings = New System.Windows.Forms.TabControl
        Me.TabPage_Station = New System.Windows.Forms.TabPage
        Me.GroupBox18 = New System.Windows.Forms.GroupBox
        Me.TextBox_StationB = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.TextBox_StationA = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.TextBox_S = New System.Windows.Forms.TextBox
        Me.Label62 = New System.Windows.Forms.Label
        Me.TextBox_EB = New System.Windows.Forms.TextBox
        Me.Label58 = New System.Windows.Forms.Label
        Me.TextBox_EA = New System.Windows.Forms.TextBox
        Me.Label59 = New System.Windows.Forms.Label
        Me.TabPage_Source = New System.Windows.Forms.TabPage
        Me.GroupBox16 = New System.Windows.Forms.GroupBox
        Me.TextBox_Z0A_X = New System.Windows.Forms.TextBox
        Me.TextBox_Z0A_R = New System.Windows.Forms.TextBox
        Me.TextBox_Z1A_X = New System.Windows.Forms.TextBox
        Me.TextBox_Z1A_R = New System.Windows.Forms.TextBox
        Me.TextBox_Z0B_X = New System.Windows.Forms.TextBox
        Me.TextBox_Z0B_R = New System.Windows.Forms.TextBox
        Me.Label57 = New System.Windows.Forms.Label
        Me.TextBox_Z1B_X = New System.Windows.Forms.TextBox
        Me.TextBox_Z1B_R = New System.Windows.Forms.TextBox
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.TabPage_Line = New System.Windows.Forms.TabPage
        Me.GroupBox17 = New System.Windows.Forms.GroupBox
        Me.Label103 = New System.Windows.Forms.Label
        Me.TextBox_RPN = New System.Windows.Forms.TextBox
        Me.Label102 = New System.Windows.Forms.Label
        Me.TextBox_Z0L_X = New System.Windows.Forms.TextBox
        Me.TextBox_Z0L_R = New System.Windows.Forms.TextBox
        Me.Label60 = New System.Windows.Forms.Label
        Me.TextBox_Z1L_X = New System.Windows.Forms.TextBox
        Me.TextBox_Z1L_R = New System.Windows.Forms.TextBox
        Me.Label61 = New System.Windows.Forms.Label
        Me.TabPage_ParallelLine = New System.Windows.Forms.TabPage
        Me.GroupBox19 = New System.Windows.Forms.GroupBox
        Me.CheckBox_EarthedParallelLine = New System.Windows.Forms.CheckBox
        Me.CheckBox_ConnectedParallelLine = New System.Windows.Forms.CheckBox
        Me.TextBox_Z0M_X = New System.Windows.Forms.TextBox
        Me.TextBox_Z0M_R = New System.Windows.Forms.TextBox
        Me.Label65 = New System.Windows.Forms.Label
        Me.TextBox_Z0LP_X = New System.Windows.Forms.TextBox
        Me.TextBox_Z0LP_R = New System.Windows.Forms.TextBox
        Me.Label63 = New System.Windows.Forms.Label
        Me.TextBox_Z1LP_X = New System.Windows.Forms.TextBox
        Me.TextBox_Z1LP_R = New System.Windows.Forms.TextBox
        Me.Label64 = New System.Windows.Forms.Label
        Me.TabPage_ExternalLine = New System.Windows.Forms.TabPage
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.CheckBox_ConnectedExternalLine = New System.Windows.Forms.CheckBox
        Me.TextBox_Z0P_X = New System.Windows.Forms.TextBox
        Me.TextBox_Z0P_R = New System.Windows.Forms.TextBox
        Me.Label66 = New System.Windows.Forms.Label
        Me.TextBox_Z1P_X = New System.Windows.Forms.TextBox
        Me.TextBox_Z1P_R = New System.Windows.Forms.TextBox
        Me.Label67 = New System.Windows.Forms.Label
        Me.TabPage_RioFileData = New System.Windows.Forms.TabPage
        Me.TextBox_RioFilePath = New System.Windows.Forms.TextBox
        Me.Label_RioFilePath = New System.Windows.Forms.Label
        Me.Button_CreateRioFile = New System.Windows.Forms.Button
        Me.TextBox_XEXL = New System.Windows.Forms.TextBox
        Me.TextBox_RERL = New System.Windows.Forms.TextBox
        Me.Label150 = New System.Windows.Forms.Label
        Me.Label151 = New System.Windows.Forms.Label
        Me.TextBox12 = New System.Windows.Forms.TextBox
        Me.Label53 = New System.Windows.Forms.Label
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Button_ZoomOut = New System.Windows.Forms.Button
        Me.Button_ZoomIn = New System.Windows.Forms.Button
        Me.CheckBox_EqualScale = New System.Windows.Forms.CheckBox
        Me.NumericUpDown_FirstSampleDFT = New System.Windows.Forms.NumericUpDown
        Me.Label_SampleDFT = New System.Windows.Forms.Label
        Me.NumericUpDown_LastSample_DFT = New System.Windows.Forms.NumericUpDown
        Me.CheckBox_Superimpose = New System.Windows.Forms.CheckBox
        Me.Button_Calculation = New System.Windows.Forms.Button
        Me.Button_Home = New System.Windows.Forms.Button
        Me.CheckBox_PlotCalculatedCharacteristic = New System.Windows.Forms.CheckBox
        Me.CheckBox_PlotStaticCharacteristic = New System.Windows.Forms.CheckBox
        Me.CheckBox_PlotFaultImpedance = New System.Windows.Forms.CheckBox
        Me.Label82 = New System.Windows.Forms.Label
        Me.ComboBox_Xscale = New System.Windows.Forms.ComboBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.ComboBox_Rscale = New System.Windows.Forms.ComboBox
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.TabControl_CalculatedData = New System.Windows.Forms.TabControl
        Me.TabPage_Impedance = New System.Windows.Forms.TabPage
        Me.ListView_Impedance = New System.Windows.Forms.ListView
        Me.TabPage_Characteristic = New System.Windows.Forms.TabPage
        Me.ListView_Characteristic = New System.Windows.Forms.ListView
        Me.TabPage_VoltageCurrent = New System.Windows.Forms.TabPage
        Me.CheckBox_PlotCurrent = New System.Windows.Forms.CheckBox
        Me.CheckBox_PlotVoltage = New System.Windows.Forms.CheckBox
        Me.ListView_VoltageCurrent = New System.Windows.Forms.ListView
        Me.TabPage_LoadData = New System.Windows.Forms.TabPage
        Me.ListView_Load = New System.Windows.Forms.ListView
        Me.TabPage_TimeSamples = New System.Windows.Forms.TabPage
        Me.Label148 = New System.Windows.Forms.Label
        Me.Label117 = New System.Windows.Forms.Label
        Me.NumericUpDown_Samples_Recorded = New System.Windows.Forms.NumericUpDown
        Me.Label109 = New System.Windows.Forms.Label
        Me.Label94 = New System.Windows.Forms.Label
        Me.Label105 = New System.Windows.Forms.Label
        Me.NumericUpDown_SampleCurrentFactor = New System.Windows.Forms.NumericUpDown
        Me.Label104 = New System.Windows.Forms.Label
        Me.NumericUpDown_SampleVoltageFactor = New System.Windows.Forms.NumericUpDown
        Me.Label_NumericUpDown_Harmonics = New System.Windows.Forms.Label
        Me.NumericUpDown_Harmonics = New System.Windows.Forms.NumericUpDown
        Me.Label111 = New System.Windows.Forms.Label
        Me.CheckBox_ViewPointsDFT = New System.Windows.Forms.CheckBox
        Me.Label115 = New System.Windows.Forms.Label
        Me.CheckBox_PlotBothUIDFT = New System.Windows.Forms.CheckBox
        Me.Label116 = New System.Windows.Forms.Label
        Me.CheckBox_PlotVoltageCurrentSamplesDFTTime = New System.Windows.Forms.CheckBox
        Me.ListView_VoltageCurrentSamplesDFTTime = New System.Windows.Forms.ListView
        Me.ContextMenuStrip_PlotSamples = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PlotSamplesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Samples5ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Samples10ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Samples15ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SamplesTool20StripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SamplesTool25StripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SamplesTool30StripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SamplesTool35StripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SamplesTool40StripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SamplesTool45StripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SamplesTool50StripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SamplesTool55StripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SamplesTool60StripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PlotSelectedSampleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label93 = New System.Windows.Forms.Label
        Me.CheckBox_ViewPoints = New System.Windows.Forms.CheckBox
        Me.Label97 = New System.Windows.Forms.Label
        Me.CheckBox_PlotBothUI = New System.Windows.Forms.CheckBox
        Me.Label91 = New System.Windows.Forms.Label
        Me.CheckBox_PlotVoltageCurrentSamplesTime = New System.Windows.Forms.CheckBox
        Me.ListView_VoltageCurrentSamplesTime = New System.Windows.Forms.ListView
        Me.TabPage_RMS = New System.Windows.Forms.TabPage
        Me.GroupBox22 = New System.Windows.Forms.GroupBox
        Me.Label124 = New System.Windows.Forms.Label
        Me.CheckBox_CalculateFaultLocationRMS = New System.Windows.Forms.CheckBox
        Me.Label_OperationStatusRMS = New System.Windows.Forms.Label
        Me.CheckBox_CheckOperationRMS = New System.Windows.Forms.CheckBox
        Me.Label86 = New System.Windows.Forms.Label
        Me.Label95 = New System.Windows.Forms.Label
        Me.ListView_OperationStatusRMS = New System.Windows.Forms.ListView
        Me.Label89 = New System.Windows.Forms.Label
        Me.Label_FaultImpedanceLoopRMS = New System.Windows.Forms.Label
        Me.ListView_TripSignals = New System.Windows.Forms.ListView
        Me.Label92 = New System.Windows.Forms.Label
        Me.Label90 = New System.Windows.Forms.Label
        Me.Label88 = New System.Windows.Forms.Label
        Me.ListView_VoltageCurrentRMS = New System.Windows.Forms.ListView
        Me.ListView_ImpedanceRMS = New System.Windows.Forms.ListView
        Me.CheckBox_PlotImpedanceValueRMS = New System.Windows.Forms.CheckBox
        Me.TabPage_DFT = New System.Windows.Forms.TabPage
        Me.Label128 = New System.Windows.Forms.Label
        Me.Label127 = New System.Windows.Forms.Label
        Me.ComboBox_OperationCriteria = New System.Windows.Forms.ComboBox
        Me.Label_OperationStatusDFT = New System.Windows.Forms.Label
        Me.Label_OperationSample = New System.Windows.Forms.Label
        Me.Label_ViewSample = New System.Windows.Forms.Label
        Me.Label123 = New System.Windows.Forms.Label
        Me.CheckBox_PlotCalculatedFaultLocationDFT = New System.Windows.Forms.CheckBox
        Me.CheckBox_CalculateFaultLocationDFT = New System.Windows.Forms.CheckBox
        Me.Label122 = New System.Windows.Forms.Label
        Me.Label121 = New System.Windows.Forms.Label
        Me.ListView_CalculatedFaultLocationDFT = New System.Windows.Forms.ListView
        Me.Label_NumericUpDown_Samples_N = New System.Windows.Forms.Label
        Me.NumericUpDown_Samples_N = New System.Windows.Forms.NumericUpDown
        Me.Label_NumericUpDown_Samples_M = New System.Windows.Forms.Label
        Me.NumericUpDown_Samples_M = New System.Windows.Forms.NumericUpDown
        Me.Label_FaultImpedanceLoopDFT = New System.Windows.Forms.Label
        Me.Label114 = New System.Windows.Forms.Label
        Me.Label112 = New System.Windows.Forms.Label
        Me.CheckBox_CheckOperationDFT = New System.Windows.Forms.CheckBox
        Me.Label106 = New System.Windows.Forms.Label
        Me.Label110 = New System.Windows.Forms.Label
        Me.ListView_OperationStatusDFT = New System.Windows.Forms.ListView
        Me.Label107 = New System.Windows.Forms.Label
        Me.CheckBox_PlotImpedanceSamplesDFT = New System.Windows.Forms.CheckBox
        Me.Label108 = New System.Windows.Forms.Label
        Me.CheckBox_PlotVoltageCurrentSamplesDFT = New System.Windows.Forms.CheckBox
        Me.ListView_ImpedanceDFT = New System.Windows.Forms.ListView
        Me.ListView_VoltageCurrentDFT = New System.Windows.Forms.ListView
        Me.TabPage_DEB = New System.Windows.Forms.TabPage
        Me.Label_FaultImpedanceLoopDEB = New System.Windows.Forms.Label
        Me.NumericUpDown_FirstSampleDEB = New System.Windows.Forms.NumericUpDown
        Me.Label149 = New System.Windows.Forms.Label
        Me.NumericUpDown_LastSample_DEB = New System.Windows.Forms.NumericUpDown
        Me.Label145 = New System.Windows.Forms.Label
        Me.ListView_SamplesDEB = New System.Windows.Forms.ListView
        Me.Label146 = New System.Windows.Forms.Label
        Me.Label147 = New System.Windows.Forms.Label
        Me.CheckBox_PlotImpedanceSamplesDEB = New System.Windows.Forms.CheckBox
        Me.ListView_ImpedanceDEB = New System.Windows.Forms.ListView
        Me.ContextMenuStrip_AnalyzedDisturbanceFile = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CalculateFaultLocationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.TabControl_CharacteristicCalckulationSettings = New System.Windows.Forms.TabControl
        Me.TabPage_ImpedancePlane = New System.Windows.Forms.TabPage
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.CheckBox_KN_Compensation = New System.Windows.Forms.CheckBox
        Me.RadioButton_Diagram4 = New System.Windows.Forms.RadioButton
        Me.RadioButton_Diagram3 = New System.Windows.Forms.RadioButton
        Me.RadioButton_Diagram2 = New System.Windows.Forms.RadioButton
        Me.RadioButton_Diagram1 = New System.Windows.Forms.RadioButton
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GroupBox20 = New System.Windows.Forms.GroupBox
        Me.ComboBox_LFMin = New System.Windows.Forms.ComboBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.ComboBox_RFMark = New System.Windows.Forms.ComboBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.ComboBox_RFStep = New System.Windows.Forms.ComboBox
        Me.Label71 = New System.Windows.Forms.Label
        Me.ComboBox_RFMax = New System.Windows.Forms.ComboBox
        Me.Label70 = New System.Windows.Forms.Label
        Me.ComboBox_LFStep = New System.Windows.Forms.ComboBox
        Me.Label69 = New System.Windows.Forms.Label
        Me.ComboBox_LFMax = New System.Windows.Forms.ComboBox
        Me.Label68 = New System.Windows.Forms.Label
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.ComboBox_FaultLoop = New System.Windows.Forms.ComboBox
        Me.Label85 = New System.Windows.Forms.Label
        Me.ComboBox_FaultType = New System.Windows.Forms.ComboBox
        Me.Label72 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Checkbox_ReadDistusbanceFile = New System.Windows.Forms.CheckBox
        Me.ComboBox_ProjectList = New System.Windows.Forms.ComboBox
        Me.Label84 = New System.Windows.Forms.Label
        Me.ComboBox_StationList = New System.Windows.Forms.ComboBox
        Me.Label83 = New System.Windows.Forms.Label
        Me.Label113 = New System.Windows.Forms.Label
        Me.ListView_DisturbanceList = New System.Windows.Forms.ListView
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.Label120 = New System.Windows.Forms.Label
        Me.Label129 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label130 = New System.Windows.Forms.Label
        Me.Label131 = New System.Windows.Forms.Label
        Me.Label132 = New System.Windows.Forms.Label
        Me.Label133 = New System.Windows.Forms.Label
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.Label134 = New System.Windows.Forms.Label
        Me.Label135 = New System.Windows.Forms.Label
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.Label136 = New System.Windows.Forms.Label
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.Label137 = New System.Windows.Forms.Label
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown
        Me.Label138 = New System.Windows.Forms.Label
        Me.Label139 = New System.Windows.Forms.Label
        Me.Label140 = New System.Windows.Forms.Label
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.Label141 = New System.Windows.Forms.Label
        Me.Label142 = New System.Windows.Forms.Label
        Me.ListView2 = New System.Windows.Forms.ListView
        Me.Label143 = New System.Windows.Forms.Label
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.Label144 = New System.Windows.Forms.Label
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.ListView3 = New System.Windows.Forms.ListView
        Me.ListView4 = New System.Windows.Forms.ListView
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox_Plot.SuspendLayout()
        Me.GroupBox_DistanceProtectionSettings.SuspendLayout()
        Me.TabControl_RelaySettings.SuspendLayout()
        Me.TabPage_Zone1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage_Zone2.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.TabPage_Zone3.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.TabPage_Zone4.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.TabPage_Zone5.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.TabPage_Direction.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage_PhaseSelection.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabPage_Load.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TabPage_FaultLocator.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.GroupBox_PowerSystem.SuspendLayout()
        Me.TabControl_PowerSystemSettings.SuspendLayout()
        Me.TabPage_Station.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.TabPage_Source.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.TabPage_Line.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.TabPage_ParallelLine.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.TabPage_ExternalLine.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.TabPage_RioFileData.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.NumericUpDown_FirstSampleDFT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_LastSample_DFT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox10.SuspendLayout()
        Me.TabControl_CalculatedData.SuspendLayout()
        Me.TabPage_Impedance.SuspendLayout()
        Me.TabPage_Characteristic.SuspendLayout()
        Me.TabPage_VoltageCurrent.SuspendLayout()
        Me.TabPage_LoadData.SuspendLayout()
        Me.TabPage_TimeSamples.SuspendLayout()
        CType(Me.NumericUpDown_Samples_Recorded, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_SampleCurrentFactor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_SampleVoltageFactor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_Harmonics, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip_PlotSamples.SuspendLayout()
        Me.TabPage_RMS.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.TabPage_DFT.SuspendLayout()
        CType(Me.NumericUpDown_Samples_N, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_Samples_M, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_DEB.SuspendLayout()
        CType(Me.NumericUpDown_FirstSampleDEB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_LastSample_DEB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip_AnalyzedDisturbanceFile.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.TabControl_CharacteristicCalckulationSettings.SuspendLayout()
        Me.TabPage_ImpedancePlane.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.ConfigurationToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1262, 24)
        Me.MenuStrip1.TabIndex = 6
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenSettingsDataFileToolStripMenuItem, Me.SaveSettingsDataFileToolStripMenuItem, Me.SaveSettingsDataFileAsToolStripMenuItem, Me.SavePowerSystemDataToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'OpenSettingsDataFileToolStripMenuItem
        '
        Me.OpenSettingsDataFileToolStripMenuItem.Name = "OpenSettingsDataFileToolStripMenuItem"
        Me.OpenSettingsDataFileToolStripMenuItem.Size = New System.Drawing.Size(220, 22)
        Me.OpenSettingsDataFileToolStripMenuItem.Text = "Open Dpc File ..."
        '
        'SaveSettingsDataFileToolStripMenuItem
        '
        Me.SaveSettingsDataFileToolStripMenuItem.Name = "SaveSettingsDataFileToolStripMenuItem"
        Me.SaveSettingsDataFileToolStripMenuItem.Size = New System.Drawing.Size(220, 22)
        Me.SaveSettingsDataFileToolStripMenuItem.Text = "Save Dpc File"
        '
        'SaveSettingsDataFileAsToolStripMenuItem
        '
        Me.SaveSettingsDataFileAsToolStripMenuItem.Name = "SaveSettingsDataFileAsToolStripMenuItem"
        Me.SaveSettingsDataFileAsToolStripMenuItem.Size = New System.Drawing.Size(220, 22)
        Me.SaveSettingsDataFileAsToolStripMenuItem.Text = "Save Dpc File As ..."
        '
        'SavePowerSystemDataToolStripMenuItem
        '
        Me.SavePowerSystemDataToolStripMenuItem.Name = "SavePowerSystemDataToolStripMenuItem"
        Me.SavePowerSystemDataToolStripMenuItem.Size = New System.Drawing.Size(220, 22)
        Me.SavePowerSystemDataToolStripMenuItem.Text = "Save Power System Settings"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(220, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PowerSystemCalculationToolStripMenuItem, Me.ToolStripSeparator2, Me.CapturePlottingImageToolStripMenuItem, Me.SetImpedanceColorToolStripMenuItem, Me.SetCharacteristicColorToolStripMenuItem, Me.ToolStripSeparator3})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(47, 20)
        Me.ToolsToolStripMenuItem.Text = "Tools"
        '
        'PowerSystemCalculationToolStripMenuItem
        '
        Me.PowerSystemCalculationToolStripMenuItem.Name = "PowerSystemCalculationToolStripMenuItem"
        Me.PowerSystemCalculationToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.PowerSystemCalculationToolStripMenuItem.Text = "Power System Calculation"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(208, 6)
        '
        'CapturePlottingImageToolStripMenuItem
        '
        Me.CapturePlottingImageToolStripMenuItem.Name = "CapturePlottingImageToolStripMenuItem"
        Me.CapturePlottingImageToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.CapturePlottingImageToolStripMenuItem.Text = "Capture Plotting Image"
        '
        'SetImpedanceColorToolStripMenuItem
        '
        Me.SetImpedanceColorToolStripMenuItem.Name = "SetImpedanceColorToolStripMenuItem"
        Me.SetImpedanceColorToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.SetImpedanceColorToolStripMenuItem.Text = "Set Impedance Color"
        '
        'SetCharacteristicColorToolStripMenuItem
        '
        Me.SetCharacteristicColorToolStripMenuItem.Name = "SetCharacteristicColorToolStripMenuItem"
        Me.SetCharacteristicColorToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.SetCharacteristicColorToolStripMenuItem.Text = "Set Characteristic Color"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(208, 6)
        '
        'ConfigurationToolStripMenuItem
        '
        Me.ConfigurationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChannelConfigurationToolStripMenuItem1, Me.RemoteFunctionsToolStripMenuItem1, Me.ReadSettingDataFromXrioFileToolStripMenuItem, Me.CopyRioFileToolStripMenuItem, Me.CreateRioFileToolStripMenuItem})
        Me.ConfigurationToolStripMenuItem.Name = "ConfigurationToolStripMenuItem"
        Me.ConfigurationToolStripMenuItem.Size = New System.Drawing.Size(93, 20)
        Me.ConfigurationToolStripMenuItem.Text = "Configuration"
        '
        'ChannelConfigurationToolStripMenuItem1
        '
        Me.ChannelConfigurationToolStripMenuItem1.Name = "ChannelConfigurationToolStripMenuItem1"
        Me.ChannelConfigurationToolStripMenuItem1.Size = New System.Drawing.Size(239, 22)
        Me.ChannelConfigurationToolStripMenuItem1.Text = "Channel Configuration"
        '
        'RemoteFunctionsToolStripMenuItem1
        '
        Me.RemoteFunctionsToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DownloadSettingDataFromServerToolStripMenuItem, Me.DownloadChannelDataFromSeverToolStripMenuItem, Me.DownloadSettingDataFromRelayToolStripMenuItem, Me.ToolStripSeparator1, Me.UploadSettingDataToServerToolStripMenuItem, Me.UploadChannelDataToServerToolStripMenuItem})
        Me.RemoteFunctionsToolStripMenuItem1.Name = "RemoteFunctionsToolStripMenuItem1"
        Me.RemoteFunctionsToolStripMenuItem1.Size = New System.Drawing.Size(239, 22)
        Me.RemoteFunctionsToolStripMenuItem1.Text = "Remote Functions"
        '
        'DownloadSettingDataFromServerToolStripMenuItem
        '
        Me.DownloadSettingDataFromServerToolStripMenuItem.Name = "DownloadSettingDataFromServerToolStripMenuItem"
        Me.DownloadSettingDataFromServerToolStripMenuItem.Size = New System.Drawing.Size(339, 22)
        Me.DownloadSettingDataFromServerToolStripMenuItem.Text = "Download Setting Data from Server"
        '
        'DownloadChannelDataFromSeverToolStripMenuItem
        '
        Me.DownloadChannelDataFromSeverToolStripMenuItem.Name = "DownloadChannelDataFromSeverToolStripMenuItem"
        Me.DownloadChannelDataFromSeverToolStripMenuItem.Size = New System.Drawing.Size(339, 22)
        Me.DownloadChannelDataFromSeverToolStripMenuItem.Text = "Download Channel Configuration Data from Sever"
        '
        'DownloadSettingDataFromRelayToolStripMenuItem
        '
        Me.DownloadSettingDataFromRelayToolStripMenuItem.Name = "DownloadSettingDataFromRelayToolStripMenuItem"
        Me.DownloadSettingDataFromRelayToolStripMenuItem.Size = New System.Drawing.Size(339, 22)
        Me.DownloadSettingDataFromRelayToolStripMenuItem.Text = "Download Setting Data from Relay"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(336, 6)
        '
        'UploadSettingDataToServerToolStripMenuItem
        '
        Me.UploadSettingDataToServerToolStripMenuItem.Name = "UploadSettingDataToServerToolStripMenuItem"
        Me.UploadSettingDataToServerToolStripMenuItem.Size = New System.Drawing.Size(339, 22)
        Me.UploadSettingDataToServerToolStripMenuItem.Text = "Upload Setting Data to Server"
        '
        'UploadChannelDataToServerToolStripMenuItem
        '
        Me.UploadChannelDataToServerToolStripMenuItem.Name = "UploadChannelDataToServerToolStripMenuItem"
        Me.UploadChannelDataToServerToolStripMenuItem.Size = New System.Drawing.Size(339, 22)
        Me.UploadChannelDataToServerToolStripMenuItem.Text = "Upload Channel Data to Server"
        '
        'ReadSettingDataFromXrioFileToolStripMenuItem
        '
        Me.ReadSettingDataFromXrioFileToolStripMenuItem.Name = "ReadSettingDataFromXrioFileToolStripMenuItem"
        Me.ReadSettingDataFromXrioFileToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.ReadSettingDataFromXrioFileToolStripMenuItem.Text = "Read Setting Data from Xrio file"
        '
        'CopyRioFileToolStripMenuItem
        '
        Me.CopyRioFileToolStripMenuItem.Name = "CopyRioFileToolStripMenuItem"
        Me.CopyRioFileToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.CopyRioFileToolStripMenuItem.Text = "Copy Rio File"
        '
        'CreateRioFileToolStripMenuItem
        '
        Me.CreateRioFileToolStripMenuItem.Name = "CreateRioFileToolStripMenuItem"
        Me.CreateRioFileToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.CreateRioFileToolStripMenuItem.Text = "Create Rio File"
        '
        'GroupBox_Plot
        '
        Me.GroupBox_Plot.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox_Plot.Controls.Add(Me.ListView_ImpedanceDFT_UI)
        Me.GroupBox_Plot.Controls.Add(Me.ListView_ImpedanceDFT_UIKNIN)
        Me.GroupBox_Plot.Location = New System.Drawing.Point(7, 27)
        Me.GroupBox_Plot.Name = "GroupBox_Plot"
        Me.GroupBox_Plot.Size = New System.Drawing.Size(576, 576)
        Me.GroupBox_Plot.TabIndex = 2
        Me.GroupBox_Plot.TabStop = False
        '
        'ListView_ImpedanceDFT_UI
        '
        Me.ListView_ImpedanceDFT_UI.Location = New System.Drawing.Point(373, 149)
        Me.ListView_ImpedanceDFT_UI.Name = "ListView_ImpedanceDFT_UI"
        Me.ListView_ImpedanceDFT_UI.Size = New System.Drawing.Size(184, 101)
        Me.ListView_ImpedanceDFT_UI.TabIndex = 160
        Me.ListView_ImpedanceDFT_UI.UseCompatibleStateImageBehavior = False
        Me.ListView_ImpedanceDFT_UI.Visible = False
        '
        'ListView_ImpedanceDFT_UIKNIN
        '
        Me.ListView_ImpedanceDFT_UIKNIN.Location = New System.Drawing.Point(373, 30)
        Me.ListView_ImpedanceDFT_UIKNIN.Name = "ListView_ImpedanceDFT_UIKNIN"
        Me.ListView_ImpedanceDFT_UIKNIN.Size = New System.Drawing.Size(184, 101)
        Me.ListView_ImpedanceDFT_UIKNIN.TabIndex = 161
        Me.ListView_ImpedanceDFT_UIKNIN.UseCompatibleStateImageBehavior = False
        Me.ListView_ImpedanceDFT_UIKNIN.Visible = False
        '
        'GroupBox_DistanceProtectionSettings
        '
        Me.GroupBox_DistanceProtectionSettings.Controls.Add(Me.TabControl_RelaySettings)
        Me.GroupBox_DistanceProtectionSettings.Location = New System.Drawing.Point(594, 164)
        Me.GroupBox_DistanceProtectionSettings.Name = "GroupBox_DistanceProtectionSettings"
        Me.GroupBox_DistanceProtectionSettings.Size = New System.Drawing.Size(420, 157)
        Me.GroupBox_DistanceProtectionSettings.TabIndex = 19
        Me.GroupBox_DistanceProtectionSettings.TabStop = False
        Me.GroupBox_DistanceProtectionSettings.Text = " Relay Setting Data"
        '
        'TabControl_RelaySettings
        '
        Me.TabControl_RelaySettings.Controls.Add(Me.TabPage_Zone1)
        Me.TabControl_RelaySettings.Controls.Add(Me.TabPage_Zone2)
        Me.TabControl_RelaySettings.Controls.Add(Me.TabPage_Zone3)
        Me.TabControl_RelaySettings.Controls.Add(Me.TabPage_Zone4)
        Me.TabControl_RelaySettings.Controls.Add(Me.TabPage_Zone5)
        Me.TabControl_RelaySettings.Controls.Add(Me.TabPage_Direction)
        Me.TabControl_RelaySettings.Controls.Add(Me.TabPage_PhaseSelection)
        Me.TabControl_RelaySettings.Controls.Add(Me.TabPage_Load)
        Me.TabControl_RelaySettings.Controls.Add(Me.TabPage_FaultLocator)
        Me.TabControl_RelaySettings.Location = New System.Drawing.Point(9, 18)
        Me.TabControl_RelaySettings.Name = "TabControl_RelaySettings"
        Me.TabControl_RelaySettings.SelectedIndex = 0
        Me.TabControl_RelaySettings.Size = New System.Drawing.Size(405, 133)
        Me.TabControl_RelaySettings.TabIndex = 19
        '
        'TabPage_Zone1
        '
        Me.TabPage_Zone1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage_Zone1.Controls.Add(Me.GroupBox3)
        Me.TabPage_Zone1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Zone1.Name = "TabPage_Zone1"
        Me.TabPage_Zone1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Zone1.Size = New System.Drawing.Size(397, 107)
        Me.TabPage_Zone1.TabIndex = 0
        Me.TabPage_Zone1.Text = "Zone 1"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Controls.Add(Me.Button_ZLperCentZone1)
        Me.GroupBox3.Controls.Add(Me.TextBox_Z1perCentZone1)
        Me.GroupBox3.Controls.Add(Me.Label96)
        Me.GroupBox3.Controls.Add(Me.TextBox_IBase)
        Me.GroupBox3.Controls.Add(Me.Label80)
        Me.GroupBox3.Controls.Add(Me.TextBox_UBase)
        Me.GroupBox3.Controls.Add(Me.Label79)
        Me.GroupBox3.Controls.Add(Me.TextBox_DistanceZone1RFPE)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.TextBox_DistanceZone1RFPP)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.TextBox_DistanceZone1X0)
        Me.GroupBox3.Controls.Add(Me.TextBox_DistanceZone1R0)
        Me.GroupBox3.Controls.Add(Me.TextBox_DistanceZone1X1)
        Me.GroupBox3.Controls.Add(Me.TextBox_DistanceZone1R1)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(385, 100)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Distance Zone 1 Settings"
        '
        'Button_ZLperCentZone1
        '
        Me.Button_ZLperCentZone1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_ZLperCentZone1.Image = CType(resources.GetObject("Button_ZLperCentZone1.Image"), System.Drawing.Image)
        Me.Button_ZLperCentZone1.Location = New System.Drawing.Point(351, 73)
        Me.Button_ZLperCentZone1.Name = "Button_ZLperCentZone1"
        Me.Button_ZLperCentZone1.Size = New System.Drawing.Size(28, 15)
        Me.Button_ZLperCentZone1.TabIndex = 32
        Me.Button_ZLperCentZone1.UseVisualStyleBackColor = True
        '
        'TextBox_Z1perCentZone1
        '
        Me.TextBox_Z1perCentZone1.Location = New System.Drawing.Point(292, 68)
        Me.TextBox_Z1perCentZone1.Name = "TextBox_Z1perCentZone1"
        Me.TextBox_Z1perCentZone1.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_Z1perCentZone1.TabIndex = 31
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Location = New System.Drawing.Point(244, 71)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(46, 13)
        Me.Label96.TabIndex = 30
        Me.Label96.Text = "% of ZL:"
        '
        'TextBox_IBase
        '
        Me.TextBox_IBase.Location = New System.Drawing.Point(292, 46)
        Me.TextBox_IBase.Name = "TextBox_IBase"
        Me.TextBox_IBase.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_IBase.TabIndex = 29
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(244, 49)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(37, 13)
        Me.Label80.TabIndex = 28
        Me.Label80.Text = "IBase:"
        '
        'TextBox_UBase
        '
        Me.TextBox_UBase.Location = New System.Drawing.Point(292, 23)
        Me.TextBox_UBase.Name = "TextBox_UBase"
        Me.TextBox_UBase.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_UBase.TabIndex = 27
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(244, 26)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(42, 13)
        Me.Label79.TabIndex = 26
        Me.Label79.Text = "UBase:"
        '
        'TextBox_DistanceZone1RFPE
        '
        Me.TextBox_DistanceZone1RFPE.Location = New System.Drawing.Point(169, 69)
        Me.TextBox_DistanceZone1RFPE.Name = "TextBox_DistanceZone1RFPE"
        Me.TextBox_DistanceZone1RFPE.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_DistanceZone1RFPE.TabIndex = 25
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(125, 72)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(38, 13)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "RFPE:"
        '
        'TextBox_DistanceZone1RFPP
        '
        Me.TextBox_DistanceZone1RFPP.Location = New System.Drawing.Point(48, 69)
        Me.TextBox_DistanceZone1RFPP.Name = "TextBox_DistanceZone1RFPP"
        Me.TextBox_DistanceZone1RFPP.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_DistanceZone1RFPP.TabIndex = 23
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(4, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "RFPP:"
        '
        'TextBox_DistanceZone1X0
        '
        Me.TextBox_DistanceZone1X0.Location = New System.Drawing.Point(169, 46)
        Me.TextBox_DistanceZone1X0.Name = "TextBox_DistanceZone1X0"
        Me.TextBox_DistanceZone1X0.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_DistanceZone1X0.TabIndex = 21
        '
        'TextBox_DistanceZone1R0
        '
        Me.TextBox_DistanceZone1R0.Location = New System.Drawing.Point(48, 46)
        Me.TextBox_DistanceZone1R0.Name = "TextBox_DistanceZone1R0"
        Me.TextBox_DistanceZone1R0.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_DistanceZone1R0.TabIndex = 20
        '
        'TextBox_DistanceZone1X1
        '
        Me.TextBox_DistanceZone1X1.Location = New System.Drawing.Point(169, 23)
        Me.TextBox_DistanceZone1X1.Name = "TextBox_DistanceZone1X1"
        Me.TextBox_DistanceZone1X1.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_DistanceZone1X1.TabIndex = 19
        '
        'TextBox_DistanceZone1R1
        '
        Me.TextBox_DistanceZone1R1.Location = New System.Drawing.Point(48, 23)
        Me.TextBox_DistanceZone1R1.Name = "TextBox_DistanceZone1R1"
        Me.TextBox_DistanceZone1R1.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_DistanceZone1R1.TabIndex = 18
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(127, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(23, 13)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "X0:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 13)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "R0:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(127, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(23, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "X1:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 13)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "R1:"
        '
        'TabPage_Zone2
        '
        Me.TabPage_Zone2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage_Zone2.Controls.Add(Me.GroupBox8)
        Me.TabPage_Zone2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Zone2.Name = "TabPage_Zone2"
        Me.TabPage_Zone2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Zone2.Size = New System.Drawing.Size(397, 107)
        Me.TabPage_Zone2.TabIndex = 1
        Me.TabPage_Zone2.Text = "Zone 2"
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox8.Controls.Add(Me.Button_ZLperCentZone2)
        Me.GroupBox8.Controls.Add(Me.TextBox_Z1perCentZone2)
        Me.GroupBox8.Controls.Add(Me.Label98)
        Me.GroupBox8.Controls.Add(Me.TextBox_DistanceZone2RFPE)
        Me.GroupBox8.Controls.Add(Me.Label8)
        Me.GroupBox8.Controls.Add(Me.TextBox_DistanceZone2RFPP)
        Me.GroupBox8.Controls.Add(Me.Label24)
        Me.GroupBox8.Controls.Add(Me.TextBox_DistanceZone2X0)
        Me.GroupBox8.Controls.Add(Me.TextBox_DistanceZone2R0)
        Me.GroupBox8.Controls.Add(Me.TextBox_DistanceZone2X1)
        Me.GroupBox8.Controls.Add(Me.TextBox_DistanceZone2R1)
        Me.GroupBox8.Controls.Add(Me.Label25)
        Me.GroupBox8.Controls.Add(Me.Label26)
        Me.GroupBox8.Controls.Add(Me.Label27)
        Me.GroupBox8.Controls.Add(Me.Label28)
        Me.GroupBox8.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(385, 100)
        Me.GroupBox8.TabIndex = 10
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Distance Zone 2 Settings"
        '
        'Button_ZLperCentZone2
        '
        Me.Button_ZLperCentZone2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_ZLperCentZone2.Image = CType(resources.GetObject("Button_ZLperCentZone2.Image"), System.Drawing.Image)
        Me.Button_ZLperCentZone2.Location = New System.Drawing.Point(351, 73)
        Me.Button_ZLperCentZone2.Name = "Button_ZLperCentZone2"
        Me.Button_ZLperCentZone2.Size = New System.Drawing.Size(28, 15)
        Me.Button_ZLperCentZone2.TabIndex = 35
        Me.Button_ZLperCentZone2.UseVisualStyleBackColor = True
        '
        'TextBox_Z1perCentZone2
        '
        Me.TextBox_Z1perCentZone2.Location = New System.Drawing.Point(292, 68)
        Me.TextBox_Z1perCentZone2.Name = "TextBox_Z1perCentZone2"
        Me.TextBox_Z1perCentZone2.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_Z1perCentZone2.TabIndex = 34
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub
End Class
