Partial Class RelayCharacteristic
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        '
        'Label_NumericUpDown_Harmonics
        '
        Me.Label_NumericUpDown_Harmonics.Location = New System.Drawing.Point(112, 429)
        Me.Label_NumericUpDown_Harmonics.Name = "Label_NumericUpDown_Harmonics"
        Me.Label_NumericUpDown_Harmonics.Size = New System.Drawing.Size(18, 13)
        Me.Label_NumericUpDown_Harmonics.TabIndex = 132
        Me.Label_NumericUpDown_Harmonics.Text = "H:"
        '
        'NumericUpDown_Harmonics
        '
        Me.NumericUpDown_Harmonics.Location = New System.Drawing.Point(130, 425)
        Me.NumericUpDown_Harmonics.Name = "NumericUpDown_Harmonics"
        Me.NumericUpDown_Harmonics.Size = New System.Drawing.Size(33, 20)
        Me.NumericUpDown_Harmonics.TabIndex = 131
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Location = New System.Drawing.Point(127, 276)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(65, 13)
        Me.Label111.TabIndex = 130
        Me.Label111.Text = "View Points:"
        '
        'CheckBox_ViewPointsDFT
        '
        Me.CheckBox_ViewPointsDFT.AutoSize = True
        Me.CheckBox_ViewPointsDFT.Location = New System.Drawing.Point(192, 275)
        Me.CheckBox_ViewPointsDFT.Name = "CheckBox_ViewPointsDFT"
        Me.CheckBox_ViewPointsDFT.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_ViewPointsDFT.TabIndex = 129
        Me.CheckBox_ViewPointsDFT.UseVisualStyleBackColor = True
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Location = New System.Drawing.Point(55, 276)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(48, 13)
        Me.Label115.TabIndex = 128
        Me.Label115.Text = "Plot U+I:"
        '
        'CheckBox_PlotBothUIDFT
        '
        Me.CheckBox_PlotBothUIDFT.AutoSize = True
        Me.CheckBox_PlotBothUIDFT.Location = New System.Drawing.Point(103, 275)
        Me.CheckBox_PlotBothUIDFT.Name = "CheckBox_PlotBothUIDFT"
        Me.CheckBox_PlotBothUIDFT.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_PlotBothUIDFT.TabIndex = 127
        Me.CheckBox_PlotBothUIDFT.UseVisualStyleBackColor = True
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Location = New System.Drawing.Point(6, 276)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(28, 13)
        Me.Label116.TabIndex = 126
        Me.Label116.Text = "Plot:"
        '
        'CheckBox_PlotVoltageCurrentSamplesDFTTime
        '
        Me.CheckBox_PlotVoltageCurrentSamplesDFTTime.AutoSize = True
        Me.CheckBox_PlotVoltageCurrentSamplesDFTTime.Location = New System.Drawing.Point(34, 275)
        Me.CheckBox_PlotVoltageCurrentSamplesDFTTime.Name = "CheckBox_PlotVoltageCurrentSamplesDFTTime"
        Me.CheckBox_PlotVoltageCurrentSamplesDFTTime.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_PlotVoltageCurrentSamplesDFTTime.TabIndex = 125
        Me.CheckBox_PlotVoltageCurrentSamplesDFTTime.UseVisualStyleBackColor = True
        '
        'ListView_VoltageCurrentSamplesDFTTime
        '
        Me.ListView_VoltageCurrentSamplesDFTTime.BackColor = System.Drawing.SystemColors.Control
        Me.ListView_VoltageCurrentSamplesDFTTime.ContextMenuStrip = Me.ContextMenuStrip_PlotSamples
        Me.ListView_VoltageCurrentSamplesDFTTime.FullRowSelect = True
        Me.ListView_VoltageCurrentSamplesDFTTime.Location = New System.Drawing.Point(8, 291)
        Me.ListView_VoltageCurrentSamplesDFTTime.Name = "ListView_VoltageCurrentSamplesDFTTime"
        Me.ListView_VoltageCurrentSamplesDFTTime.Size = New System.Drawing.Size(200, 197)
        Me.ListView_VoltageCurrentSamplesDFTTime.TabIndex = 124
        Me.ListView_VoltageCurrentSamplesDFTTime.UseCompatibleStateImageBehavior = False
        '
        'ContextMenuStrip_PlotSamples
        '
        Me.ContextMenuStrip_PlotSamples.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlotSamplesToolStripMenuItem, Me.PlotSelectedSampleToolStripMenuItem})
        Me.ContextMenuStrip_PlotSamples.Name = "ContextMenuStrip_PlotSamples"
        Me.ContextMenuStrip_PlotSamples.Size = New System.Drawing.Size(184, 48)
        '
        'PlotSamplesToolStripMenuItem
        '
        Me.PlotSamplesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Samples5ToolStripMenuItem, Me.Samples10ToolStripMenuItem, Me.Samples15ToolStripMenuItem, Me.SamplesTool20StripMenuItem, Me.SamplesTool25StripMenuItem, Me.SamplesTool30StripMenuItem, Me.SamplesTool35StripMenuItem, Me.SamplesTool40StripMenuItem, Me.SamplesTool45StripMenuItem, Me.SamplesTool50StripMenuItem, Me.SamplesTool55StripMenuItem, Me.SamplesTool60StripMenuItem})
        Me.PlotSamplesToolStripMenuItem.Name = "PlotSamplesToolStripMenuItem"
        Me.PlotSamplesToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.PlotSamplesToolStripMenuItem.Text = "Plot Samples"
        '
        'Samples5ToolStripMenuItem
        '
        Me.Samples5ToolStripMenuItem.Name = "Samples5ToolStripMenuItem"
        Me.Samples5ToolStripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.Samples5ToolStripMenuItem.Text = "0 - 5"
        '
        'Samples10ToolStripMenuItem
        '
        Me.Samples10ToolStripMenuItem.Name = "Samples10ToolStripMenuItem"
        Me.Samples10ToolStripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.Samples10ToolStripMenuItem.Text = "0 - 10"
        '
        'Samples15ToolStripMenuItem
        '
        Me.Samples15ToolStripMenuItem.Name = "Samples15ToolStripMenuItem"
        Me.Samples15ToolStripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.Samples15ToolStripMenuItem.Text = "0 - 15"
        '
        'SamplesTool20StripMenuItem
        '
        Me.SamplesTool20StripMenuItem.Name = "SamplesTool20StripMenuItem"
        Me.SamplesTool20StripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.SamplesTool20StripMenuItem.Text = "0 - 20"
        '
        'SamplesTool25StripMenuItem
        '
        Me.SamplesTool25StripMenuItem.Name = "SamplesTool25StripMenuItem"
        Me.SamplesTool25StripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.SamplesTool25StripMenuItem.Text = "0 - 25"
        '
        'SamplesTool30StripMenuItem
        '
        Me.SamplesTool30StripMenuItem.Name = "SamplesTool30StripMenuItem"
        Me.SamplesTool30StripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.SamplesTool30StripMenuItem.Text = "0 - 30"
        '
        'SamplesTool35StripMenuItem
        '
        Me.SamplesTool35StripMenuItem.Name = "SamplesTool35StripMenuItem"
        Me.SamplesTool35StripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.SamplesTool35StripMenuItem.Text = "0 - 35"
        '
        'SamplesTool40StripMenuItem
        '
        Me.SamplesTool40StripMenuItem.Name = "SamplesTool40StripMenuItem"
        Me.SamplesTool40StripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.SamplesTool40StripMenuItem.Text = "0 - 40"
        '
        'SamplesTool45StripMenuItem
        '
        Me.SamplesTool45StripMenuItem.Name = "SamplesTool45StripMenuItem"
        Me.SamplesTool45StripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.SamplesTool45StripMenuItem.Text = "0 - 45"
        '
        'SamplesTool50StripMenuItem
        '
        Me.SamplesTool50StripMenuItem.Name = "SamplesTool50StripMenuItem"
        Me.SamplesTool50StripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.SamplesTool50StripMenuItem.Text = "0 - 50"
        '
        'SamplesTool55StripMenuItem
        '
        Me.SamplesTool55StripMenuItem.Name = "SamplesTool55StripMenuItem"
        Me.SamplesTool55StripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.SamplesTool55StripMenuItem.Text = "0 - 55"
        '
        'SamplesTool60StripMenuItem
        '
        Me.SamplesTool60StripMenuItem.Name = "SamplesTool60StripMenuItem"
        Me.SamplesTool60StripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.SamplesTool60StripMenuItem.Text = "0 - 60"
        '
        'PlotSelectedSampleToolStripMenuItem
        '
        Me.PlotSelectedSampleToolStripMenuItem.Name = "PlotSelectedSampleToolStripMenuItem"
        Me.PlotSelectedSampleToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.PlotSelectedSampleToolStripMenuItem.Text = "Plot selected Sample"
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Location = New System.Drawing.Point(126, 32)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(65, 13)
        Me.Label93.TabIndex = 123
        Me.Label93.Text = "View Points:"
        '
        'CheckBox_ViewPoints
        '
        Me.CheckBox_ViewPoints.AutoSize = True
        Me.CheckBox_ViewPoints.Location = New System.Drawing.Point(191, 31)
        Me.CheckBox_ViewPoints.Name = "CheckBox_ViewPoints"
        Me.CheckBox_ViewPoints.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_ViewPoints.TabIndex = 122
        Me.CheckBox_ViewPoints.UseVisualStyleBackColor = True
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Location = New System.Drawing.Point(54, 32)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(48, 13)
        Me.Label97.TabIndex = 121
        Me.Label97.Text = "Plot U+I:"
        '
        'CheckBox_PlotBothUI
        '
        Me.CheckBox_PlotBothUI.AutoSize = True
        Me.CheckBox_PlotBothUI.Location = New System.Drawing.Point(102, 31)
        Me.CheckBox_PlotBothUI.Name = "CheckBox_PlotBothUI"
        Me.CheckBox_PlotBothUI.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_PlotBothUI.TabIndex = 120
        Me.CheckBox_PlotBothUI.UseVisualStyleBackColor = True
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(5, 32)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(28, 13)
        Me.Label91.TabIndex = 115
        Me.Label91.Text = "Plot:"
        '
        'CheckBox_PlotVoltageCurrentSamplesTime
        '
        Me.CheckBox_PlotVoltageCurrentSamplesTime.AutoSize = True
        Me.CheckBox_PlotVoltageCurrentSamplesTime.Location = New System.Drawing.Point(33, 31)
        Me.CheckBox_PlotVoltageCurrentSamplesTime.Name = "CheckBox_PlotVoltageCurrentSamplesTime"
        Me.CheckBox_PlotVoltageCurrentSamplesTime.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_PlotVoltageCurrentSamplesTime.TabIndex = 114
        Me.CheckBox_PlotVoltageCurrentSamplesTime.UseVisualStyleBackColor = True
        '
        'ListView_VoltageCurrentSamplesTime
        '
        Me.ListView_VoltageCurrentSamplesTime.BackColor = System.Drawing.SystemColors.Control
        Me.ListView_VoltageCurrentSamplesTime.ContextMenuStrip = Me.ContextMenuStrip_PlotSamples
        Me.ListView_VoltageCurrentSamplesTime.FullRowSelect = True
        Me.ListView_VoltageCurrentSamplesTime.Location = New System.Drawing.Point(7, 47)
        Me.ListView_VoltageCurrentSamplesTime.Name = "ListView_VoltageCurrentSamplesTime"
        Me.ListView_VoltageCurrentSamplesTime.Size = New System.Drawing.Size(200, 197)
        Me.ListView_VoltageCurrentSamplesTime.TabIndex = 2
        Me.ListView_VoltageCurrentSamplesTime.UseCompatibleStateImageBehavior = False
        '
        'TabPage_RMS
        '
        Me.TabPage_RMS.BackColor = System.Drawing.Color.Transparent
        Me.TabPage_RMS.Controls.Add(Me.GroupBox22)
        Me.TabPage_RMS.Controls.Add(Me.Label_OperationStatusRMS)
        Me.TabPage_RMS.Controls.Add(Me.CheckBox_CheckOperationRMS)
        Me.TabPage_RMS.Controls.Add(Me.Label86)
        Me.TabPage_RMS.Controls.Add(Me.Label95)
        Me.TabPage_RMS.Controls.Add(Me.ListView_OperationStatusRMS)
        Me.TabPage_RMS.Controls.Add(Me.Label89)
        Me.TabPage_RMS.Controls.Add(Me.Label_FaultImpedanceLoopRMS)
        Me.TabPage_RMS.Controls.Add(Me.ListView_TripSignals)
        Me.TabPage_RMS.Controls.Add(Me.Label92)
        Me.TabPage_RMS.Controls.Add(Me.Label90)
        Me.TabPage_RMS.Controls.Add(Me.Label88)
        Me.TabPage_RMS.Controls.Add(Me.ListView_VoltageCurrentRMS)
        Me.TabPage_RMS.Controls.Add(Me.ListView_ImpedanceRMS)
        Me.TabPage_RMS.Controls.Add(Me.CheckBox_PlotImpedanceValueRMS)
        Me.TabPage_RMS.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_RMS.Name = "TabPage_RMS"
        Me.TabPage_RMS.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_RMS.Size = New System.Drawing.Size(214, 522)
        Me.TabPage_RMS.TabIndex = 3
        Me.TabPage_RMS.Text = "Check of Operation RMS"
        Me.TabPage_RMS.UseVisualStyleBackColor = True
        '
        'GroupBox22
        '
        Me.GroupBox22.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox22.Controls.Add(Me.Label124)
        Me.GroupBox22.Controls.Add(Me.CheckBox_CalculateFaultLocationRMS)
        Me.GroupBox22.Location = New System.Drawing.Point(6, 340)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(200, 40)
        Me.GroupBox22.TabIndex = 147
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "Fault Location"
        '
        'Label124
        '
        Me.Label124.AutoSize = True
        Me.Label124.Location = New System.Drawing.Point(120, 17)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(54, 13)
        Me.Label124.TabIndex = 144
        Me.Label124.Text = "Calculate:"
        '
        'CheckBox_CalculateFaultLocationRMS
        '
        Me.CheckBox_CalculateFaultLocationRMS.AutoSize = True
        Me.CheckBox_CalculateFaultLocationRMS.Location = New System.Drawing.Point(175, 17)
        Me.CheckBox_CalculateFaultLocationRMS.Name = "CheckBox_CalculateFaultLocationRMS"
        Me.CheckBox_CalculateFaultLocationRMS.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_CalculateFaultLocationRMS.TabIndex = 145
        Me.CheckBox_CalculateFaultLocationRMS.UseVisualStyleBackColor = True
        '
        'Label_OperationStatusRMS
        '
        Me.Label_OperationStatusRMS.AutoSize = True
        Me.Label_OperationStatusRMS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_OperationStatusRMS.ForeColor = System.Drawing.Color.Blue
        Me.Label_OperationStatusRMS.Location = New System.Drawing.Point(56, 202)
        Me.Label_OperationStatusRMS.Name = "Label_OperationStatusRMS"
        Me.Label_OperationStatusRMS.Size = New System.Drawing.Size(45, 13)
        Me.Label_OperationStatusRMS.TabIndex = 146
        Me.Label_OperationStatusRMS.Text = "Label1"
        '
        'CheckBox_CheckOperationRMS
        '
        Me.CheckBox_CheckOperationRMS.AutoSize = True
        Me.CheckBox_CheckOperationRMS.Location = New System.Drawing.Point(192, 200)
        Me.CheckBox_CheckOperationRMS.Name = "CheckBox_CheckOperationRMS"
        Me.CheckBox_CheckOperationRMS.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_CheckOperationRMS.TabIndex = 142
        Me.CheckBox_CheckOperationRMS.UseVisualStyleBackColor = True
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(150, 201)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(41, 13)
        Me.Label86.TabIndex = 118
        Me.Label86.Text = "Check:"
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Location = New System.Drawing.Point(5, 201)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(56, 13)
        Me.Label95.TabIndex = 117
        Me.Label95.Text = "Operation:"
        '
        'ListView_OperationStatusRMS
        '
        Me.ListView_OperationStatusRMS.BackColor = System.Drawing.SystemColors.Control
        Me.ListView_OperationStatusRMS.FullRowSelect = True
        Me.ListView_OperationStatusRMS.Location = New System.Drawing.Point(6, 216)
        Me.ListView_OperationStatusRMS.Name = "ListView_OperationStatusRMS"
        Me.ListView_OperationStatusRMS.Size = New System.Drawing.Size(200, 115)
        Me.ListView_OperationStatusRMS.TabIndex = 116
        Me.ListView_OperationStatusRMS.UseCompatibleStateImageBehavior = False
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(164, 113)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(28, 13)
        Me.Label89.TabIndex = 113
        Me.Label89.Text = "Plot:"
        '
        'Label_FaultImpedanceLoopRMS
        '
        Me.Label_FaultImpedanceLoopRMS.AutoSize = True
        Me.Label_FaultImpedanceLoopRMS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_FaultImpedanceLoopRMS.ForeColor = System.Drawing.Color.Blue
        Me.Label_FaultImpedanceLoopRMS.Location = New System.Drawing.Point(118, 113)
        Me.Label_FaultImpedanceLoopRMS.Name = "Label_FaultImpedanceLoopRMS"
        Me.Label_FaultImpedanceLoopRMS.Size = New System.Drawing.Size(45, 13)
        Me.Label_FaultImpedanceLoopRMS.TabIndex = 111
        Me.Label_FaultImpedanceLoopRMS.Text = "Label1"
        '
        'ListView_TripSignals
        '
        Me.ListView_TripSignals.BackColor = System.Drawing.SystemColors.Control
        Me.ListView_TripSignals.FullRowSelect = True
        Me.ListView_TripSignals.Location = New System.Drawing.Point(6, 401)
        Me.ListView_TripSignals.Name = "ListView_TripSignals"
        Me.ListView_TripSignals.Size = New System.Drawing.Size(200, 115)
        Me.ListView_TripSignals.TabIndex = 110
        Me.ListView_TripSignals.UseCompatibleStateImageBehavior = False
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(7, 9)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(184, 13)
        Me.Label92.TabIndex = 107
        Me.Label92.Text = "Prefault and fault Voltage and Current"
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Location = New System.Drawing.Point(6, 113)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(113, 13)
        Me.Label90.TabIndex = 105
        Me.Label90.Text = "Fault Impedance (p.u.)"
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Location = New System.Drawing.Point(6, 386)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(157, 13)
        Me.Label88.TabIndex = 103
        Me.Label88.Text = "Channel configured Trip Signals"
        '
        'ListView_VoltageCurrentRMS
        '
        Me.ListView_VoltageCurrentRMS.BackColor = System.Drawing.SystemColors.Control
        Me.ListView_VoltageCurrentRMS.CheckBoxes = True
        Me.ListView_VoltageCurrentRMS.FullRowSelect = True
        Me.ListView_VoltageCurrentRMS.Location = New System.Drawing.Point(7, 24)
        Me.ListView_VoltageCurrentRMS.Name = "ListView_VoltageCurrentRMS"
        Me.ListView_VoltageCurrentRMS.Size = New System.Drawing.Size(200, 80)
        Me.ListView_VoltageCurrentRMS.TabIndex = 99
        Me.ListView_VoltageCurrentRMS.UseCompatibleStateImageBehavior = False
        '
        'ListView_ImpedanceRMS
        '
        Me.ListView_ImpedanceRMS.BackColor = System.Drawing.SystemColors.Control
        Me.ListView_ImpedanceRMS.FullRowSelect = True
        Me.ListView_ImpedanceRMS.Location = New System.Drawing.Point(6, 128)
        Me.ListView_ImpedanceRMS.Name = "ListView_ImpedanceRMS"
        Me.ListView_ImpedanceRMS.Size = New System.Drawing.Size(200, 65)
        Me.ListView_ImpedanceRMS.TabIndex = 18
        Me.ListView_ImpedanceRMS.UseCompatibleStateImageBehavior = False
        '
        'CheckBox_PlotImpedanceValueRMS
        '
        Me.CheckBox_PlotImpedanceValueRMS.AutoSize = True
        Me.CheckBox_PlotImpedanceValueRMS.Location = New System.Drawing.Point(192, 112)
        Me.CheckBox_PlotImpedanceValueRMS.Name = "CheckBox_PlotImpedanceValueRMS"
        Me.CheckBox_PlotImpedanceValueRMS.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_PlotImpedanceValueRMS.TabIndex = 15
        Me.CheckBox_PlotImpedanceValueRMS.UseVisualStyleBackColor = True
        '
        'TabPage_DFT
        '
        Me.TabPage_DFT.Controls.Add(Me.Label128)
        Me.TabPage_DFT.Controls.Add(Me.Label127)
        Me.TabPage_DFT.Controls.Add(Me.ComboBox_OperationCriteria)
        Me.TabPage_DFT.Controls.Add(Me.Label_OperationStatusDFT)
        Me.TabPage_DFT.Controls.Add(Me.Label_OperationSample)
        Me.TabPage_DFT.Controls.Add(Me.Label_ViewSample)
        Me.TabPage_DFT.Controls.Add(Me.Label123)
        Me.TabPage_DFT.Controls.Add(Me.CheckBox_PlotCalculatedFaultLocationDFT)
        Me.TabPage_DFT.Controls.Add(Me.CheckBox_CalculateFaultLocationDFT)
        Me.TabPage_DFT.Controls.Add(Me.Label122)
        Me.TabPage_DFT.Controls.Add(Me.Label121)
        Me.TabPage_DFT.Controls.Add(Me.ListView_CalculatedFaultLocationDFT)
        Me.TabPage_DFT.Controls.Add(Me.Label_NumericUpDown_Samples_N)
        Me.TabPage_DFT.Controls.Add(Me.NumericUpDown_Samples_N)
        Me.TabPage_DFT.Controls.Add(Me.Label_NumericUpDown_Samples_M)
        Me.TabPage_DFT.Controls.Add(Me.NumericUpDown_Samples_M)
        Me.TabPage_DFT.Controls.Add(Me.Label_FaultImpedanceLoopDFT)
        Me.TabPage_DFT.Controls.Add(Me.Label114)
        Me.TabPage_DFT.Controls.Add(Me.Label112)
        Me.TabPage_DFT.Controls.Add(Me.CheckBox_CheckOperationDFT)
        Me.TabPage_DFT.Controls.Add(Me.Label106)
        Me.TabPage_DFT.Controls.Add(Me.Label110)
        Me.TabPage_DFT.Controls.Add(Me.ListView_OperationStatusDFT)
        Me.TabPage_DFT.Controls.Add(Me.Label107)
        Me.TabPage_DFT.Controls.Add(Me.CheckBox_PlotImpedanceSamplesDFT)
        Me.TabPage_DFT.Controls.Add(Me.Label108)
        Me.TabPage_DFT.Controls.Add(Me.CheckBox_PlotVoltageCurrentSamplesDFT)
        Me.TabPage_DFT.Controls.Add(Me.ListView_ImpedanceDFT)
        Me.TabPage_DFT.Controls.Add(Me.ListView_VoltageCurrentDFT)
        Me.TabPage_DFT.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_DFT.Name = "TabPage_DFT"
        Me.TabPage_DFT.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_DFT.Size = New System.Drawing.Size(214, 522)
        Me.TabPage_DFT.TabIndex = 6
        Me.TabPage_DFT.Text = "Check of Operation DFT"
        Me.TabPage_DFT.UseVisualStyleBackColor = True
        '
        'Label128
        '
        Me.Label128.AutoSize = True
        Me.Label128.Location = New System.Drawing.Point(139, 501)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(47, 13)
        Me.Label128.TabIndex = 162
        Me.Label128.Text = "Samples"
        '
        'Label127
        '
        Me.Label127.AutoSize = True
        Me.Label127.Location = New System.Drawing.Point(7, 501)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(91, 13)
        Me.Label127.TabIndex = 161
        Me.Label127.Text = "Operation Criteria:"
        '
        'ComboBox_OperationCriteria
        '
        Me.ComboBox_OperationCriteria.FormattingEnabled = True
        Me.ComboBox_OperationCriteria.Location = New System.Drawing.Point(98, 498)
        Me.ComboBox_OperationCriteria.Name = "ComboBox_OperationCriteria"
        Me.ComboBox_OperationCriteria.Size = New System.Drawing.Size(35, 21)
        Me.ComboBox_OperationCriteria.TabIndex = 160
        '
        'Label_OperationStatusDFT
        '
        Me.Label_OperationStatusDFT.AutoSize = True
        Me.Label_OperationStatusDFT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_OperationStatusDFT.ForeColor = System.Drawing.Color.Blue
        Me.Label_OperationStatusDFT.Location = New System.Drawing.Point(58, 247)
        Me.Label_OperationStatusDFT.Name = "Label_OperationStatusDFT"
        Me.Label_OperationStatusDFT.Size = New System.Drawing.Size(45, 13)
        Me.Label_OperationStatusDFT.TabIndex = 159
        Me.Label_OperationStatusDFT.Text = "Label1"
        '
        'Label_OperationSample
        '
        Me.Label_OperationSample.AutoSize = True
        Me.Label_OperationSample.Location = New System.Drawing.Point(107, 247)
        Me.Label_OperationSample.Name = "Label_OperationSample"
        Me.Label_OperationSample.Size = New System.Drawing.Size(19, 13)
        Me.Label_OperationSample.TabIndex = 158
        Me.Label_OperationSample.Text = "59"
        '
        'Label_ViewSample
        '
        Me.Label_ViewSample.AutoSize = True
        Me.Label_ViewSample.Location = New System.Drawing.Point(134, 247)
        Me.Label_ViewSample.Name = "Label_ViewSample"
        Me.Label_ViewSample.Size = New System.Drawing.Size(19, 13)
        Me.Label_ViewSample.TabIndex = 157
        Me.Label_ViewSample.Text = "60"
        '
        'Label123
        '
        Me.Label123.AutoSize = True
        Me.Label123.Location = New System.Drawing.Point(165, 383)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(28, 13)
        Me.Label123.TabIndex = 156
        Me.Label123.Text = "Plot:"
        '
        'CheckBox_PlotCalculatedFaultLocationDFT
        '
        Me.CheckBox_PlotCalculatedFaultLocationDFT.AutoSize = True
        Me.CheckBox_PlotCalculatedFaultLocationDFT.Location = New System.Drawing.Point(193, 382)
        Me.CheckBox_PlotCalculatedFaultLocationDFT.Name = "CheckBox_PlotCalculatedFaultLocationDFT"
        Me.CheckBox_PlotCalculatedFaultLocationDFT.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_PlotCalculatedFaultLocationDFT.TabIndex = 155
        Me.CheckBox_PlotCalculatedFaultLocationDFT.UseVisualStyleBackColor = True
        '
        'CheckBox_CalculateFaultLocationDFT
        '
        Me.CheckBox_CalculateFaultLocationDFT.AutoSize = True
        Me.CheckBox_CalculateFaultLocationDFT.Location = New System.Drawing.Point(146, 382)
        Me.CheckBox_CalculateFaultLocationDFT.Name = "CheckBox_CalculateFaultLocationDFT"
        Me.CheckBox_CalculateFaultLocationDFT.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_CalculateFaultLocationDFT.TabIndex = 154
        Me.CheckBox_CalculateFaultLocationDFT.UseVisualStyleBackColor = True
        '
        'Label122
        '
        Me.Label122.AutoSize = True
        Me.Label122.Location = New System.Drawing.Point(94, 383)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(54, 13)
        Me.Label122.TabIndex = 153
        Me.Label122.Text = "Calculate:"
        '
        'Label121
        '
        Me.Label121.AutoSize = True
        Me.Label121.Location = New System.Drawing.Point(7, 383)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(74, 13)
        Me.Label121.TabIndex = 152
        Me.Label121.Text = "Fault Location"
        '
        'ListView_CalculatedFaultLocationDFT
        '
        Me.ListView_CalculatedFaultLocationDFT.BackColor = System.Drawing.SystemColors.Control
        Me.ListView_CalculatedFaultLocationDFT.ContextMenuStrip = Me.ContextMenuStrip_PlotSamples
        Me.ListView_CalculatedFaultLocationDFT.FullRowSelect = True
        Me.ListView_CalculatedFaultLocationDFT.Location = New System.Drawing.Point(7, 397)
        Me.ListView_CalculatedFaultLocationDFT.Name = "ListView_CalculatedFaultLocationDFT"
        Me.ListView_CalculatedFaultLocationDFT.Size = New System.Drawing.Size(200, 97)
        Me.ListView_CalculatedFaultLocationDFT.TabIndex = 151
        Me.ListView_CalculatedFaultLocationDFT.UseCompatibleStateImageBehavior = False
        '
        'Label_NumericUpDown_Samples_N
        '
        Me.Label_NumericUpDown_Samples_N.AutoSize = True
        Me.Label_NumericUpDown_Samples_N.Location = New System.Drawing.Point(119, 446)
        Me.Label_NumericUpDown_Samples_N.Name = "Label_NumericUpDown_Samples_N"
        Me.Label_NumericUpDown_Samples_N.Size = New System.Drawing.Size(18, 13)
        Me.Label_NumericUpDown_Samples_N.TabIndex = 150
        Me.Label_NumericUpDown_Samples_N.Text = "N:"
        '
        'NumericUpDown_Samples_N
        '
        Me.NumericUpDown_Samples_N.Location = New System.Drawing.Point(137, 444)
        Me.NumericUpDown_Samples_N.Name = "NumericUpDown_Samples_N"
        Me.NumericUpDown_Samples_N.Size = New System.Drawing.Size(42, 20)
        Me.NumericUpDown_Samples_N.TabIndex = 149
        '
        'Label_NumericUpDown_Samples_M
        '
        Me.Label_NumericUpDown_Samples_M.AutoSize = True
        Me.Label_NumericUpDown_Samples_M.Location = New System.Drawing.Point(48, 446)
        Me.Label_NumericUpDown_Samples_M.Name = "Label_NumericUpDown_Samples_M"
        Me.Label_NumericUpDown_Samples_M.Size = New System.Drawing.Size(19, 13)
        Me.Label_NumericUpDown_Samples_M.TabIndex = 148
        Me.Label_NumericUpDown_Samples_M.Text = "M:"
        '
        'NumericUpDown_Samples_M
        '
        Me.NumericUpDown_Samples_M.Location = New System.Drawing.Point(67, 444)
        Me.NumericUpDown_Samples_M.Name = "NumericUpDown_Samples_M"
        Me.NumericUpDown_Samples_M.Size = New System.Drawing.Size(42, 20)
        Me.NumericUpDown_Samples_M.TabIndex = 147
        '
        'Label_FaultImpedanceLoopDFT
        '
        Me.Label_FaultImpedanceLoopDFT.AutoSize = True
        Me.Label_FaultImpedanceLoopDFT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_FaultImpedanceLoopDFT.ForeColor = System.Drawing.Color.Blue
        Me.Label_FaultImpedanceLoopDFT.Location = New System.Drawing.Point(122, 129)
        Me.Label_FaultImpedanceLoopDFT.Name = "Label_FaultImpedanceLoopDFT"
        Me.Label_FaultImpedanceLoopDFT.Size = New System.Drawing.Size(45, 13)
        Me.Label_FaultImpedanceLoopDFT.TabIndex = 144
        Me.Label_FaultImpedanceLoopDFT.Text = "Label1"
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Location = New System.Drawing.Point(7, 10)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(127, 13)
        Me.Label114.TabIndex = 143
        Me.Label114.Text = "Fault Voltage and Current"
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(6, 129)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(113, 13)
        Me.Label112.TabIndex = 142
        Me.Label112.Text = "Fault Impedance (p.u.)"
        '
        'CheckBox_CheckOperationDFT
        '
        Me.CheckBox_CheckOperationDFT.AutoSize = True
        Me.CheckBox_CheckOperationDFT.Location = New System.Drawing.Point(194, 246)
        Me.CheckBox_CheckOperationDFT.Name = "CheckBox_CheckOperationDFT"
        Me.CheckBox_CheckOperationDFT.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_CheckOperationDFT.TabIndex = 141
        Me.CheckBox_CheckOperationDFT.UseVisualStyleBackColor = True
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Location = New System.Drawing.Point(154, 247)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(41, 13)
        Me.Label106.TabIndex = 140
        Me.Label106.Text = "Check:"
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Location = New System.Drawing.Point(7, 247)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(56, 13)
        Me.Label110.TabIndex = 139
        Me.Label110.Text = "Operation:"
        '
        'ListView_OperationStatusDFT
        '
        Me.ListView_OperationStatusDFT.BackColor = System.Drawing.SystemColors.Control
        Me.ListView_OperationStatusDFT.FullRowSelect = True
        Me.ListView_OperationStatusDFT.Location = New System.Drawing.Point(8, 261)
        Me.ListView_OperationStatusDFT.Name = "ListView_OperationStatusDFT"
        Me.ListView_OperationStatusDFT.Size = New System.Drawing.Size(200, 115)
        Me.ListView_OperationStatusDFT.TabIndex = 138
        Me.ListView_OperationStatusDFT.UseCompatibleStateImageBehavior = False
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Location = New System.Drawing.Point(165, 129)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(28, 13)
        Me.Label107.TabIndex = 129
        Me.Label107.Text = "Plot:"
        '
        'CheckBox_PlotImpedanceSamplesDFT
        '
        Me.CheckBox_PlotImpedanceSamplesDFT.AutoSize = True
        Me.CheckBox_PlotImpedanceSamplesDFT.Location = New System.Drawing.Point(193, 128)
        Me.CheckBox_PlotImpedanceSamplesDFT.Name = "CheckBox_PlotImpedanceSamplesDFT"
        Me.CheckBox_PlotImpedanceSamplesDFT.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_PlotImpedanceSamplesDFT.TabIndex = 128
        Me.CheckBox_PlotImpedanceSamplesDFT.UseVisualStyleBackColor = True
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Location = New System.Drawing.Point(165, 10)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(28, 13)
        Me.Label108.TabIndex = 127
        Me.Label108.Text = "Plot:"
        '
        'CheckBox_PlotVoltageCurrentSamplesDFT
        '
        Me.CheckBox_PlotVoltageCurrentSamplesDFT.AutoSize = True
        Me.CheckBox_PlotVoltageCurrentSamplesDFT.Location = New System.Drawing.Point(193, 9)
        Me.CheckBox_PlotVoltageCurrentSamplesDFT.Name = "CheckBox_PlotVoltageCurrentSamplesDFT"
        Me.CheckBox_PlotVoltageCurrentSamplesDFT.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_PlotVoltageCurrentSamplesDFT.TabIndex = 126
        Me.CheckBox_PlotVoltageCurrentSamplesDFT.UseVisualStyleBackColor = True
        '
        'ListView_ImpedanceDFT
        '
        Me.ListView_ImpedanceDFT.BackColor = System.Drawing.SystemColors.Control
        Me.ListView_ImpedanceDFT.ContextMenuStrip = Me.ContextMenuStrip_PlotSamples
        Me.ListView_ImpedanceDFT.FullRowSelect = True
        Me.ListView_ImpedanceDFT.Location = New System.Drawing.Point(7, 143)
        Me.ListView_ImpedanceDFT.Name = "ListView_ImpedanceDFT"
        Me.ListView_ImpedanceDFT.Size = New System.Drawing.Size(200, 97)
        Me.ListView_ImpedanceDFT.TabIndex = 125
        Me.ListView_ImpedanceDFT.UseCompatibleStateImageBehavior = False
        '
        'ListView_VoltageCurrentDFT
        '
        Me.ListView_VoltageCurrentDFT.BackColor = System.Drawing.SystemColors.Control
        Me.ListView_VoltageCurrentDFT.ContextMenuStrip = Me.ContextMenuStrip_PlotSamples
        Me.ListView_VoltageCurrentDFT.FullRowSelect = True
        Me.ListView_VoltageCurrentDFT.Location = New System.Drawing.Point(7, 24)
        Me.ListView_VoltageCurrentDFT.Name = "ListView_VoltageCurrentDFT"
        Me.ListView_VoltageCurrentDFT.Size = New System.Drawing.Size(200, 97)
        Me.ListView_VoltageCurrentDFT.TabIndex = 124
        Me.ListView_VoltageCurrentDFT.UseCompatibleStateImageBehavior = False
        '
        'TabPage_DEB
        '
        Me.TabPage_DEB.Controls.Add(Me.Label_FaultImpedanceLoopDEB)
        Me.TabPage_DEB.Controls.Add(Me.NumericUpDown_FirstSampleDEB)
        Me.TabPage_DEB.Controls.Add(Me.Label149)
        Me.TabPage_DEB.Controls.Add(Me.NumericUpDown_LastSample_DEB)
        Me.TabPage_DEB.Controls.Add(Me.Label145)
        Me.TabPage_DEB.Controls.Add(Me.ListView_SamplesDEB)
        Me.TabPage_DEB.Controls.Add(Me.Label146)
        Me.TabPage_DEB.Controls.Add(Me.Label147)
        Me.TabPage_DEB.Controls.Add(Me.CheckBox_PlotImpedanceSamplesDEB)
        Me.TabPage_DEB.Controls.Add(Me.ListView_ImpedanceDEB)
        Me.TabPage_DEB.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_DEB.Name = "TabPage_DEB"
        Me.TabPage_DEB.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_DEB.Size = New System.Drawing.Size(214, 522)
        Me.TabPage_DEB.TabIndex = 7
        Me.TabPage_DEB.Text = "Impedance Channels"
        Me.TabPage_DEB.UseVisualStyleBackColor = True
        '
        'Label_FaultImpedanceLoopDEB
        '
        Me.Label_FaultImpedanceLoopDEB.AutoSize = True
        Me.Label_FaultImpedanceLoopDEB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_FaultImpedanceLoopDEB.ForeColor = System.Drawing.Color.Blue
        Me.Label_FaultImpedanceLoopDEB.Location = New System.Drawing.Point(117, 12)
        Me.Label_FaultImpedanceLoopDEB.Name = "Label_FaultImpedanceLoopDEB"
        Me.Label_FaultImpedanceLoopDEB.Size = New System.Drawing.Size(45, 13)
        Me.Label_FaultImpedanceLoopDEB.TabIndex = 168
        Me.Label_FaultImpedanceLoopDEB.Text = "Label1"
        '
        'NumericUpDown_FirstSampleDEB
        '
        Me.NumericUpDown_FirstSampleDEB.Location = New System.Drawing.Point(95, 495)
        Me.NumericUpDown_FirstSampleDEB.Name = "NumericUpDown_FirstSampleDEB"
        Me.NumericUpDown_FirstSampleDEB.Size = New System.Drawing.Size(35, 20)
        Me.NumericUpDown_FirstSampleDEB.TabIndex = 167
        '
        'Label149
        '
        Me.Label149.AutoSize = True
        Me.Label149.Location = New System.Drawing.Point(8, 499)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.Size(83, 13)
        Me.Label149.TabIndex = 166
        Me.Label149.Text = "Sample Interval:"
        '
        'NumericUpDown_LastSample_DEB
        '
        Me.NumericUpDown_LastSample_DEB.Location = New System.Drawing.Point(136, 495)
        Me.NumericUpDown_LastSample_DEB.Name = "NumericUpDown_LastSample_DEB"
        Me.NumericUpDown_LastSample_DEB.Size = New System.Drawing.Size(35, 20)
        Me.NumericUpDown_LastSample_DEB.TabIndex = 165
        '
        'Label145
        '
        Me.Label145.AutoSize = True
        Me.Label145.Location = New System.Drawing.Point(6, 255)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(72, 13)
        Me.Label145.TabIndex = 150
        Me.Label145.Text = "Raw Samples"
        '
        'ListView_SamplesDEB
        '
        Me.ListView_SamplesDEB.BackColor = System.Drawing.SystemColors.Control
        Me.ListView_SamplesDEB.ContextMenuStrip = Me.ContextMenuStrip_PlotSamples
        Me.ListView_SamplesDEB.FullRowSelect = True
        Me.ListView_SamplesDEB.Location = New System.Drawing.Point(7, 271)
        Me.ListView_SamplesDEB.Name = "ListView_SamplesDEB"
        Me.ListView_SamplesDEB.Size = New System.Drawing.Size(200, 214)
        Me.ListView_SamplesDEB.TabIndex = 149
        Me.ListView_SamplesDEB.UseCompatibleStateImageBehavior = False
        '
        'Label146
        '
        Me.Label146.AutoSize = True
        Me.Label146.Location = New System.Drawing.Point(6, 12)
        Me.Label146.Name = "Label146"
        Me.Label146.Size = New System.Drawing.Size(110, 13)
        Me.Label146.TabIndex = 147
        Me.Label146.Text = "Scaled Samples (p.u.)"
        '
        'Label147
        '
        Me.Label147.AutoSize = True
        Me.Label147.Location = New System.Drawing.Point(165, 13)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.Size(28, 13)
        Me.Label147.TabIndex = 146
        Me.Label147.Text = "Plot:"
        '
        'CheckBox_PlotImpedanceSamplesDEB
        '
        Me.CheckBox_PlotImpedanceSamplesDEB.AutoSize = True
        Me.CheckBox_PlotImpedanceSamplesDEB.Location = New System.Drawing.Point(193, 11)
        Me.CheckBox_PlotImpedanceSamplesDEB.Name = "CheckBox_PlotImpedanceSamplesDEB"
        Me.CheckBox_PlotImpedanceSamplesDEB.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_PlotImpedanceSamplesDEB.TabIndex = 145
        Me.CheckBox_PlotImpedanceSamplesDEB.UseVisualStyleBackColor = True
        '
        'ListView_ImpedanceDEB
        '
        Me.ListView_ImpedanceDEB.BackColor = System.Drawing.SystemColors.Control
        Me.ListView_ImpedanceDEB.ContextMenuStrip = Me.ContextMenuStrip_PlotSamples
        Me.ListView_ImpedanceDEB.FullRowSelect = True
        Me.ListView_ImpedanceDEB.Location = New System.Drawing.Point(7, 29)
        Me.ListView_ImpedanceDEB.Name = "ListView_ImpedanceDEB"
        Me.ListView_ImpedanceDEB.Size = New System.Drawing.Size(200, 214)
        Me.ListView_ImpedanceDEB.TabIndex = 126
        Me.ListView_ImpedanceDEB.UseCompatibleStateImageBehavior = False
        '
        'ContextMenuStrip_AnalyzedDisturbanceFile
        '
        Me.ContextMenuStrip_AnalyzedDisturbanceFile.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CalculateFaultLocationToolStripMenuItem})
        Me.ContextMenuStrip_AnalyzedDisturbanceFile.Name = "ContextMenuStrip_AnalyzedDisturbanceFile"
        Me.ContextMenuStrip_AnalyzedDisturbanceFile.Size = New System.Drawing.Size(202, 26)
        '
        'CalculateFaultLocationToolStripMenuItem
        '
        Me.CalculateFaultLocationToolStripMenuItem.Name = "CalculateFaultLocationToolStripMenuItem"
        Me.CalculateFaultLocationToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.CalculateFaultLocationToolStripMenuItem.Text = "Calculate Fault Location"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.TabControl_CharacteristicCalckulationSettings)
        Me.GroupBox13.Location = New System.Drawing.Point(594, 468)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(420, 135)
        Me.GroupBox13.TabIndex = 28
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = " Characteristic Calculation Settings"
        '
        'TabControl_CharacteristicCalckulationSettings
        '
        Me.TabControl_CharacteristicCalckulationSettings.Controls.Add(Me.TabPage_ImpedancePlane)
        Me.TabControl_CharacteristicCalckulationSettings.Controls.Add(Me.TabPage2)
        Me.TabControl_CharacteristicCalckulationSettings.Controls.Add(Me.TabPage1)
        Me.TabControl_CharacteristicCalckulationSettings.Location = New System.Drawing.Point(9, 16)
        Me.TabControl_CharacteristicCalckulationSettings.Name = "TabControl_CharacteristicCalckulationSettings"
        Me.TabControl_CharacteristicCalckulationSettings.SelectedIndex = 0
        Me.TabControl_CharacteristicCalckulationSettings.Size = New System.Drawing.Size(405, 110)
        Me.TabControl_CharacteristicCalckulationSettings.TabIndex = 0
        '
        'TabPage_ImpedancePlane
        '
        Me.TabPage_ImpedancePlane.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage_ImpedancePlane.Controls.Add(Me.GroupBox14)
        Me.TabPage_ImpedancePlane.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_ImpedancePlane.Name = "TabPage_ImpedancePlane"
        Me.TabPage_ImpedancePlane.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_ImpedancePlane.Size = New System.Drawing.Size(397, 84)
        Me.TabPage_ImpedancePlane.TabIndex = 0
        Me.TabPage_ImpedancePlane.Text = "Impedance Plane"
        '
        'GroupBox14
        '
        Me.GroupBox14.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox14.Controls.Add(Me.CheckBox_KN_Compensation)
        Me.GroupBox14.Controls.Add(Me.RadioButton_Diagram4)
        Me.GroupBox14.Controls.Add(Me.RadioButton_Diagram3)
        Me.GroupBox14.Controls.Add(Me.RadioButton_Diagram2)
        Me.GroupBox14.Controls.Add(Me.RadioButton_Diagram1)
        Me.GroupBox14.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(385, 75)
        Me.GroupBox14.TabIndex = 0
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Phase and Loop Impedance for Relay A and B"
        '
        'CheckBox_KN_Compensation
        '
        Me.CheckBox_KN_Compensation.AutoSize = True
        Me.CheckBox_KN_Compensation.Location = New System.Drawing.Point(6, 58)
        Me.CheckBox_KN_Compensation.Name = "CheckBox_KN_Compensation"
        Me.CheckBox_KN_Compensation.Size = New System.Drawing.Size(208, 17)
        Me.CheckBox_KN_Compensation.TabIndex = 110
        Me.CheckBox_KN_Compensation.Text = "Static Characteristic KN Compensation"
        Me.CheckBox_KN_Compensation.UseVisualStyleBackColor = True
        '
        'RadioButton_Diagram4
        '
        Me.RadioButton_Diagram4.AutoSize = True
        Me.RadioButton_Diagram4.Location = New System.Drawing.Point(245, 38)
        Me.RadioButton_Diagram4.Name = "RadioButton_Diagram4"
        Me.RadioButton_Diagram4.Size = New System.Drawing.Size(134, 17)
        Me.RadioButton_Diagram4.TabIndex = 7
        Me.RadioButton_Diagram4.TabStop = True
        Me.RadioButton_Diagram4.Text = "UL2B-UL3B/IL2B-IL3B"
        Me.RadioButton_Diagram4.UseVisualStyleBackColor = True
        '
        'RadioButton_Diagram3
        '
        Me.RadioButton_Diagram3.AutoSize = True
        Me.RadioButton_Diagram3.Location = New System.Drawing.Point(245, 21)
        Me.RadioButton_Diagram3.Name = "RadioButton_Diagram3"
        Me.RadioButton_Diagram3.Size = New System.Drawing.Size(134, 17)
        Me.RadioButton_Diagram3.TabIndex = 6
        Me.RadioButton_Diagram3.TabStop = True
        Me.RadioButton_Diagram3.Text = "UL1B-UL2B/IL1B-IL2B"
        Me.RadioButton_Diagram3.UseVisualStyleBackColor = True
        '
        'RadioButton_Diagram2
        '
        Me.RadioButton_Diagram2.AutoSize = True
        Me.RadioButton_Diagram2.Location = New System.Drawing.Point(6, 38)
        Me.RadioButton_Diagram2.Name = "RadioButton_Diagram2"
        Me.RadioButton_Diagram2.Size = New System.Drawing.Size(134, 17)
        Me.RadioButton_Diagram2.TabIndex = 5
        Me.RadioButton_Diagram2.TabStop = True
        Me.RadioButton_Diagram2.Text = "UL2A-UL3A/IL2A-IL3A"
        Me.RadioButton_Diagram2.UseVisualStyleBackColor = True
        '
        'RadioButton_Diagram1
        '
        Me.RadioButton_Diagram1.AutoSize = True
        Me.RadioButton_Diagram1.Location = New System.Drawing.Point(6, 21)
        Me.RadioButton_Diagram1.Name = "RadioButton_Diagram1"
        Me.RadioButton_Diagram1.Size = New System.Drawing.Size(134, 17)
        Me.RadioButton_Diagram1.TabIndex = 4
        Me.RadioButton_Diagram1.TabStop = True
        Me.RadioButton_Diagram1.Text = "UL1A-UL2A/IL1A-IL2A"
        Me.RadioButton_Diagram1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.GroupBox20)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(397, 84)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Fault Location/Resistance"
        '
        'GroupBox20
        '
        Me.GroupBox20.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox20.Controls.Add(Me.ComboBox_LFMin)
        Me.GroupBox20.Controls.Add(Me.Label47)
        Me.GroupBox20.Controls.Add(Me.ComboBox_RFMark)
        Me.GroupBox20.Controls.Add(Me.Label23)
        Me.GroupBox20.Controls.Add(Me.ComboBox_RFStep)
        Me.GroupBox20.Controls.Add(Me.Label71)
        Me.GroupBox20.Controls.Add(Me.ComboBox_RFMax)
        Me.GroupBox20.Controls.Add(Me.Label70)
        Me.GroupBox20.Controls.Add(Me.ComboBox_LFStep)
        Me.GroupBox20.Controls.Add(Me.Label69)
        Me.GroupBox20.Controls.Add(Me.ComboBox_LFMax)
        Me.GroupBox20.Controls.Add(Me.Label68)
        Me.GroupBox20.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(385, 75)
        Me.GroupBox20.TabIndex = 0
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "Fault Location and Fault Resistance max and min values of calculation"
        '
        'ComboBox_LFMin
        '
        Me.ComboBox_LFMin.FormattingEnabled = True
        Me.ComboBox_LFMin.Location = New System.Drawing.Point(186, 24)
        Me.ComboBox_LFMin.Name = "ComboBox_LFMin"
        Me.ComboBox_LFMin.Size = New System.Drawing.Size(60, 21)
        Me.ComboBox_LFMin.TabIndex = 81
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(134, 28)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(42, 13)
        Me.Label47.TabIndex = 82
        Me.Label47.Text = "LF Min:"
        '
        'ComboBox_RFMark
        '
        Me.ComboBox_RFMark.FormattingEnabled = True
        Me.ComboBox_RFMark.Location = New System.Drawing.Point(316, 48)
        Me.ComboBox_RFMark.Name = "ComboBox_RFMark"
        Me.ComboBox_RFMark.Size = New System.Drawing.Size(60, 21)
        Me.ComboBox_RFMark.TabIndex = 79
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(263, 51)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(51, 13)
        Me.Label23.TabIndex = 80
        Me.Label23.Text = "RF Mark:"
        '
        'ComboBox_RFStep
        '
        Me.ComboBox_RFStep.FormattingEnabled = True
        Me.ComboBox_RFStep.Location = New System.Drawing.Point(186, 48)
        Me.ComboBox_RFStep.Name = "ComboBox_RFStep"
        Me.ComboBox_RFStep.Size = New System.Drawing.Size(60, 21)
        Me.ComboBox_RFStep.TabIndex = 77
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(133, 51)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(49, 13)
        Me.Label71.TabIndex = 78
        Me.Label71.Text = "RF Step:"
        '
        'ComboBox_RFMax
        '
        Me.ComboBox_RFMax.FormattingEnabled = True
        Me.ComboBox_RFMax.Location = New System.Drawing.Point(55, 46)
        Me.ComboBox_RFMax.Name = "ComboBox_RFMax"
        Me.ComboBox_RFMax.Size = New System.Drawing.Size(60, 21)
        Me.ComboBox_RFMax.TabIndex = 75
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(6, 51)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(47, 13)
        End Sub
    End Class
