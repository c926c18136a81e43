Partial Class RelayCharacteristic
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RelayCharacteristic))
        Me.ComboBox_RelayObjectList.TabIndex = 55
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 107)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 13)
        Me.Label1.TabIndex = 54
        Me.Label1.Text = "Setting Group:"
        '
        'ComboBox_SettingGroup
        '
        Me.ComboBox_SettingGroup.FormattingEnabled = True
        Me.ComboBox_SettingGroup.Location = New System.Drawing.Point(82, 104)
        Me.ComboBox_SettingGroup.Name = "ComboBox_SettingGroup"
        Me.ComboBox_SettingGroup.Size = New System.Drawing.Size(30, 21)
        Me.ComboBox_SettingGroup.TabIndex = 53
        '
        'GroupBox_PowerSystem
        '
        Me.GroupBox_PowerSystem.Controls.Add(Me.TabControl_PowerSystemSettings)
        Me.GroupBox_PowerSystem.Controls.Add(Me.TextBox12)
        Me.GroupBox_PowerSystem.Controls.Add(Me.Label53)
        Me.GroupBox_PowerSystem.Location = New System.Drawing.Point(594, 327)
        Me.GroupBox_PowerSystem.Name = "GroupBox_PowerSystem"
        Me.GroupBox_PowerSystem.Size = New System.Drawing.Size(420, 135)
        Me.GroupBox_PowerSystem.TabIndex = 24
        Me.GroupBox_PowerSystem.TabStop = False
        Me.GroupBox_PowerSystem.Text = " Power System Data"
        '
        'TabControl_PowerSystemSettings
        '
        Me.TabControl_PowerSystemSettings.Controls.Add(Me.TabPage_Station)
        Me.TabControl_PowerSystemSettings.Controls.Add(Me.TabPage_Source)
        Me.TabControl_PowerSystemSettings.Controls.Add(Me.TabPage_Line)
        Me.TabControl_PowerSystemSettings.Controls.Add(Me.TabPage_ParallelLine)
        Me.TabControl_PowerSystemSettings.Controls.Add(Me.TabPage_ExternalLine)
        Me.TabControl_PowerSystemSettings.Controls.Add(Me.TabPage_RioFileData)
        Me.TabControl_PowerSystemSettings.Location = New System.Drawing.Point(9, 16)
        Me.TabControl_PowerSystemSettings.Name = "TabControl_PowerSystemSettings"
        Me.TabControl_PowerSystemSettings.SelectedIndex = 0
        Me.TabControl_PowerSystemSettings.Size = New System.Drawing.Size(405, 114)
        Me.TabControl_PowerSystemSettings.TabIndex = 0
        '
        'TabPage_Station
        '
        Me.TabPage_Station.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage_Station.Controls.Add(Me.GroupBox18)
        Me.TabPage_Station.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Station.Name = "TabPage_Station"
        Me.TabPage_Station.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Station.Size = New System.Drawing.Size(397, 88)
        Me.TabPage_Station.TabIndex = 0
        Me.TabPage_Station.Text = "Station"
        '
        'GroupBox18
        '
        Me.GroupBox18.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox18.Controls.Add(Me.TextBox_StationB)
        Me.GroupBox18.Controls.Add(Me.Label20)
        Me.GroupBox18.Controls.Add(Me.TextBox_StationA)
        Me.GroupBox18.Controls.Add(Me.Label22)
        Me.GroupBox18.Controls.Add(Me.TextBox_S)
        Me.GroupBox18.Controls.Add(Me.Label62)
        Me.GroupBox18.Controls.Add(Me.TextBox_EB)
        Me.GroupBox18.Controls.Add(Me.Label58)
        Me.GroupBox18.Controls.Add(Me.TextBox_EA)
        Me.GroupBox18.Controls.Add(Me.Label59)
        Me.GroupBox18.Location = New System.Drawing.Point(6, 7)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(385, 75)
        Me.GroupBox18.TabIndex = 3
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "Generator emf (kV) for Station A and  B and Power Transfer (MVA)"
        '
        'TextBox_StationB
        '
        Me.TextBox_StationB.Location = New System.Drawing.Point(211, 24)
        Me.TextBox_StationB.Name = "TextBox_StationB"
        Me.TextBox_StationB.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_StationB.TabIndex = 34
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(152, 27)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(53, 13)
        Me.Label20.TabIndex = 33
        Me.Label20.Text = "Station B:"
        '
        'TextBox_StationA
        '
        Me.TextBox_StationA.Location = New System.Drawing.Point(60, 24)
        Me.TextBox_StationA.Name = "TextBox_StationA"
        Me.TextBox_StationA.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_StationA.TabIndex = 32
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(3, 27)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(53, 13)
        Me.Label22.TabIndex = 31
        Me.Label22.Text = "Station A:"
        '
        'TextBox_S
        '
        Me.TextBox_S.Location = New System.Drawing.Point(326, 47)
        Me.TextBox_S.Name = "TextBox_S"
        Me.TextBox_S.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_S.TabIndex = 30
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(303, 50)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(17, 13)
        Me.Label62.TabIndex = 29
        Me.Label62.Text = "S:"
        '
        'TextBox_EB
        '
        Me.TextBox_EB.Location = New System.Drawing.Point(211, 47)
        Me.TextBox_EB.Name = "TextBox_EB"
        Me.TextBox_EB.Size = New System.Drawing.Size(79, 20)
        Me.TextBox_EB.TabIndex = 27
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(152, 50)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(24, 13)
        Me.Label58.TabIndex = 26
        Me.Label58.Text = "EB:"
        '
        'TextBox_EA
        '
        Me.TextBox_EA.Location = New System.Drawing.Point(60, 47)
        Me.TextBox_EA.Name = "TextBox_EA"
        Me.TextBox_EA.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_EA.TabIndex = 23
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(4, 50)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(24, 13)
        Me.Label59.TabIndex = 21
        Me.Label59.Text = "EA:"
        '
        'TabPage_Source
        '
        Me.TabPage_Source.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage_Source.Controls.Add(Me.GroupBox16)
        Me.TabPage_Source.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Source.Name = "TabPage_Source"
        Me.TabPage_Source.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Source.Size = New System.Drawing.Size(397, 88)
        Me.TabPage_Source.TabIndex = 4
        Me.TabPage_Source.Text = "Source"
        '
        'GroupBox16
        '
        Me.GroupBox16.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox16.Controls.Add(Me.TextBox_Z0A_X)
        Me.GroupBox16.Controls.Add(Me.TextBox_Z0A_R)
        Me.GroupBox16.Controls.Add(Me.TextBox_Z1A_X)
        Me.GroupBox16.Controls.Add(Me.TextBox_Z1A_R)
        Me.GroupBox16.Controls.Add(Me.TextBox_Z0B_X)
        Me.GroupBox16.Controls.Add(Me.TextBox_Z0B_R)
        Me.GroupBox16.Controls.Add(Me.Label57)
        Me.GroupBox16.Controls.Add(Me.TextBox_Z1B_X)
        Me.GroupBox16.Controls.Add(Me.TextBox_Z1B_R)
        Me.GroupBox16.Controls.Add(Me.Label56)
        Me.GroupBox16.Controls.Add(Me.Label55)
        Me.GroupBox16.Controls.Add(Me.Label54)
        Me.GroupBox16.Location = New System.Drawing.Point(6, 7)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(385, 75)
        Me.GroupBox16.TabIndex = 1
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Source Impedance for Station A (export) and B (import)  (R,X primary ohm)"
        '
        'TextBox_Z0A_X
        '
        Me.TextBox_Z0A_X.Location = New System.Drawing.Point(323, 23)
        Me.TextBox_Z0A_X.Name = "TextBox_Z0A_X"
        Me.TextBox_Z0A_X.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_Z0A_X.TabIndex = 38
        '
        'TextBox_Z0A_R
        '
        Me.TextBox_Z0A_R.Location = New System.Drawing.Point(264, 23)
        Me.TextBox_Z0A_R.Name = "TextBox_Z0A_R"
        Me.TextBox_Z0A_R.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_Z0A_R.TabIndex = 37
        '
        'TextBox_Z1A_X
        '
        Me.TextBox_Z1A_X.Location = New System.Drawing.Point(98, 23)
        Me.TextBox_Z1A_X.Name = "TextBox_Z1A_X"
        Me.TextBox_Z1A_X.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_Z1A_X.TabIndex = 36
        '
        'TextBox_Z1A_R
        '
        Me.TextBox_Z1A_R.Location = New System.Drawing.Point(39, 23)
        Me.TextBox_Z1A_R.Name = "TextBox_Z1A_R"
        Me.TextBox_Z1A_R.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_Z1A_R.TabIndex = 35
        '
        'TextBox_Z0B_X
        '
        Me.TextBox_Z0B_X.Location = New System.Drawing.Point(323, 43)
        Me.TextBox_Z0B_X.Name = "TextBox_Z0B_X"
        Me.TextBox_Z0B_X.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_Z0B_X.TabIndex = 34
        '
        'TextBox_Z0B_R
        '
        Me.TextBox_Z0B_R.Location = New System.Drawing.Point(264, 43)
        Me.TextBox_Z0B_R.Name = "TextBox_Z0B_R"
        Me.TextBox_Z0B_R.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_Z0B_R.TabIndex = 33
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(228, 46)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(30, 13)
        Me.Label57.TabIndex = 32
        Me.Label57.Text = "Z0B:"
        '
        'TextBox_Z1B_X
        '
        Me.TextBox_Z1B_X.Location = New System.Drawing.Point(98, 47)
        Me.TextBox_Z1B_X.Name = "TextBox_Z1B_X"
        Me.TextBox_Z1B_X.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_Z1B_X.TabIndex = 31
        '
        'TextBox_Z1B_R
        '
        Me.TextBox_Z1B_R.Location = New System.Drawing.Point(39, 47)
        Me.TextBox_Z1B_R.Name = "TextBox_Z1B_R"
        Me.TextBox_Z1B_R.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_Z1B_R.TabIndex = 30
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(3, 50)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(30, 13)
        Me.Label56.TabIndex = 29
        Me.Label56.Text = "Z1B:"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(228, 26)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(30, 13)
        Me.Label55.TabIndex = 26
        Me.Label55.Text = "Z0A:"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(3, 26)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(30, 13)
        Me.Label54.TabIndex = 21
        Me.Label54.Text = "Z1A:"
        '
        'TabPage_Line
        '
        Me.TabPage_Line.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage_Line.Controls.Add(Me.GroupBox17)
        Me.TabPage_Line.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Line.Name = "TabPage_Line"
        Me.TabPage_Line.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Line.Size = New System.Drawing.Size(397, 88)
        Me.TabPage_Line.TabIndex = 1
        Me.TabPage_Line.Text = "Line"
        '
        'GroupBox17
        '
        Me.GroupBox17.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox17.Controls.Add(Me.Label103)
        Me.GroupBox17.Controls.Add(Me.TextBox_RPN)
        Me.GroupBox17.Controls.Add(Me.Label102)
        Me.GroupBox17.Controls.Add(Me.TextBox_Z0L_X)
        Me.GroupBox17.Controls.Add(Me.TextBox_Z0L_R)
        Me.GroupBox17.Controls.Add(Me.Label60)
        Me.GroupBox17.Controls.Add(Me.TextBox_Z1L_X)
        Me.GroupBox17.Controls.Add(Me.TextBox_Z1L_R)
        Me.GroupBox17.Controls.Add(Me.Label61)
        Me.GroupBox17.Location = New System.Drawing.Point(6, 7)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(385, 75)
        Me.GroupBox17.TabIndex = 2
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "Line Impedance  (R,X primary ohm)"
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Location = New System.Drawing.Point(97, 50)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(196, 13)
        Me.Label103.TabIndex = 31
        Me.Label103.Text = "Phase to neutral resistance for LLN fault"
        '
        'TextBox_RPN
        '
        Me.TextBox_RPN.Location = New System.Drawing.Point(39, 47)
        Me.TextBox_RPN.Name = "TextBox_RPN"
        Me.TextBox_RPN.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_RPN.TabIndex = 30
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Location = New System.Drawing.Point(2, 50)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(33, 13)
        Me.Label102.TabIndex = 29
        Me.Label102.Text = "RPN:"
        '
        'TextBox_Z0L_X
        '
        Me.TextBox_Z0L_X.Location = New System.Drawing.Point(323, 23)
        Me.TextBox_Z0L_X.Name = "TextBox_Z0L_X"
        Me.TextBox_Z0L_X.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_Z0L_X.TabIndex = 28
        '
        'TextBox_Z0L_R
        '
        Me.TextBox_Z0L_R.Location = New System.Drawing.Point(264, 23)
        Me.TextBox_Z0L_R.Name = "TextBox_Z0L_R"
        Me.TextBox_Z0L_R.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_Z0L_R.TabIndex = 27
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(228, 26)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(29, 13)
        Me.Label60.TabIndex = 26
        Me.Label60.Text = "Z0L:"
        '
        'TextBox_Z1L_X
        '
        Me.TextBox_Z1L_X.Location = New System.Drawing.Point(98, 23)
        Me.TextBox_Z1L_X.Name = "TextBox_Z1L_X"
        Me.TextBox_Z1L_X.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_Z1L_X.TabIndex = 25
        '
        'TextBox_Z1L_R
        '
        Me.TextBox_Z1L_R.Location = New System.Drawing.Point(39, 23)
        Me.TextBox_Z1L_R.Name = "TextBox_Z1L_R"
        Me.TextBox_Z1L_R.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_Z1L_R.TabIndex = 23
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(3, 26)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(29, 13)
        Me.Label61.TabIndex = 21
        Me.Label61.Text = "Z1L:"
        '
        'TabPage_ParallelLine
        '
        Me.TabPage_ParallelLine.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage_ParallelLine.Controls.Add(Me.GroupBox19)
        Me.TabPage_ParallelLine.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_ParallelLine.Name = "TabPage_ParallelLine"
        Me.TabPage_ParallelLine.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_ParallelLine.Size = New System.Drawing.Size(397, 88)
        Me.TabPage_ParallelLine.TabIndex = 2
        Me.TabPage_ParallelLine.Text = "Parallel Line"
        '
        'GroupBox19
        '
        Me.GroupBox19.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox19.Controls.Add(Me.CheckBox_EarthedParallelLine)
        Me.GroupBox19.Controls.Add(Me.CheckBox_ConnectedParallelLine)
        Me.GroupBox19.Controls.Add(Me.TextBox_Z0M_X)
        Me.GroupBox19.Controls.Add(Me.TextBox_Z0M_R)
        Me.GroupBox19.Controls.Add(Me.Label65)
        Me.GroupBox19.Controls.Add(Me.TextBox_Z0LP_X)
        Me.GroupBox19.Controls.Add(Me.TextBox_Z0LP_R)
        Me.GroupBox19.Controls.Add(Me.Label63)
        Me.GroupBox19.Controls.Add(Me.TextBox_Z1LP_X)
        Me.GroupBox19.Controls.Add(Me.TextBox_Z1LP_R)
        Me.GroupBox19.Controls.Add(Me.Label64)
        Me.GroupBox19.Location = New System.Drawing.Point(6, 7)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(385, 75)
        Me.GroupBox19.TabIndex = 3
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "Parallel Line and mutual Impedance (R,X primary ohm)"
        '
        'CheckBox_EarthedParallelLine
        '
        Me.CheckBox_EarthedParallelLine.AutoSize = True
        Me.CheckBox_EarthedParallelLine.Location = New System.Drawing.Point(93, 50)
        Me.CheckBox_EarthedParallelLine.Name = "CheckBox_EarthedParallelLine"
        Me.CheckBox_EarthedParallelLine.Size = New System.Drawing.Size(63, 17)
        Me.CheckBox_EarthedParallelLine.TabIndex = 33
        Me.CheckBox_EarthedParallelLine.Text = "Earthed"
        Me.CheckBox_EarthedParallelLine.UseVisualStyleBackColor = True
        '
        'CheckBox_ConnectedParallelLine
        '
        Me.CheckBox_ConnectedParallelLine.AutoSize = True
        Me.CheckBox_ConnectedParallelLine.Location = New System.Drawing.Point(8, 50)
        Me.CheckBox_ConnectedParallelLine.Name = "CheckBox_ConnectedParallelLine"
        Me.CheckBox_ConnectedParallelLine.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox_ConnectedParallelLine.TabIndex = 32
        Me.CheckBox_ConnectedParallelLine.Text = "Connected"
        Me.CheckBox_ConnectedParallelLine.UseVisualStyleBackColor = True
        '
        'TextBox_Z0M_X
        '
        Me.TextBox_Z0M_X.Location = New System.Drawing.Point(323, 45)
        Me.TextBox_Z0M_X.Name = "TextBox_Z0M_X"
        Me.TextBox_Z0M_X.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_Z0M_X.TabIndex = 31
        '
        'TextBox_Z0M_R
        '
        Me.TextBox_Z0M_R.Location = New System.Drawing.Point(264, 45)
        Me.TextBox_Z0M_R.Name = "TextBox_Z0M_R"
        Me.TextBox_Z0M_R.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_Z0M_R.TabIndex = 30
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(228, 48)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(32, 13)
        Me.Label65.TabIndex = 29
        Me.Label65.Text = "Z0M:"
        '
        'TextBox_Z0LP_X
        '
        Me.TextBox_Z0LP_X.Location = New System.Drawing.Point(323, 23)
        Me.TextBox_Z0LP_X.Name = "TextBox_Z0LP_X"
        Me.TextBox_Z0LP_X.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_Z0LP_X.TabIndex = 28
        '
        'TextBox_Z0LP_R
        '
        Me.TextBox_Z0LP_R.Location = New System.Drawing.Point(264, 23)
        Me.TextBox_Z0LP_R.Name = "TextBox_Z0LP_R"
        Me.TextBox_Z0LP_R.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_Z0LP_R.TabIndex = 27
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(228, 26)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(36, 13)
        Me.Label63.TabIndex = 26
        Me.Label63.Text = "Z0LP:"
        '
        'TextBox_Z1LP_X
        '
        Me.TextBox_Z1LP_X.Location = New System.Drawing.Point(98, 23)
        Me.TextBox_Z1LP_X.Name = "TextBox_Z1LP_X"
        Me.TextBox_Z1LP_X.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_Z1LP_X.TabIndex = 25
        '
        'TextBox_Z1LP_R
        '
        Me.TextBox_Z1LP_R.Location = New System.Drawing.Point(39, 23)
        Me.TextBox_Z1LP_R.Name = "TextBox_Z1LP_R"
        Me.TextBox_Z1LP_R.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_Z1LP_R.TabIndex = 23
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(3, 26)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(36, 13)
        Me.Label64.TabIndex = 21
        Me.Label64.Text = "Z1LP:"
        '
        'TabPage_ExternalLine
        '
        Me.TabPage_ExternalLine.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage_ExternalLine.Controls.Add(Me.GroupBox15)
        Me.TabPage_ExternalLine.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_ExternalLine.Name = "TabPage_ExternalLine"
        Me.TabPage_ExternalLine.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_ExternalLine.Size = New System.Drawing.Size(397, 88)
        Me.TabPage_ExternalLine.TabIndex = 3
        Me.TabPage_ExternalLine.Text = "External Line"
        '
        'GroupBox15
        '
        Me.GroupBox15.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox15.Controls.Add(Me.CheckBox_ConnectedExternalLine)
        Me.GroupBox15.Controls.Add(Me.TextBox_Z0P_X)
        Me.GroupBox15.Controls.Add(Me.TextBox_Z0P_R)
        Me.GroupBox15.Controls.Add(Me.Label66)
        Me.GroupBox15.Controls.Add(Me.TextBox_Z1P_X)
        Me.GroupBox15.Controls.Add(Me.TextBox_Z1P_R)
        Me.GroupBox15.Controls.Add(Me.Label67)
        Me.GroupBox15.Location = New System.Drawing.Point(6, 7)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(385, 75)
        Me.GroupBox15.TabIndex = 3
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "External Line Impedance (R,X primary ohm)"
        '
        'CheckBox_ConnectedExternalLine
        '
        Me.CheckBox_ConnectedExternalLine.AutoSize = True
        Me.CheckBox_ConnectedExternalLine.Location = New System.Drawing.Point(8, 50)
        Me.CheckBox_ConnectedExternalLine.Name = "CheckBox_ConnectedExternalLine"
        Me.CheckBox_ConnectedExternalLine.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox_ConnectedExternalLine.TabIndex = 33
        Me.CheckBox_ConnectedExternalLine.Text = "Connected"
        Me.CheckBox_ConnectedExternalLine.UseVisualStyleBackColor = True
        '
        'TextBox_Z0P_X
        '
        Me.TextBox_Z0P_X.Location = New System.Drawing.Point(322, 23)
        Me.TextBox_Z0P_X.Name = "TextBox_Z0P_X"
        Me.TextBox_Z0P_X.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_Z0P_X.TabIndex = 28
        '
        'TextBox_Z0P_R
        '
        Me.TextBox_Z0P_R.Location = New System.Drawing.Point(263, 23)
        Me.TextBox_Z0P_R.Name = "TextBox_Z0P_R"
        Me.TextBox_Z0P_R.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_Z0P_R.TabIndex = 27
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(227, 26)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(30, 13)
        Me.Label66.TabIndex = 26
        Me.Label66.Text = "Z0P:"
        '
        'TextBox_Z1P_X
        '
        Me.TextBox_Z1P_X.Location = New System.Drawing.Point(99, 23)
        Me.TextBox_Z1P_X.Name = "TextBox_Z1P_X"
        Me.TextBox_Z1P_X.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_Z1P_X.TabIndex = 25
        '
        'TextBox_Z1P_R
        '
        Me.TextBox_Z1P_R.Location = New System.Drawing.Point(40, 23)
        Me.TextBox_Z1P_R.Name = "TextBox_Z1P_R"
        Me.TextBox_Z1P_R.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_Z1P_R.TabIndex = 23
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(4, 26)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(30, 13)
        Me.Label67.TabIndex = 21
        Me.Label67.Text = "Z1P:"
        '
        'TabPage_RioFileData
        '
        Me.TabPage_RioFileData.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage_RioFileData.Controls.Add(Me.TextBox_RioFilePath)
        Me.TabPage_RioFileData.Controls.Add(Me.Label_RioFilePath)
        Me.TabPage_RioFileData.Controls.Add(Me.Button_CreateRioFile)
        Me.TabPage_RioFileData.Controls.Add(Me.TextBox_XEXL)
        Me.TabPage_RioFileData.Controls.Add(Me.TextBox_RERL)
        Me.TabPage_RioFileData.Controls.Add(Me.Label150)
        Me.TabPage_RioFileData.Controls.Add(Me.Label151)
        Me.TabPage_RioFileData.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_RioFileData.Name = "TabPage_RioFileData"
        Me.TabPage_RioFileData.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_RioFileData.Size = New System.Drawing.Size(397, 88)
        Me.TabPage_RioFileData.TabIndex = 5
        Me.TabPage_RioFileData.Text = "Rio File"
        '
        'TextBox_RioFilePath
        '
        Me.TextBox_RioFilePath.Location = New System.Drawing.Point(54, 58)
        Me.TextBox_RioFilePath.Name = "TextBox_RioFilePath"
        Me.TextBox_RioFilePath.Size = New System.Drawing.Size(297, 20)
        Me.TextBox_RioFilePath.TabIndex = 176
        '
        'Label_RioFilePath
        '
        Me.Label_RioFilePath.AutoSize = True
        Me.Label_RioFilePath.Location = New System.Drawing.Point(11, 65)
        Me.Label_RioFilePath.Name = "Label_RioFilePath"
        Me.Label_RioFilePath.Size = New System.Drawing.Size(32, 13)
        Me.Label_RioFilePath.TabIndex = 175
        Me.Label_RioFilePath.Text = "Path:"
        '
        'Button_CreateRioFile
        '
        Me.Button_CreateRioFile.Location = New System.Drawing.Point(264, 15)
        Me.Button_CreateRioFile.Name = "Button_CreateRioFile"
        Me.Button_CreateRioFile.Size = New System.Drawing.Size(87, 21)
        Me.Button_CreateRioFile.TabIndex = 174
        Me.Button_CreateRioFile.Text = "Create Rio File"
        Me.Button_CreateRioFile.UseVisualStyleBackColor = True
        '
        'TextBox_XEXL
        '
        Me.TextBox_XEXL.Location = New System.Drawing.Point(175, 15)
        Me.TextBox_XEXL.Name = "TextBox_XEXL"
        Me.TextBox_XEXL.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_XEXL.TabIndex = 173
        '
        'TextBox_RERL
        '
        Me.TextBox_RERL.Location = New System.Drawing.Point(54, 15)
        Me.TextBox_RERL.Name = "TextBox_RERL"
        Me.TextBox_RERL.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_RERL.TabIndex = 172
        '
        'Label150
        '
        Me.Label150.AutoSize = True
        Me.Label150.Location = New System.Drawing.Point(133, 18)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(42, 13)
        Me.Label150.TabIndex = 171
        Me.Label150.Text = "XE/XL:"
        '
        'Label151
        '
        Me.Label151.AutoSize = True
        Me.Label151.Location = New System.Drawing.Point(11, 18)
        Me.Label151.Name = "Label151"
        Me.Label151.Size = New System.Drawing.Size(44, 13)
        Me.Label151.TabIndex = 170
        Me.Label151.Text = "RE/RL:"
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(58, 96)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(53, 20)
        Me.TextBox12.TabIndex = 30
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(22, 99)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(30, 13)
        Me.Label53.TabIndex = 29
        Me.Label53.Text = "Z1A:"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button_ZoomOut)
        Me.GroupBox1.Controls.Add(Me.Button_ZoomIn)
        Me.GroupBox1.Controls.Add(Me.CheckBox_EqualScale)
        Me.GroupBox1.Controls.Add(Me.NumericUpDown_FirstSampleDFT)
        Me.GroupBox1.Controls.Add(Me.Label_SampleDFT)
        Me.GroupBox1.Controls.Add(Me.NumericUpDown_LastSample_DFT)
        Me.GroupBox1.Controls.Add(Me.CheckBox_Superimpose)
        Me.GroupBox1.Controls.Add(Me.Button_Calculation)
        Me.GroupBox1.Controls.Add(Me.Button_Home)
        Me.GroupBox1.Controls.Add(Me.CheckBox_PlotCalculatedCharacteristic)
        Me.GroupBox1.Controls.Add(Me.CheckBox_PlotStaticCharacteristic)
        Me.GroupBox1.Controls.Add(Me.CheckBox_PlotFaultImpedance)
        Me.GroupBox1.Controls.Add(Me.Label82)
        Me.GroupBox1.Controls.Add(Me.ComboBox_Xscale)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.ComboBox_Rscale)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 605)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1243, 42)
        Me.GroupBox1.TabIndex = 26
        Me.GroupBox1.TabStop = False
        '
        'Button_ZoomOut
        '
        Me.Button_ZoomOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_ZoomOut.Image = CType(resources.GetObject("Button_ZoomOut.Image"), System.Drawing.Image)
        Me.Button_ZoomOut.Location = New System.Drawing.Point(319, 14)
        Me.Button_ZoomOut.Name = "Button_ZoomOut"
        Me.Button_ZoomOut.Size = New System.Drawing.Size(24, 20)
        Me.Button_ZoomOut.TabIndex = 167
        Me.Button_ZoomOut.UseVisualStyleBackColor = True
        '
        'Button_ZoomIn
        '
        Me.Button_ZoomIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_ZoomIn.Image = CType(resources.GetObject("Button_ZoomIn.Image"), System.Drawing.Image)
        Me.Button_ZoomIn.Location = New System.Drawing.Point(289, 14)
        Me.Button_ZoomIn.Name = "Button_ZoomIn"
        Me.Button_ZoomIn.Size = New System.Drawing.Size(24, 20)
        Me.Button_ZoomIn.TabIndex = 166
        Me.Button_ZoomIn.UseVisualStyleBackColor = True
        '
        'CheckBox_EqualScale
        '
        Me.CheckBox_EqualScale.AutoSize = True
        Me.CheckBox_EqualScale.Location = New System.Drawing.Point(200, 17)
        Me.CheckBox_EqualScale.Name = "CheckBox_EqualScale"
        Me.CheckBox_EqualScale.Size = New System.Drawing.Size(83, 17)
        Me.CheckBox_EqualScale.TabIndex = 165
        Me.CheckBox_EqualScale.Text = "Equal Scale"
        Me.CheckBox_EqualScale.UseVisualStyleBackColor = True
        '
        'NumericUpDown_FirstSampleDFT
        '
        Me.NumericUpDown_FirstSampleDFT.Location = New System.Drawing.Point(464, 15)
        Me.NumericUpDown_FirstSampleDFT.Name = "NumericUpDown_FirstSampleDFT"
        Me.NumericUpDown_FirstSampleDFT.Size = New System.Drawing.Size(35, 20)
        Me.NumericUpDown_FirstSampleDFT.TabIndex = 164
        '
        'Label_SampleDFT
        '
        Me.Label_SampleDFT.AutoSize = True
        Me.Label_SampleDFT.Location = New System.Drawing.Point(357, 19)
        Me.Label_SampleDFT.Name = "Label_SampleDFT"
        Me.Label_SampleDFT.Size = New System.Drawing.Size(107, 13)
        Me.Label_SampleDFT.TabIndex = 148
        Me.Label_SampleDFT.Text = "Sample Interval DFT:"
        '
        'NumericUpDown_LastSample_DFT
        '
        Me.NumericUpDown_LastSample_DFT.Location = New System.Drawing.Point(503, 15)
        Me.NumericUpDown_LastSample_DFT.Name = "NumericUpDown_LastSample_DFT"
        Me.NumericUpDown_LastSample_DFT.Size = New System.Drawing.Size(35, 20)
        Me.NumericUpDown_LastSample_DFT.TabIndex = 147
        '
        'CheckBox_Superimpose
        '
        Me.CheckBox_Superimpose.AutoSize = True
        Me.CheckBox_Superimpose.Location = New System.Drawing.Point(1078, 13)
        Me.CheckBox_Superimpose.Name = "CheckBox_Superimpose"
        Me.CheckBox_Superimpose.Size = New System.Drawing.Size(88, 17)
        Me.CheckBox_Superimpose.TabIndex = 96
        Me.CheckBox_Superimpose.Text = "SuperImpose"
        Me.CheckBox_Superimpose.UseVisualStyleBackColor = True
        '
        'Button_Calculation
        '
        Me.Button_Calculation.Image = CType(resources.GetObject("Button_Calculation.Image"), System.Drawing.Image)
        Me.Button_Calculation.Location = New System.Drawing.Point(1213, 13)
        Me.Button_Calculation.Name = "Button_Calculation"
        Me.Button_Calculation.Size = New System.Drawing.Size(24, 20)
        Me.Button_Calculation.TabIndex = 95
        Me.Button_Calculation.UseVisualStyleBackColor = True
        '
        'Button_Home
        '
        Me.Button_Home.Image = CType(resources.GetObject("Button_Home.Image"), System.Drawing.Image)
        Me.Button_Home.Location = New System.Drawing.Point(552, 13)
        Me.Button_Home.Name = "Button_Home"
        Me.Button_Home.Size = New System.Drawing.Size(24, 20)
        Me.Button_Home.TabIndex = 94
        Me.Button_Home.UseVisualStyleBackColor = True
        '
        'CheckBox_PlotCalculatedCharacteristic
        '
        Me.CheckBox_PlotCalculatedCharacteristic.AutoSize = True
        Me.CheckBox_PlotCalculatedCharacteristic.Location = New System.Drawing.Point(767, 14)
        Me.CheckBox_PlotCalculatedCharacteristic.Name = "CheckBox_PlotCalculatedCharacteristic"
        Me.CheckBox_PlotCalculatedCharacteristic.Size = New System.Drawing.Size(164, 17)
        Me.CheckBox_PlotCalculatedCharacteristic.TabIndex = 91
        Me.CheckBox_PlotCalculatedCharacteristic.Text = "Plot Calculated Characteristic"
        Me.CheckBox_PlotCalculatedCharacteristic.UseVisualStyleBackColor = True
        '
        'CheckBox_PlotStaticCharacteristic
        '
        Me.CheckBox_PlotStaticCharacteristic.AutoSize = True
        Me.CheckBox_PlotStaticCharacteristic.Location = New System.Drawing.Point(934, 13)
        Me.CheckBox_PlotStaticCharacteristic.Name = "CheckBox_PlotStaticCharacteristic"
        Me.CheckBox_PlotStaticCharacteristic.Size = New System.Drawing.Size(141, 17)
        Me.CheckBox_PlotStaticCharacteristic.TabIndex = 90
        Me.CheckBox_PlotStaticCharacteristic.Text = "Plot Static Characteristic"
        Me.CheckBox_PlotStaticCharacteristic.UseVisualStyleBackColor = True
        '
        'CheckBox_PlotFaultImpedance
        '
        Me.CheckBox_PlotFaultImpedance.AutoSize = True
        Me.CheckBox_PlotFaultImpedance.Location = New System.Drawing.Point(602, 14)
        Me.CheckBox_PlotFaultImpedance.Name = "CheckBox_PlotFaultImpedance"
        Me.CheckBox_PlotFaultImpedance.Size = New System.Drawing.Size(162, 17)
        Me.CheckBox_PlotFaultImpedance.TabIndex = 88
        Me.CheckBox_PlotFaultImpedance.Text = "Plot Phase/Loop Impedance"
        Me.CheckBox_PlotFaultImpedance.UseVisualStyleBackColor = True
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(100, 16)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(47, 13)
        Me.Label82.TabIndex = 85
        Me.Label82.Text = "X-Scale:"
        '
        'ComboBox_Xscale
        '
        Me.ComboBox_Xscale.FormattingEnabled = True
        Me.ComboBox_Xscale.Location = New System.Drawing.Point(147, 13)
        Me.ComboBox_Xscale.Name = "ComboBox_Xscale"
        Me.ComboBox_Xscale.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox_Xscale.TabIndex = 84
        Me.ComboBox_Xscale.Text = "500"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(2, 17)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(48, 13)
        Me.Label21.TabIndex = 83
        Me.Label21.Text = "R-Scale:"
        '
        'ComboBox_Rscale
        '
        Me.ComboBox_Rscale.FormattingEnabled = True
        Me.ComboBox_Rscale.Location = New System.Drawing.Point(50, 13)
        Me.ComboBox_Rscale.Name = "ComboBox_Rscale"
        Me.ComboBox_Rscale.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox_Rscale.TabIndex = 82
        Me.ComboBox_Rscale.Text = "500"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.TabControl_CalculatedData)
        Me.GroupBox10.Location = New System.Drawing.Point(1020, 27)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(235, 576)
        Me.GroupBox10.TabIndex = 27
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Calculated and Recorded Data"
        '
        'TabControl_CalculatedData
        '
        Me.TabControl_CalculatedData.Controls.Add(Me.TabPage_Impedance)
        Me.TabControl_CalculatedData.Controls.Add(Me.TabPage_Characteristic)
        Me.TabControl_CalculatedData.Controls.Add(Me.TabPage_VoltageCurrent)
        Me.TabControl_CalculatedData.Controls.Add(Me.TabPage_LoadData)
        Me.TabControl_CalculatedData.Controls.Add(Me.TabPage_TimeSamples)
        Me.TabControl_CalculatedData.Controls.Add(Me.TabPage_RMS)
        Me.TabControl_CalculatedData.Controls.Add(Me.TabPage_DFT)
        Me.TabControl_CalculatedData.Controls.Add(Me.TabPage_DEB)
        Me.TabControl_CalculatedData.Location = New System.Drawing.Point(7, 19)
        Me.TabControl_CalculatedData.Name = "TabControl_CalculatedData"
        Me.TabControl_CalculatedData.SelectedIndex = 0
        Me.TabControl_CalculatedData.Size = New System.Drawing.Size(222, 548)
        Me.TabControl_CalculatedData.TabIndex = 0
        '
        'TabPage_Impedance
        '
        Me.TabPage_Impedance.BackColor = System.Drawing.Color.Transparent
        Me.TabPage_Impedance.Controls.Add(Me.ListView_Impedance)
        Me.TabPage_Impedance.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Impedance.Name = "TabPage_Impedance"
        Me.TabPage_Impedance.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Impedance.Size = New System.Drawing.Size(214, 522)
        Me.TabPage_Impedance.TabIndex = 0
        Me.TabPage_Impedance.Text = "Phase/Loop Impedance"
        Me.TabPage_Impedance.UseVisualStyleBackColor = True
        '
        'ListView_Impedance
        '
        Me.ListView_Impedance.BackColor = System.Drawing.SystemColors.Control
        Me.ListView_Impedance.FullRowSelect = True
        Me.ListView_Impedance.Location = New System.Drawing.Point(6, 6)
        Me.ListView_Impedance.Name = "ListView_Impedance"
        Me.ListView_Impedance.Size = New System.Drawing.Size(200, 510)
        Me.ListView_Impedance.TabIndex = 0
        Me.ListView_Impedance.UseCompatibleStateImageBehavior = False
        '
        'TabPage_Characteristic
        '
        Me.TabPage_Characteristic.Controls.Add(Me.ListView_Characteristic)
        Me.TabPage_Characteristic.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Characteristic.Name = "TabPage_Characteristic"
        Me.TabPage_Characteristic.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Characteristic.Size = New System.Drawing.Size(214, 522)
        Me.TabPage_Characteristic.TabIndex = 4
        Me.TabPage_Characteristic.Text = "Characteristic"
        Me.TabPage_Characteristic.UseVisualStyleBackColor = True
        '
        'ListView_Characteristic
        '
        Me.ListView_Characteristic.BackColor = System.Drawing.SystemColors.Control
        Me.ListView_Characteristic.FullRowSelect = True
        Me.ListView_Characteristic.Location = New System.Drawing.Point(6, 6)
        Me.ListView_Characteristic.Name = "ListView_Characteristic"
        Me.ListView_Characteristic.Size = New System.Drawing.Size(200, 510)
        Me.ListView_Characteristic.TabIndex = 1
        Me.ListView_Characteristic.UseCompatibleStateImageBehavior = False
        '
        'TabPage_VoltageCurrent
        '
        Me.TabPage_VoltageCurrent.BackColor = System.Drawing.Color.Transparent
        Me.TabPage_VoltageCurrent.Controls.Add(Me.CheckBox_PlotCurrent)
        Me.TabPage_VoltageCurrent.Controls.Add(Me.CheckBox_PlotVoltage)
        Me.TabPage_VoltageCurrent.Controls.Add(Me.ListView_VoltageCurrent)
        Me.TabPage_VoltageCurrent.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_VoltageCurrent.Name = "TabPage_VoltageCurrent"
        Me.TabPage_VoltageCurrent.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_VoltageCurrent.Size = New System.Drawing.Size(214, 522)
        Me.TabPage_VoltageCurrent.TabIndex = 1
        Me.TabPage_VoltageCurrent.Text = "Calculated Voltage/Current"
        Me.TabPage_VoltageCurrent.UseVisualStyleBackColor = True
        '
        'CheckBox_PlotCurrent
        '
        Me.CheckBox_PlotCurrent.AutoSize = True
        Me.CheckBox_PlotCurrent.Location = New System.Drawing.Point(94, 499)
        Me.CheckBox_PlotCurrent.Name = "CheckBox_PlotCurrent"
        Me.CheckBox_PlotCurrent.Size = New System.Drawing.Size(81, 17)
        Me.CheckBox_PlotCurrent.TabIndex = 3
        Me.CheckBox_PlotCurrent.Text = "Plot Current"
        Me.CheckBox_PlotCurrent.UseVisualStyleBackColor = True
        '
        'CheckBox_PlotVoltage
        '
        Me.CheckBox_PlotVoltage.AutoSize = True
        Me.CheckBox_PlotVoltage.Location = New System.Drawing.Point(5, 499)
        Me.CheckBox_PlotVoltage.Name = "CheckBox_PlotVoltage"
        Me.CheckBox_PlotVoltage.Size = New System.Drawing.Size(83, 17)
        Me.CheckBox_PlotVoltage.TabIndex = 2
        Me.CheckBox_PlotVoltage.Text = "Plot Voltage"
        Me.CheckBox_PlotVoltage.UseVisualStyleBackColor = True
        '
        'ListView_VoltageCurrent
        '
        Me.ListView_VoltageCurrent.BackColor = System.Drawing.SystemColors.Control
        Me.ListView_VoltageCurrent.FullRowSelect = True
        Me.ListView_VoltageCurrent.Location = New System.Drawing.Point(6, 6)
        Me.ListView_VoltageCurrent.Name = "ListView_VoltageCurrent"
        Me.ListView_VoltageCurrent.Size = New System.Drawing.Size(200, 481)
        Me.ListView_VoltageCurrent.TabIndex = 1
        Me.ListView_VoltageCurrent.UseCompatibleStateImageBehavior = False
        '
        'TabPage_LoadData
        '
        Me.TabPage_LoadData.BackColor = System.Drawing.Color.Transparent
        Me.TabPage_LoadData.Controls.Add(Me.ListView_Load)
        Me.TabPage_LoadData.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_LoadData.Name = "TabPage_LoadData"
        Me.TabPage_LoadData.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_LoadData.Size = New System.Drawing.Size(214, 522)
        Me.TabPage_LoadData.TabIndex = 2
        Me.TabPage_LoadData.Text = "Load"
        Me.TabPage_LoadData.UseVisualStyleBackColor = True
        '
        'ListView_Load
        '
        Me.ListView_Load.BackColor = System.Drawing.SystemColors.Control
        Me.ListView_Load.FullRowSelect = True
        Me.ListView_Load.Location = New System.Drawing.Point(6, 6)
        Me.ListView_Load.Name = "ListView_Load"
        Me.ListView_Load.Size = New System.Drawing.Size(200, 510)
        Me.ListView_Load.TabIndex = 1
        Me.ListView_Load.UseCompatibleStateImageBehavior = False
        '
        'TabPage_TimeSamples
        '
        Me.TabPage_TimeSamples.Controls.Add(Me.Label148)
        Me.TabPage_TimeSamples.Controls.Add(Me.Label117)
        Me.TabPage_TimeSamples.Controls.Add(Me.NumericUpDown_Samples_Recorded)
        Me.TabPage_TimeSamples.Controls.Add(Me.Label109)
        Me.TabPage_TimeSamples.Controls.Add(Me.Label94)
        Me.TabPage_TimeSamples.Controls.Add(Me.Label105)
        Me.TabPage_TimeSamples.Controls.Add(Me.NumericUpDown_SampleCurrentFactor)
        Me.TabPage_TimeSamples.Controls.Add(Me.Label104)
        Me.TabPage_TimeSamples.Controls.Add(Me.NumericUpDown_SampleVoltageFactor)
        Me.TabPage_TimeSamples.Controls.Add(Me.Label_NumericUpDown_Harmonics)
        Me.TabPage_TimeSamples.Controls.Add(Me.NumericUpDown_Harmonics)
        Me.TabPage_TimeSamples.Controls.Add(Me.Label111)
        Me.TabPage_TimeSamples.Controls.Add(Me.CheckBox_ViewPointsDFT)
        Me.TabPage_TimeSamples.Controls.Add(Me.Label115)
        Me.TabPage_TimeSamples.Controls.Add(Me.CheckBox_PlotBothUIDFT)
        Me.TabPage_TimeSamples.Controls.Add(Me.Label116)
        Me.TabPage_TimeSamples.Controls.Add(Me.CheckBox_PlotVoltageCurrentSamplesDFTTime)
        Me.TabPage_TimeSamples.Controls.Add(Me.ListView_VoltageCurrentSamplesDFTTime)
        Me.TabPage_TimeSamples.Controls.Add(Me.Label93)
        Me.TabPage_TimeSamples.Controls.Add(Me.CheckBox_ViewPoints)
        Me.TabPage_TimeSamples.Controls.Add(Me.Label97)
        Me.TabPage_TimeSamples.Controls.Add(Me.CheckBox_PlotBothUI)
        Me.TabPage_TimeSamples.Controls.Add(Me.Label91)
        Me.TabPage_TimeSamples.Controls.Add(Me.CheckBox_PlotVoltageCurrentSamplesTime)
        Me.TabPage_TimeSamples.Controls.Add(Me.ListView_VoltageCurrentSamplesTime)
        Me.TabPage_TimeSamples.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_TimeSamples.Name = "TabPage_TimeSamples"
        Me.TabPage_TimeSamples.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_TimeSamples.Size = New System.Drawing.Size(214, 522)
        Me.TabPage_TimeSamples.TabIndex = 5
        Me.TabPage_TimeSamples.Text = "Recorded Samples"
        Me.TabPage_TimeSamples.UseVisualStyleBackColor = True
        '
        'Label148
        '
        Me.Label148.AutoSize = True
        Me.Label148.Location = New System.Drawing.Point(109, 501)
        Me.Label148.Name = "Label148"
        Me.Label148.Size = New System.Drawing.Size(74, 13)
        Me.Label148.TabIndex = 148
        Me.Label148.Text = "Change Scale"
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Location = New System.Drawing.Point(68, 455)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(55, 13)
        Me.Label117.TabIndex = 147
        Me.Label117.Text = "Time (ms):"
        '
        'NumericUpDown_Samples_Recorded
        '
        Me.NumericUpDown_Samples_Recorded.Location = New System.Drawing.Point(123, 451)
        Me.NumericUpDown_Samples_Recorded.Name = "NumericUpDown_Samples_Recorded"
        Me.NumericUpDown_Samples_Recorded.Size = New System.Drawing.Size(40, 20)
        Me.NumericUpDown_Samples_Recorded.TabIndex = 146
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Location = New System.Drawing.Point(6, 255)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(210, 13)
        Me.Label109.TabIndex = 138
        Me.Label109.Text = "Discrete Fourier Transform (DFT)  (Dashed)"
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Location = New System.Drawing.Point(5, 10)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(179, 13)
        Me.Label94.TabIndex = 137
        Me.Label94.Text = "Voltage and Current Samples  (Solid)"
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Location = New System.Drawing.Point(56, 501)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(13, 13)
        Me.Label105.TabIndex = 136
        Me.Label105.Text = "I:"
        '
        'NumericUpDown_SampleCurrentFactor
        '
        Me.NumericUpDown_SampleCurrentFactor.Location = New System.Drawing.Point(69, 497)
        Me.NumericUpDown_SampleCurrentFactor.Name = "NumericUpDown_SampleCurrentFactor"
        Me.NumericUpDown_SampleCurrentFactor.Size = New System.Drawing.Size(34, 20)
        Me.NumericUpDown_SampleCurrentFactor.TabIndex = 135
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.Location = New System.Drawing.Point(6, 501)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(18, 13)
        Me.Label104.TabIndex = 134
        Me.Label104.Text = "U:"
        '
        'NumericUpDown_SampleVoltageFactor
        '
        Me.NumericUpDown_SampleVoltageFactor.Location = New System.Drawing.Point(24, 497)
        Me.NumericUpDown_SampleVoltageFactor.Name = "NumericUpDown_SampleVoltageFactor"
        Me.NumericUpDown_SampleVoltageFactor.Size = New System.Drawing.Size(28, 20)
        Me.NumericUpDown_SampleVoltageFactor.TabIndex = 133
        '
        'Label_NumericUpDown_Harmonics
        '
        Me.Label_NumericUpDown_Harmonics.AutoSize = True

    End Sub
End Class
