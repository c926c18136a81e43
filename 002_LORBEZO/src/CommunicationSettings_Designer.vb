Partial Class CommunicationSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Button_OK = New System.Windows.Forms.Button()
        Me.Button_Cancel = New System.Windows.Forms.Button()
        Me.GroupBox_CentralFTPServerData = New System.Windows.Forms.GroupBox()
        Me.TextBox_FtpPortNumber_Ftp = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TextBox_TcpPortNumber_Ftp = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.ComboBox_ConnectionRetries_Ftp = New System.Windows.Forms.ComboBox()
        Me.ComboBox_ConnectionTimeout_Ftp = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TextBox_PowerGridDirectory_Ftp = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.CheckBox_DisablePing_Ftp = New System.Windows.Forms.CheckBox()
        Me.CheckBox_KeepAlive_FTP = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.RadioButton_BIN_FTP = New System.Windows.Forms.RadioButton()
        Me.RadioButton_ASCII_FTP = New System.Windows.Forms.RadioButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.RadioButton_Passive_FTP = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Active_FTP = New System.Windows.Forms.RadioButton()
        Me.TextBox_UserDirectory_Ftp = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBox_Password_Ftp = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox_UserName_Ftp = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox_IpAddress_Ftp = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox_SerialCommunicationData = New System.Windows.Forms.GroupBox()
        Me.ComboBox_ConnectionRetriesRS232 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_ConnectionTimoutRS232 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Parity = New System.Windows.Forms.ComboBox()
        Me.ComboBox_StopBits = New System.Windows.Forms.ComboBox()
        Me.ComboBox_DataBits = New System.Windows.Forms.ComboBox()
        Me.ComboBox_BaudRate = New System.Windows.Forms.ComboBox()
        Me.ComboBox_SerialPort = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtStopBits = New System.Windows.Forms.Label()
        Me.txtDataBits = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox_StationSeverData = New System.Windows.Forms.GroupBox()
        Me.TextBox_TcpPortNumberAdmin = New System.Windows.Forms.TextBox()
        Me.TextBox_FtpPortNumber = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBox_TcpPortNumber = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox_StationRS232ClientData = New System.Windows.Forms.GroupBox()
        Me.TextBox_StationNameRemoteRS232 = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.TextBox_PhoneNumber = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.ComboBox_ConnectionTimoutModem = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ComboBox_ModemType = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox_CentralWebServerData = New System.Windows.Forms.GroupBox()
        Me.TextBox_FtpPortNumber_Web = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.TextBox_TcpPortNumber_Web = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.ComboBox_ConnectionRetries_Web = New System.Windows.Forms.ComboBox()
        Me.ComboBox_ConnectionTimeout_Web = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TextBox_WebSite_Web = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TextBox_PowerGridDirectory_Web = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.CheckBox_DisablePing_Web = New System.Windows.Forms.CheckBox()
        Me.CheckBox_KeepAlive_Web = New System.Windows.Forms.CheckBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.RadioButton_BIN_Web = New System.Windows.Forms.RadioButton()
        Me.RadioButton_ASCII_Web = New System.Windows.Forms.RadioButton()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.RadioButton_Passive_Web = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Active_Web = New System.Windows.Forms.RadioButton()
        Me.TextBox_UserDirectory_Web = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBox_Password_Web = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TextBox_UserName_Web = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TextBox_IpAddress_Web = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.GroupBox_StationFTPClientData = New System.Windows.Forms.GroupBox()
        Me.Button_RenameStationNameRemote = New System.Windows.Forms.Button()
        Me.TextBox_StationNameRemoteFTP = New System.Windows.Forms.TextBox()
        Me.TextBox_TcpPortNumberAdmin_Stn = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox_FtpPortNumber_Stn = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.TextBox_TcpPortNumber_Stn = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.ComboBox_ConnectionRetries_Stn = New System.Windows.Forms.ComboBox()
        Me.ComboBox_ConnectionTimeout_Stn = New System.Windows.Forms.ComboBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.CheckBox_DisablePing_Stn = New System.Windows.Forms.CheckBox()
        Me.CheckBox_KeepAlive_Stn = New System.Windows.Forms.CheckBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.RadioButton_BIN_Stn = New System.Windows.Forms.RadioButton()
        Me.RadioButton_ASCII_Stn = New System.Windows.Forms.RadioButton()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.RadioButton_Passive_Stn = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Active_Stn = New System.Windows.Forms.RadioButton()
        Me.TextBox_Password_Stn = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TextBox_UserName_Stn = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TextBox_IpAddress_Stn = New System.Windows.Forms.TextBox()
        Me.Label_IpAddress_Stn = New System.Windows.Forms.Label()
        Me.RadioButton_FTP_0_FTP = New System.Windows.Forms.RadioButton()
        Me.RadioButton_FTP_2_FTP = New System.Windows.Forms.RadioButton()
        Me.RadioButton_FTP_1_FTP = New System.Windows.Forms.RadioButton()
        Me.RadioButton_FTP_0_Web = New System.Windows.Forms.RadioButton()
        Me.RadioButton_FTP_2_Web = New System.Windows.Forms.RadioButton()
        Me.RadioButton_FTP_1_Web = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox_CentralFTPServerData.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox_SerialCommunicationData.SuspendLayout()
        Me.GroupBox_StationSeverData.SuspendLayout()
        Me.GroupBox_StationRS232ClientData.SuspendLayout()
        Me.GroupBox_CentralWebServerData.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox_StationFTPClientData.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button_OK
        '
        Me.Button_OK.Location = New System.Drawing.Point(879, 528)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(60, 25)
        Me.Button_OK.TabIndex = 22
        Me.Button_OK.Text = "OK"
        Me.Button_OK.UseVisualStyleBackColor = True
        '
        'Button_Cancel
        '
        Me.Button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Cancel.Location = New System.Drawing.Point(12, 528)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(60, 25)
        Me.Button_Cancel.TabIndex = 21
        Me.Button_Cancel.Text = "Cancel"
        Me.Button_Cancel.UseVisualStyleBackColor = True
        '
        'GroupBox_CentralFTPServerData
        '
        Me.GroupBox_CentralFTPServerData.Controls.Add(Me.GroupBox1)
        Me.GroupBox_CentralFTPServerData.Controls.Add(Me.TextBox_FtpPortNumber_Ftp)
        Me.GroupBox_CentralFTPServerData.Controls.Add(Me.Label24)
        Me.GroupBox_CentralFTPServerData.Controls.Add(Me.TextBox_TcpPortNumber_Ftp)
        Me.GroupBox_CentralFTPServerData.Controls.Add(Me.Label28)
        Me.GroupBox_CentralFTPServerData.Controls.Add(Me.ComboBox_ConnectionRetries_Ftp)
        Me.GroupBox_CentralFTPServerData.Controls.Add(Me.ComboBox_ConnectionTimeout_Ftp)
        Me.GroupBox_CentralFTPServerData.Controls.Add(Me.Label29)
        Me.GroupBox_CentralFTPServerData.Controls.Add(Me.Label30)
        Me.GroupBox_CentralFTPServerData.Controls.Add(Me.TextBox_PowerGridDirectory_Ftp)
        Me.GroupBox_CentralFTPServerData.Controls.Add(Me.Label20)
        Me.GroupBox_CentralFTPServerData.Controls.Add(Me.CheckBox_DisablePing_Ftp)
        Me.GroupBox_CentralFTPServerData.Controls.Add(Me.CheckBox_KeepAlive_FTP)
        Me.GroupBox_CentralFTPServerData.Controls.Add(Me.GroupBox4)
        Me.GroupBox_CentralFTPServerData.Controls.Add(Me.GroupBox5)
        Me.GroupBox_CentralFTPServerData.Controls.Add(Me.TextBox_UserDirectory_Ftp)
        Me.GroupBox_CentralFTPServerData.Controls.Add(Me.Label14)
        Me.GroupBox_CentralFTPServerData.Controls.Add(Me.TextBox_Password_Ftp)
        Me.GroupBox_CentralFTPServerData.Controls.Add(Me.Label7)
        Me.GroupBox_CentralFTPServerData.Controls.Add(Me.TextBox_UserName_Ftp)
        Me.GroupBox_CentralFTPServerData.Controls.Add(Me.Label4)
        Me.GroupBox_CentralFTPServerData.Controls.Add(Me.TextBox_IpAddress_Ftp)
        Me.GroupBox_CentralFTPServerData.Controls.Add(Me.Label3)
        Me.GroupBox_CentralFTPServerData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox_CentralFTPServerData.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox_CentralFTPServerData.Name = "GroupBox_CentralFTPServerData"
        Me.GroupBox_CentralFTPServerData.Size = New System.Drawing.Size(220, 485)
        Me.GroupBox_CentralFTPServerData.TabIndex = 24
        Me.GroupBox_CentralFTPServerData.TabStop = False
        Me.GroupBox_CentralFTPServerData.Text = "Central FTP Client Data"
        '
        'TextBox_FtpPortNumber_Ftp
        '
        Me.TextBox_FtpPortNumber_Ftp.Location = New System.Drawing.Point(136, 359)
        Me.TextBox_FtpPortNumber_Ftp.Name = "TextBox_FtpPortNumber_Ftp"
        Me.TextBox_FtpPortNumber_Ftp.Size = New System.Drawing.Size(72, 20)
        Me.TextBox_FtpPortNumber_Ftp.TabIndex = 58
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(8, 362)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(92, 13)
        Me.Label24.TabIndex = 59
        Me.Label24.Text = "FTP Port Number:"
        '
        'TextBox_TcpPortNumber_Ftp
        '
        Me.TextBox_TcpPortNumber_Ftp.Location = New System.Drawing.Point(136, 336)
        Me.TextBox_TcpPortNumber_Ftp.Name = "TextBox_TcpPortNumber_Ftp"
        Me.TextBox_TcpPortNumber_Ftp.Size = New System.Drawing.Size(72, 20)
        Me.TextBox_TcpPortNumber_Ftp.TabIndex = 56
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(6, 339)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(93, 13)
        Me.Label28.TabIndex = 57
        Me.Label28.Text = "TCP Port Number:"
        '
        'ComboBox_ConnectionRetries_Ftp
        '
        Me.ComboBox_ConnectionRetries_Ftp.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_ConnectionRetries_Ftp.FormattingEnabled = True
        Me.ComboBox_ConnectionRetries_Ftp.Location = New System.Drawing.Point(136, 288)
        Me.ComboBox_ConnectionRetries_Ftp.Name = "ComboBox_ConnectionRetries_Ftp"
        Me.ComboBox_ConnectionRetries_Ftp.Size = New System.Drawing.Size(72, 21)
        Me.ComboBox_ConnectionRetries_Ftp.TabIndex = 55
        '
        'ComboBox_ConnectionTimeout_Ftp
        '
        Me.ComboBox_ConnectionTimeout_Ftp.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_ConnectionTimeout_Ftp.FormattingEnabled = True
        Me.ComboBox_ConnectionTimeout_Ftp.Location = New System.Drawing.Point(136, 312)
        Me.ComboBox_ConnectionTimeout_Ftp.Name = "ComboBox_ConnectionTimeout_Ftp"
        Me.ComboBox_ConnectionTimeout_Ftp.Size = New System.Drawing.Size(72, 21)
        Me.ComboBox_ConnectionTimeout_Ftp.TabIndex = 54
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(7, 315)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(119, 13)
        Me.Label29.TabIndex = 53
        Me.Label29.Text = "Connection Timeout (s):"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(7, 291)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(100, 13)
        Me.Label30.TabIndex = 52
        Me.Label30.Text = "Connection Retries:"
        '
        'TextBox_PowerGridDirectory_Ftp
        '
        Me.TextBox_PowerGridDirectory_Ftp.Location = New System.Drawing.Point(115, 115)
        Me.TextBox_PowerGridDirectory_Ftp.Name = "TextBox_PowerGridDirectory_Ftp"
        Me.TextBox_PowerGridDirectory_Ftp.Size = New System.Drawing.Size(94, 20)
        Me.TextBox_PowerGridDirectory_Ftp.TabIndex = 34
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(7, 118)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(107, 13)
        Me.Label20.TabIndex = 35
        Me.Label20.Text = "Power Grid Directory:"
        '
        'CheckBox_DisablePing_Ftp
        '
        Me.CheckBox_DisablePing_Ftp.AutoSize = True
        Me.CheckBox_DisablePing_Ftp.Location = New System.Drawing.Point(136, 253)
        Me.CheckBox_DisablePing_Ftp.Name = "CheckBox_DisablePing_Ftp"
        Me.CheckBox_DisablePing_Ftp.Size = New System.Drawing.Size(83, 17)
        Me.CheckBox_DisablePing_Ftp.TabIndex = 33
        Me.CheckBox_DisablePing_Ftp.Text = "Disabe Ping"
        Me.CheckBox_DisablePing_Ftp.UseVisualStyleBackColor = True
        '
        'CheckBox_KeepAlive_FTP
        '
        Me.CheckBox_KeepAlive_FTP.AutoSize = True
        Me.CheckBox_KeepAlive_FTP.Location = New System.Drawing.Point(19, 253)
        Me.CheckBox_KeepAlive_FTP.Name = "CheckBox_KeepAlive_FTP"
        Me.CheckBox_KeepAlive_FTP.Size = New System.Drawing.Size(77, 17)
        Me.CheckBox_KeepAlive_FTP.TabIndex = 32
        Me.CheckBox_KeepAlive_FTP.Text = "Keep Alive"
        Me.CheckBox_KeepAlive_FTP.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.RadioButton_BIN_FTP)
        Me.GroupBox4.Controls.Add(Me.RadioButton_ASCII_FTP)
        Me.GroupBox4.Location = New System.Drawing.Point(130, 177)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(79, 66)
        Me.GroupBox4.TabIndex = 30
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Data Format"
        '
        'RadioButton_BIN_FTP
        '
        Me.RadioButton_BIN_FTP.AutoSize = True
        Me.RadioButton_BIN_FTP.Location = New System.Drawing.Point(6, 38)
        Me.RadioButton_BIN_FTP.Name = "RadioButton_BIN_FTP"
        Me.RadioButton_BIN_FTP.Size = New System.Drawing.Size(54, 17)
        Me.RadioButton_BIN_FTP.TabIndex = 10
        Me.RadioButton_BIN_FTP.TabStop = True
        Me.RadioButton_BIN_FTP.Text = "Binary"
        Me.RadioButton_BIN_FTP.UseVisualStyleBackColor = True
        '
        'RadioButton_ASCII_FTP
        '
        Me.RadioButton_ASCII_FTP.AutoSize = True
        Me.RadioButton_ASCII_FTP.Location = New System.Drawing.Point(6, 21)
        Me.RadioButton_ASCII_FTP.Name = "RadioButton_ASCII_FTP"
        Me.RadioButton_ASCII_FTP.Size = New System.Drawing.Size(52, 17)
        Me.RadioButton_ASCII_FTP.TabIndex = 9
        Me.RadioButton_ASCII_FTP.TabStop = True
        Me.RadioButton_ASCII_FTP.Text = "ASCII"
        Me.RadioButton_ASCII_FTP.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.RadioButton_Passive_FTP)
        Me.GroupBox5.Controls.Add(Me.RadioButton_Active_FTP)
        Me.GroupBox5.Location = New System.Drawing.Point(13, 177)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(82, 66)
        Me.GroupBox5.TabIndex = 29
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Server Mode"
        '
        'RadioButton_Passive_FTP
        '
        Me.RadioButton_Passive_FTP.AutoSize = True
        Me.RadioButton_Passive_FTP.Location = New System.Drawing.Point(6, 38)
        Me.RadioButton_Passive_FTP.Name = "RadioButton_Passive_FTP"
        Me.RadioButton_Passive_FTP.Size = New System.Drawing.Size(62, 17)
        Me.RadioButton_Passive_FTP.TabIndex = 8
        Me.RadioButton_Passive_FTP.TabStop = True
        Me.RadioButton_Passive_FTP.Text = "Passive"
        Me.RadioButton_Passive_FTP.UseVisualStyleBackColor = True
        '
        'RadioButton_Active_FTP
        '
        Me.RadioButton_Active_FTP.AutoSize = True
        Me.RadioButton_Active_FTP.Location = New System.Drawing.Point(6, 21)
        Me.RadioButton_Active_FTP.Name = "RadioButton_Active_FTP"
        Me.RadioButton_Active_FTP.Size = New System.Drawing.Size(55, 17)
        Me.RadioButton_Active_FTP.TabIndex = 7
        Me.RadioButton_Active_FTP.TabStop = True
        Me.RadioButton_Active_FTP.Text = "Active"
        Me.RadioButton_Active_FTP.UseVisualStyleBackColor = True
        '
        'TextBox_UserDirectory_Ftp
        '
        Me.TextBox_UserDirectory_Ftp.Location = New System.Drawing.Point(115, 92)
        Me.TextBox_UserDirectory_Ftp.Name = "TextBox_UserDirectory_Ftp"
        Me.TextBox_UserDirectory_Ftp.Size = New System.Drawing.Size(94, 20)
        Me.TextBox_UserDirectory_Ftp.TabIndex = 9
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(7, 95)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(77, 13)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "User Diredtory:"
        '
        'TextBox_Password_Ftp
        '
        Me.TextBox_Password_Ftp.Location = New System.Drawing.Point(115, 69)
        Me.TextBox_Password_Ftp.Name = "TextBox_Password_Ftp"
        Me.TextBox_Password_Ftp.Size = New System.Drawing.Size(94, 20)
        Me.TextBox_Password_Ftp.TabIndex = 4
        Me.TextBox_Password_Ftp.UseSystemPasswordChar = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(7, 72)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 13)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Password:"
        '
        'TextBox_UserName_Ftp
        '
        Me.TextBox_UserName_Ftp.Location = New System.Drawing.Point(115, 46)
        Me.TextBox_UserName_Ftp.Name = "TextBox_UserName_Ftp"
        Me.TextBox_UserName_Ftp.Size = New System.Drawing.Size(94, 20)
        Me.TextBox_UserName_Ftp.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "User Name:"
        '
        'TextBox_IpAddress_Ftp
        '
        Me.TextBox_IpAddress_Ftp.Location = New System.Drawing.Point(115, 23)
        Me.TextBox_IpAddress_Ftp.Name = "TextBox_IpAddress_Ftp"
        Me.TextBox_IpAddress_Ftp.Size = New System.Drawing.Size(94, 20)
        Me.TextBox_IpAddress_Ftp.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "IP Address:"
        '
        'GroupBox_SerialCommunicationData
        '
        Me.GroupBox_SerialCommunicationData.Controls.Add(Me.ComboBox_ConnectionRetriesRS232)
        Me.GroupBox_SerialCommunicationData.Controls.Add(Me.ComboBox_ConnectionTimoutRS232)
        Me.GroupBox_SerialCommunicationData.Controls.Add(Me.ComboBox_Parity)
        Me.GroupBox_SerialCommunicationData.Controls.Add(Me.ComboBox_StopBits)
        Me.GroupBox_SerialCommunicationData.Controls.Add(Me.ComboBox_DataBits)
        Me.GroupBox_SerialCommunicationData.Controls.Add(Me.ComboBox_BaudRate)
        Me.GroupBox_SerialCommunicationData.Controls.Add(Me.ComboBox_SerialPort)
        Me.GroupBox_SerialCommunicationData.Controls.Add(Me.Label11)
        Me.GroupBox_SerialCommunicationData.Controls.Add(Me.txtStopBits)
        Me.GroupBox_SerialCommunicationData.Controls.Add(Me.txtDataBits)
        Me.GroupBox_SerialCommunicationData.Controls.Add(Me.Label10)
        Me.GroupBox_SerialCommunicationData.Controls.Add(Me.Label6)
        Me.GroupBox_SerialCommunicationData.Controls.Add(Me.Label1)
        Me.GroupBox_SerialCommunicationData.Controls.Add(Me.Label2)
        Me.GroupBox_SerialCommunicationData.Location = New System.Drawing.Point(719, 156)
        Me.GroupBox_SerialCommunicationData.Name = "GroupBox_SerialCommunicationData"
        Me.GroupBox_SerialCommunicationData.Size = New System.Drawing.Size(220, 204)
        Me.GroupBox_SerialCommunicationData.TabIndex = 25
        Me.GroupBox_SerialCommunicationData.TabStop = False
        Me.GroupBox_SerialCommunicationData.Text = "Serial Communication Client/Server Data"
        '
        'ComboBox_ConnectionRetriesRS232
        '
        Me.ComboBox_ConnectionRetriesRS232.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_ConnectionRetriesRS232.FormattingEnabled = True
        Me.ComboBox_ConnectionRetriesRS232.Location = New System.Drawing.Point(136, 145)
        Me.ComboBox_ConnectionRetriesRS232.Name = "ComboBox_ConnectionRetriesRS232"
        Me.ComboBox_ConnectionRetriesRS232.Size = New System.Drawing.Size(72, 21)
        Me.ComboBox_ConnectionRetriesRS232.TabIndex = 52
        '
        'ComboBox_ConnectionTimoutRS232
        '
        Me.ComboBox_ConnectionTimoutRS232.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_ConnectionTimoutRS232.FormattingEnabled = True
        Me.ComboBox_ConnectionTimoutRS232.Location = New System.Drawing.Point(136, 169)
        Me.ComboBox_ConnectionTimoutRS232.Name = "ComboBox_ConnectionTimoutRS232"
        Me.ComboBox_ConnectionTimoutRS232.Size = New System.Drawing.Size(72, 21)
        Me.ComboBox_ConnectionTimoutRS232.TabIndex = 51
        '
        'ComboBox_Parity
        '
        Me.ComboBox_Parity.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_Parity.FormattingEnabled = True
        Me.ComboBox_Parity.Location = New System.Drawing.Point(136, 120)
        Me.ComboBox_Parity.Name = "ComboBox_Parity"
        Me.ComboBox_Parity.Size = New System.Drawing.Size(73, 21)
        Me.ComboBox_Parity.TabIndex = 49
        '
        'ComboBox_StopBits
        '
        Me.ComboBox_StopBits.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_StopBits.FormattingEnabled = True
        Me.ComboBox_StopBits.Location = New System.Drawing.Point(136, 96)
        Me.ComboBox_StopBits.Name = "ComboBox_StopBits"
        Me.ComboBox_StopBits.Size = New System.Drawing.Size(73, 21)
        Me.ComboBox_StopBits.TabIndex = 48
        '
        'ComboBox_DataBits
        '
        Me.ComboBox_DataBits.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_DataBits.FormattingEnabled = True
        Me.ComboBox_DataBits.Location = New System.Drawing.Point(136, 72)
        Me.ComboBox_DataBits.Name = "ComboBox_DataBits"
        Me.ComboBox_DataBits.Size = New System.Drawing.Size(73, 21)
        Me.ComboBox_DataBits.TabIndex = 47
        '
        'ComboBox_BaudRate
        '
        Me.ComboBox_BaudRate.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_BaudRate.FormattingEnabled = True
        Me.ComboBox_BaudRate.Location = New System.Drawing.Point(136, 48)
        Me.ComboBox_BaudRate.Name = "ComboBox_BaudRate"
        Me.ComboBox_BaudRate.Size = New System.Drawing.Size(73, 21)
        Me.ComboBox_BaudRate.TabIndex = 46
        '
        'ComboBox_SerialPort
        '
        Me.ComboBox_SerialPort.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_SerialPort.FormattingEnabled = True
        Me.ComboBox_SerialPort.Location = New System.Drawing.Point(137, 24)
        Me.ComboBox_SerialPort.Name = "ComboBox_SerialPort"
        Me.ComboBox_SerialPort.Size = New System.Drawing.Size(72, 21)
        Me.ComboBox_SerialPort.TabIndex = 45
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 123)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(36, 13)
        Me.Label11.TabIndex = 42
        Me.Label11.Text = "Parity:"
        '
        'txtStopBits
        '
        Me.txtStopBits.AutoSize = True
        Me.txtStopBits.Location = New System.Drawing.Point(8, 99)
        Me.txtStopBits.Name = "txtStopBits"
        Me.txtStopBits.Size = New System.Drawing.Size(52, 13)
        Me.txtStopBits.TabIndex = 40
        Me.txtStopBits.Text = "Stop Bits:"
        '
        'txtDataBits
        '
        Me.txtDataBits.AutoSize = True
        Me.txtDataBits.Location = New System.Drawing.Point(8, 75)
        Me.txtDataBits.Name = "txtDataBits"
        Me.txtDataBits.Size = New System.Drawing.Size(53, 13)
        Me.txtDataBits.TabIndex = 38
        Me.txtDataBits.Text = "Data Bits:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 51)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(61, 13)
        Me.Label10.TabIndex = 36
        Me.Label10.Text = "Baud Rate:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 27)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(58, 13)
        Me.Label6.TabIndex = 34
        Me.Label6.Text = "Serial Port:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 148)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Connection Retries:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 172)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(119, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Connection Timeout (s):"
        '
        'GroupBox_StationSeverData
        '
        Me.GroupBox_StationSeverData.Controls.Add(Me.TextBox_TcpPortNumberAdmin)
        Me.GroupBox_StationSeverData.Controls.Add(Me.TextBox_FtpPortNumber)
        Me.GroupBox_StationSeverData.Controls.Add(Me.Label8)
        Me.GroupBox_StationSeverData.Controls.Add(Me.Label15)
        Me.GroupBox_StationSeverData.Controls.Add(Me.TextBox_TcpPortNumber)
        Me.GroupBox_StationSeverData.Controls.Add(Me.Label13)
        Me.GroupBox_StationSeverData.Location = New System.Drawing.Point(719, 369)
        Me.GroupBox_StationSeverData.Name = "GroupBox_StationSeverData"
        Me.GroupBox_StationSeverData.Size = New System.Drawing.Size(220, 128)
        Me.GroupBox_StationSeverData.TabIndex = 26
        Me.GroupBox_StationSeverData.TabStop = False
        Me.GroupBox_StationSeverData.Text = "Station Server Data"
        '
        'TextBox_TcpPortNumberAdmin
        '
        Me.TextBox_TcpPortNumberAdmin.Location = New System.Drawing.Point(137, 68)
        Me.TextBox_TcpPortNumberAdmin.Name = "TextBox_TcpPortNumberAdmin"
        Me.TextBox_TcpPortNumberAdmin.Size = New System.Drawing.Size(72, 20)
        Me.TextBox_TcpPortNumberAdmin.TabIndex = 52
        '
        'TextBox_FtpPortNumber
        '
        Me.TextBox_FtpPortNumber.Location = New System.Drawing.Point(137, 45)
        Me.TextBox_FtpPortNumber.Name = "TextBox_FtpPortNumber"
        Me.TextBox_FtpPortNumber.Size = New System.Drawing.Size(72, 20)
        Me.TextBox_FtpPortNumber.TabIndex = 50
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(7, 71)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(85, 13)
        Me.Label8.TabIndex = 53
        Me.Label8.Text = "TCP Port Admin:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(8, 48)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(92, 13)
        Me.Label15.TabIndex = 51
        Me.Label15.Text = "FTP Port Number:"
        '
        'TextBox_TcpPortNumber
        '
        Me.TextBox_TcpPortNumber.Location = New System.Drawing.Point(137, 22)
        Me.TextBox_TcpPortNumber.Name = "TextBox_TcpPortNumber"
        Me.TextBox_TcpPortNumber.Size = New System.Drawing.Size(72, 20)
        Me.TextBox_TcpPortNumber.TabIndex = 48
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(8, 25)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(93, 13)
        Me.Label13.TabIndex = 49
        Me.Label13.Text = "TCP Port Number:"
        '
        'GroupBox_StationRS232ClientData
        '
        Me.GroupBox_StationRS232ClientData.Controls.Add(Me.TextBox_StationNameRemoteRS232)
        Me.GroupBox_StationRS232ClientData.Controls.Add(Me.Label39)
        Me.GroupBox_StationRS232ClientData.Controls.Add(Me.TextBox_PhoneNumber)
        Me.GroupBox_StationRS232ClientData.Controls.Add(Me.Label27)
        Me.GroupBox_StationRS232ClientData.Controls.Add(Me.ComboBox_ConnectionTimoutModem)
        Me.GroupBox_StationRS232ClientData.Controls.Add(Me.Label12)
        Me.GroupBox_StationRS232ClientData.Controls.Add(Me.ComboBox_ModemType)
        Me.GroupBox_StationRS232ClientData.Controls.Add(Me.Label5)
        Me.GroupBox_StationRS232ClientData.Location = New System.Drawing.Point(719, 12)
        Me.GroupBox_StationRS232ClientData.Name = "GroupBox_StationRS232ClientData"
        Me.GroupBox_StationRS232ClientData.Size = New System.Drawing.Size(220, 135)
        Me.GroupBox_StationRS232ClientData.TabIndex = 29
        Me.GroupBox_StationRS232ClientData.TabStop = False
        Me.GroupBox_StationRS232ClientData.Text = "Station RS232 Client Data"
        '
        'TextBox_StationNameRemoteRS232
        '
        Me.TextBox_StationNameRemoteRS232.Location = New System.Drawing.Point(96, 97)
        Me.TextBox_StationNameRemoteRS232.Name = "TextBox_StationNameRemoteRS232"
        Me.TextBox_StationNameRemoteRS232.Size = New System.Drawing.Size(112, 20)
        Me.TextBox_StationNameRemoteRS232.TabIndex = 68
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(6, 100)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(74, 13)
        Me.Label39.TabIndex = 67
        Me.Label39.Text = "Station Name:"
        '
        'TextBox_PhoneNumber
        '
        Me.TextBox_PhoneNumber.Location = New System.Drawing.Point(94, 26)
        Me.TextBox_PhoneNumber.Name = "TextBox_PhoneNumber"
        Me.TextBox_PhoneNumber.Size = New System.Drawing.Size(114, 20)
        Me.TextBox_PhoneNumber.TabIndex = 65
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(7, 29)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(81, 13)
        Me.Label27.TabIndex = 64
        Me.Label27.Text = "Phone Number:"
        '
        'ComboBox_ConnectionTimoutModem
        '
        Me.ComboBox_ConnectionTimoutModem.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_ConnectionTimoutModem.FormattingEnabled = True
        Me.ComboBox_ConnectionTimoutModem.Location = New System.Drawing.Point(136, 73)
        Me.ComboBox_ConnectionTimoutModem.Name = "ComboBox_ConnectionTimoutModem"
        Me.ComboBox_ConnectionTimoutModem.Size = New System.Drawing.Size(72, 21)
        Me.ComboBox_ConnectionTimoutModem.TabIndex = 60
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(7, 76)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(119, 13)
        Me.Label12.TabIndex = 59
        Me.Label12.Text = "Connection Timeout (s):"
        '
        'ComboBox_ModemType
        '
        Me.ComboBox_ModemType.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_ModemType.FormattingEnabled = True
        Me.ComboBox_ModemType.Location = New System.Drawing.Point(94, 49)
        Me.ComboBox_ModemType.Name = "ComboBox_ModemType"
        Me.ComboBox_ModemType.Size = New System.Drawing.Size(114, 21)
        Me.ComboBox_ModemType.TabIndex = 58
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 52)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 13)
        Me.Label5.TabIndex = 57
        Me.Label5.Text = "Modem Name:"
        '
        'GroupBox_CentralWebServerData
        '
        Me.GroupBox_CentralWebServerData.Controls.Add(Me.GroupBox2)
        Me.GroupBox_CentralWebServerData.Controls.Add(Me.TextBox_FtpPortNumber_Web)
        Me.GroupBox_CentralWebServerData.Controls.Add(Me.Label31)
        Me.GroupBox_CentralWebServerData.Controls.Add(Me.TextBox_TcpPortNumber_Web)
        Me.GroupBox_CentralWebServerData.Controls.Add(Me.Label32)
        Me.GroupBox_CentralWebServerData.Controls.Add(Me.ComboBox_ConnectionRetries_Web)
        Me.GroupBox_CentralWebServerData.Controls.Add(Me.ComboBox_ConnectionTimeout_Web)
        Me.GroupBox_CentralWebServerData.Controls.Add(Me.Label33)
        Me.GroupBox_CentralWebServerData.Controls.Add(Me.Label34)
        Me.GroupBox_CentralWebServerData.Controls.Add(Me.TextBox_WebSite_Web)
        Me.GroupBox_CentralWebServerData.Controls.Add(Me.Label23)
        Me.GroupBox_CentralWebServerData.Controls.Add(Me.TextBox_PowerGridDirectory_Web)
        Me.GroupBox_CentralWebServerData.Controls.Add(Me.Label21)
        Me.GroupBox_CentralWebServerData.Controls.Add(Me.CheckBox_DisablePing_Web)
        Me.GroupBox_CentralWebServerData.Controls.Add(Me.CheckBox_KeepAlive_Web)
        Me.GroupBox_CentralWebServerData.Controls.Add(Me.GroupBox8)
        Me.GroupBox_CentralWebServerData.Controls.Add(Me.GroupBox9)
        Me.GroupBox_CentralWebServerData.Controls.Add(Me.TextBox_UserDirectory_Web)
        Me.GroupBox_CentralWebServerData.Controls.Add(Me.Label16)
        Me.GroupBox_CentralWebServerData.Controls.Add(Me.TextBox_Password_Web)
        Me.GroupBox_CentralWebServerData.Controls.Add(Me.Label17)
        Me.GroupBox_CentralWebServerData.Controls.Add(Me.TextBox_UserName_Web)
        Me.GroupBox_CentralWebServerData.Controls.Add(Me.Label18)
        Me.GroupBox_CentralWebServerData.Controls.Add(Me.TextBox_IpAddress_Web)
        Me.GroupBox_CentralWebServerData.Controls.Add(Me.Label19)
        Me.GroupBox_CentralWebServerData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox_CentralWebServerData.Location = New System.Drawing.Point(247, 12)
        Me.GroupBox_CentralWebServerData.Name = "GroupBox_CentralWebServerData"
        Me.GroupBox_CentralWebServerData.Size = New System.Drawing.Size(220, 485)
        Me.GroupBox_CentralWebServerData.TabIndex = 30
        Me.GroupBox_CentralWebServerData.TabStop = False
        Me.GroupBox_CentralWebServerData.Text = "Central Web Client Data"
        '
        'TextBox_FtpPortNumber_Web
        '
        Me.TextBox_FtpPortNumber_Web.Location = New System.Drawing.Point(135, 362)
        Me.TextBox_FtpPortNumber_Web.Name = "TextBox_FtpPortNumber_Web"
        Me.TextBox_FtpPortNumber_Web.Size = New System.Drawing.Size(72, 20)
        Me.TextBox_FtpPortNumber_Web.TabIndex = 58
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(6, 366)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(92, 13)
        Me.Label31.TabIndex = 59
        Me.Label31.Text = "FTP Port Number:"
        '
        'TextBox_TcpPortNumber_Web
        '
        Me.TextBox_TcpPortNumber_Web.Location = New System.Drawing.Point(135, 340)
        Me.TextBox_TcpPortNumber_Web.Name = "TextBox_TcpPortNumber_Web"
        Me.TextBox_TcpPortNumber_Web.Size = New System.Drawing.Size(72, 20)
        Me.TextBox_TcpPortNumber_Web.TabIndex = 56
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(6, 343)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(93, 13)
        Me.Label32.TabIndex = 57
        Me.Label32.Text = "TCP Port Number:"
        '
        'ComboBox_ConnectionRetries_Web
        '
        Me.ComboBox_ConnectionRetries_Web.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_ConnectionRetries_Web.FormattingEnabled = True
        Me.ComboBox_ConnectionRetries_Web.Location = New System.Drawing.Point(135, 292)
        Me.ComboBox_ConnectionRetries_Web.Name = "ComboBox_ConnectionRetries_Web"
        Me.ComboBox_ConnectionRetries_Web.Size = New System.Drawing.Size(72, 21)
        Me.ComboBox_ConnectionRetries_Web.TabIndex = 55
        '
        'ComboBox_ConnectionTimeout_Web
        '
        Me.ComboBox_ConnectionTimeout_Web.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_ConnectionTimeout_Web.FormattingEnabled = True
        Me.ComboBox_ConnectionTimeout_Web.Location = New System.Drawing.Point(135, 316)
        Me.ComboBox_ConnectionTimeout_Web.Name = "ComboBox_ConnectionTimeout_Web"
        Me.ComboBox_ConnectionTimeout_Web.Size = New System.Drawing.Size(72, 21)
        Me.ComboBox_ConnectionTimeout_Web.TabIndex = 54
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(6, 319)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(119, 13)
        Me.Label33.TabIndex = 53
        Me.Label33.Text = "Connection Timeout (s):"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(6, 295)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(100, 13)
        Me.Label34.TabIndex = 52
        Me.Label34.Text = "Connection Retries:"
        '
        'TextBox_WebSite_Web
        '
        Me.TextBox_WebSite_Web.Location = New System.Drawing.Point(116, 137)
        Me.TextBox_WebSite_Web.Name = "TextBox_WebSite_Web"
        Me.TextBox_WebSite_Web.Size = New System.Drawing.Size(93, 20)
        Me.TextBox_WebSite_Web.TabIndex = 37
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(7, 140)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(54, 13)
        Me.Label23.TabIndex = 38
        Me.Label23.Text = "Web Site:"
        '
        'TextBox_PowerGridDirectory_Web
        '
        Me.TextBox_PowerGridDirectory_Web.Location = New System.Drawing.Point(116, 115)
        Me.TextBox_PowerGridDirectory_Web.Name = "TextBox_PowerGridDirectory_Web"
        Me.TextBox_PowerGridDirectory_Web.Size = New System.Drawing.Size(93, 20)
        Me.TextBox_PowerGridDirectory_Web.TabIndex = 35
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(7, 118)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(107, 13)
        Me.Label21.TabIndex = 36
        Me.Label21.Text = "Power Grid Directory:"
        '
        'CheckBox_DisablePing_Web
        '
        Me.CheckBox_DisablePing_Web.AutoSize = True
        Me.CheckBox_DisablePing_Web.Location = New System.Drawing.Point(136, 253)
        Me.CheckBox_DisablePing_Web.Name = "CheckBox_DisablePing_Web"
        Me.CheckBox_DisablePing_Web.Size = New System.Drawing.Size(83, 17)
        Me.CheckBox_DisablePing_Web.TabIndex = 34
        Me.CheckBox_DisablePing_Web.Text = "Disabe Ping"
        Me.CheckBox_DisablePing_Web.UseVisualStyleBackColor = True
        '
        'CheckBox_KeepAlive_Web
        '
        Me.CheckBox_KeepAlive_Web.AutoSize = True
        Me.CheckBox_KeepAlive_Web.Location = New System.Drawing.Point(19, 253)
        Me.CheckBox_KeepAlive_Web.Name = "CheckBox_KeepAlive_Web"
        Me.CheckBox_KeepAlive_Web.Size = New System.Drawing.Size(77, 17)
        Me.CheckBox_KeepAlive_Web.TabIndex = 32
        Me.CheckBox_KeepAlive_Web.Text = "Keep Alive"
        Me.CheckBox_KeepAlive_Web.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.RadioButton_BIN_Web)
        Me.GroupBox8.Controls.Add(Me.RadioButton_ASCII_Web)
        Me.GroupBox8.Location = New System.Drawing.Point(130, 177)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(79, 66)
        Me.GroupBox8.TabIndex = 30
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Data Format"
        '
        'RadioButton_BIN_Web
        '
        Me.RadioButton_BIN_Web.AutoSize = True
        Me.RadioButton_BIN_Web.Location = New System.Drawing.Point(6, 38)
        Me.RadioButton_BIN_Web.Name = "RadioButton_BIN_Web"
        Me.RadioButton_BIN_Web.Size = New System.Drawing.Size(54, 17)
        Me.RadioButton_BIN_Web.TabIndex = 10
        Me.RadioButton_BIN_Web.TabStop = True
        Me.RadioButton_BIN_Web.Text = "Binary"
        Me.RadioButton_BIN_Web.UseVisualStyleBackColor = True
        '
        'RadioButton_ASCII_Web
        '
        Me.RadioButton_ASCII_Web.AutoSize = True
        Me.RadioButton_ASCII_Web.Location = New System.Drawing.Point(6, 21)
        Me.RadioButton_ASCII_Web.Name = "RadioButton_ASCII_Web"
        Me.RadioButton_ASCII_Web.Size = New System.Drawing.Size(52, 17)
        Me.RadioButton_ASCII_Web.TabIndex = 9
        Me.RadioButton_ASCII_Web.TabStop = True
        Me.RadioButton_ASCII_Web.Text = "ASCII"
        Me.RadioButton_ASCII_Web.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.RadioButton_Passive_Web)
        Me.GroupBox9.Controls.Add(Me.RadioButton_Active_Web)
        Me.GroupBox9.Location = New System.Drawing.Point(13, 177)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(82, 66)
        Me.GroupBox9.TabIndex = 29
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Server Mode"
        '
        'RadioButton_Passive_Web
        '
        Me.RadioButton_Passive_Web.AutoSize = True
        Me.RadioButton_Passive_Web.Location = New System.Drawing.Point(6, 38)
        Me.RadioButton_Passive_Web.Name = "RadioButton_Passive_Web"
        Me.RadioButton_Passive_Web.Size = New System.Drawing.Size(62, 17)
        Me.RadioButton_Passive_Web.TabIndex = 8
        Me.RadioButton_Passive_Web.TabStop = True
        Me.RadioButton_Passive_Web.Text = "Passive"
        Me.RadioButton_Passive_Web.UseVisualStyleBackColor = True
        '
        'RadioButton_Active_Web
        '
        Me.RadioButton_Active_Web.AutoSize = True
        Me.RadioButton_Active_Web.Location = New System.Drawing.Point(6, 21)
        Me.RadioButton_Active_Web.Name = "RadioButton_Active_Web"
        Me.RadioButton_Active_Web.Size = New System.Drawing.Size(55, 17)
        Me.RadioButton_Active_Web.TabIndex = 7
        Me.RadioButton_Active_Web.TabStop = True
        Me.RadioButton_Active_Web.Text = "Active"
        Me.RadioButton_Active_Web.UseVisualStyleBackColor = True
        '
        'TextBox_UserDirectory_Web
        '
        Me.TextBox_UserDirectory_Web.Location = New System.Drawing.Point(116, 92)
        Me.TextBox_UserDirectory_Web.Name = "TextBox_UserDirectory_Web"
        Me.TextBox_UserDirectory_Web.Size = New System.Drawing.Size(93, 20)
        Me.TextBox_UserDirectory_Web.TabIndex = 9
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(7, 95)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(77, 13)
        Me.Label16.TabIndex = 10
        Me.Label16.Text = "User Directory:"
        '
        'TextBox_Password_Web
        '
        Me.TextBox_Password_Web.Location = New System.Drawing.Point(116, 69)
        Me.TextBox_Password_Web.Name = "TextBox_Password_Web"
        Me.TextBox_Password_Web.Size = New System.Drawing.Size(93, 20)
        Me.TextBox_Password_Web.TabIndex = 4
        Me.TextBox_Password_Web.UseSystemPasswordChar = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(7, 72)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(56, 13)
        Me.Label17.TabIndex = 8
        Me.Label17.Text = "Password:"
        '
        'TextBox_UserName_Web
        '
        Me.TextBox_UserName_Web.Location = New System.Drawing.Point(116, 46)
        Me.TextBox_UserName_Web.Name = "TextBox_UserName_Web"
        Me.TextBox_UserName_Web.Size = New System.Drawing.Size(93, 20)
        Me.TextBox_UserName_Web.TabIndex = 3
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(7, 49)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(63, 13)
        Me.Label18.TabIndex = 6
        Me.Label18.Text = "User Name:"
        '
        'TextBox_IpAddress_Web
        '
        Me.TextBox_IpAddress_Web.Location = New System.Drawing.Point(116, 23)
        Me.TextBox_IpAddress_Web.Name = "TextBox_IpAddress_Web"
        Me.TextBox_IpAddress_Web.Size = New System.Drawing.Size(93, 20)
        Me.TextBox_IpAddress_Web.TabIndex = 2
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(7, 26)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(61, 13)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "IP Address:"
        '
        'GroupBox_StationFTPClientData
        '
        Me.GroupBox_StationFTPClientData.Controls.Add(Me.Button_RenameStationNameRemote)
        Me.GroupBox_StationFTPClientData.Controls.Add(Me.TextBox_StationNameRemoteFTP)
        Me.GroupBox_StationFTPClientData.Controls.Add(Me.TextBox_TcpPortNumberAdmin_Stn)
        Me.GroupBox_StationFTPClientData.Controls.Add(Me.Label9)
        Me.GroupBox_StationFTPClientData.Controls.Add(Me.TextBox_FtpPortNumber_Stn)
        Me.GroupBox_StationFTPClientData.Controls.Add(Me.Label35)
        Me.GroupBox_StationFTPClientData.Controls.Add(Me.TextBox_TcpPortNumber_Stn)
        Me.GroupBox_StationFTPClientData.Controls.Add(Me.Label36)
        Me.GroupBox_StationFTPClientData.Controls.Add(Me.ComboBox_ConnectionRetries_Stn)
        Me.GroupBox_StationFTPClientData.Controls.Add(Me.ComboBox_ConnectionTimeout_Stn)
        Me.GroupBox_StationFTPClientData.Controls.Add(Me.Label37)
        Me.GroupBox_StationFTPClientData.Controls.Add(Me.Label38)
        Me.GroupBox_StationFTPClientData.Controls.Add(Me.Label22)
        Me.GroupBox_StationFTPClientData.Controls.Add(Me.CheckBox_DisablePing_Stn)
        Me.GroupBox_StationFTPClientData.Controls.Add(Me.CheckBox_KeepAlive_Stn)
        Me.GroupBox_StationFTPClientData.Controls.Add(Me.GroupBox11)
        Me.GroupBox_StationFTPClientData.Controls.Add(Me.GroupBox12)
        Me.GroupBox_StationFTPClientData.Controls.Add(Me.TextBox_Password_Stn)
        Me.GroupBox_StationFTPClientData.Controls.Add(Me.Label25)
        Me.GroupBox_StationFTPClientData.Controls.Add(Me.TextBox_UserName_Stn)
        Me.GroupBox_StationFTPClientData.Controls.Add(Me.Label26)
        Me.GroupBox_StationFTPClientData.Controls.Add(Me.TextBox_IpAddress_Stn)
        Me.GroupBox_StationFTPClientData.Controls.Add(Me.Label_IpAddress_Stn)
        Me.GroupBox_StationFTPClientData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox_StationFTPClientData.Location = New System.Drawing.Point(482, 12)
        Me.GroupBox_StationFTPClientData.Name = "GroupBox_StationFTPClientData"
        Me.GroupBox_StationFTPClientData.Size = New System.Drawing.Size(220, 485)
        Me.GroupBox_StationFTPClientData.TabIndex = 31
        Me.GroupBox_StationFTPClientData.TabStop = False
        Me.GroupBox_StationFTPClientData.Text = "Station FTP/TCP Client Data"
        '
        'Button_RenameStationNameRemote
        '
        Me.Button_RenameStationNameRemote.Location = New System.Drawing.Point(97, 118)
        Me.Button_RenameStationNameRemote.Name = "Button_RenameStationNameRemote"
        Me.Button_RenameStationNameRemote.Size = New System.Drawing.Size(111, 25)
        Me.Button_RenameStationNameRemote.TabIndex = 63
        Me.Button_RenameStationNameRemote.Text = "Rename Station"
        Me.Button_RenameStationNameRemote.UseVisualStyleBackColor = True
        '
        'TextBox_StationNameRemoteFTP
        '
        Me.TextBox_StationNameRemoteFTP.Location = New System.Drawing.Point(97, 92)
        Me.TextBox_StationNameRemoteFTP.Name = "TextBox_StationNameRemoteFTP"
        Me.TextBox_StationNameRemoteFTP.Size = New System.Drawing.Size(112, 20)
        Me.TextBox_StationNameRemoteFTP.TabIndex = 62
        '
        'TextBox_TcpPortNumberAdmin_Stn
        '
        Me.TextBox_TcpPortNumberAdmin_Stn.Location = New System.Drawing.Point(136, 386)
        Me.TextBox_TcpPortNumberAdmin_Stn.Name = "TextBox_TcpPortNumberAdmin_Stn"
        Me.TextBox_TcpPortNumberAdmin_Stn.Size = New System.Drawing.Size(72, 20)
        Me.TextBox_TcpPortNumberAdmin_Stn.TabIndex = 60
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(7, 389)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(85, 13)
        Me.Label9.TabIndex = 61
        Me.Label9.Text = "TCP Port Admin:"
        '
        'TextBox_FtpPortNumber_Stn
        '
        Me.TextBox_FtpPortNumber_Stn.Location = New System.Drawing.Point(136, 363)
        Me.TextBox_FtpPortNumber_Stn.Name = "TextBox_FtpPortNumber_Stn"
        Me.TextBox_FtpPortNumber_Stn.Size = New System.Drawing.Size(72, 20)
        Me.TextBox_FtpPortNumber_Stn.TabIndex = 58
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(7, 366)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(92, 13)
        Me.Label35.TabIndex = 59
        Me.Label35.Text = "FTP Port Number:"
        '
        'TextBox_TcpPortNumber_Stn
        '
        Me.TextBox_TcpPortNumber_Stn.Location = New System.Drawing.Point(136, 340)
        Me.TextBox_TcpPortNumber_Stn.Name = "TextBox_TcpPortNumber_Stn"
        Me.TextBox_TcpPortNumber_Stn.Size = New System.Drawing.Size(72, 20)
        Me.TextBox_TcpPortNumber_Stn.TabIndex = 56
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(7, 343)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(93, 13)
        Me.Label36.TabIndex = 57
        Me.Label36.Text = "TCP Port Number:"
        '
        'ComboBox_ConnectionRetries_Stn
        '
        Me.ComboBox_ConnectionRetries_Stn.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_ConnectionRetries_Stn.FormattingEnabled = True
        Me.ComboBox_ConnectionRetries_Stn.Location = New System.Drawing.Point(136, 292)
        Me.ComboBox_ConnectionRetries_Stn.Name = "ComboBox_ConnectionRetries_Stn"
        Me.ComboBox_ConnectionRetries_Stn.Size = New System.Drawing.Size(72, 21)
        Me.ComboBox_ConnectionRetries_Stn.TabIndex = 55
        '
        'ComboBox_ConnectionTimeout_Stn
        '
        Me.ComboBox_ConnectionTimeout_Stn.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_ConnectionTimeout_Stn.FormattingEnabled = True
        Me.ComboBox_ConnectionTimeout_Stn.Location = New System.Drawing.Point(136, 316)
        Me.ComboBox_ConnectionTimeout_Stn.Name = "ComboBox_ConnectionTimeout_Stn"
        Me.ComboBox_ConnectionTimeout_Stn.Size = New System.Drawing.Size(72, 21)
        Me.ComboBox_ConnectionTimeout_Stn.TabIndex = 54
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(7, 319)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(119, 13)
        Me.Label37.TabIndex = 53
        Me.Label37.Text = "Connection Timeout (s):"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(7, 295)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(100, 13)
        Me.Label38.TabIndex = 52
        Me.Label38.Text = "Connection Retries:"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(8, 95)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(74, 13)
        Me.Label22.TabIndex = 38
        Me.Label22.Text = "Station Name:"
        '
        'CheckBox_DisablePing_Stn
        '
        Me.CheckBox_DisablePing_Stn.AutoSize = True
        Me.CheckBox_DisablePing_Stn.Location = New System.Drawing.Point(136, 253)
        Me.CheckBox_DisablePing_Stn.Name = "CheckBox_DisablePing_Stn"
        Me.CheckBox_DisablePing_Stn.Size = New System.Drawing.Size(83, 17)
        Me.CheckBox_DisablePing_Stn.TabIndex = 33
        Me.CheckBox_DisablePing_Stn.Text = "Disabe Ping"
        Me.CheckBox_DisablePing_Stn.UseVisualStyleBackColor = True
        '
        'CheckBox_KeepAlive_Stn
        '
        Me.CheckBox_KeepAlive_Stn.AutoSize = True
        Me.CheckBox_KeepAlive_Stn.Location = New System.Drawing.Point(19, 253)
        Me.CheckBox_KeepAlive_Stn.Name = "CheckBox_KeepAlive_Stn"
        Me.CheckBox_KeepAlive_Stn.Size = New System.Drawing.Size(77, 17)
        Me.CheckBox_KeepAlive_Stn.TabIndex = 32
        Me.CheckBox_KeepAlive_Stn.Text = "Keep Alive"
        Me.CheckBox_KeepAlive_Stn.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.RadioButton_BIN_Stn)
        Me.GroupBox11.Controls.Add(Me.RadioButton_ASCII_Stn)
        Me.GroupBox11.Location = New System.Drawing.Point(130, 177)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(79, 66)
        Me.GroupBox11.TabIndex = 30
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Data Format"
        '
        'RadioButton_BIN_Stn
        '
        Me.RadioButton_BIN_Stn.AutoSize = True
        Me.RadioButton_BIN_Stn.Location = New System.Drawing.Point(6, 38)
        Me.RadioButton_BIN_Stn.Name = "RadioButton_BIN_Stn"
        Me.RadioButton_BIN_Stn.Size = New System.Drawing.Size(54, 17)
        Me.RadioButton_BIN_Stn.TabIndex = 10
        Me.RadioButton_BIN_Stn.TabStop = True
        Me.RadioButton_BIN_Stn.Text = "Binary"
        Me.RadioButton_BIN_Stn.UseVisualStyleBackColor = True
        '
        'RadioButton_ASCII_Stn
        '
        Me.RadioButton_ASCII_Stn.AutoSize = True
        Me.RadioButton_ASCII_Stn.Location = New System.Drawing.Point(6, 21)
        Me.RadioButton_ASCII_Stn.Name = "RadioButton_ASCII_Stn"
        Me.RadioButton_ASCII_Stn.Size = New System.Drawing.Size(52, 17)
        Me.RadioButton_ASCII_Stn.TabIndex = 9
        Me.RadioButton_ASCII_Stn.TabStop = True
        Me.RadioButton_ASCII_Stn.Text = "ASCII"
        Me.RadioButton_ASCII_Stn.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.RadioButton_Passive_Stn)
        Me.GroupBox12.Controls.Add(Me.RadioButton_Active_Stn)
        Me.GroupBox12.Location = New System.Drawing.Point(13, 177)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(82, 66)
        Me.GroupBox12.TabIndex = 29
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Server Mode"
        '
        'RadioButton_Passive_Stn
        '
        Me.RadioButton_Passive_Stn.AutoSize = True
        Me.RadioButton_Passive_Stn.Location = New System.Drawing.Point(6, 38)
        Me.RadioButton_Passive_Stn.Name = "RadioButton_Passive_Stn"
        Me.RadioButton_Passive_Stn.Size = New System.Drawing.Size(62, 17)
        Me.RadioButton_Passive_Stn.TabIndex = 8
        Me.RadioButton_Passive_Stn.TabStop = True
        Me.RadioButton_Passive_Stn.Text = "Passive"
        Me.RadioButton_Passive_Stn.UseVisualStyleBackColor = True
        '
        'RadioButton_Active_Stn
        '
        Me.RadioButton_Active_Stn.AutoSize = True
        Me.RadioButton_Active_Stn.Location = New System.Drawing.Point(6, 21)
        Me.RadioButton_Active_Stn.Name = "RadioButton_Active_Stn"
        Me.RadioButton_Active_Stn.Size = New System.Drawing.Size(55, 17)
        Me.RadioButton_Active_Stn.TabIndex = 7
        Me.RadioButton_Active_Stn.TabStop = True
        Me.RadioButton_Active_Stn.Text = "Active"
        Me.RadioButton_Active_Stn.UseVisualStyleBackColor = True
        '
        'TextBox_Password_Stn
        '
        Me.TextBox_Password_Stn.Location = New System.Drawing.Point(97, 69)
        Me.TextBox_Password_Stn.Name = "TextBox_Password_Stn"
        Me.TextBox_Password_Stn.Size = New System.Drawing.Size(112, 20)
        Me.TextBox_Password_Stn.TabIndex = 4
        Me.TextBox_Password_Stn.UseSystemPasswordChar = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(7, 72)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(56, 13)
        Me.Label25.TabIndex = 8
        Me.Label25.Text = "Password:"
        '
        'TextBox_UserName_Stn
        '
        Me.TextBox_UserName_Stn.Location = New System.Drawing.Point(97, 46)
        Me.TextBox_UserName_Stn.Name = "TextBox_UserName_Stn"
        Me.TextBox_UserName_Stn.Size = New System.Drawing.Size(112, 20)
        Me.TextBox_UserName_Stn.TabIndex = 3
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(7, 49)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(63, 13)
        Me.Label26.TabIndex = 6
        Me.Label26.Text = "User Name:"
        '
        'TextBox_IpAddress_Stn
        '
        Me.TextBox_IpAddress_Stn.Location = New System.Drawing.Point(97, 23)
        Me.TextBox_IpAddress_Stn.Name = "TextBox_IpAddress_Stn"
        Me.TextBox_IpAddress_Stn.Size = New System.Drawing.Size(112, 20)
        Me.TextBox_IpAddress_Stn.TabIndex = 2
        '
        'Label_IpAddress_Stn
        '
        Me.Label_IpAddress_Stn.AutoSize = True
        Me.Label_IpAddress_Stn.Location = New System.Drawing.Point(7, 26)
        Me.Label_IpAddress_Stn.Name = "Label_IpAddress_Stn"
        Me.Label_IpAddress_Stn.Size = New System.Drawing.Size(61, 13)
        Me.Label_IpAddress_Stn.TabIndex = 0
        Me.Label_IpAddress_Stn.Text = "IP Address:"
        '
        'RadioButton_FTP_0_FTP
        '
        Me.RadioButton_FTP_0_FTP.AutoSize = True
        Me.RadioButton_FTP_0_FTP.Location = New System.Drawing.Point(8, 21)
        Me.RadioButton_FTP_0_FTP.Name = "RadioButton_FTP_0_FTP"
        Me.RadioButton_FTP_0_FTP.Size = New System.Drawing.Size(45, 17)
        Me.RadioButton_FTP_0_FTP.TabIndex = 69
        Me.RadioButton_FTP_0_FTP.TabStop = True
        Me.RadioButton_FTP_0_FTP.Text = "FTP"
        Me.RadioButton_FTP_0_FTP.UseVisualStyleBackColor = True
        '
        'RadioButton_FTP_2_FTP
        '
        Me.RadioButton_FTP_2_FTP.AutoSize = True
        Me.RadioButton_FTP_2_FTP.Location = New System.Drawing.Point(8, 55)
        Me.RadioButton_FTP_2_FTP.Name = "RadioButton_FTP_2_FTP"
        Me.RadioButton_FTP_2_FTP.Size = New System.Drawing.Size(93, 17)
        Me.RadioButton_FTP_2_FTP.TabIndex = 68
        Me.RadioButton_FTP_2_FTP.TabStop = True
        Me.RadioButton_FTP_2_FTP.Text = "FTPS WinScp"
        Me.RadioButton_FTP_2_FTP.UseVisualStyleBackColor = True
        '
        'RadioButton_FTP_1_FTP
        '
        Me.RadioButton_FTP_1_FTP.AutoSize = True
        Me.RadioButton_FTP_1_FTP.Location = New System.Drawing.Point(8, 38)
        Me.RadioButton_FTP_1_FTP.Name = "RadioButton_FTP_1_FTP"
        Me.RadioButton_FTP_1_FTP.Size = New System.Drawing.Size(86, 17)
        Me.RadioButton_FTP_1_FTP.TabIndex = 67
        Me.RadioButton_FTP_1_FTP.TabStop = True
        Me.RadioButton_FTP_1_FTP.Text = "FTP WinScp"
        Me.RadioButton_FTP_1_FTP.UseVisualStyleBackColor = True
        '
        'RadioButton_FTP_0_Web
        '
        Me.RadioButton_FTP_0_Web.AutoSize = True
        Me.RadioButton_FTP_0_Web.Location = New System.Drawing.Point(4, 21)
        Me.RadioButton_FTP_0_Web.Name = "RadioButton_FTP_0_Web"
        Me.RadioButton_FTP_0_Web.Size = New System.Drawing.Size(45, 17)
        Me.RadioButton_FTP_0_Web.TabIndex = 69
        Me.RadioButton_FTP_0_Web.TabStop = True
        Me.RadioButton_FTP_0_Web.Text = "FTP"
        Me.RadioButton_FTP_0_Web.UseVisualStyleBackColor = True
        '
        'RadioButton_FTP_2_Web
        '
        Me.RadioButton_FTP_2_Web.AutoSize = True
        Me.RadioButton_FTP_2_Web.Location = New System.Drawing.Point(4, 56)
        Me.RadioButton_FTP_2_Web.Name = "RadioButton_FTP_2_Web"
        Me.RadioButton_FTP_2_Web.Size = New System.Drawing.Size(93, 17)
        Me.RadioButton_FTP_2_Web.TabIndex = 68
        Me.RadioButton_FTP_2_Web.TabStop = True
        Me.RadioButton_FTP_2_Web.Text = "FTPS WinScp"
        Me.RadioButton_FTP_2_Web.UseVisualStyleBackColor = True
        '
        'RadioButton_FTP_1_Web
        '
        Me.RadioButton_FTP_1_Web.AutoSize = True
        Me.RadioButton_FTP_1_Web.Location = New System.Drawing.Point(4, 38)
        Me.RadioButton_FTP_1_Web.Name = "RadioButton_FTP_1_Web"
        Me.RadioButton_FTP_1_Web.Size = New System.Drawing.Size(86, 17)
        Me.RadioButton_FTP_1_Web.TabIndex = 67
        Me.RadioButton_FTP_1_Web.TabStop = True
        Me.RadioButton_FTP_1_Web.Text = "FTP WinScp"
        Me.RadioButton_FTP_1_Web.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton_FTP_2_FTP)
        Me.GroupBox1.Controls.Add(Me.RadioButton_FTP_0_FTP)
        Me.GroupBox1.Controls.Add(Me.RadioButton_FTP_1_FTP)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 391)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(198, 78)
        Me.GroupBox1.TabIndex = 70
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "FTP Type"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RadioButton_FTP_1_Web)
        Me.GroupBox2.Controls.Add(Me.RadioButton_FTP_0_Web)
        Me.GroupBox2.Controls.Add(Me.RadioButton_FTP_2_Web)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 391)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(198, 78)
        Me.GroupBox2.TabIndex = 70
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "FTP Type"
        '
        'CommunicationSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(951, 565)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox_StationFTPClientData)
        Me.Controls.Add(Me.GroupBox_CentralWebServerData)
        Me.Controls.Add(Me.GroupBox_StationRS232ClientData)
        Me.Controls.Add(Me.GroupBox_StationSeverData)
        Me.Controls.Add(Me.GroupBox_SerialCommunicationData)
        Me.Controls.Add(Me.GroupBox_CentralFTPServerData)
        Me.Controls.Add(Me.Button_OK)
        Me.Controls.Add(Me.Button_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "CommunicationSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Communication Settings"
        Me.GroupBox_CentralFTPServerData.ResumeLayout(False)
        Me.GroupBox_CentralFTPServerData.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox_SerialCommunicationData.ResumeLayout(False)
        Me.GroupBox_SerialCommunicationData.PerformLayout()
        Me.GroupBox_StationSeverData.ResumeLayout(False)
        Me.GroupBox_StationSeverData.PerformLayout()
        Me.GroupBox_StationRS232ClientData.ResumeLayout(False)
        Me.GroupBox_StationRS232ClientData.PerformLayout()
        Me.GroupBox_CentralWebServerData.ResumeLayout(False)
        Me.GroupBox_CentralWebServerData.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox_StationFTPClientData.ResumeLayout(False)
        Me.GroupBox_StationFTPClientData.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub


End Class
