Partial Class RelayCharacteristic
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RelayCharacteristic))
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Location = New System.Drawing.Point(244, 71)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(46, 13)
        Me.Label98.TabIndex = 33
        Me.Label98.Text = "% of ZL:"
        '
        'TextBox_DistanceZone2RFPE
        '
        Me.TextBox_DistanceZone2RFPE.Location = New System.Drawing.Point(169, 69)
        Me.TextBox_DistanceZone2RFPE.Name = "TextBox_DistanceZone2RFPE"
        Me.TextBox_DistanceZone2RFPE.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_DistanceZone2RFPE.TabIndex = 25
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(125, 72)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(38, 13)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "RFPE:"
        '
        'TextBox_DistanceZone2RFPP
        '
        Me.TextBox_DistanceZone2RFPP.Location = New System.Drawing.Point(48, 69)
        Me.TextBox_DistanceZone2RFPP.Name = "TextBox_DistanceZone2RFPP"
        Me.TextBox_DistanceZone2RFPP.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_DistanceZone2RFPP.TabIndex = 23
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(4, 72)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(38, 13)
        Me.Label24.TabIndex = 22
        Me.Label24.Text = "RFPP:"
        '
        'TextBox_DistanceZone2X0
        '
        Me.TextBox_DistanceZone2X0.Location = New System.Drawing.Point(169, 46)
        Me.TextBox_DistanceZone2X0.Name = "TextBox_DistanceZone2X0"
        Me.TextBox_DistanceZone2X0.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_DistanceZone2X0.TabIndex = 21
        '
        'TextBox_DistanceZone2R0
        '
        Me.TextBox_DistanceZone2R0.Location = New System.Drawing.Point(48, 46)
        Me.TextBox_DistanceZone2R0.Name = "TextBox_DistanceZone2R0"
        Me.TextBox_DistanceZone2R0.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_DistanceZone2R0.TabIndex = 20
        '
        'TextBox_DistanceZone2X1
        '
        Me.TextBox_DistanceZone2X1.Location = New System.Drawing.Point(169, 23)
        Me.TextBox_DistanceZone2X1.Name = "TextBox_DistanceZone2X1"
        Me.TextBox_DistanceZone2X1.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_DistanceZone2X1.TabIndex = 19
        '
        'TextBox_DistanceZone2R1
        '
        Me.TextBox_DistanceZone2R1.Location = New System.Drawing.Point(48, 23)
        Me.TextBox_DistanceZone2R1.Name = "TextBox_DistanceZone2R1"
        Me.TextBox_DistanceZone2R1.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_DistanceZone2R1.TabIndex = 18
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(127, 49)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(23, 13)
        Me.Label25.TabIndex = 17
        Me.Label25.Text = "X0:"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(4, 50)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(24, 13)
        Me.Label26.TabIndex = 16
        Me.Label26.Text = "R0:"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(127, 26)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(23, 13)
        Me.Label27.TabIndex = 15
        Me.Label27.Text = "X1:"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(5, 26)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(24, 13)
        Me.Label28.TabIndex = 14
        Me.Label28.Text = "R1:"
        '
        'TabPage_Zone3
        '
        Me.TabPage_Zone3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage_Zone3.Controls.Add(Me.GroupBox9)
        Me.TabPage_Zone3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Zone3.Name = "TabPage_Zone3"
        Me.TabPage_Zone3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Zone3.Size = New System.Drawing.Size(397, 107)
        Me.TabPage_Zone3.TabIndex = 2
        Me.TabPage_Zone3.Text = "Zone 3"
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox9.Controls.Add(Me.Button_ZLperCentZone3)
        Me.GroupBox9.Controls.Add(Me.TextBox_Z1perCentZone3)
        Me.GroupBox9.Controls.Add(Me.Label99)
        Me.GroupBox9.Controls.Add(Me.TextBox_DistanceZone3RFPE)
        Me.GroupBox9.Controls.Add(Me.Label29)
        Me.GroupBox9.Controls.Add(Me.TextBox_DistanceZone3RFPP)
        Me.GroupBox9.Controls.Add(Me.Label30)
        Me.GroupBox9.Controls.Add(Me.TextBox_DistanceZone3X0)
        Me.GroupBox9.Controls.Add(Me.TextBox_DistanceZone3R0)
        Me.GroupBox9.Controls.Add(Me.TextBox_DistanceZone3X1)
        Me.GroupBox9.Controls.Add(Me.TextBox_DistanceZone3R1)
        Me.GroupBox9.Controls.Add(Me.Label31)
        Me.GroupBox9.Controls.Add(Me.Label32)
        Me.GroupBox9.Controls.Add(Me.Label33)
        Me.GroupBox9.Controls.Add(Me.Label34)
        Me.GroupBox9.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(385, 100)
        Me.GroupBox9.TabIndex = 10
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Distance Zone 3 Settings"
        '
        'Button_ZLperCentZone3
        '
        Me.Button_ZLperCentZone3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_ZLperCentZone3.Image = CType(resources.GetObject("Button_ZLperCentZone3.Image"), System.Drawing.Image)
        Me.Button_ZLperCentZone3.Location = New System.Drawing.Point(351, 73)
        Me.Button_ZLperCentZone3.Name = "Button_ZLperCentZone3"
        Me.Button_ZLperCentZone3.Size = New System.Drawing.Size(28, 15)
        Me.Button_ZLperCentZone3.TabIndex = 35
        Me.Button_ZLperCentZone3.UseVisualStyleBackColor = True
        '
        'TextBox_Z1perCentZone3
        '
        Me.TextBox_Z1perCentZone3.Location = New System.Drawing.Point(292, 68)
        Me.TextBox_Z1perCentZone3.Name = "TextBox_Z1perCentZone3"
        Me.TextBox_Z1perCentZone3.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_Z1perCentZone3.TabIndex = 34
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Location = New System.Drawing.Point(244, 71)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(46, 13)
        Me.Label99.TabIndex = 33
        Me.Label99.Text = "% of ZL:"
        '
        'TextBox_DistanceZone3RFPE
        '
        Me.TextBox_DistanceZone3RFPE.Location = New System.Drawing.Point(169, 69)
        Me.TextBox_DistanceZone3RFPE.Name = "TextBox_DistanceZone3RFPE"
        Me.TextBox_DistanceZone3RFPE.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_DistanceZone3RFPE.TabIndex = 25
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(125, 72)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(38, 13)
        Me.Label29.TabIndex = 24
        Me.Label29.Text = "RFPE:"
        '
        'TextBox_DistanceZone3RFPP
        '
        Me.TextBox_DistanceZone3RFPP.Location = New System.Drawing.Point(48, 69)
        Me.TextBox_DistanceZone3RFPP.Name = "TextBox_DistanceZone3RFPP"
        Me.TextBox_DistanceZone3RFPP.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_DistanceZone3RFPP.TabIndex = 23
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(4, 72)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(38, 13)
        Me.Label30.TabIndex = 22
        Me.Label30.Text = "RFPP:"
        '
        'TextBox_DistanceZone3X0
        '
        Me.TextBox_DistanceZone3X0.Location = New System.Drawing.Point(169, 46)
        Me.TextBox_DistanceZone3X0.Name = "TextBox_DistanceZone3X0"
        Me.TextBox_DistanceZone3X0.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_DistanceZone3X0.TabIndex = 21
        '
        'TextBox_DistanceZone3R0
        '
        Me.TextBox_DistanceZone3R0.Location = New System.Drawing.Point(48, 46)
        Me.TextBox_DistanceZone3R0.Name = "TextBox_DistanceZone3R0"
        Me.TextBox_DistanceZone3R0.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_DistanceZone3R0.TabIndex = 20
        '
        'TextBox_DistanceZone3X1
        '
        Me.TextBox_DistanceZone3X1.Location = New System.Drawing.Point(169, 23)
        Me.TextBox_DistanceZone3X1.Name = "TextBox_DistanceZone3X1"
        Me.TextBox_DistanceZone3X1.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_DistanceZone3X1.TabIndex = 19
        '
        'TextBox_DistanceZone3R1
        '
        Me.TextBox_DistanceZone3R1.Location = New System.Drawing.Point(48, 23)
        Me.TextBox_DistanceZone3R1.Name = "TextBox_DistanceZone3R1"
        Me.TextBox_DistanceZone3R1.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_DistanceZone3R1.TabIndex = 18
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(127, 49)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(23, 13)
        Me.Label31.TabIndex = 17
        Me.Label31.Text = "X0:"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(4, 50)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(24, 13)
        Me.Label32.TabIndex = 16
        Me.Label32.Text = "R0:"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(127, 26)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(23, 13)
        Me.Label33.TabIndex = 15
        Me.Label33.Text = "X1:"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(5, 26)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(24, 13)
        Me.Label34.TabIndex = 14
        Me.Label34.Text = "R1:"
        '
        'TabPage_Zone4
        '
        Me.TabPage_Zone4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage_Zone4.Controls.Add(Me.GroupBox11)
        Me.TabPage_Zone4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Zone4.Name = "TabPage_Zone4"
        Me.TabPage_Zone4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Zone4.Size = New System.Drawing.Size(397, 107)
        Me.TabPage_Zone4.TabIndex = 6
        Me.TabPage_Zone4.Text = "Zone 4"
        '
        'GroupBox11
        '
        Me.GroupBox11.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox11.Controls.Add(Me.Button_ZLperCentZone4)
        Me.GroupBox11.Controls.Add(Me.TextBox_Z1perCentZone4)
        Me.GroupBox11.Controls.Add(Me.Label100)
        Me.GroupBox11.Controls.Add(Me.TextBox_DistanceZone4RFPE)
        Me.GroupBox11.Controls.Add(Me.Label35)
        Me.GroupBox11.Controls.Add(Me.TextBox_DistanceZone4RFPP)
        Me.GroupBox11.Controls.Add(Me.Label36)
        Me.GroupBox11.Controls.Add(Me.TextBox_DistanceZone4X0)
        Me.GroupBox11.Controls.Add(Me.TextBox_DistanceZone4R0)
        Me.GroupBox11.Controls.Add(Me.TextBox_DistanceZone4X1)
        Me.GroupBox11.Controls.Add(Me.TextBox_DistanceZone4R1)
        Me.GroupBox11.Controls.Add(Me.Label37)
        Me.GroupBox11.Controls.Add(Me.Label38)
        Me.GroupBox11.Controls.Add(Me.Label39)
        Me.GroupBox11.Controls.Add(Me.Label40)
        Me.GroupBox11.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(385, 100)
        Me.GroupBox11.TabIndex = 11
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Distance Zone 4 Settings"
        '
        'Button_ZLperCentZone4
        '
        Me.Button_ZLperCentZone4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_ZLperCentZone4.Image = CType(resources.GetObject("Button_ZLperCentZone4.Image"), System.Drawing.Image)
        Me.Button_ZLperCentZone4.Location = New System.Drawing.Point(351, 73)
        Me.Button_ZLperCentZone4.Name = "Button_ZLperCentZone4"
        Me.Button_ZLperCentZone4.Size = New System.Drawing.Size(28, 15)
        Me.Button_ZLperCentZone4.TabIndex = 35
        Me.Button_ZLperCentZone4.UseVisualStyleBackColor = True
        '
        'TextBox_Z1perCentZone4
        '
        Me.TextBox_Z1perCentZone4.Location = New System.Drawing.Point(292, 68)
        Me.TextBox_Z1perCentZone4.Name = "TextBox_Z1perCentZone4"
        Me.TextBox_Z1perCentZone4.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_Z1perCentZone4.TabIndex = 34
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Location = New System.Drawing.Point(244, 71)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(46, 13)
        Me.Label100.TabIndex = 33
        Me.Label100.Text = "% of ZL:"
        '
        'TextBox_DistanceZone4RFPE
        '
        Me.TextBox_DistanceZone4RFPE.Location = New System.Drawing.Point(169, 69)
        Me.TextBox_DistanceZone4RFPE.Name = "TextBox_DistanceZone4RFPE"
        Me.TextBox_DistanceZone4RFPE.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_DistanceZone4RFPE.TabIndex = 25
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(125, 72)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(38, 13)
        Me.Label35.TabIndex = 24
        Me.Label35.Text = "RFPE:"
        '
        'TextBox_DistanceZone4RFPP
        '
        Me.TextBox_DistanceZone4RFPP.Location = New System.Drawing.Point(48, 69)
        Me.TextBox_DistanceZone4RFPP.Name = "TextBox_DistanceZone4RFPP"
        Me.TextBox_DistanceZone4RFPP.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_DistanceZone4RFPP.TabIndex = 23
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(4, 72)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(38, 13)
        Me.Label36.TabIndex = 22
        Me.Label36.Text = "RFPP:"
        '
        'TextBox_DistanceZone4X0
        '
        Me.TextBox_DistanceZone4X0.Location = New System.Drawing.Point(169, 46)
        Me.TextBox_DistanceZone4X0.Name = "TextBox_DistanceZone4X0"
        Me.TextBox_DistanceZone4X0.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_DistanceZone4X0.TabIndex = 21
        '
        'TextBox_DistanceZone4R0
        '
        Me.TextBox_DistanceZone4R0.Location = New System.Drawing.Point(48, 46)
        Me.TextBox_DistanceZone4R0.Name = "TextBox_DistanceZone4R0"
        Me.TextBox_DistanceZone4R0.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_DistanceZone4R0.TabIndex = 20
        '
        'TextBox_DistanceZone4X1
        '
        Me.TextBox_DistanceZone4X1.Location = New System.Drawing.Point(169, 23)
        Me.TextBox_DistanceZone4X1.Name = "TextBox_DistanceZone4X1"
        Me.TextBox_DistanceZone4X1.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_DistanceZone4X1.TabIndex = 19
        '
        'TextBox_DistanceZone4R1
        '
        Me.TextBox_DistanceZone4R1.Location = New System.Drawing.Point(48, 23)
        Me.TextBox_DistanceZone4R1.Name = "TextBox_DistanceZone4R1"
        Me.TextBox_DistanceZone4R1.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_DistanceZone4R1.TabIndex = 18
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(127, 49)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(23, 13)
        Me.Label37.TabIndex = 17
        Me.Label37.Text = "X0:"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(4, 50)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(24, 13)
        Me.Label38.TabIndex = 16
        Me.Label38.Text = "R0:"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(127, 26)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(23, 13)
        Me.Label39.TabIndex = 15
        Me.Label39.Text = "X1:"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(5, 26)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(24, 13)
        Me.Label40.TabIndex = 14
        Me.Label40.Text = "R1:"
        '
        'TabPage_Zone5
        '
        Me.TabPage_Zone5.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage_Zone5.Controls.Add(Me.GroupBox12)
        Me.TabPage_Zone5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Zone5.Name = "TabPage_Zone5"
        Me.TabPage_Zone5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Zone5.Size = New System.Drawing.Size(397, 107)
        Me.TabPage_Zone5.TabIndex = 7
        Me.TabPage_Zone5.Text = "Zone 5"
        '
        'GroupBox12
        '
        Me.GroupBox12.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox12.Controls.Add(Me.Button_ZLperCentZone5)
        Me.GroupBox12.Controls.Add(Me.TextBox_Z1perCentZone5)
        Me.GroupBox12.Controls.Add(Me.Label101)
        Me.GroupBox12.Controls.Add(Me.TextBox_DistanceZone5RFPE)
        Me.GroupBox12.Controls.Add(Me.Label41)
        Me.GroupBox12.Controls.Add(Me.TextBox_DistanceZone5RFPP)
        Me.GroupBox12.Controls.Add(Me.Label42)
        Me.GroupBox12.Controls.Add(Me.TextBox_DistanceZone5X0)
        Me.GroupBox12.Controls.Add(Me.TextBox_DistanceZone5R0)
        Me.GroupBox12.Controls.Add(Me.TextBox_DistanceZone5X1)
        Me.GroupBox12.Controls.Add(Me.TextBox_DistanceZone5R1)
        Me.GroupBox12.Controls.Add(Me.Label43)
        Me.GroupBox12.Controls.Add(Me.Label44)
        Me.GroupBox12.Controls.Add(Me.Label45)
        Me.GroupBox12.Controls.Add(Me.Label46)
        Me.GroupBox12.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(385, 100)
        Me.GroupBox12.TabIndex = 11
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Distance Zone 5 Settings"
        '
        'Button_ZLperCentZone5
        '
        Me.Button_ZLperCentZone5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_ZLperCentZone5.Image = CType(resources.GetObject("Button_ZLperCentZone5.Image"), System.Drawing.Image)
        Me.Button_ZLperCentZone5.Location = New System.Drawing.Point(351, 73)
        Me.Button_ZLperCentZone5.Name = "Button_ZLperCentZone5"
        Me.Button_ZLperCentZone5.Size = New System.Drawing.Size(28, 15)
        Me.Button_ZLperCentZone5.TabIndex = 35
        Me.Button_ZLperCentZone5.UseVisualStyleBackColor = True
        '
        'TextBox_Z1perCentZone5
        '
        Me.TextBox_Z1perCentZone5.Location = New System.Drawing.Point(292, 68)
        Me.TextBox_Z1perCentZone5.Name = "TextBox_Z1perCentZone5"
        Me.TextBox_Z1perCentZone5.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_Z1perCentZone5.TabIndex = 34
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Location = New System.Drawing.Point(244, 71)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(46, 13)
        Me.Label101.TabIndex = 33
        Me.Label101.Text = "% of ZL:"
        '
        'TextBox_DistanceZone5RFPE
        '
        Me.TextBox_DistanceZone5RFPE.Location = New System.Drawing.Point(169, 69)
        Me.TextBox_DistanceZone5RFPE.Name = "TextBox_DistanceZone5RFPE"
        Me.TextBox_DistanceZone5RFPE.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_DistanceZone5RFPE.TabIndex = 25
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(125, 72)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(38, 13)
        Me.Label41.TabIndex = 24
        Me.Label41.Text = "RFPE:"
        '
        'TextBox_DistanceZone5RFPP
        '
        Me.TextBox_DistanceZone5RFPP.Location = New System.Drawing.Point(48, 69)
        Me.TextBox_DistanceZone5RFPP.Name = "TextBox_DistanceZone5RFPP"
        Me.TextBox_DistanceZone5RFPP.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_DistanceZone5RFPP.TabIndex = 23
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(4, 72)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(38, 13)
        Me.Label42.TabIndex = 22
        Me.Label42.Text = "RFPP:"
        '
        'TextBox_DistanceZone5X0
        '
        Me.TextBox_DistanceZone5X0.Location = New System.Drawing.Point(169, 46)
        Me.TextBox_DistanceZone5X0.Name = "TextBox_DistanceZone5X0"
        Me.TextBox_DistanceZone5X0.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_DistanceZone5X0.TabIndex = 21
        '
        'TextBox_DistanceZone5R0
        '
        Me.TextBox_DistanceZone5R0.Location = New System.Drawing.Point(48, 46)
        Me.TextBox_DistanceZone5R0.Name = "TextBox_DistanceZone5R0"
        Me.TextBox_DistanceZone5R0.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_DistanceZone5R0.TabIndex = 20
        '
        'TextBox_DistanceZone5X1
        '
        Me.TextBox_DistanceZone5X1.Location = New System.Drawing.Point(169, 23)
        Me.TextBox_DistanceZone5X1.Name = "TextBox_DistanceZone5X1"
        Me.TextBox_DistanceZone5X1.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_DistanceZone5X1.TabIndex = 19
        '
        'TextBox_DistanceZone5R1
        '
        Me.TextBox_DistanceZone5R1.Location = New System.Drawing.Point(48, 23)
        Me.TextBox_DistanceZone5R1.Name = "TextBox_DistanceZone5R1"
        Me.TextBox_DistanceZone5R1.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_DistanceZone5R1.TabIndex = 18
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(127, 49)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(23, 13)
        Me.Label43.TabIndex = 17
        Me.Label43.Text = "X0:"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(4, 50)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(24, 13)
        Me.Label44.TabIndex = 16
        Me.Label44.Text = "R0:"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(127, 26)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(23, 13)
        Me.Label45.TabIndex = 15
        Me.Label45.Text = "X1:"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(5, 26)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(24, 13)
        Me.Label46.TabIndex = 14
        Me.Label46.Text = "R1:"
        '
        'TabPage_Direction
        '
        Me.TabPage_Direction.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage_Direction.Controls.Add(Me.GroupBox4)
        Me.TabPage_Direction.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Direction.Name = "TabPage_Direction"
        Me.TabPage_Direction.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Direction.Size = New System.Drawing.Size(397, 107)
        Me.TabPage_Direction.TabIndex = 3
        Me.TabPage_Direction.Text = "Direction"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox4.Controls.Add(Me.TextBox_DirectionArgDir)
        Me.GroupBox4.Controls.Add(Me.TextBox_DirectionArgNegRes)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(385, 100)
        Me.GroupBox4.TabIndex = 10
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Directional Settings"
        '
        'TextBox_DirectionArgDir
        '
        Me.TextBox_DirectionArgDir.Location = New System.Drawing.Point(77, 57)
        Me.TextBox_DirectionArgDir.Name = "TextBox_DirectionArgDir"
        Me.TextBox_DirectionArgDir.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_DirectionArgDir.TabIndex = 23
        '
        'TextBox_DirectionArgNegRes
        '
        Me.TextBox_DirectionArgNegRes.Location = New System.Drawing.Point(77, 25)
        Me.TextBox_DirectionArgNegRes.Name = "TextBox_DirectionArgNegRes"
        Me.TextBox_DirectionArgNegRes.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_DirectionArgNegRes.TabIndex = 22
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 57)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(39, 13)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "ArgDir:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 29)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 13)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "ArgNegRes:"
        '
        'TabPage_PhaseSelection
        '
        Me.TabPage_PhaseSelection.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage_PhaseSelection.Controls.Add(Me.GroupBox5)
        Me.TabPage_PhaseSelection.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_PhaseSelection.Name = "TabPage_PhaseSelection"
        Me.TabPage_PhaseSelection.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_PhaseSelection.Size = New System.Drawing.Size(397, 107)
        Me.TabPage_PhaseSelection.TabIndex = 4
        Me.TabPage_PhaseSelection.Text = "Phase Selection"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Button_ZLperCentPhaseSelection)
        Me.GroupBox5.Controls.Add(Me.TextBox_Z1perCentPhaseSelection)
        Me.GroupBox5.Controls.Add(Me.Label81)
        Me.GroupBox5.Controls.Add(Me.TextBox_PhaseRFRvPE)
        Me.GroupBox5.Controls.Add(Me.TextBox_PhaseRFFwPE)
        Me.GroupBox5.Controls.Add(Me.Label15)
        Me.GroupBox5.Controls.Add(Me.Label16)
        Me.GroupBox5.Controls.Add(Me.TextBox_PhaseRFRvPP)
        Me.GroupBox5.Controls.Add(Me.TextBox_PhaseRFFwPP)
        Me.GroupBox5.Controls.Add(Me.Label13)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Controls.Add(Me.TextBox_PhaseX0)
        Me.GroupBox5.Controls.Add(Me.TextBox_PhaseX1)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(385, 100)
        Me.GroupBox5.TabIndex = 11
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Phase Selection Settings"
        '
        'Button_ZLperCentPhaseSelection
        '
        Me.Button_ZLperCentPhaseSelection.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_ZLperCentPhaseSelection.Image = CType(resources.GetObject("Button_ZLperCentPhaseSelection.Image"), System.Drawing.Image)
        Me.Button_ZLperCentPhaseSelection.Location = New System.Drawing.Point(351, 70)
        Me.Button_ZLperCentPhaseSelection.Name = "Button_ZLperCentPhaseSelection"
        Me.Button_ZLperCentPhaseSelection.Size = New System.Drawing.Size(28, 15)
        Me.Button_ZLperCentPhaseSelection.TabIndex = 38
        Me.Button_ZLperCentPhaseSelection.UseVisualStyleBackColor = True
        '
        'TextBox_Z1perCentPhaseSelection
        '
        Me.TextBox_Z1perCentPhaseSelection.Location = New System.Drawing.Point(292, 65)
        Me.TextBox_Z1perCentPhaseSelection.Name = "TextBox_Z1perCentPhaseSelection"
        Me.TextBox_Z1perCentPhaseSelection.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_Z1perCentPhaseSelection.TabIndex = 37
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(244, 70)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(46, 13)
        Me.Label81.TabIndex = 36
        Me.Label81.Text = "% of ZL:"
        '
        'TextBox_PhaseRFRvPE
        '
        Me.TextBox_PhaseRFRvPE.Location = New System.Drawing.Point(182, 65)
        Me.TextBox_PhaseRFRvPE.Name = "TextBox_PhaseRFRvPE"
        Me.TextBox_PhaseRFRvPE.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_PhaseRFRvPE.TabIndex = 31
        '
        'TextBox_PhaseRFFwPE
        '
        Me.TextBox_PhaseRFFwPE.Location = New System.Drawing.Point(59, 65)
        Me.TextBox_PhaseRFFwPE.Name = "TextBox_PhaseRFFwPE"
        Me.TextBox_PhaseRFFwPE.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_PhaseRFFwPE.TabIndex = 30
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(127, 68)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(52, 13)
        Me.Label15.TabIndex = 29
        Me.Label15.Text = "RFRvPE:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(4, 68)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(52, 13)
        Me.Label16.TabIndex = 28
        Me.Label16.Text = "RFFwPE:"
        '
        'TextBox_PhaseRFRvPP
        '
        Me.TextBox_PhaseRFRvPP.Location = New System.Drawing.Point(182, 43)
        Me.TextBox_PhaseRFRvPP.Name = "TextBox_PhaseRFRvPP"
        Me.TextBox_PhaseRFRvPP.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_PhaseRFRvPP.TabIndex = 27
        '
        'TextBox_PhaseRFFwPP
        '
        Me.TextBox_PhaseRFFwPP.Location = New System.Drawing.Point(59, 43)
        Me.TextBox_PhaseRFFwPP.Name = "TextBox_PhaseRFFwPP"
        Me.TextBox_PhaseRFFwPP.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_PhaseRFFwPP.TabIndex = 26
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(127, 46)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(52, 13)
        Me.Label13.TabIndex = 25
        Me.Label13.Text = "RFRvPP:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(4, 46)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(52, 13)
        Me.Label14.TabIndex = 24
        Me.Label14.Text = "RFFwPP:"
        '
        'TextBox_PhaseX0
        '
        Me.TextBox_PhaseX0.Location = New System.Drawing.Point(182, 21)
        Me.TextBox_PhaseX0.Name = "TextBox_PhaseX0"
        Me.TextBox_PhaseX0.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_PhaseX0.TabIndex = 23
        '
        'TextBox_PhaseX1
        '
        Me.TextBox_PhaseX1.Location = New System.Drawing.Point(59, 21)
        Me.TextBox_PhaseX1.Name = "TextBox_PhaseX1"
        Me.TextBox_PhaseX1.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_PhaseX1.TabIndex = 22
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(127, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(23, 13)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "X0:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(5, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(23, 13)
        Me.Label12.TabIndex = 20
        Me.Label12.Text = "X1:"
        '
        'TabPage_Load
        '
        Me.TabPage_Load.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage_Load.Controls.Add(Me.GroupBox6)
        Me.TabPage_Load.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Load.Name = "TabPage_Load"
        Me.TabPage_Load.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Load.Size = New System.Drawing.Size(397, 107)
        Me.TabPage_Load.TabIndex = 9
        Me.TabPage_Load.Text = "Load"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.TextBox_LoadArgLd)
        Me.GroupBox6.Controls.Add(Me.Label19)
        Me.GroupBox6.Controls.Add(Me.TextBox_LoadRLdRv)
        Me.GroupBox6.Controls.Add(Me.TextBox_LoadRLdFw)
        Me.GroupBox6.Controls.Add(Me.Label17)
        Me.GroupBox6.Controls.Add(Me.Label18)
        Me.GroupBox6.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(385, 100)
        Me.GroupBox6.TabIndex = 14
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Load Settings"
        '
        'TextBox_LoadArgLd
        '
        Me.TextBox_LoadArgLd.Location = New System.Drawing.Point(57, 69)
        Me.TextBox_LoadArgLd.Name = "TextBox_LoadArgLd"
        Me.TextBox_LoadArgLd.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_LoadArgLd.TabIndex = 25
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(6, 72)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(38, 13)
        Me.Label19.TabIndex = 24
        Me.Label19.Text = "ArgLd:"
        '
        'TextBox_LoadRLdRv
        '
        Me.TextBox_LoadRLdRv.Location = New System.Drawing.Point(57, 46)
        Me.TextBox_LoadRLdRv.Name = "TextBox_LoadRLdRv"
        Me.TextBox_LoadRLdRv.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_LoadRLdRv.TabIndex = 23
        '
        'TextBox_LoadRLdFw
        '
        Me.TextBox_LoadRLdFw.Location = New System.Drawing.Point(56, 23)
        Me.TextBox_LoadRLdFw.Name = "TextBox_LoadRLdFw"
        Me.TextBox_LoadRLdFw.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_LoadRLdFw.TabIndex = 22
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 49)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(44, 13)
        Me.Label17.TabIndex = 21
        Me.Label17.Text = "RLdRv:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 26)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(44, 13)
        Me.Label18.TabIndex = 20
        Me.Label18.Text = "RLdFw:"
        '
        'TabPage_FaultLocator
        '
        Me.TabPage_FaultLocator.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage_FaultLocator.Controls.Add(Me.GroupBox21)
        Me.TabPage_FaultLocator.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_FaultLocator.Name = "TabPage_FaultLocator"
        Me.TabPage_FaultLocator.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_FaultLocator.Size = New System.Drawing.Size(397, 107)
        Me.TabPage_FaultLocator.TabIndex = 8
        Me.TabPage_FaultLocator.Text = "Fault Locator"
        '
        'GroupBox21
        '
        Me.GroupBox21.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox21.Controls.Add(Me.TextBox_X0B)
        Me.GroupBox21.Controls.Add(Me.Label125)
        Me.GroupBox21.Controls.Add(Me.TextBox_R0B)
        Me.GroupBox21.Controls.Add(Me.Label126)
        Me.GroupBox21.Controls.Add(Me.TextBox_X0A)
        Me.GroupBox21.Controls.Add(Me.TextBox_R0A)
        Me.GroupBox21.Controls.Add(Me.Label118)
        Me.GroupBox21.Controls.Add(Me.Label119)
        Me.GroupBox21.Controls.Add(Me.TextBox_LineLength)
        Me.GroupBox21.Controls.Add(Me.Label78)
        Me.GroupBox21.Controls.Add(Me.TextBox_X0M)
        Me.GroupBox21.Controls.Add(Me.TextBox_R0M)
        Me.GroupBox21.Controls.Add(Me.Label76)
        Me.GroupBox21.Controls.Add(Me.Label77)
        Me.GroupBox21.Controls.Add(Me.TextBox_X0L)
        Me.GroupBox21.Controls.Add(Me.Label52)
        Me.GroupBox21.Controls.Add(Me.TextBox_R0L)
        Me.GroupBox21.Controls.Add(Me.Label73)
        Me.GroupBox21.Controls.Add(Me.TextBox_X1L)
        Me.GroupBox21.Controls.Add(Me.TextBox_R1L)
        Me.GroupBox21.Controls.Add(Me.Label74)
        Me.GroupBox21.Controls.Add(Me.Label75)
        Me.GroupBox21.Controls.Add(Me.TextBox_X1B)
        Me.GroupBox21.Controls.Add(Me.Label51)
        Me.GroupBox21.Controls.Add(Me.TextBox_R1B)
        Me.GroupBox21.Controls.Add(Me.Label50)
        Me.GroupBox21.Controls.Add(Me.TextBox_X1A)
        Me.GroupBox21.Controls.Add(Me.TextBox_R1A)
        Me.GroupBox21.Controls.Add(Me.Label48)
        Me.GroupBox21.Controls.Add(Me.Label49)
        Me.GroupBox21.Location = New System.Drawing.Point(6, 2)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(385, 100)
        Me.GroupBox21.TabIndex = 11
        Me.GroupBox21.TabStop = False
        '
        'TextBox_X0B
        '
        Me.TextBox_X0B.Location = New System.Drawing.Point(132, 76)
        Me.TextBox_X0B.Name = "TextBox_X0B"
        Me.TextBox_X0B.Size = New System.Drawing.Size(50, 20)
        Me.TextBox_X0B.TabIndex = 49
        '
        'Label125
        '
        Me.Label125.AutoSize = True
        Me.Label125.Location = New System.Drawing.Point(103, 79)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(30, 13)
        Me.Label125.TabIndex = 48
        Me.Label125.Text = "X0B:"
        '
        'TextBox_R0B
        '
        Me.TextBox_R0B.Location = New System.Drawing.Point(132, 54)
        Me.TextBox_R0B.Name = "TextBox_R0B"
        Me.TextBox_R0B.Size = New System.Drawing.Size(50, 20)
        Me.TextBox_R0B.TabIndex = 47
        '
        'Label126
        '
        Me.Label126.AutoSize = True
        Me.Label126.Location = New System.Drawing.Point(102, 57)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(31, 13)
        Me.Label126.TabIndex = 46
        Me.Label126.Text = "R0B:"
        '
        'TextBox_X0A
        '
        Me.TextBox_X0A.Location = New System.Drawing.Point(38, 76)
        Me.TextBox_X0A.Name = "TextBox_X0A"
        Me.TextBox_X0A.Size = New System.Drawing.Size(50, 20)
        Me.TextBox_X0A.TabIndex = 45
        '
        'TextBox_R0A
        '
        Me.TextBox_R0A.Location = New System.Drawing.Point(38, 54)
        Me.TextBox_R0A.Name = "TextBox_R0A"
        Me.TextBox_R0A.Size = New System.Drawing.Size(50, 20)
        Me.TextBox_R0A.TabIndex = 44
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Location = New System.Drawing.Point(8, 79)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(30, 13)
        Me.Label118.TabIndex = 43
        Me.Label118.Text = "X0A:"
        '
        'Label119
        '
        Me.Label119.AutoSize = True
        Me.Label119.Location = New System.Drawing.Point(8, 57)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(31, 13)
        Me.Label119.TabIndex = 42
        Me.Label119.Text = "R0A:"
        '
        'TextBox_LineLength
        '
        Me.TextBox_LineLength.Location = New System.Drawing.Point(327, 76)
        Me.TextBox_LineLength.Name = "TextBox_LineLength"
        Me.TextBox_LineLength.Size = New System.Drawing.Size(50, 20)
        Me.TextBox_LineLength.TabIndex = 41
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(285, 79)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(43, 13)
        Me.Label78.TabIndex = 40
        Me.Label78.Text = "Length:"
        '
        'TextBox_X0M
        '
        Me.TextBox_X0M.Location = New System.Drawing.Point(327, 32)
        Me.TextBox_X0M.Name = "TextBox_X0M"
        Me.TextBox_X0M.Size = New System.Drawing.Size(50, 20)
        Me.TextBox_X0M.TabIndex = 39
        '
        'TextBox_R0M
        '
        Me.TextBox_R0M.Location = New System.Drawing.Point(327, 10)
        Me.TextBox_R0M.Name = "TextBox_R0M"
        Me.TextBox_R0M.Size = New System.Drawing.Size(50, 20)
        Me.TextBox_R0M.TabIndex = 38
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(295, 35)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(32, 13)
        Me.Label76.TabIndex = 37
        Me.Label76.Text = "X0M:"
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(294, 13)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(33, 13)
        Me.Label77.TabIndex = 36
        Me.Label77.Text = "R0M:"
        '
        'TextBox_X0L
        '
        Me.TextBox_X0L.Location = New System.Drawing.Point(226, 76)
        Me.TextBox_X0L.Name = "TextBox_X0L"
        Me.TextBox_X0L.Size = New System.Drawing.Size(50, 20)
        Me.TextBox_X0L.TabIndex = 35
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(198, 78)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(29, 13)
        Me.Label52.TabIndex = 34
        Me.Label52.Text = "X0L:"
        '
        'TextBox_R0L
        '
        Me.TextBox_R0L.Location = New System.Drawing.Point(226, 54)
        Me.TextBox_R0L.Name = "TextBox_R0L"
        Me.TextBox_R0L.Size = New System.Drawing.Size(50, 20)
        Me.TextBox_R0L.TabIndex = 33
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(197, 57)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(30, 13)
        Me.Label73.TabIndex = 32
        Me.Label73.Text = "R0L:"
        '
        'TextBox_X1L
        '
        Me.TextBox_X1L.Location = New System.Drawing.Point(226, 32)
        Me.TextBox_X1L.Name = "TextBox_X1L"
        Me.TextBox_X1L.Size = New System.Drawing.Size(50, 20)
        Me.TextBox_X1L.TabIndex = 31
        '
        'TextBox_R1L
        '
        Me.TextBox_R1L.Location = New System.Drawing.Point(226, 10)
        Me.TextBox_R1L.Name = "TextBox_R1L"
        Me.TextBox_R1L.Size = New System.Drawing.Size(50, 20)
        Me.TextBox_R1L.TabIndex = 30
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(197, 35)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(29, 13)
        Me.Label74.TabIndex = 29
        Me.Label74.Text = "X1L:"
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(197, 13)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(30, 13)
        Me.Label75.TabIndex = 28
        Me.Label75.Text = "R1L:"
        '
        'TextBox_X1B
        '
        Me.TextBox_X1B.Location = New System.Drawing.Point(132, 32)
        Me.TextBox_X1B.Name = "TextBox_X1B"
        Me.TextBox_X1B.Size = New System.Drawing.Size(50, 20)
        Me.TextBox_X1B.TabIndex = 27
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(103, 35)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(30, 13)
        Me.Label51.TabIndex = 26
        Me.Label51.Text = "X1B:"
        '
        'TextBox_R1B
        '
        Me.TextBox_R1B.Location = New System.Drawing.Point(132, 10)
        Me.TextBox_R1B.Name = "TextBox_R1B"
        Me.TextBox_R1B.Size = New System.Drawing.Size(50, 20)
        Me.TextBox_R1B.TabIndex = 25
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(102, 13)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(31, 13)
        Me.Label50.TabIndex = 24
        Me.Label50.Text = "R1B:"
        '
        'TextBox_X1A
        '
        Me.TextBox_X1A.Location = New System.Drawing.Point(38, 32)
        Me.TextBox_X1A.Name = "TextBox_X1A"
        Me.TextBox_X1A.Size = New System.Drawing.Size(50, 20)
        Me.TextBox_X1A.TabIndex = 23
        '
        'TextBox_R1A
        '
        Me.TextBox_R1A.Location = New System.Drawing.Point(38, 10)
        Me.TextBox_R1A.Name = "TextBox_R1A"
        Me.TextBox_R1A.Size = New System.Drawing.Size(50, 20)
        Me.TextBox_R1A.TabIndex = 22
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(8, 35)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(30, 13)
        Me.Label48.TabIndex = 21
        Me.Label48.Text = "X1A:"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(8, 13)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(31, 13)
        Me.Label49.TabIndex = 20
        Me.Label49.Text = "R1A:"
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(5, 81)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(37, 13)
        Me.Label87.TabIndex = 56
        Me.Label87.Text = "Relay:"
        '
        'ComboBox_RelayObjectList
        '
        Me.ComboBox_RelayObjectList.FormattingEnabled = True
        Me.ComboBox_RelayObjectList.Location = New System.Drawing.Point(48, 78)
        Me.ComboBox_RelayObjectList.Name = "ComboBox_RelayObjectList"
        Me.ComboBox_RelayObjectList.Size = New System.Drawing.Size(108, 21)
        Me.ComboBox_RelayObjectList.Sorted = True
    End Sub

End Class
