<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GeneralSettings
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
        Me.GroupBox_ExternalProgram = New System.Windows.Forms.GroupBox()
        Me.Button_AddArgument = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox_Argument = New System.Windows.Forms.TextBox()
        Me.Button_OpenProgramPath = New System.Windows.Forms.Button()
        Me.ListView_ExternalProgram = New System.Windows.Forms.ListView()
        Me.ContextMenuStrip_ExtendedPrograms = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RemoveFromListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Button_OK = New System.Windows.Forms.Button()
        Me.Button_Cancel = New System.Windows.Forms.Button()
        Me.GroupBox_AutoFunctions = New System.Windows.Forms.GroupBox()
        Me.ComboBox_StartTime = New System.Windows.Forms.ComboBox()
        Me.Label_StartTime = New System.Windows.Forms.Label()
        Me.Label_Periodicity = New System.Windows.Forms.Label()
        Me.txtPeriodicity = New System.Windows.Forms.TextBox()
        Me.RadioButton_RTDS = New System.Windows.Forms.RadioButton()
        Me.RadioButton_DisturbanceDownload = New System.Windows.Forms.RadioButton()
        Me.RadioButton_ExternalProgram = New System.Windows.Forms.RadioButton()
        Me.GroupBox_DisturbanceRecorderFunctions = New System.Windows.Forms.GroupBox()
        Me.CheckBox_ClearRecordings = New System.Windows.Forms.CheckBox()
        Me.CheckBox_ManualTrig = New System.Windows.Forms.CheckBox()
        Me.GroupBox_DisturbanceEvaluation = New System.Windows.Forms.GroupBox()
        Me.CheckBox_Other = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Wavewin = New System.Windows.Forms.CheckBox()
        Me.CheckBox_WinEve = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Reval = New System.Windows.Forms.CheckBox()
        Me.Button_OpenDisturbanceEvaluationProgram = New System.Windows.Forms.Button()
        Me.txtDisturbanceEvaluationProgram = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.GroupBox_FilelFunctions = New System.Windows.Forms.GroupBox()
        Me.CheckBox_SplitCffFile = New System.Windows.Forms.CheckBox()
        Me.CheckBox_CreateRioFile = New System.Windows.Forms.CheckBox()
        Me.CheckBox_ConvertRevalFiles = New System.Windows.Forms.CheckBox()
        Me.CheckBox_DeleteDrecFile = New System.Windows.Forms.CheckBox()
        Me.RadioButton_ComtradeBinFormat = New System.Windows.Forms.RadioButton()
        Me.RadioButton_ComtradeAsciiFormat = New System.Windows.Forms.RadioButton()
        Me.CheckBox_ExtendedFileNames = New System.Windows.Forms.CheckBox()
        Me.GroupBox_StationFunctions = New System.Windows.Forms.GroupBox()
        Me.Button_IpAddress = New System.Windows.Forms.Button()
        Me.TextBox_LanIpAddress = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox_WanIpAddress = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox_StationName = New System.Windows.Forms.TextBox()
        Me.GroupBox_RunningMode = New System.Windows.Forms.GroupBox()
        Me.RadioButton_StationClientMode = New System.Windows.Forms.RadioButton()
        Me.RadioButton_StationServerMode = New System.Windows.Forms.RadioButton()
        Me.RadioButton_CentralWebMode = New System.Windows.Forms.RadioButton()
        Me.RadioButton_CentralFTPMode = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.NumericUpDown_Restart = New System.Windows.Forms.NumericUpDown()
        Me.CheckBox_AutoStart = New System.Windows.Forms.CheckBox()
        Me.CheckBox_DeleteCffFile = New System.Windows.Forms.CheckBox()
        Me.GroupBox_ExternalProgram.SuspendLayout()
        Me.ContextMenuStrip_ExtendedPrograms.SuspendLayout()
        Me.GroupBox_AutoFunctions.SuspendLayout()
        Me.GroupBox_DisturbanceRecorderFunctions.SuspendLayout()
        Me.GroupBox_DisturbanceEvaluation.SuspendLayout()
        Me.GroupBox_FilelFunctions.SuspendLayout()
        Me.GroupBox_StationFunctions.SuspendLayout()
        Me.GroupBox_RunningMode.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.NumericUpDown_Restart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox_ExternalProgram
        '
        Me.GroupBox_ExternalProgram.Controls.Add(Me.Button_AddArgument)
        Me.GroupBox_ExternalProgram.Controls.Add(Me.Label4)
        Me.GroupBox_ExternalProgram.Controls.Add(Me.TextBox_Argument)
        Me.GroupBox_ExternalProgram.Controls.Add(Me.Button_OpenProgramPath)
        Me.GroupBox_ExternalProgram.Controls.Add(Me.ListView_ExternalProgram)
        Me.GroupBox_ExternalProgram.Location = New System.Drawing.Point(12, 162)
        Me.GroupBox_ExternalProgram.Name = "GroupBox_ExternalProgram"
        Me.GroupBox_ExternalProgram.Size = New System.Drawing.Size(266, 140)
        Me.GroupBox_ExternalProgram.TabIndex = 2
        Me.GroupBox_ExternalProgram.TabStop = False
        Me.GroupBox_ExternalProgram.Text = "External Program for Station Server"
        '
        'Button_AddArgument
        '
        Me.Button_AddArgument.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_AddArgument.Location = New System.Drawing.Point(139, 111)
        Me.Button_AddArgument.Name = "Button_AddArgument"
        Me.Button_AddArgument.Size = New System.Drawing.Size(37, 20)
        Me.Button_AddArgument.TabIndex = 27
        Me.Button_AddArgument.Text = "Add"
        Me.Button_AddArgument.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 115)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 13)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "Argument:"
        '
        'TextBox_Argument
        '
        Me.TextBox_Argument.Location = New System.Drawing.Point(68, 112)
        Me.TextBox_Argument.Name = "TextBox_Argument"
        Me.TextBox_Argument.Size = New System.Drawing.Size(65, 20)
        Me.TextBox_Argument.TabIndex = 25
        '
        'Button_OpenProgramPath
        '
        Me.Button_OpenProgramPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_OpenProgramPath.Location = New System.Drawing.Point(217, 111)
        Me.Button_OpenProgramPath.Name = "Button_OpenProgramPath"
        Me.Button_OpenProgramPath.Size = New System.Drawing.Size(37, 20)
        Me.Button_OpenProgramPath.TabIndex = 15
        Me.Button_OpenProgramPath.Text = ". . ."
        Me.Button_OpenProgramPath.UseVisualStyleBackColor = True
        '
        'ListView_ExternalProgram
        '
        Me.ListView_ExternalProgram.FullRowSelect = True
        Me.ListView_ExternalProgram.Location = New System.Drawing.Point(13, 22)
        Me.ListView_ExternalProgram.MultiSelect = False
        Me.ListView_ExternalProgram.Name = "ListView_ExternalProgram"
        Me.ListView_ExternalProgram.Size = New System.Drawing.Size(240, 80)
        Me.ListView_ExternalProgram.TabIndex = 24
        Me.ListView_ExternalProgram.UseCompatibleStateImageBehavior = False
        '
        'ContextMenuStrip_ExtendedPrograms
        '
        Me.ContextMenuStrip_ExtendedPrograms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RemoveFromListToolStripMenuItem})
        Me.ContextMenuStrip_ExtendedPrograms.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip_ExtendedPrograms.Size = New System.Drawing.Size(118, 26)
        '
        'RemoveFromListToolStripMenuItem
        '
        Me.RemoveFromListToolStripMenuItem.Name = "RemoveFromListToolStripMenuItem"
        Me.RemoveFromListToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.RemoveFromListToolStripMenuItem.Text = "Remove"
        '
        'Button_OK
        '
        Me.Button_OK.Location = New System.Drawing.Point(496, 550)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(60, 25)
        Me.Button_OK.TabIndex = 5
        Me.Button_OK.Text = "OK"
        Me.Button_OK.UseVisualStyleBackColor = True
        '
        'Button_Cancel
        '
        Me.Button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Cancel.Location = New System.Drawing.Point(12, 550)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(60, 25)
        Me.Button_Cancel.TabIndex = 4
        Me.Button_Cancel.Text = "Cancel"
        Me.Button_Cancel.UseVisualStyleBackColor = True
        '
        'GroupBox_AutoFunctions
        '
        Me.GroupBox_AutoFunctions.Controls.Add(Me.ComboBox_StartTime)
        Me.GroupBox_AutoFunctions.Controls.Add(Me.Label_StartTime)
        Me.GroupBox_AutoFunctions.Controls.Add(Me.Label_Periodicity)
        Me.GroupBox_AutoFunctions.Controls.Add(Me.txtPeriodicity)
        Me.GroupBox_AutoFunctions.Controls.Add(Me.RadioButton_RTDS)
        Me.GroupBox_AutoFunctions.Controls.Add(Me.RadioButton_DisturbanceDownload)
        Me.GroupBox_AutoFunctions.Controls.Add(Me.RadioButton_ExternalProgram)
        Me.GroupBox_AutoFunctions.Location = New System.Drawing.Point(12, 18)
        Me.GroupBox_AutoFunctions.Name = "GroupBox_AutoFunctions"
        Me.GroupBox_AutoFunctions.Size = New System.Drawing.Size(266, 138)
        Me.GroupBox_AutoFunctions.TabIndex = 16
        Me.GroupBox_AutoFunctions.TabStop = False
        Me.GroupBox_AutoFunctions.Text = "Auto Functions for Station Server"
        '
        'ComboBox_StartTime
        '
        Me.ComboBox_StartTime.FormattingEnabled = True
        Me.ComboBox_StartTime.Location = New System.Drawing.Point(109, 78)
        Me.ComboBox_StartTime.Name = "ComboBox_StartTime"
        Me.ComboBox_StartTime.Size = New System.Drawing.Size(65, 21)
        Me.ComboBox_StartTime.TabIndex = 27
        '
        'Label_StartTime
        '
        Me.Label_StartTime.AutoSize = True
        Me.Label_StartTime.Location = New System.Drawing.Point(6, 82)
        Me.Label_StartTime.Name = "Label_StartTime"
        Me.Label_StartTime.Size = New System.Drawing.Size(102, 13)
        Me.Label_StartTime.TabIndex = 26
        Me.Label_StartTime.Text = "Timer Start Time (h):"
        '
        'Label_Periodicity
        '
        Me.Label_Periodicity.AutoSize = True
        Me.Label_Periodicity.Location = New System.Drawing.Point(6, 108)
        Me.Label_Periodicity.Name = "Label_Periodicity"
        Me.Label_Periodicity.Size = New System.Drawing.Size(101, 13)
        Me.Label_Periodicity.TabIndex = 24
        Me.Label_Periodicity.Text = "Timer Periodicity (s):"
        '
        'txtPeriodicity
        '
        Me.txtPeriodicity.Location = New System.Drawing.Point(109, 105)
        Me.txtPeriodicity.Name = "txtPeriodicity"
        Me.txtPeriodicity.Size = New System.Drawing.Size(65, 20)
        Me.txtPeriodicity.TabIndex = 23
        '
        'RadioButton_RTDS
        '
        Me.RadioButton_RTDS.AutoSize = True
        Me.RadioButton_RTDS.Location = New System.Drawing.Point(6, 38)
        Me.RadioButton_RTDS.Name = "RadioButton_RTDS"
        Me.RadioButton_RTDS.Size = New System.Drawing.Size(207, 17)
        Me.RadioButton_RTDS.TabIndex = 9
        Me.RadioButton_RTDS.TabStop = True
        Me.RadioButton_RTDS.Text = "Event start of Disturbance Auto Polling"
        Me.RadioButton_RTDS.UseVisualStyleBackColor = True
        '
        'RadioButton_DisturbanceDownload
        '
        Me.RadioButton_DisturbanceDownload.AutoSize = True
        Me.RadioButton_DisturbanceDownload.Location = New System.Drawing.Point(6, 21)
        Me.RadioButton_DisturbanceDownload.Name = "RadioButton_DisturbanceDownload"
        Me.RadioButton_DisturbanceDownload.Size = New System.Drawing.Size(205, 17)
        Me.RadioButton_DisturbanceDownload.TabIndex = 8
        Me.RadioButton_DisturbanceDownload.TabStop = True
        Me.RadioButton_DisturbanceDownload.Text = "Timer start of Disturbance Auto Polling"
        Me.RadioButton_DisturbanceDownload.UseVisualStyleBackColor = True
        '
        'RadioButton_ExternalProgram
        '
        Me.RadioButton_ExternalProgram.AutoSize = True
        Me.RadioButton_ExternalProgram.Location = New System.Drawing.Point(6, 55)
        Me.RadioButton_ExternalProgram.Name = "RadioButton_ExternalProgram"
        Me.RadioButton_ExternalProgram.Size = New System.Drawing.Size(169, 17)
        Me.RadioButton_ExternalProgram.TabIndex = 7
        Me.RadioButton_ExternalProgram.TabStop = True
        Me.RadioButton_ExternalProgram.Text = "Timer start of External Program"
        Me.RadioButton_ExternalProgram.UseVisualStyleBackColor = True
        '
        'GroupBox_DisturbanceRecorderFunctions
        '
        Me.GroupBox_DisturbanceRecorderFunctions.Controls.Add(Me.CheckBox_ClearRecordings)
        Me.GroupBox_DisturbanceRecorderFunctions.Controls.Add(Me.CheckBox_ManualTrig)
        Me.GroupBox_DisturbanceRecorderFunctions.Location = New System.Drawing.Point(12, 410)
        Me.GroupBox_DisturbanceRecorderFunctions.Name = "GroupBox_DisturbanceRecorderFunctions"
        Me.GroupBox_DisturbanceRecorderFunctions.Size = New System.Drawing.Size(266, 127)
        Me.GroupBox_DisturbanceRecorderFunctions.TabIndex = 19
        Me.GroupBox_DisturbanceRecorderFunctions.TabStop = False
        Me.GroupBox_DisturbanceRecorderFunctions.Text = "Disturbance Recorder Functions for Station Server"
        '
        'CheckBox_ClearRecordings
        '
        Me.CheckBox_ClearRecordings.AutoSize = True
        Me.CheckBox_ClearRecordings.Location = New System.Drawing.Point(9, 44)
        Me.CheckBox_ClearRecordings.Name = "CheckBox_ClearRecordings"
        Me.CheckBox_ClearRecordings.Size = New System.Drawing.Size(164, 17)
        Me.CheckBox_ClearRecordings.TabIndex = 22
        Me.CheckBox_ClearRecordings.Text = "Clear Recordings after polling"
        Me.CheckBox_ClearRecordings.UseVisualStyleBackColor = True
        '
        'CheckBox_ManualTrig
        '
        Me.CheckBox_ManualTrig.AutoSize = True
        Me.CheckBox_ManualTrig.Location = New System.Drawing.Point(9, 24)
        Me.CheckBox_ManualTrig.Name = "CheckBox_ManualTrig"
        Me.CheckBox_ManualTrig.Size = New System.Drawing.Size(151, 17)
        Me.CheckBox_ManualTrig.TabIndex = 21
        Me.CheckBox_ManualTrig.Text = "Manual Trig before polling "
        Me.CheckBox_ManualTrig.UseVisualStyleBackColor = True
        '
        'GroupBox_DisturbanceEvaluation
        '
        Me.GroupBox_DisturbanceEvaluation.Controls.Add(Me.CheckBox_Other)
        Me.GroupBox_DisturbanceEvaluation.Controls.Add(Me.CheckBox_Wavewin)
        Me.GroupBox_DisturbanceEvaluation.Controls.Add(Me.CheckBox_WinEve)
        Me.GroupBox_DisturbanceEvaluation.Controls.Add(Me.CheckBox_Reval)
        Me.GroupBox_DisturbanceEvaluation.Controls.Add(Me.Button_OpenDisturbanceEvaluationProgram)
        Me.GroupBox_DisturbanceEvaluation.Controls.Add(Me.txtDisturbanceEvaluationProgram)
        Me.GroupBox_DisturbanceEvaluation.Controls.Add(Me.Label1)
        Me.GroupBox_DisturbanceEvaluation.Location = New System.Drawing.Point(12, 314)
        Me.GroupBox_DisturbanceEvaluation.Name = "GroupBox_DisturbanceEvaluation"
        Me.GroupBox_DisturbanceEvaluation.Size = New System.Drawing.Size(266, 85)
        Me.GroupBox_DisturbanceEvaluation.TabIndex = 20
        Me.GroupBox_DisturbanceEvaluation.TabStop = False
        Me.GroupBox_DisturbanceEvaluation.Text = "Disturbance Evaluation"
        '
        'CheckBox_Other
        '
        Me.CheckBox_Other.AutoSize = True
        Me.CheckBox_Other.Location = New System.Drawing.Point(207, 57)
        Me.CheckBox_Other.Name = "CheckBox_Other"
        Me.CheckBox_Other.Size = New System.Drawing.Size(52, 17)
        Me.CheckBox_Other.TabIndex = 6
        Me.CheckBox_Other.Text = "Other"
        Me.CheckBox_Other.UseVisualStyleBackColor = True
        '
        'CheckBox_Wavewin
        '
        Me.CheckBox_Wavewin.AutoSize = True
        Me.CheckBox_Wavewin.Location = New System.Drawing.Point(130, 57)
        Me.CheckBox_Wavewin.Name = "CheckBox_Wavewin"
        Me.CheckBox_Wavewin.Size = New System.Drawing.Size(74, 17)
        Me.CheckBox_Wavewin.TabIndex = 5
        Me.CheckBox_Wavewin.Text = "WaveWin"
        Me.CheckBox_Wavewin.UseVisualStyleBackColor = True
        '
        'CheckBox_WinEve
        '
        Me.CheckBox_WinEve.AutoSize = True
        Me.CheckBox_WinEve.Location = New System.Drawing.Point(65, 57)
        Me.CheckBox_WinEve.Name = "CheckBox_WinEve"
        Me.CheckBox_WinEve.Size = New System.Drawing.Size(64, 17)
        Me.CheckBox_WinEve.TabIndex = 4
        Me.CheckBox_WinEve.Text = "WinEve"
        Me.CheckBox_WinEve.UseVisualStyleBackColor = True
        '
        'CheckBox_Reval
        '
        Me.CheckBox_Reval.AutoSize = True
        Me.CheckBox_Reval.Location = New System.Drawing.Point(8, 57)
        Me.CheckBox_Reval.Name = "CheckBox_Reval"
        Me.CheckBox_Reval.Size = New System.Drawing.Size(54, 17)
        Me.CheckBox_Reval.TabIndex = 3
        Me.CheckBox_Reval.Text = "Reval"
        Me.CheckBox_Reval.UseVisualStyleBackColor = True
        '
        'Button_OpenDisturbanceEvaluationProgram
        '
        Me.Button_OpenDisturbanceEvaluationProgram.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_OpenDisturbanceEvaluationProgram.Location = New System.Drawing.Point(216, 23)
        Me.Button_OpenDisturbanceEvaluationProgram.Name = "Button_OpenDisturbanceEvaluationProgram"
        Me.Button_OpenDisturbanceEvaluationProgram.Size = New System.Drawing.Size(37, 20)
        Me.Button_OpenDisturbanceEvaluationProgram.TabIndex = 2
        Me.Button_OpenDisturbanceEvaluationProgram.Text = ". . ."
        Me.Button_OpenDisturbanceEvaluationProgram.UseVisualStyleBackColor = True
        '
        'txtDisturbanceEvaluationProgram
        '
        Me.txtDisturbanceEvaluationProgram.Location = New System.Drawing.Point(58, 24)
        Me.txtDisturbanceEvaluationProgram.Name = "txtDisturbanceEvaluationProgram"
        Me.txtDisturbanceEvaluationProgram.Size = New System.Drawing.Size(148, 20)
        Me.txtDisturbanceEvaluationProgram.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Program:"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'GroupBox_FilelFunctions
        '
        Me.GroupBox_FilelFunctions.Controls.Add(Me.CheckBox_DeleteCffFile)
        Me.GroupBox_FilelFunctions.Controls.Add(Me.CheckBox_SplitCffFile)
        Me.GroupBox_FilelFunctions.Controls.Add(Me.CheckBox_CreateRioFile)
        Me.GroupBox_FilelFunctions.Controls.Add(Me.CheckBox_ConvertRevalFiles)
        Me.GroupBox_FilelFunctions.Controls.Add(Me.CheckBox_DeleteDrecFile)
        Me.GroupBox_FilelFunctions.Controls.Add(Me.RadioButton_ComtradeBinFormat)
        Me.GroupBox_FilelFunctions.Controls.Add(Me.RadioButton_ComtradeAsciiFormat)
        Me.GroupBox_FilelFunctions.Controls.Add(Me.CheckBox_ExtendedFileNames)
        Me.GroupBox_FilelFunctions.Location = New System.Drawing.Point(290, 18)
        Me.GroupBox_FilelFunctions.Name = "GroupBox_FilelFunctions"
        Me.GroupBox_FilelFunctions.Size = New System.Drawing.Size(266, 174)
        Me.GroupBox_FilelFunctions.TabIndex = 22
        Me.GroupBox_FilelFunctions.TabStop = False
        Me.GroupBox_FilelFunctions.Text = " File Functions for Station Server"
        '
        'CheckBox_SplitCffFile
        '
        Me.CheckBox_SplitCffFile.AutoSize = True
        Me.CheckBox_SplitCffFile.Location = New System.Drawing.Point(7, 132)
        Me.CheckBox_SplitCffFile.Name = "CheckBox_SplitCffFile"
        Me.CheckBox_SplitCffFile.Size = New System.Drawing.Size(144, 17)
        Me.CheckBox_SplitCffFile.TabIndex = 30
        Me.CheckBox_SplitCffFile.Text = "Split CFF File after polling"
        Me.CheckBox_SplitCffFile.UseVisualStyleBackColor = True
        '
        'CheckBox_CreateRioFile
        '
        Me.CheckBox_CreateRioFile.AutoSize = True
        Me.CheckBox_CreateRioFile.Location = New System.Drawing.Point(7, 114)
        Me.CheckBox_CreateRioFile.Name = "CheckBox_CreateRioFile"
        Me.CheckBox_CreateRioFile.Size = New System.Drawing.Size(152, 17)
        Me.CheckBox_CreateRioFile.TabIndex = 29
        Me.CheckBox_CreateRioFile.Text = "Create Rio File after polling"
        Me.CheckBox_CreateRioFile.UseVisualStyleBackColor = True
        '
        'CheckBox_ConvertRevalFiles
        '
        Me.CheckBox_ConvertRevalFiles.AutoSize = True
        Me.CheckBox_ConvertRevalFiles.Location = New System.Drawing.Point(7, 96)
        Me.CheckBox_ConvertRevalFiles.Name = "CheckBox_ConvertRevalFiles"
        Me.CheckBox_ConvertRevalFiles.Size = New System.Drawing.Size(208, 17)
        Me.CheckBox_ConvertRevalFiles.TabIndex = 28
        Me.CheckBox_ConvertRevalFiles.Text = "Convert Reval Files to Comtrade  (500)"
        Me.CheckBox_ConvertRevalFiles.UseVisualStyleBackColor = True
        '
        'CheckBox_DeleteDrecFile
        '
        Me.CheckBox_DeleteDrecFile.AutoSize = True
        Me.CheckBox_DeleteDrecFile.Location = New System.Drawing.Point(7, 62)
        Me.CheckBox_DeleteDrecFile.Name = "CheckBox_DeleteDrecFile"
        Me.CheckBox_DeleteDrecFile.Size = New System.Drawing.Size(151, 17)
        Me.CheckBox_DeleteDrecFile.TabIndex = 26
        Me.CheckBox_DeleteDrecFile.Text = "Delete Zip File after polling"
        Me.CheckBox_DeleteDrecFile.UseVisualStyleBackColor = True
        '
        'RadioButton_ComtradeBinFormat
        '
        Me.RadioButton_ComtradeBinFormat.AutoSize = True
        Me.RadioButton_ComtradeBinFormat.Location = New System.Drawing.Point(7, 37)
        Me.RadioButton_ComtradeBinFormat.Name = "RadioButton_ComtradeBinFormat"
        Me.RadioButton_ComtradeBinFormat.Size = New System.Drawing.Size(137, 17)
        Me.RadioButton_ComtradeBinFormat.TabIndex = 24
        Me.RadioButton_ComtradeBinFormat.TabStop = True
        Me.RadioButton_ComtradeBinFormat.Text = "Comtrade Binary Format"
        Me.RadioButton_ComtradeBinFormat.UseVisualStyleBackColor = True
        '
        'RadioButton_ComtradeAsciiFormat
        '
        Me.RadioButton_ComtradeAsciiFormat.AutoSize = True
        Me.RadioButton_ComtradeAsciiFormat.Location = New System.Drawing.Point(7, 20)
        Me.RadioButton_ComtradeAsciiFormat.Name = "RadioButton_ComtradeAsciiFormat"
        Me.RadioButton_ComtradeAsciiFormat.Size = New System.Drawing.Size(135, 17)
        Me.RadioButton_ComtradeAsciiFormat.TabIndex = 23
        Me.RadioButton_ComtradeAsciiFormat.TabStop = True
        Me.RadioButton_ComtradeAsciiFormat.Text = "Comtrade ASCII Format"
        Me.RadioButton_ComtradeAsciiFormat.UseVisualStyleBackColor = True
        '
        'CheckBox_ExtendedFileNames
        '
        Me.CheckBox_ExtendedFileNames.AutoSize = True
        Me.CheckBox_ExtendedFileNames.Location = New System.Drawing.Point(7, 79)
        Me.CheckBox_ExtendedFileNames.Name = "CheckBox_ExtendedFileNames"
        Me.CheckBox_ExtendedFileNames.Size = New System.Drawing.Size(126, 17)
        Me.CheckBox_ExtendedFileNames.TabIndex = 22
        Me.CheckBox_ExtendedFileNames.Text = "Extended File Names"
        Me.CheckBox_ExtendedFileNames.UseVisualStyleBackColor = True
        '
        'GroupBox_StationFunctions
        '
        Me.GroupBox_StationFunctions.Controls.Add(Me.Button_IpAddress)
        Me.GroupBox_StationFunctions.Controls.Add(Me.TextBox_LanIpAddress)
        Me.GroupBox_StationFunctions.Controls.Add(Me.Label3)
        Me.GroupBox_StationFunctions.Controls.Add(Me.TextBox_WanIpAddress)
        Me.GroupBox_StationFunctions.Controls.Add(Me.Label2)
        Me.GroupBox_StationFunctions.Controls.Add(Me.Label6)
        Me.GroupBox_StationFunctions.Controls.Add(Me.TextBox_StationName)
        Me.GroupBox_StationFunctions.Location = New System.Drawing.Point(290, 303)
        Me.GroupBox_StationFunctions.Name = "GroupBox_StationFunctions"
        Me.GroupBox_StationFunctions.Size = New System.Drawing.Size(266, 147)
        Me.GroupBox_StationFunctions.TabIndex = 25
        Me.GroupBox_StationFunctions.TabStop = False
        Me.GroupBox_StationFunctions.Text = "Station Data"
        '
        'Button_IpAddress
        '
        Me.Button_IpAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_IpAddress.Location = New System.Drawing.Point(155, 110)
        Me.Button_IpAddress.Name = "Button_IpAddress"
        Me.Button_IpAddress.Size = New System.Drawing.Size(100, 25)
        Me.Button_IpAddress.TabIndex = 46
        Me.Button_IpAddress.Text = "Check IP Address"
        Me.Button_IpAddress.UseVisualStyleBackColor = True
        '
        'TextBox_LanIpAddress
        '
        Me.TextBox_LanIpAddress.Location = New System.Drawing.Point(95, 76)
        Me.TextBox_LanIpAddress.Name = "TextBox_LanIpAddress"
        Me.TextBox_LanIpAddress.Size = New System.Drawing.Size(160, 20)
        Me.TextBox_LanIpAddress.TabIndex = 45
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 79)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 13)
        Me.Label3.TabIndex = 44
        Me.Label3.Text = "LAN IP Address:"
        '
        'TextBox_WanIpAddress
        '
        Me.TextBox_WanIpAddress.Location = New System.Drawing.Point(95, 51)
        Me.TextBox_WanIpAddress.Name = "TextBox_WanIpAddress"
        Me.TextBox_WanIpAddress.Size = New System.Drawing.Size(160, 20)
        Me.TextBox_WanIpAddress.TabIndex = 43
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 13)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "WAN IP Address:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(4, 30)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(74, 13)
        Me.Label6.TabIndex = 36
        Me.Label6.Text = "Station Name:"
        '
        'TextBox_StationName
        '
        Me.TextBox_StationName.Location = New System.Drawing.Point(95, 27)
        Me.TextBox_StationName.Name = "TextBox_StationName"
        Me.TextBox_StationName.Size = New System.Drawing.Size(160, 20)
        Me.TextBox_StationName.TabIndex = 35
        '
        'GroupBox_RunningMode
        '
        Me.GroupBox_RunningMode.Controls.Add(Me.RadioButton_StationClientMode)
        Me.GroupBox_RunningMode.Controls.Add(Me.RadioButton_StationServerMode)
        Me.GroupBox_RunningMode.Controls.Add(Me.RadioButton_CentralWebMode)
        Me.GroupBox_RunningMode.Controls.Add(Me.RadioButton_CentralFTPMode)
        Me.GroupBox_RunningMode.Location = New System.Drawing.Point(290, 198)
        Me.GroupBox_RunningMode.Name = "GroupBox_RunningMode"
        Me.GroupBox_RunningMode.Size = New System.Drawing.Size(266, 98)
        Me.GroupBox_RunningMode.TabIndex = 26
        Me.GroupBox_RunningMode.TabStop = False
        Me.GroupBox_RunningMode.Text = "Running Mode"
        '
        'RadioButton_StationClientMode
        '
        Me.RadioButton_StationClientMode.AutoSize = True
        Me.RadioButton_StationClientMode.Location = New System.Drawing.Point(7, 58)
        Me.RadioButton_StationClientMode.Name = "RadioButton_StationClientMode"
        Me.RadioButton_StationClientMode.Size = New System.Drawing.Size(87, 17)
        Me.RadioButton_StationClientMode.TabIndex = 45
        Me.RadioButton_StationClientMode.TabStop = True
        Me.RadioButton_StationClientMode.Text = "Station Client"
        Me.RadioButton_StationClientMode.UseVisualStyleBackColor = True
        '
        'RadioButton_StationServerMode
        '
        Me.RadioButton_StationServerMode.AutoSize = True
        Me.RadioButton_StationServerMode.Location = New System.Drawing.Point(7, 75)
        Me.RadioButton_StationServerMode.Name = "RadioButton_StationServerMode"
        Me.RadioButton_StationServerMode.Size = New System.Drawing.Size(92, 17)
        Me.RadioButton_StationServerMode.TabIndex = 44
        Me.RadioButton_StationServerMode.TabStop = True
        Me.RadioButton_StationServerMode.Text = "Station Server"
        Me.RadioButton_StationServerMode.UseVisualStyleBackColor = True
        '
        'RadioButton_CentralWebMode
        '
        Me.RadioButton_CentralWebMode.AutoSize = True
        Me.RadioButton_CentralWebMode.Location = New System.Drawing.Point(7, 41)
        Me.RadioButton_CentralWebMode.Name = "RadioButton_CentralWebMode"
        Me.RadioButton_CentralWebMode.Size = New System.Drawing.Size(113, 17)
        Me.RadioButton_CentralWebMode.TabIndex = 43
        Me.RadioButton_CentralWebMode.TabStop = True
        Me.RadioButton_CentralWebMode.Text = "Central Web Client"
        Me.RadioButton_CentralWebMode.UseVisualStyleBackColor = True
        '
        'RadioButton_CentralFTPMode
        '
        Me.RadioButton_CentralFTPMode.AutoSize = True
        Me.RadioButton_CentralFTPMode.Location = New System.Drawing.Point(7, 24)
        Me.RadioButton_CentralFTPMode.Name = "RadioButton_CentralFTPMode"
        Me.RadioButton_CentralFTPMode.Size = New System.Drawing.Size(110, 17)
        Me.RadioButton_CentralFTPMode.TabIndex = 42
        Me.RadioButton_CentralFTPMode.TabStop = True
        Me.RadioButton_CentralFTPMode.Text = "Central FTP Client"
        Me.RadioButton_CentralFTPMode.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.NumericUpDown_Restart)
        Me.GroupBox1.Controls.Add(Me.CheckBox_AutoStart)
        Me.GroupBox1.Location = New System.Drawing.Point(290, 455)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(266, 82)
        Me.GroupBox1.TabIndex = 27
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Autostart"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(160, 50)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(89, 13)
        Me.Label7.TabIndex = 25
        Me.Label7.Text = "TCP connections"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(114, 13)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "Restart DAP 640 after "
        '
        'NumericUpDown_Restart
        '
        Me.NumericUpDown_Restart.Location = New System.Drawing.Point(118, 48)
        Me.NumericUpDown_Restart.Name = "NumericUpDown_Restart"
        Me.NumericUpDown_Restart.Size = New System.Drawing.Size(40, 20)
        Me.NumericUpDown_Restart.TabIndex = 23
        '
        'CheckBox_AutoStart
        '
        Me.CheckBox_AutoStart.AutoSize = True
        Me.CheckBox_AutoStart.Location = New System.Drawing.Point(6, 24)
        Me.CheckBox_AutoStart.Name = "CheckBox_AutoStart"
        Me.CheckBox_AutoStart.Size = New System.Drawing.Size(179, 17)
        Me.CheckBox_AutoStart.TabIndex = 22
        Me.CheckBox_AutoStart.Text = "Start DAP 640 at system start up"
        Me.CheckBox_AutoStart.UseVisualStyleBackColor = True
        '
        'CheckBox_DeleteCffFile
        '
        Me.CheckBox_DeleteCffFile.AutoSize = True
        Me.CheckBox_DeleteCffFile.Location = New System.Drawing.Point(7, 150)
        Me.CheckBox_DeleteCffFile.Name = "CheckBox_DeleteCffFile"
        Me.CheckBox_DeleteCffFile.Size = New System.Drawing.Size(160, 17)
        Me.CheckBox_DeleteCffFile.TabIndex = 31
        Me.CheckBox_DeleteCffFile.Text = "Delete CFF File after splitting"
        Me.CheckBox_DeleteCffFile.UseVisualStyleBackColor = True
        '
        'GeneralSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(568, 585)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox_RunningMode)
        Me.Controls.Add(Me.GroupBox_AutoFunctions)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox_ExternalProgram)
        Me.Controls.Add(Me.Button_OK)
        Me.Controls.Add(Me.GroupBox_FilelFunctions)
        Me.Controls.Add(Me.GroupBox_DisturbanceRecorderFunctions)
        Me.Controls.Add(Me.GroupBox_StationFunctions)
        Me.Controls.Add(Me.GroupBox_DisturbanceEvaluation)
        Me.Controls.Add(Me.Button_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "GeneralSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "General Settings"
        Me.GroupBox_ExternalProgram.ResumeLayout(False)
        Me.GroupBox_ExternalProgram.PerformLayout()
        Me.ContextMenuStrip_ExtendedPrograms.ResumeLayout(False)
        Me.GroupBox_AutoFunctions.ResumeLayout(False)
        Me.GroupBox_AutoFunctions.PerformLayout()
        Me.GroupBox_DisturbanceRecorderFunctions.ResumeLayout(False)
        Me.GroupBox_DisturbanceRecorderFunctions.PerformLayout()
        Me.GroupBox_DisturbanceEvaluation.ResumeLayout(False)
        Me.GroupBox_DisturbanceEvaluation.PerformLayout()
        Me.GroupBox_FilelFunctions.ResumeLayout(False)
        Me.GroupBox_FilelFunctions.PerformLayout()
        Me.GroupBox_StationFunctions.ResumeLayout(False)
        Me.GroupBox_StationFunctions.PerformLayout()
        Me.GroupBox_RunningMode.ResumeLayout(False)
        Me.GroupBox_RunningMode.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.NumericUpDown_Restart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox_ExternalProgram As System.Windows.Forms.GroupBox
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox_AutoFunctions As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton_DisturbanceDownload As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_ExternalProgram As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_RTDS As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox_DisturbanceRecorderFunctions As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox_ClearRecordings As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_ManualTrig As System.Windows.Forms.CheckBox
    Friend WithEvents Label_Periodicity As System.Windows.Forms.Label
    Friend WithEvents txtPeriodicity As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox_DisturbanceEvaluation As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox_Reval As System.Windows.Forms.CheckBox
    Friend WithEvents Button_OpenDisturbanceEvaluationProgram As System.Windows.Forms.Button
    Friend WithEvents txtDisturbanceEvaluationProgram As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents GroupBox_FilelFunctions As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox_ExtendedFileNames As System.Windows.Forms.CheckBox
    Friend WithEvents Button_OpenProgramPath As System.Windows.Forms.Button
    Friend WithEvents RadioButton_ComtradeBinFormat As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_ComtradeAsciiFormat As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox_DeleteDrecFile As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_WinEve As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Wavewin As System.Windows.Forms.CheckBox
    Friend WithEvents Label_StartTime As System.Windows.Forms.Label
    Friend WithEvents ComboBox_StartTime As System.Windows.Forms.ComboBox
    Friend WithEvents ContextMenuStrip_ExtendedPrograms As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RemoveFromListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListView_ExternalProgram As System.Windows.Forms.ListView
    Friend WithEvents CheckBox_ConvertRevalFiles As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Other As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox_StationFunctions As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox_StationName As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_WanIpAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox_LanIpAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button_IpAddress As System.Windows.Forms.Button
    Friend WithEvents GroupBox_RunningMode As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton_StationServerMode As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_CentralWebMode As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_CentralFTPMode As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_StationClientMode As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox_AutoStart As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Argument As System.Windows.Forms.TextBox
    Friend WithEvents Button_AddArgument As System.Windows.Forms.Button
    Friend WithEvents NumericUpDown_Restart As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CheckBox_CreateRioFile As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_SplitCffFile As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_DeleteCffFile As System.Windows.Forms.CheckBox
End Class
