Partial Class RelayCharacteristic
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Me.Label70.TabIndex = 76
        Me.Label70.Text = "RF Max:"
        Me.ComboBox_LFStep.FormattingEnabled = True
        Me.ComboBox_LFStep.Location = New System.Drawing.Point(316, 22)
        Me.ComboBox_LFStep.Name = "ComboBox_LFStep"
        Me.ComboBox_LFStep.Size = New System.Drawing.Size(60, 21)
        Me.ComboBox_LFStep.TabIndex = 73
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(264, 26)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(47, 13)
        Me.Label69.TabIndex = 74
        Me.Label69.Text = "LF Step:"
        Me.ComboBox_LFMax.FormattingEnabled = True
        Me.ComboBox_LFMax.Location = New System.Drawing.Point(55, 22)
        Me.ComboBox_LFMax.Name = "ComboBox_LFMax"
        Me.ComboBox_LFMax.Size = New System.Drawing.Size(60, 21)
        Me.ComboBox_LFMax.TabIndex = 71
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(4, 26)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(45, 13)
        Me.Label68.TabIndex = 72
        Me.Label68.Text = "LF Max:"
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.GroupBox7)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(397, 84)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "Fault Type"
        Me.GroupBox7.Controls.Add(Me.ComboBox_FaultLoop)
        Me.GroupBox7.Controls.Add(Me.Label85)
        Me.GroupBox7.Controls.Add(Me.ComboBox_FaultType)
        Me.GroupBox7.Controls.Add(Me.Label72)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(385, 75)
        Me.GroupBox7.TabIndex = 0
        Me.GroupBox7.TabStop = False
        Me.ComboBox_FaultLoop.FormattingEnabled = True
        Me.ComboBox_FaultLoop.Location = New System.Drawing.Point(71, 43)
        Me.ComboBox_FaultLoop.Name = "ComboBox_FaultLoop"
        Me.ComboBox_FaultLoop.Size = New System.Drawing.Size(60, 21)
        Me.ComboBox_FaultLoop.TabIndex = 59
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(8, 46)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(60, 13)
        Me.Label85.TabIndex = 60
        Me.Label85.Text = "Fault Loop:"
        Me.ComboBox_FaultType.FormattingEnabled = True
        Me.ComboBox_FaultType.Location = New System.Drawing.Point(71, 16)
        Me.ComboBox_FaultType.Name = "ComboBox_FaultType"
        Me.ComboBox_FaultType.Size = New System.Drawing.Size(60, 21)
        Me.ComboBox_FaultType.TabIndex = 57
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(8, 19)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(60, 13)
        Me.Label72.TabIndex = 58
        Me.Label72.Text = "Fault Type:"
        Me.GroupBox2.Controls.Add(Me.Checkbox_ReadDistusbanceFile)
        Me.GroupBox2.Controls.Add(Me.ComboBox_ProjectList)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.ComboBox_SettingGroup)
        Me.GroupBox2.Controls.Add(Me.Label84)
        Me.GroupBox2.Controls.Add(Me.ComboBox_StationList)
        Me.GroupBox2.Controls.Add(Me.Label83)
        Me.GroupBox2.Controls.Add(Me.Label113)
        Me.GroupBox2.Controls.Add(Me.ListView_DisturbanceList)
        Me.GroupBox2.Controls.Add(Me.ComboBox_RelayObjectList)
        Me.GroupBox2.Controls.Add(Me.Label87)
        Me.GroupBox2.Location = New System.Drawing.Point(594, 27)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(420, 131)
        Me.GroupBox2.TabIndex = 57
        Me.GroupBox2.TabStop = False
        Me.Checkbox_ReadDistusbanceFile.AutoSize = True
        Me.Checkbox_ReadDistusbanceFile.Location = New System.Drawing.Point(282, 11)
        Me.Checkbox_ReadDistusbanceFile.Name = "Checkbox_ReadDistusbanceFile"
        Me.Checkbox_ReadDistusbanceFile.Size = New System.Drawing.Size(131, 17)
        Me.Checkbox_ReadDistusbanceFile.TabIndex = 109
        Me.Checkbox_ReadDistusbanceFile.Text = "Read Disturbance File"
        Me.Checkbox_ReadDistusbanceFile.UseVisualStyleBackColor = True
        Me.ComboBox_ProjectList.FormattingEnabled = True
        Me.ComboBox_ProjectList.Location = New System.Drawing.Point(47, 54)
        Me.ComboBox_ProjectList.Name = "ComboBox_ProjectList"
        Me.ComboBox_ProjectList.Size = New System.Drawing.Size(109, 21)
        Me.ComboBox_ProjectList.Sorted = True
        Me.ComboBox_ProjectList.TabIndex = 107
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(5, 57)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(43, 13)
        Me.Label84.TabIndex = 108
        Me.Label84.Text = "Project:"
        Me.ComboBox_StationList.FormattingEnabled = True
        Me.ComboBox_StationList.Location = New System.Drawing.Point(47, 30)
        Me.ComboBox_StationList.Name = "ComboBox_StationList"
        Me.ComboBox_StationList.Size = New System.Drawing.Size(109, 21)
        Me.ComboBox_StationList.Sorted = True
        Me.ComboBox_StationList.TabIndex = 103
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(5, 33)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(43, 13)
        Me.Label83.TabIndex = 104
        Me.Label83.Text = "Station:"
        Me.Label113.AutoSize = True
        Me.Label113.Location = New System.Drawing.Point(159, 13)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(105, 13)
        Me.Label113.TabIndex = 102
        Me.Label113.Text = "Disturbance File List:"
        Me.ListView_DisturbanceList.BackColor = System.Drawing.SystemColors.Control
        Me.ListView_DisturbanceList.FullRowSelect = True
        Me.ListView_DisturbanceList.Location = New System.Drawing.Point(162, 29)
        Me.ListView_DisturbanceList.Name = "ListView_DisturbanceList"
        Me.ListView_DisturbanceList.Size = New System.Drawing.Size(254, 96)
        Me.ListView_DisturbanceList.TabIndex = 57
        Me.ListView_DisturbanceList.UseCompatibleStateImageBehavior = False
        Me.Label120.AutoSize = True
        Me.Label120.Location = New System.Drawing.Point(139, 501)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(47, 13)
        Me.Label120.TabIndex = 162
        Me.Label120.Text = "Samples"
        Me.Label129.AutoSize = True
        Me.Label129.Location = New System.Drawing.Point(7, 501)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(91, 13)
        Me.Label129.TabIndex = 161
        Me.Label129.Text = "Operation Criteria:"
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(98, 498)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(35, 21)
        Me.ComboBox1.TabIndex = 160
        Me.Label130.AutoSize = True
        Me.Label130.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label130.ForeColor = System.Drawing.Color.Blue
        Me.Label130.Location = New System.Drawing.Point(58, 247)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(45, 13)
        Me.Label130.TabIndex = 159
        Me.Label130.Text = "Label1"
        Me.Label131.AutoSize = True
        Me.Label131.Location = New System.Drawing.Point(107, 247)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(19, 13)
        Me.Label131.TabIndex = 158
        Me.Label131.Text = "59"
        Me.Label132.AutoSize = True
        Me.Label132.Location = New System.Drawing.Point(134, 247)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(19, 13)
        Me.Label132.TabIndex = 157
        Me.Label132.Text = "60"
        Me.Label133.AutoSize = True
        Me.Label133.Location = New System.Drawing.Point(165, 383)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(28, 13)
        Me.Label133.TabIndex = 156
        Me.Label133.Text = "Plot:"
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(193, 382)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox1.TabIndex = 155
        Me.CheckBox1.UseVisualStyleBackColor = True
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(146, 382)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox2.TabIndex = 154
        Me.CheckBox2.UseVisualStyleBackColor = True
        Me.Label134.AutoSize = True
        Me.Label134.Location = New System.Drawing.Point(94, 383)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(54, 13)
        Me.Label134.TabIndex = 153
        Me.Label134.Text = "Calculate:"
        Me.Label135.AutoSize = True
        Me.Label135.Location = New System.Drawing.Point(7, 383)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(74, 13)
        Me.Label135.TabIndex = 152
        Me.Label135.Text = "Fault Location"
        Me.ListView1.BackColor = System.Drawing.SystemColors.Control
        Me.ListView1.ContextMenuStrip = Me.ContextMenuStrip_PlotSamples
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(7, 397)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(200, 97)
        Me.ListView1.TabIndex = 151
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.Label136.AutoSize = True
        Me.Label136.Location = New System.Drawing.Point(119, 446)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(18, 13)
        Me.Label136.TabIndex = 150
        Me.Label136.Text = "N:"
        Me.NumericUpDown1.Location = New System.Drawing.Point(137, 444)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(42, 20)
        Me.NumericUpDown1.TabIndex = 149
        Me.Label137.AutoSize = True
        Me.Label137.Location = New System.Drawing.Point(48, 446)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(19, 13)
        Me.Label137.TabIndex = 148
        Me.Label137.Text = "M:"
        Me.NumericUpDown2.Location = New System.Drawing.Point(67, 444)
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(42, 20)
        Me.NumericUpDown2.TabIndex = 147
        Me.Label138.AutoSize = True
        Me.Label138.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label138.ForeColor = System.Drawing.Color.Blue
        Me.Label138.Location = New System.Drawing.Point(122, 129)
        Me.Label138.Name = "Label138"
        Me.Label138.Size = New System.Drawing.Size(45, 13)
        Me.Label138.TabIndex = 144
        Me.Label138.Text = "Label1"
        Me.Label139.AutoSize = True
        Me.Label139.Location = New System.Drawing.Point(7, 10)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(127, 13)
        Me.Label139.TabIndex = 143
        Me.Label139.Text = "Fault Voltage and Current"
        Me.Label140.AutoSize = True
        Me.Label140.Location = New System.Drawing.Point(6, 129)
        Me.Label140.Name = "Label140"
        Me.Label140.Size = New System.Drawing.Size(113, 13)
        Me.Label140.TabIndex = 142
        Me.Label140.Text = "Fault Impedance (p.u.)"
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(194, 246)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox3.TabIndex = 141
        Me.CheckBox3.UseVisualStyleBackColor = True
        Me.Label141.AutoSize = True
        Me.Label141.Location = New System.Drawing.Point(154, 247)
        Me.Label141.Name = "Label141"
        Me.Label141.Size = New System.Drawing.Size(41, 13)
        Me.Label141.TabIndex = 140
        Me.Label141.Text = "Check:"
        Me.Label142.AutoSize = True
        Me.Label142.Location = New System.Drawing.Point(7, 247)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.Size(56, 13)
        Me.Label142.TabIndex = 139
        Me.Label142.Text = "Operation:"
        Me.ListView2.BackColor = System.Drawing.SystemColors.Control
        Me.ListView2.FullRowSelect = True
        Me.ListView2.Location = New System.Drawing.Point(8, 261)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(200, 115)
        Me.ListView2.TabIndex = 138
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.Label143.AutoSize = True
        Me.Label143.Location = New System.Drawing.Point(165, 129)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(28, 13)
        Me.Label143.TabIndex = 129
        Me.Label143.Text = "Plot:"
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(193, 128)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox4.TabIndex = 128
        Me.CheckBox4.UseVisualStyleBackColor = True
        Me.Label144.AutoSize = True
        Me.Label144.Location = New System.Drawing.Point(165, 10)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(28, 13)
        Me.Label144.TabIndex = 127
        Me.Label144.Text = "Plot:"
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(193, 9)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox5.TabIndex = 126
        Me.CheckBox5.UseVisualStyleBackColor = True
        Me.ListView3.BackColor = System.Drawing.SystemColors.Control
        Me.ListView3.ContextMenuStrip = Me.ContextMenuStrip_PlotSamples
        Me.ListView3.FullRowSelect = True
        Me.ListView3.Location = New System.Drawing.Point(7, 143)
        Me.ListView3.Name = "ListView3"
        Me.ListView3.Size = New System.Drawing.Size(200, 97)
        Me.ListView3.TabIndex = 125
        Me.ListView3.UseCompatibleStateImageBehavior = False
        Me.ListView4.BackColor = System.Drawing.SystemColors.Control
        Me.ListView4.ContextMenuStrip = Me.ContextMenuStrip_PlotSamples
        Me.ListView4.FullRowSelect = True
        Me.ListView4.Location = New System.Drawing.Point(7, 24)
        Me.ListView4.Name = "ListView4"
        Me.ListView4.Size = New System.Drawing.Size(200, 97)
        Me.ListView4.TabIndex = 124
        Me.ListView4.UseCompatibleStateImageBehavior = False
        '
        'RelayCharacteristic
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1262, 658)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox10)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox_Plot)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.GroupBox13)
        Me.Controls.Add(Me.GroupBox_PowerSystem)
        Me.Controls.Add(Me.GroupBox_DistanceProtectionSettings)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "RelayCharacteristic"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Distance Protection Characteristic"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox_Plot.ResumeLayout(False)
        Me.GroupBox_DistanceProtectionSettings.ResumeLayout(False)
        Me.TabControl_RelaySettings.ResumeLayout(False)
        Me.TabPage_Zone1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage_Zone2.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.TabPage_Zone3.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.TabPage_Zone4.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.TabPage_Zone5.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.TabPage_Direction.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabPage_PhaseSelection.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TabPage_Load.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.TabPage_FaultLocator.ResumeLayout(False)
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.GroupBox_PowerSystem.ResumeLayout(False)
        Me.GroupBox_PowerSystem.PerformLayout()
        Me.TabControl_PowerSystemSettings.ResumeLayout(False)
        Me.TabPage_Station.ResumeLayout(False)
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.TabPage_Source.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.TabPage_Line.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.TabPage_ParallelLine.ResumeLayout(False)
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.TabPage_ExternalLine.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.TabPage_RioFileData.ResumeLayout(False)
        Me.TabPage_RioFileData.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.NumericUpDown_FirstSampleDFT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_LastSample_DFT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox10.ResumeLayout(False)
        Me.TabControl_CalculatedData.ResumeLayout(False)
        Me.TabPage_Impedance.ResumeLayout(False)
        Me.TabPage_Characteristic.ResumeLayout(False)
        Me.TabPage_VoltageCurrent.ResumeLayout(False)
        Me.TabPage_VoltageCurrent.PerformLayout()
        Me.TabPage_LoadData.ResumeLayout(False)
        Me.TabPage_TimeSamples.ResumeLayout(False)
        Me.TabPage_TimeSamples.PerformLayout()
        CType(Me.NumericUpDown_Samples_Recorded, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_SampleCurrentFactor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_SampleVoltageFactor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_Harmonics, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip_PlotSamples.ResumeLayout(False)
        Me.TabPage_RMS.ResumeLayout(False)
        Me.TabPage_RMS.PerformLayout()
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.TabPage_DFT.ResumeLayout(False)
        Me.TabPage_DFT.PerformLayout()
        CType(Me.NumericUpDown_Samples_N, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_Samples_M, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_DEB.ResumeLayout(False)
        Me.TabPage_DEB.PerformLayout()
        CType(Me.NumericUpDown_FirstSampleDEB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_LastSample_DEB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip_AnalyzedDisturbanceFile.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.TabControl_CharacteristicCalckulationSettings.ResumeLayout(False)
        Me.TabPage_ImpedancePlane.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
