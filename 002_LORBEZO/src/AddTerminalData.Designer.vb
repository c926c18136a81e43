Partial Class AddTerminalData
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox_CommunicationData = New System.Windows.Forms.GroupBox()
        Me.RadioButton_FTP_0 = New System.Windows.Forms.RadioButton()
        Me.RadioButton_FTP_2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton_FTP_1 = New System.Windows.Forms.RadioButton()
        Me.TextBox_FtpPortNumber = New System.Windows.Forms.TextBox()
        Me.Label_FtpPortNumber = New System.Windows.Forms.Label()
        Me.TextBox_TcpPortNumber = New System.Windows.Forms.TextBox()
        Me.Label_TcpPortNumber = New System.Windows.Forms.Label()
        Me.ComboBox_ConnectionRetries = New System.Windows.Forms.ComboBox()
        Me.ComboBox_ConnectionTimout = New System.Windows.Forms.ComboBox()
        Me.Label_ConnectionTimeout = New System.Windows.Forms.Label()
        Me.Label_ConnectionRetries = New System.Windows.Forms.Label()
        Me.CheckBox_DisablePing = New System.Windows.Forms.CheckBox()
        Me.TextBox_ServerPath = New System.Windows.Forms.TextBox()
        Me.GroupBox_MainProtocol = New System.Windows.Forms.GroupBox()
        Me.RadioButton_RS232 = New System.Windows.Forms.RadioButton()
        Me.RadioButton_TCP = New System.Windows.Forms.RadioButton()
        Me.CheckBox_KeepAlive = New System.Windows.Forms.CheckBox()
        Me.GroupBox_DataFormat = New System.Windows.Forms.GroupBox()
        Me.RadioButton_BIN = New System.Windows.Forms.RadioButton()
        Me.RadioButton_ASCII = New System.Windows.Forms.RadioButton()
        Me.GroupBox_ServerMode = New System.Windows.Forms.GroupBox()
        Me.RadioButton_Passive = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Active = New System.Windows.Forms.RadioButton()
        Me.Button_DefaultDownloadPath = New System.Windows.Forms.Button()
        Me.LabelServerPath = New System.Windows.Forms.Label()
        Me.TextBox_Password = New System.Windows.Forms.TextBox()
        Me.LabelPassword = New System.Windows.Forms.Label()
        Me.TextBox_UserName = New System.Windows.Forms.TextBox()
        Me.LabelUserName = New System.Windows.Forms.Label()
        Me.Button_BrowseDownloadPath = New System.Windows.Forms.Button()
        Me.TextBox_DownloadPath = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox_IpAddress = New System.Windows.Forms.TextBox()
        Me.lblIpAddress_SlaveNo = New System.Windows.Forms.Label()
        Me.Button_OK = New System.Windows.Forms.Button()
        Me.Button_Cancel = New System.Windows.Forms.Button()
        Me.GroupBox_GeneralData = New System.Windows.Forms.GroupBox()
        Me.CheckBox_Activate = New System.Windows.Forms.CheckBox()
        Me.Label_Version = New System.Windows.Forms.Label()
        Me.ComboBox_RelayVersion = New System.Windows.Forms.ComboBox()
        Me.TextBox_AdditionalText = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox_TmlType = New System.Windows.Forms.ComboBox()
        Me.TextBox_TmlName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.GroupBox_SendToCentralServer = New System.Windows.Forms.GroupBox()
        Me.CheckBox_SendToCentralServerWeb = New System.Windows.Forms.CheckBox()
        Me.CheckBox_SendToCentralServerFTP = New System.Windows.Forms.CheckBox()
        Me.GroupBox_EventList = New System.Windows.Forms.GroupBox()
        Me.CheckBox_MergedEventlist = New System.Windows.Forms.CheckBox()
        Me.CheckBox_EventList = New System.Windows.Forms.CheckBox()
        Me.GroupBox_CalculateRelayOperation = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ComboBox_OperationCriteria = New System.Windows.Forms.ComboBox()
        Me.CheckBox_CheckOperation = New System.Windows.Forms.CheckBox()
        Me.GroupBox_Backup = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.RadioButton_BackupAllFiles = New System.Windows.Forms.RadioButton()
        Me.RadioButton_BackupDisturbanceFiles = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButton_Move = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Copy = New System.Windows.Forms.RadioButton()
        Me.Button_DefaultSourcePath = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox_BackupSourcePath = New System.Windows.Forms.TextBox()
        Me.Button_BrowseSourcePath = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox_BackupDestinationPath = New System.Windows.Forms.TextBox()
        Me.Button_BrowseDestinationPath = New System.Windows.Forms.Button()
        Me.CheckBox_CopyMove = New System.Windows.Forms.CheckBox()
        Me.TextBox_PasswordDB = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox_UserNameDB = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox_DbLogin = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox_ProjectAdditionalText = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBox_ProjectName = New System.Windows.Forms.TextBox()
        Me.GroupBox_CommunicationData.SuspendLayout()
        Me.GroupBox_MainProtocol.SuspendLayout()
        Me.GroupBox_DataFormat.SuspendLayout()
        Me.GroupBox_ServerMode.SuspendLayout()
        Me.GroupBox_GeneralData.SuspendLayout()
        Me.GroupBox_SendToCentralServer.SuspendLayout()
        Me.GroupBox_EventList.SuspendLayout()
        Me.GroupBox_CalculateRelayOperation.SuspendLayout()
        Me.GroupBox_Backup.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox_DbLogin.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox_CommunicationData
        '
        Me.GroupBox_CommunicationData.Controls.Add(Me.RadioButton_FTP_0)
        Me.GroupBox_CommunicationData.Controls.Add(Me.RadioButton_FTP_2)
        Me.GroupBox_CommunicationData.Controls.Add(Me.RadioButton_FTP_1)
        Me.GroupBox_CommunicationData.Controls.Add(Me.TextBox_FtpPortNumber)
        Me.GroupBox_CommunicationData.Controls.Add(Me.Label_FtpPortNumber)
        Me.GroupBox_CommunicationData.Controls.Add(Me.TextBox_TcpPortNumber)
        Me.GroupBox_CommunicationData.Controls.Add(Me.Label_TcpPortNumber)
        Me.GroupBox_CommunicationData.Controls.Add(Me.ComboBox_ConnectionRetries)
        Me.GroupBox_CommunicationData.Controls.Add(Me.ComboBox_ConnectionTimout)
        Me.GroupBox_CommunicationData.Controls.Add(Me.Label_ConnectionTimeout)
        Me.GroupBox_CommunicationData.Controls.Add(Me.Label_ConnectionRetries)
        Me.GroupBox_CommunicationData.Controls.Add(Me.CheckBox_DisablePing)
        Me.GroupBox_CommunicationData.Controls.Add(Me.TextBox_ServerPath)
        Me.GroupBox_CommunicationData.Controls.Add(Me.GroupBox_MainProtocol)
        Me.GroupBox_CommunicationData.Controls.Add(Me.CheckBox_KeepAlive)
        Me.GroupBox_CommunicationData.Controls.Add(Me.GroupBox_DataFormat)
        Me.GroupBox_CommunicationData.Controls.Add(Me.GroupBox_ServerMode)
        Me.GroupBox_CommunicationData.Controls.Add(Me.Button_DefaultDownloadPath)
        Me.GroupBox_CommunicationData.Controls.Add(Me.LabelServerPath)
        Me.GroupBox_CommunicationData.Controls.Add(Me.TextBox_Password)
        Me.GroupBox_CommunicationData.Controls.Add(Me.LabelPassword)
        Me.GroupBox_CommunicationData.Controls.Add(Me.TextBox_UserName)
        Me.GroupBox_CommunicationData.Controls.Add(Me.LabelUserName)
        Me.GroupBox_CommunicationData.Controls.Add(Me.Button_BrowseDownloadPath)
        Me.GroupBox_CommunicationData.Controls.Add(Me.TextBox_DownloadPath)
        Me.GroupBox_CommunicationData.Controls.Add(Me.Label6)
        Me.GroupBox_CommunicationData.Controls.Add(Me.TextBox_IpAddress)
        Me.GroupBox_CommunicationData.Controls.Add(Me.lblIpAddress_SlaveNo)
        Me.GroupBox_CommunicationData.Location = New System.Drawing.Point(317, 12)
        Me.GroupBox_CommunicationData.Name = "GroupBox_CommunicationData"
        Me.GroupBox_CommunicationData.Size = New System.Drawing.Size(248, 433)
        Me.GroupBox_CommunicationData.TabIndex = 1
        Me.GroupBox_CommunicationData.TabStop = False
        Me.GroupBox_CommunicationData.Text = "Communication Data"
        '
        'RadioButton_FTP_0
        '
        Me.RadioButton_FTP_0.AutoSize = True
        Me.RadioButton_FTP_0.Location = New System.Drawing.Point(11, 387)
        Me.RadioButton_FTP_0.Name = "RadioButton_FTP_0"
        Me.RadioButton_FTP_0.Size = New System.Drawing.Size(45, 17)
        Me.RadioButton_FTP_0.TabIndex = 66
        Me.RadioButton_FTP_0.TabStop = True
        Me.RadioButton_FTP_0.Text = "FTP"
        Me.RadioButton_FTP_0.UseVisualStyleBackColor = True
        '
        'RadioButton_FTP_2
        '
        Me.RadioButton_FTP_2.AutoSize = True
        Me.RadioButton_FTP_2.Location = New System.Drawing.Point(11, 410)
        Me.RadioButton_FTP_2.Name = "RadioButton_FTP_2"
        Me.RadioButton_FTP_2.Size = New System.Drawing.Size(93, 17)
        Me.RadioButton_FTP_2.TabIndex = 65
        Me.RadioButton_FTP_2.TabStop = True
        Me.RadioButton_FTP_2.Text = "FTPS WinScp"
        Me.RadioButton_FTP_2.UseVisualStyleBackColor = True
        '
        'RadioButton_FTP_1
        '
        Me.RadioButton_FTP_1.AutoSize = True
        Me.RadioButton_FTP_1.Location = New System.Drawing.Point(72, 387)
        Me.RadioButton_FTP_1.Name = "RadioButton_FTP_1"
        Me.RadioButton_FTP_1.Size = New System.Drawing.Size(86, 17)
        Me.RadioButton_FTP_1.TabIndex = 64
        Me.RadioButton_FTP_1.TabStop = True
        Me.RadioButton_FTP_1.Text = "FTP WinScp"
        Me.RadioButton_FTP_1.UseVisualStyleBackColor = True
        '
        'TextBox_FtpPortNumber
        '
        Me.TextBox_FtpPortNumber.Location = New System.Drawing.Point(136, 359)
        Me.TextBox_FtpPortNumber.Name = "TextBox_FtpPortNumber"
        Me.TextBox_FtpPortNumber.Size = New System.Drawing.Size(72, 20)
        Me.TextBox_FtpPortNumber.TabIndex = 58
        '
        'Label_FtpPortNumber
        '
        Me.Label_FtpPortNumber.AutoSize = True
        Me.Label_FtpPortNumber.Location = New System.Drawing.Point(7, 362)
        Me.Label_FtpPortNumber.Name = "Label_FtpPortNumber"
        Me.Label_FtpPortNumber.Size = New System.Drawing.Size(92, 13)
        Me.Label_FtpPortNumber.TabIndex = 59
        Me.Label_FtpPortNumber.Text = "FTP Port Number:"
        '
        'TextBox_TcpPortNumber
        '
        Me.TextBox_TcpPortNumber.Location = New System.Drawing.Point(136, 336)
        Me.TextBox_TcpPortNumber.Name = "TextBox_TcpPortNumber"
        Me.TextBox_TcpPortNumber.Size = New System.Drawing.Size(72, 20)
        Me.TextBox_TcpPortNumber.TabIndex = 56
        '
        'Label_TcpPortNumber
        '
        Me.Label_TcpPortNumber.AutoSize = True
        Me.Label_TcpPortNumber.Location = New System.Drawing.Point(7, 339)
        Me.Label_TcpPortNumber.Name = "Label_TcpPortNumber"
        Me.Label_TcpPortNumber.Size = New System.Drawing.Size(93, 13)
        Me.Label_TcpPortNumber.TabIndex = 57
        Me.Label_TcpPortNumber.Text = "TCP Port Number:"
        '
        'ComboBox_ConnectionRetries
        '
        Me.ComboBox_ConnectionRetries.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_ConnectionRetries.FormattingEnabled = True
        Me.ComboBox_ConnectionRetries.Location = New System.Drawing.Point(136, 288)
        Me.ComboBox_ConnectionRetries.Name = "ComboBox_ConnectionRetries"
        Me.ComboBox_ConnectionRetries.Size = New System.Drawing.Size(72, 21)
        Me.ComboBox_ConnectionRetries.TabIndex = 55
        '
        'ComboBox_ConnectionTimout
        '
        Me.ComboBox_ConnectionTimout.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_ConnectionTimout.FormattingEnabled = True
        Me.ComboBox_ConnectionTimout.Location = New System.Drawing.Point(136, 312)
        Me.ComboBox_ConnectionTimout.Name = "ComboBox_ConnectionTimout"
        Me.ComboBox_ConnectionTimout.Size = New System.Drawing.Size(72, 21)
        Me.ComboBox_ConnectionTimout.TabIndex = 54
        '
        'Label_ConnectionTimeout
        '
        Me.Label_ConnectionTimeout.AutoSize = True
        Me.Label_ConnectionTimeout.Location = New System.Drawing.Point(7, 315)
        Me.Label_ConnectionTimeout.Name = "Label_ConnectionTimeout"
        Me.Label_ConnectionTimeout.Size = New System.Drawing.Size(119, 13)
        Me.Label_ConnectionTimeout.TabIndex = 53
        Me.Label_ConnectionTimeout.Text = "Connection Timeout (s):"
        '
        'Label_ConnectionRetries
        '
        Me.Label_ConnectionRetries.AutoSize = True
        Me.Label_ConnectionRetries.Location = New System.Drawing.Point(7, 291)
        Me.Label_ConnectionRetries.Name = "Label_ConnectionRetries"
        Me.Label_ConnectionRetries.Size = New System.Drawing.Size(100, 13)
        Me.Label_ConnectionRetries.TabIndex = 52
        Me.Label_ConnectionRetries.Text = "Connection Retries:"
        '
        'CheckBox_DisablePing
        '
        Me.CheckBox_DisablePing.AutoSize = True
        Me.CheckBox_DisablePing.Location = New System.Drawing.Point(99, 256)
        Me.CheckBox_DisablePing.Name = "CheckBox_DisablePing"
        Me.CheckBox_DisablePing.Size = New System.Drawing.Size(83, 17)
        Me.CheckBox_DisablePing.TabIndex = 34
        Me.CheckBox_DisablePing.Text = "Disabe Ping"
        Me.CheckBox_DisablePing.UseVisualStyleBackColor = True
        '
        'TextBox_ServerPath
        '
        Me.TextBox_ServerPath.Location = New System.Drawing.Point(99, 99)
        Me.TextBox_ServerPath.Name = "TextBox_ServerPath"
        Me.TextBox_ServerPath.Size = New System.Drawing.Size(129, 20)
        Me.TextBox_ServerPath.TabIndex = 30
        '
        'GroupBox_MainProtocol
        '
        Me.GroupBox_MainProtocol.Controls.Add(Me.RadioButton_RS232)
        Me.GroupBox_MainProtocol.Controls.Add(Me.RadioButton_TCP)
        Me.GroupBox_MainProtocol.Location = New System.Drawing.Point(175, 182)
        Me.GroupBox_MainProtocol.Name = "GroupBox_MainProtocol"
        Me.GroupBox_MainProtocol.Size = New System.Drawing.Size(65, 63)
        Me.GroupBox_MainProtocol.TabIndex = 29
        Me.GroupBox_MainProtocol.TabStop = False
        Me.GroupBox_MainProtocol.Text = "Protocol"
        '
        'RadioButton_RS232
        '
        Me.RadioButton_RS232.AutoSize = True
        Me.RadioButton_RS232.Location = New System.Drawing.Point(6, 38)
        Me.RadioButton_RS232.Name = "RadioButton_RS232"
        Me.RadioButton_RS232.Size = New System.Drawing.Size(58, 17)
        Me.RadioButton_RS232.TabIndex = 10
        Me.RadioButton_RS232.TabStop = True
        Me.RadioButton_RS232.Text = "RS232"
        Me.RadioButton_RS232.UseVisualStyleBackColor = True
        '
        'RadioButton_TCP
        '
        Me.RadioButton_TCP.AutoSize = True
        Me.RadioButton_TCP.Location = New System.Drawing.Point(6, 21)
        Me.RadioButton_TCP.Name = "RadioButton_TCP"
        Me.RadioButton_TCP.Size = New System.Drawing.Size(46, 17)
        Me.RadioButton_TCP.TabIndex = 9
        Me.RadioButton_TCP.TabStop = True
        Me.RadioButton_TCP.Text = "TCP"
        Me.RadioButton_TCP.UseVisualStyleBackColor = True
        '
        'CheckBox_KeepAlive
        '
        Me.CheckBox_KeepAlive.AutoSize = True
        Me.CheckBox_KeepAlive.Location = New System.Drawing.Point(14, 256)
        Me.CheckBox_KeepAlive.Name = "CheckBox_KeepAlive"
        Me.CheckBox_KeepAlive.Size = New System.Drawing.Size(77, 17)
        Me.CheckBox_KeepAlive.TabIndex = 28
        Me.CheckBox_KeepAlive.Text = "Keep Alive"
        Me.CheckBox_KeepAlive.UseVisualStyleBackColor = True
        '
        'GroupBox_DataFormat
        '
        Me.GroupBox_DataFormat.Controls.Add(Me.RadioButton_BIN)
        Me.GroupBox_DataFormat.Controls.Add(Me.RadioButton_ASCII)
        Me.GroupBox_DataFormat.Location = New System.Drawing.Point(93, 182)
        Me.GroupBox_DataFormat.Name = "GroupBox_DataFormat"
        Me.GroupBox_DataFormat.Size = New System.Drawing.Size(79, 63)
        Me.GroupBox_DataFormat.TabIndex = 27
        Me.GroupBox_DataFormat.TabStop = False
        Me.GroupBox_DataFormat.Text = "Data Format"
        '
        'RadioButton_BIN
        '
        Me.RadioButton_BIN.AutoSize = True
        Me.RadioButton_BIN.Location = New System.Drawing.Point(6, 38)
        Me.RadioButton_BIN.Name = "RadioButton_BIN"
        Me.RadioButton_BIN.Size = New System.Drawing.Size(54, 17)
        Me.RadioButton_BIN.TabIndex = 10
        Me.RadioButton_BIN.TabStop = True
        Me.RadioButton_BIN.Text = "Binary"
        Me.RadioButton_BIN.UseVisualStyleBackColor = True
        '
        'RadioButton_ASCII
        '
        Me.RadioButton_ASCII.AutoSize = True
        Me.RadioButton_ASCII.Location = New System.Drawing.Point(6, 21)
        Me.RadioButton_ASCII.Name = "RadioButton_ASCII"
        Me.RadioButton_ASCII.Size = New System.Drawing.Size(52, 17)
        Me.RadioButton_ASCII.TabIndex = 9
        Me.RadioButton_ASCII.TabStop = True
        Me.RadioButton_ASCII.Text = "ASCII"
        Me.RadioButton_ASCII.UseVisualStyleBackColor = True
        '
        'GroupBox_ServerMode
        '
        Me.GroupBox_ServerMode.Controls.Add(Me.RadioButton_Passive)
        Me.GroupBox_ServerMode.Controls.Add(Me.RadioButton_Active)
        Me.GroupBox_ServerMode.Location = New System.Drawing.Point(8, 182)
        Me.GroupBox_ServerMode.Name = "GroupBox_ServerMode"
        Me.GroupBox_ServerMode.Size = New System.Drawing.Size(82, 63)
        Me.GroupBox_ServerMode.TabIndex = 26
        Me.GroupBox_ServerMode.TabStop = False
        Me.GroupBox_ServerMode.Text = "Server Mode"
        '
        'RadioButton_Passive
        '
        Me.RadioButton_Passive.AutoSize = True
        Me.RadioButton_Passive.Location = New System.Drawing.Point(6, 38)
        Me.RadioButton_Passive.Name = "RadioButton_Passive"
        Me.RadioButton_Passive.Size = New System.Drawing.Size(62, 17)
        Me.RadioButton_Passive.TabIndex = 8
        Me.RadioButton_Passive.TabStop = True
        Me.RadioButton_Passive.Text = "Passive"
        Me.RadioButton_Passive.UseVisualStyleBackColor = True
        '
        'RadioButton_Active
        '
        Me.RadioButton_Active.AutoSize = True
        Me.RadioButton_Active.Location = New System.Drawing.Point(6, 21)
        Me.RadioButton_Active.Name = "RadioButton_Active"
        Me.RadioButton_Active.Size = New System.Drawing.Size(55, 17)
        Me.RadioButton_Active.TabIndex = 7
        Me.RadioButton_Active.TabStop = True
        Me.RadioButton_Active.Text = "Active"
        Me.RadioButton_Active.UseVisualStyleBackColor = True
        '
        'Button_DefaultDownloadPath
        '
        Me.Button_DefaultDownloadPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_DefaultDownloadPath.Location = New System.Drawing.Point(179, 150)
        Me.Button_DefaultDownloadPath.Name = "Button_DefaultDownloadPath"
        Me.Button_DefaultDownloadPath.Size = New System.Drawing.Size(49, 20)
        Me.Button_DefaultDownloadPath.TabIndex = 25
        Me.Button_DefaultDownloadPath.Text = "Default"
        Me.Button_DefaultDownloadPath.UseVisualStyleBackColor = True
        '
        'LabelServerPath
        '
        Me.LabelServerPath.AutoSize = True
        Me.LabelServerPath.Location = New System.Drawing.Point(9, 102)
        Me.LabelServerPath.Name = "LabelServerPath"
        Me.LabelServerPath.Size = New System.Drawing.Size(66, 13)
        Me.LabelServerPath.TabIndex = 23
        Me.LabelServerPath.Text = "Server Path:"
        '
        'TextBox_Password
        '
        Me.TextBox_Password.Location = New System.Drawing.Point(99, 75)
        Me.TextBox_Password.Name = "TextBox_Password"
        Me.TextBox_Password.Size = New System.Drawing.Size(129, 20)
        Me.TextBox_Password.TabIndex = 18
        Me.TextBox_Password.UseSystemPasswordChar = True
        '
        'LabelPassword
        '
        Me.LabelPassword.AutoSize = True
        Me.LabelPassword.Location = New System.Drawing.Point(9, 78)
        Me.LabelPassword.Name = "LabelPassword"
        Me.LabelPassword.Size = New System.Drawing.Size(56, 13)
        Me.LabelPassword.TabIndex = 20
        Me.LabelPassword.Text = "Password:"
        '
        'TextBox_UserName
        '
        Me.TextBox_UserName.Location = New System.Drawing.Point(99, 52)
        Me.TextBox_UserName.Name = "TextBox_UserName"
        Me.TextBox_UserName.Size = New System.Drawing.Size(128, 20)
        Me.TextBox_UserName.TabIndex = 17
        '
        'LabelUserName
        '
        Me.LabelUserName.AutoSize = True
        Me.LabelUserName.Location = New System.Drawing.Point(9, 55)
        Me.LabelUserName.Name = "LabelUserName"
        Me.LabelUserName.Size = New System.Drawing.Size(63, 13)
        Me.LabelUserName.TabIndex = 19
        Me.LabelUserName.Text = "User Name:"
        '
        'Button_BrowseDownloadPath
        '
        Me.Button_BrowseDownloadPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_BrowseDownloadPath.Location = New System.Drawing.Point(124, 150)
        Me.Button_BrowseDownloadPath.Name = "Button_BrowseDownloadPath"
        Me.Button_BrowseDownloadPath.Size = New System.Drawing.Size(50, 20)
        Me.Button_BrowseDownloadPath.TabIndex = 16
        Me.Button_BrowseDownloadPath.Text = "Browse"
        Me.Button_BrowseDownloadPath.UseVisualStyleBackColor = True
        '
        'TextBox_DownloadPath
        '
        Me.TextBox_DownloadPath.Location = New System.Drawing.Point(99, 122)
        Me.TextBox_DownloadPath.Name = "TextBox_DownloadPath"
        Me.TextBox_DownloadPath.Size = New System.Drawing.Size(129, 20)
        Me.TextBox_DownloadPath.TabIndex = 6
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 124)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(83, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Download Path:"
        '
        'TextBox_IpAddress
        '
        Me.TextBox_IpAddress.Location = New System.Drawing.Point(99, 29)
        Me.TextBox_IpAddress.Name = "TextBox_IpAddress"
        Me.TextBox_IpAddress.Size = New System.Drawing.Size(129, 20)
        Me.TextBox_IpAddress.TabIndex = 2
        '
        'lblIpAddress_SlaveNo
        '
        Me.lblIpAddress_SlaveNo.AutoSize = True
        Me.lblIpAddress_SlaveNo.Location = New System.Drawing.Point(9, 32)
        Me.lblIpAddress_SlaveNo.Name = "lblIpAddress_SlaveNo"
        Me.lblIpAddress_SlaveNo.Size = New System.Drawing.Size(61, 13)
        Me.lblIpAddress_SlaveNo.TabIndex = 0
        Me.lblIpAddress_SlaveNo.Text = "IP Address:"
        '
        'Button_OK
        '
        Me.Button_OK.Location = New System.Drawing.Point(505, 639)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(60, 25)
        Me.Button_OK.TabIndex = 12
        Me.Button_OK.Text = "OK"
        Me.Button_OK.UseVisualStyleBackColor = True
        '
        'Button_Cancel
        '
        Me.Button_Cancel.Location = New System.Drawing.Point(12, 639)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(60, 25)
        Me.Button_Cancel.TabIndex = 11
        Me.Button_Cancel.Text = "Cancel"
        Me.Button_Cancel.UseVisualStyleBackColor = True
        '
        'GroupBox_GeneralData
        '
        Me.GroupBox_GeneralData.Controls.Add(Me.CheckBox_Activate)
        Me.GroupBox_GeneralData.Controls.Add(Me.Label_Version)
        Me.GroupBox_GeneralData.Controls.Add(Me.ComboBox_RelayVersion)
        Me.GroupBox_GeneralData.Controls.Add(Me.TextBox_AdditionalText)
        Me.GroupBox_GeneralData.Controls.Add(Me.Label1)
        Me.GroupBox_GeneralData.Controls.Add(Me.ComboBox_TmlType)
        Me.GroupBox_GeneralData.Controls.Add(Me.TextBox_TmlName)
        Me.GroupBox_GeneralData.Controls.Add(Me.Label2)
        Me.GroupBox_GeneralData.Controls.Add(Me.Label3)
        Me.GroupBox_GeneralData.Location = New System.Drawing.Point(12, 102)
        Me.GroupBox_GeneralData.Name = "GroupBox_GeneralData"
        Me.GroupBox_GeneralData.Size = New System.Drawing.Size(288, 155)
        Me.GroupBox_GeneralData.TabIndex = 19
        Me.GroupBox_GeneralData.TabStop = False
        Me.GroupBox_GeneralData.Text = "General Data"
        '
        'CheckBox_Activate
        '
        Me.CheckBox_Activate.AutoSize = True
        Me.CheckBox_Activate.Location = New System.Drawing.Point(12, 130)
        Me.CheckBox_Activate.Name = "CheckBox_Activate"
        Me.CheckBox_Activate.Size = New System.Drawing.Size(65, 17)
        Me.CheckBox_Activate.TabIndex = 29
        Me.CheckBox_Activate.Text = "Activate"
        Me.CheckBox_Activate.UseVisualStyleBackColor = True
        '
        'Label_Version
        '
        Me.Label_Version.AutoSize = True
        Me.Label_Version.Location = New System.Drawing.Point(9, 78)
        Me.Label_Version.Name = "Label_Version"
        Me.Label_Version.Size = New System.Drawing.Size(45, 13)
        Me.Label_Version.TabIndex = 24
        Me.Label_Version.Text = "Version:"
        '
        'ComboBox_RelayVersion
        '
        Me.ComboBox_RelayVersion.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_RelayVersion.FormattingEnabled = True
        Me.ComboBox_RelayVersion.Location = New System.Drawing.Point(100, 75)
        Me.ComboBox_RelayVersion.Name = "ComboBox_RelayVersion"
        Me.ComboBox_RelayVersion.Size = New System.Drawing.Size(127, 21)
        Me.ComboBox_RelayVersion.TabIndex = 23
        '
        'TextBox_AdditionalText
        '
        Me.TextBox_AdditionalText.Location = New System.Drawing.Point(100, 100)
        Me.TextBox_AdditionalText.Name = "TextBox_AdditionalText"
        Me.TextBox_AdditionalText.Size = New System.Drawing.Size(127, 20)
        Me.TextBox_AdditionalText.TabIndex = 21
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 103)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Additional Text:"
        '
        'ComboBox_TmlType
        '
        Me.ComboBox_TmlType.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_TmlType.FormattingEnabled = True
        Me.ComboBox_TmlType.Location = New System.Drawing.Point(99, 50)
        Me.ComboBox_TmlType.Name = "ComboBox_TmlType"
        Me.ComboBox_TmlType.Size = New System.Drawing.Size(127, 21)
        Me.ComboBox_TmlType.TabIndex = 1
        '
        'TextBox_TmlName
        '
        Me.TextBox_TmlName.Location = New System.Drawing.Point(99, 27)
        Me.TextBox_TmlName.Name = "TextBox_TmlName"
        Me.TextBox_TmlName.Size = New System.Drawing.Size(127, 20)
        Me.TextBox_TmlName.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 13)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Object Name:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 53)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Type:"
        '
        'GroupBox_SendToCentralServer
        '
        Me.GroupBox_SendToCentralServer.Controls.Add(Me.CheckBox_SendToCentralServerWeb)
        Me.GroupBox_SendToCentralServer.Controls.Add(Me.CheckBox_SendToCentralServerFTP)
        Me.GroupBox_SendToCentralServer.Location = New System.Drawing.Point(317, 456)
        Me.GroupBox_SendToCentralServer.Name = "GroupBox_SendToCentralServer"
        Me.GroupBox_SendToCentralServer.Size = New System.Drawing.Size(248, 72)
        Me.GroupBox_SendToCentralServer.TabIndex = 22
        Me.GroupBox_SendToCentralServer.TabStop = False
        Me.GroupBox_SendToCentralServer.Text = "Send Files to Central Server after polling"
        '
        'CheckBox_SendToCentralServerWeb
        '
        Me.CheckBox_SendToCentralServerWeb.AutoSize = True
        Me.CheckBox_SendToCentralServerWeb.Location = New System.Drawing.Point(11, 45)
        Me.CheckBox_SendToCentralServerWeb.Name = "CheckBox_SendToCentralServerWeb"
        Me.CheckBox_SendToCentralServerWeb.Size = New System.Drawing.Size(190, 17)
        Me.CheckBox_SendToCentralServerWeb.TabIndex = 23
        Me.CheckBox_SendToCentralServerWeb.Text = "Disturbance Report to Web Server"
        Me.CheckBox_SendToCentralServerWeb.UseVisualStyleBackColor = True
        '
        'CheckBox_SendToCentralServerFTP
        '
        Me.CheckBox_SendToCentralServerFTP.AutoSize = True
        Me.CheckBox_SendToCentralServerFTP.Location = New System.Drawing.Point(11, 27)
        Me.CheckBox_SendToCentralServerFTP.Name = "CheckBox_SendToCentralServerFTP"
        Me.CheckBox_SendToCentralServerFTP.Size = New System.Drawing.Size(176, 17)
        Me.CheckBox_SendToCentralServerFTP.TabIndex = 22
        Me.CheckBox_SendToCentralServerFTP.Text = "Disturbance Files to FTP Server"
        Me.CheckBox_SendToCentralServerFTP.UseVisualStyleBackColor = True
        '
        'GroupBox_EventList
        '
        Me.GroupBox_EventList.Controls.Add(Me.CheckBox_MergedEventlist)
        Me.GroupBox_EventList.Controls.Add(Me.CheckBox_EventList)
        Me.GroupBox_EventList.Location = New System.Drawing.Point(12, 548)
        Me.GroupBox_EventList.Name = "GroupBox_EventList"
        Me.GroupBox_EventList.Size = New System.Drawing.Size(288, 70)
        Me.GroupBox_EventList.TabIndex = 24
        Me.GroupBox_EventList.TabStop = False
        Me.GroupBox_EventList.Text = "Event List"
        '
        'CheckBox_MergedEventlist
        '
        Me.CheckBox_MergedEventlist.AutoSize = True
        Me.CheckBox_MergedEventlist.Location = New System.Drawing.Point(10, 44)
        Me.CheckBox_MergedEventlist.Name = "CheckBox_MergedEventlist"
        Me.CheckBox_MergedEventlist.Size = New System.Drawing.Size(188, 17)
        Me.CheckBox_MergedEventlist.TabIndex = 30
        Me.CheckBox_MergedEventlist.Text = "Get merged Event List after polling"
        Me.CheckBox_MergedEventlist.UseVisualStyleBackColor = True
        '
        'CheckBox_EventList
        '
        Me.CheckBox_EventList.AutoSize = True
        Me.CheckBox_EventList.Location = New System.Drawing.Point(10, 26)
        Me.CheckBox_EventList.Name = "CheckBox_EventList"
        Me.CheckBox_EventList.Size = New System.Drawing.Size(234, 17)
        Me.CheckBox_EventList.TabIndex = 29
        Me.CheckBox_EventList.Text = "Get full Event List after polling (1000 events)"
        Me.CheckBox_EventList.UseVisualStyleBackColor = True
        '
        'GroupBox_CalculateRelayOperation
        '
        Me.GroupBox_CalculateRelayOperation.Controls.Add(Me.Label10)
        Me.GroupBox_CalculateRelayOperation.Controls.Add(Me.Label11)
        Me.GroupBox_CalculateRelayOperation.Controls.Add(Me.ComboBox_OperationCriteria)
        Me.GroupBox_CalculateRelayOperation.Controls.Add(Me.CheckBox_CheckOperation)
        Me.GroupBox_CalculateRelayOperation.Location = New System.Drawing.Point(12, 448)
        Me.GroupBox_CalculateRelayOperation.Name = "GroupBox_CalculateRelayOperation"
        Me.GroupBox_CalculateRelayOperation.Size = New System.Drawing.Size(288, 87)
        Me.GroupBox_CalculateRelayOperation.TabIndex = 29
        Me.GroupBox_CalculateRelayOperation.TabStop = False
        Me.GroupBox_CalculateRelayOperation.Text = "Check Relay Operation after polling"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(146, 58)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(108, 13)
        Me.Label10.TabIndex = 87
        Me.Label10.Text = "Samples in sequence"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(7, 57)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(91, 13)
        Me.Label11.TabIndex = 86
        Me.Label11.Text = "Operation Criteria:"
        '
        'ComboBox_OperationCriteria
        '
        Me.ComboBox_OperationCriteria.FormattingEnabled = True
        Me.ComboBox_OperationCriteria.Location = New System.Drawing.Point(101, 55)
        Me.ComboBox_OperationCriteria.Name = "ComboBox_OperationCriteria"
        Me.ComboBox_OperationCriteria.Size = New System.Drawing.Size(39, 21)
        Me.ComboBox_OperationCriteria.TabIndex = 85
        '
        'CheckBox_CheckOperation
        '
        Me.CheckBox_CheckOperation.AutoSize = True
        Me.CheckBox_CheckOperation.Location = New System.Drawing.Point(10, 27)
        Me.CheckBox_CheckOperation.Name = "CheckBox_CheckOperation"
        Me.CheckBox_CheckOperation.Size = New System.Drawing.Size(106, 17)
        Me.CheckBox_CheckOperation.TabIndex = 38
        Me.CheckBox_CheckOperation.Text = "Check Operation"
        Me.CheckBox_CheckOperation.UseVisualStyleBackColor = True
        '
        'GroupBox_Backup
        '
        Me.GroupBox_Backup.Controls.Add(Me.GroupBox2)
        Me.GroupBox_Backup.Controls.Add(Me.GroupBox1)
        Me.GroupBox_Backup.Controls.Add(Me.Button_DefaultSourcePath)
        Me.GroupBox_Backup.Controls.Add(Me.Label7)
        Me.GroupBox_Backup.Controls.Add(Me.TextBox_BackupSourcePath)
        Me.GroupBox_Backup.Controls.Add(Me.Button_BrowseSourcePath)
        Me.GroupBox_Backup.Controls.Add(Me.Label5)
        Me.GroupBox_Backup.Controls.Add(Me.TextBox_BackupDestinationPath)
        Me.GroupBox_Backup.Controls.Add(Me.Button_BrowseDestinationPath)
        Me.GroupBox_Backup.Controls.Add(Me.CheckBox_CopyMove)
        Me.GroupBox_Backup.Location = New System.Drawing.Point(12, 270)
        Me.GroupBox_Backup.Name = "GroupBox_Backup"
        Me.GroupBox_Backup.Size = New System.Drawing.Size(288, 165)
        Me.GroupBox_Backup.TabIndex = 81
        Me.GroupBox_Backup.TabStop = False
        Me.GroupBox_Backup.Text = "Backup of Disturbance Files after polling"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RadioButton_BackupAllFiles)
        Me.GroupBox2.Controls.Add(Me.RadioButton_BackupDisturbanceFiles)
        Me.GroupBox2.Location = New System.Drawing.Point(98, 53)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(118, 52)
        Me.GroupBox2.TabIndex = 78
        Me.GroupBox2.TabStop = False
        '
        'RadioButton_BackupAllFiles
        '
        Me.RadioButton_BackupAllFiles.AutoSize = True
        Me.RadioButton_BackupAllFiles.Location = New System.Drawing.Point(6, 28)
        Me.RadioButton_BackupAllFiles.Name = "RadioButton_BackupAllFiles"
        Me.RadioButton_BackupAllFiles.Size = New System.Drawing.Size(60, 17)
        Me.RadioButton_BackupAllFiles.TabIndex = 69
        Me.RadioButton_BackupAllFiles.TabStop = True
        Me.RadioButton_BackupAllFiles.Text = "All Files"
        Me.RadioButton_BackupAllFiles.UseVisualStyleBackColor = True
        '
        'RadioButton_BackupDisturbanceFiles
        '
        Me.RadioButton_BackupDisturbanceFiles.AutoSize = True
        Me.RadioButton_BackupDisturbanceFiles.Location = New System.Drawing.Point(6, 11)
        Me.RadioButton_BackupDisturbanceFiles.Name = "RadioButton_BackupDisturbanceFiles"
        Me.RadioButton_BackupDisturbanceFiles.Size = New System.Drawing.Size(106, 17)
        Me.RadioButton_BackupDisturbanceFiles.TabIndex = 68
        Me.RadioButton_BackupDisturbanceFiles.TabStop = True
        Me.RadioButton_BackupDisturbanceFiles.Text = "Disturbance Files"
        Me.RadioButton_BackupDisturbanceFiles.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton_Move)
        Me.GroupBox1.Controls.Add(Me.RadioButton_Copy)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 53)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(66, 52)
        Me.GroupBox1.TabIndex = 77
        Me.GroupBox1.TabStop = False
        '
        'RadioButton_Move
        '
        Me.RadioButton_Move.AutoSize = True
        Me.RadioButton_Move.Location = New System.Drawing.Point(6, 28)
        Me.RadioButton_Move.Name = "RadioButton_Move"
        Me.RadioButton_Move.Size = New System.Drawing.Size(52, 17)
        Me.RadioButton_Move.TabIndex = 69
        Me.RadioButton_Move.TabStop = True
        Me.RadioButton_Move.Text = "Move"
        Me.RadioButton_Move.UseVisualStyleBackColor = True
        '
        'RadioButton_Copy
        '
        Me.RadioButton_Copy.AutoSize = True
        Me.RadioButton_Copy.Location = New System.Drawing.Point(6, 11)
        Me.RadioButton_Copy.Name = "RadioButton_Copy"
        Me.RadioButton_Copy.Size = New System.Drawing.Size(49, 17)
        Me.RadioButton_Copy.TabIndex = 68
        Me.RadioButton_Copy.TabStop = True
        Me.RadioButton_Copy.Text = "Copy"
        Me.RadioButton_Copy.UseVisualStyleBackColor = True
        '
        'Button_DefaultSourcePath
        '
        Me.Button_DefaultSourcePath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_DefaultSourcePath.Location = New System.Drawing.Point(227, 85)
        Me.Button_DefaultSourcePath.Name = "Button_DefaultSourcePath"
        Me.Button_DefaultSourcePath.Size = New System.Drawing.Size(49, 20)
        Me.Button_DefaultSourcePath.TabIndex = 76
        Me.Button_DefaultSourcePath.Text = "Default"
        Me.Button_DefaultSourcePath.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(7, 113)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(69, 13)
        Me.Label7.TabIndex = 74
        Me.Label7.Text = "Source Path:"
        '
        'TextBox_BackupSourcePath
        '
        Me.TextBox_BackupSourcePath.Location = New System.Drawing.Point(98, 110)
        Me.TextBox_BackupSourcePath.Name = "TextBox_BackupSourcePath"
        Me.TextBox_BackupSourcePath.Size = New System.Drawing.Size(118, 20)
        Me.TextBox_BackupSourcePath.TabIndex = 73
        '
        'Button_BrowseSourcePath
        '
        Me.Button_BrowseSourcePath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_BrowseSourcePath.Location = New System.Drawing.Point(227, 109)
        Me.Button_BrowseSourcePath.Name = "Button_BrowseSourcePath"
        Me.Button_BrowseSourcePath.Size = New System.Drawing.Size(50, 20)
        Me.Button_BrowseSourcePath.TabIndex = 72
        Me.Button_BrowseSourcePath.Text = "Browse"
        Me.Button_BrowseSourcePath.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 137)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 13)
        Me.Label5.TabIndex = 71
        Me.Label5.Text = "Destination Path:"
        '
        'TextBox_BackupDestinationPath
        '
        Me.TextBox_BackupDestinationPath.Location = New System.Drawing.Point(98, 134)
        Me.TextBox_BackupDestinationPath.Name = "TextBox_BackupDestinationPath"
        Me.TextBox_BackupDestinationPath.Size = New System.Drawing.Size(118, 20)
        Me.TextBox_BackupDestinationPath.TabIndex = 70
        '
        'Button_BrowseDestinationPath
        '
        Me.Button_BrowseDestinationPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_BrowseDestinationPath.Location = New System.Drawing.Point(227, 133)
        Me.Button_BrowseDestinationPath.Name = "Button_BrowseDestinationPath"
        Me.Button_BrowseDestinationPath.Size = New System.Drawing.Size(50, 20)
        Me.Button_BrowseDestinationPath.TabIndex = 69
        Me.Button_BrowseDestinationPath.Text = "Browse"
        Me.Button_BrowseDestinationPath.UseVisualStyleBackColor = True
        '
        'CheckBox_CopyMove
        '
        Me.CheckBox_CopyMove.AutoSize = True
        Me.CheckBox_CopyMove.Location = New System.Drawing.Point(10, 28)
        Me.CheckBox_CopyMove.Name = "CheckBox_CopyMove"
        Me.CheckBox_CopyMove.Size = New System.Drawing.Size(106, 17)
        Me.CheckBox_CopyMove.TabIndex = 68
        Me.CheckBox_CopyMove.Text = "Copy/Move Files"
        Me.CheckBox_CopyMove.UseVisualStyleBackColor = True
        '
        'TextBox_PasswordDB
        '
        Me.TextBox_PasswordDB.Location = New System.Drawing.Point(96, 46)
        Me.TextBox_PasswordDB.Name = "TextBox_PasswordDB"
        Me.TextBox_PasswordDB.Size = New System.Drawing.Size(129, 20)
        Me.TextBox_PasswordDB.TabIndex = 83
        Me.TextBox_PasswordDB.UseSystemPasswordChar = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 13)
        Me.Label4.TabIndex = 85
        Me.Label4.Text = "Password:"
        '
        'TextBox_UserNameDB
        '
        Me.TextBox_UserNameDB.Location = New System.Drawing.Point(96, 23)
        Me.TextBox_UserNameDB.Name = "TextBox_UserNameDB"
        Me.TextBox_UserNameDB.Size = New System.Drawing.Size(128, 20)
        Me.TextBox_UserNameDB.TabIndex = 82
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 26)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(63, 13)
        Me.Label8.TabIndex = 84
        Me.Label8.Text = "User Name:"
        '
        'GroupBox_DbLogin
        '
        Me.GroupBox_DbLogin.Controls.Add(Me.Label4)
        Me.GroupBox_DbLogin.Controls.Add(Me.TextBox_PasswordDB)
        Me.GroupBox_DbLogin.Controls.Add(Me.Label8)
        Me.GroupBox_DbLogin.Controls.Add(Me.TextBox_UserNameDB)
        Me.GroupBox_DbLogin.Location = New System.Drawing.Point(317, 539)
        Me.GroupBox_DbLogin.Name = "GroupBox_DbLogin"
        Me.GroupBox_DbLogin.Size = New System.Drawing.Size(248, 79)
        Me.GroupBox_DbLogin.TabIndex = 86
        Me.GroupBox_DbLogin.TabStop = False
        Me.GroupBox_DbLogin.Text = "Database Login"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.TextBox_ProjectAdditionalText)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.TextBox_ProjectName)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(288, 79)
        Me.GroupBox3.TabIndex = 87
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Project Data"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 49)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(80, 13)
        Me.Label9.TabIndex = 85
        Me.Label9.Text = "Additional Text:"
        '
        'TextBox_ProjectAdditionalText
        '
        Me.TextBox_ProjectAdditionalText.Location = New System.Drawing.Point(96, 46)
        Me.TextBox_ProjectAdditionalText.Name = "TextBox_ProjectAdditionalText"
        Me.TextBox_ProjectAdditionalText.Size = New System.Drawing.Size(129, 20)
        Me.TextBox_ProjectAdditionalText.TabIndex = 83
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 26)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(74, 13)
        Me.Label12.TabIndex = 84
        Me.Label12.Text = "Project Name:"
        '
        'TextBox_ProjectName
        '
        Me.TextBox_ProjectName.Location = New System.Drawing.Point(96, 23)
        Me.TextBox_ProjectName.Name = "TextBox_ProjectName"
        Me.TextBox_ProjectName.Size = New System.Drawing.Size(128, 20)
        Me.TextBox_ProjectName.TabIndex = 82
        '
        'AddTerminalData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(575, 676)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox_DbLogin)
        Me.Controls.Add(Me.GroupBox_Backup)
        Me.Controls.Add(Me.GroupBox_CalculateRelayOperation)
        Me.Controls.Add(Me.GroupBox_EventList)
        Me.Controls.Add(Me.GroupBox_SendToCentralServer)
        Me.Controls.Add(Me.GroupBox_GeneralData)
        Me.Controls.Add(Me.Button_OK)
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(Me.GroupBox_CommunicationData)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "AddTerminalData"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Object"
        Me.GroupBox_CommunicationData.ResumeLayout(False)
        Me.GroupBox_CommunicationData.PerformLayout()
        Me.GroupBox_MainProtocol.ResumeLayout(False)
        Me.GroupBox_MainProtocol.PerformLayout()
        Me.GroupBox_DataFormat.ResumeLayout(False)
        Me.GroupBox_DataFormat.PerformLayout()
        Me.GroupBox_ServerMode.ResumeLayout(False)
        Me.GroupBox_ServerMode.PerformLayout()
        Me.GroupBox_GeneralData.ResumeLayout(False)
        Me.GroupBox_GeneralData.PerformLayout()
        Me.GroupBox_SendToCentralServer.ResumeLayout(False)
        Me.GroupBox_SendToCentralServer.PerformLayout()
        Me.GroupBox_EventList.ResumeLayout(False)
        Me.GroupBox_EventList.PerformLayout()
        Me.GroupBox_CalculateRelayOperation.ResumeLayout(False)
        Me.GroupBox_CalculateRelayOperation.PerformLayout()
        Me.GroupBox_Backup.ResumeLayout(False)
        Me.GroupBox_Backup.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox_DbLogin.ResumeLayout(False)
        Me.GroupBox_DbLogin.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
