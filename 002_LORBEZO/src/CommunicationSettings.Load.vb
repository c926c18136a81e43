' Fills a communication settings dialog when it loads, and closes it through OK or Cancel. On load
' it gets central FTP, serial and TCP settings from GetRegistryComData and station data from
' GetRegistryStationData. It copies these into the FTP, web, station, TCP and serial controls, and
' uses defaults wherever a stored value is empty. Station fields are filled only when the station
' running mode is "3", from a terminal file under the station project path; the dial-up case also
' lists modem names read from a text file under the installed directory. OK saves through
' SaveFtpData and closes only when that returns "OK"; Cancel closes without saving.
Partial Public Class CommunicationSettings
    Inherits System.Windows.Forms.Form


    Private Sub CommunicationSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' objResult holds the status text from each helper call; a call counts as successful only
        ' when it returns exactly "OK", and any other value is shown to the user as the message.
        Dim objResult As Object = ""
        Dim CentralFtpServerData As New PublicDeclarations.CentralFtpServerData
        Dim SpaComData As New PublicDeclarations.SpaComData
        Dim TcpComData As New PublicDeclarations.TcpComData
        Dim Indx As Int16
        ' A free file number is taken once at the start and kept as text, then converted back with
        ' CInt at each file call; the Catch block uses the same number to close the modem file.
        Dim FileNumber As String = CStr(FreeFile())
        Dim FileName As String
        ' Split replaces this array on each modem line, so its declared size does not limit how
        ' many fields a line may have.
        Dim SplitArray(3) As String
        Dim Record As String

        ' The modem list file is read only in the dial-up station branch; if it is missing there,
        ' the handler stops before the TCP and serial sections are filled.
        FileName = InstalledDir & "\Modem\Modem.txt"

        Try

            'get all communication settings
            objResult = GetRegistryComData(CentralFtpServerData, SpaComData, TcpComData)
            ' On failure the handler exits at once, so no control is filled and the dialog shows
            ' its design-time contents.
            If objResult <> "OK" Then
                MsgBox(objResult, MsgBoxStyle.Exclamation, "Communication Settings")
                Exit Sub
            End If

            Dim StationData As New PublicDeclarations.StationData
            ' Station data decides below whether the station section is filled at all (running
            ' mode "3") and whether the network or the dial-up controls are used.
            objResult = GetRegistryStationData(StationData)
            If objResult <> "OK" Then
                MsgBox(objResult, MsgBoxStyle.Exclamation, "Communication Settings")
                Exit Sub
            End If

            'FTP

            TextBox_IpAddress_Ftp.Text = CentralFtpServerData.IpAddress
            TextBox_UserName_Ftp.Text = CentralFtpServerData.UserName
            TextBox_Password_Ftp.Text = CentralFtpServerData.Password
            TextBox_UserDirectory_Ftp.Text = CentralFtpServerData.UserDirectory
            TextBox_PowerGridDirectory_Ftp.Text = CentralFtpServerData.StationDirectory

            ' Only an exact "1" selects active mode; empty or any other value gives passive. The
            ' ASCII/binary choice below follows the same rule.
            If CentralFtpServerData.ServerModeActive = "1" Then
                RadioButton_Active_FTP.Checked = True
            Else
                RadioButton_Passive_FTP.Checked = True
            End If

            If CentralFtpServerData.TransferASCIIDataFormat = "1" Then
                RadioButton_ASCII_FTP.Checked = True
            Else
                RadioButton_BIN_FTP.Checked = True
            End If

            ' An empty stored value counts as enabled, so a setting that was never saved shows
            ' Keep Alive checked; only a non-empty value other than "1" clears it. Disable Ping
            ' works the same way.
            If CentralFtpServerData.KeepAlive = "1" Or CentralFtpServerData.KeepAlive = "" Then
                CheckBox_KeepAlive_FTP.Checked = True
            Else
                CheckBox_KeepAlive_FTP.Checked = False
            End If

            If CentralFtpServerData.DisablePing = "1" Or CentralFtpServerData.DisablePing = "" Then
                CheckBox_DisablePing_Ftp.Checked = True
            Else
                CheckBox_DisablePing_Ftp.Checked = False
            End If
            'timeout
            For Indx = 1 To 100
                ComboBox_ConnectionTimeout_Ftp.Items.Add(Indx.ToString)
            Next
            ' The stored value is compared as text with each item. A stored value outside 1 to
            ' 100, such as "0" or "150", matches nothing and, being non-empty, also skips the
            ' default, so the box is left with no selection.
            For Indx = 0 To ComboBox_ConnectionTimeout_Ftp.Items.Count - 1
                If CentralFtpServerData.ConnectionTimeout = ComboBox_ConnectionTimeout_Ftp.Items(Indx) Then
                    ComboBox_ConnectionTimeout_Ftp.SelectedIndex = Indx
                    Exit For
                End If
            Next
            If CentralFtpServerData.ConnectionTimeout = "" Then ComboBox_ConnectionTimeout_Ftp.SelectedIndex = 59
            'retries
            For Indx = 1 To 10
                ComboBox_ConnectionRetries_Ftp.Items.Add(Indx.ToString)
            Next
            For Indx = 0 To ComboBox_ConnectionRetries_Ftp.Items.Count - 1
                If CentralFtpServerData.ConnectionRetries = ComboBox_ConnectionRetries_Ftp.Items(Indx) Then
                    ComboBox_ConnectionRetries_Ftp.SelectedIndex = Indx
                    Exit For
                End If
            Next
            ' Items run "1" to "10", so index 2 selects "3" retries when none is stored.
            If CentralFtpServerData.ConnectionRetries = "" Then ComboBox_ConnectionRetries_Ftp.SelectedIndex = 2
            'tcp port number
            If CentralFtpServerData.TcpPortNumber <> Nothing Then
                TextBox_TcpPortNumber_Ftp.Text = CentralFtpServerData.TcpPortNumber
            Else
                TextBox_TcpPortNumber_Ftp.Text = "80"
            End If
            'ftp port number
            If CentralFtpServerData.FtpPortNumber <> Nothing Then
                TextBox_FtpPortNumber_Ftp.Text = CentralFtpServerData.FtpPortNumber
            Else
                TextBox_FtpPortNumber_Ftp.Text = "21"
            End If

            'ftp port 0 or 1
            If CentralFtpServerData.FtpType = "0" Then
                RadioButton_FTP_0_FTP.Checked = True
            ElseIf CentralFtpServerData.FtpType = "1" Then
                RadioButton_FTP_1_FTP.Checked = True
            ElseIf CentralFtpServerData.FtpType = "2" Then
                RadioButton_FTP_2_FTP.Checked = True
            Else
                RadioButton_FTP_0_FTP.Checked = True
            End If

            'Web

            TextBox_IpAddress_Web.Text = CentralFtpServerData.IpAddress_Web
            TextBox_UserName_Web.Text = CentralFtpServerData.UserName_Web
            TextBox_Password_Web.Text = CentralFtpServerData.Password_Web
            TextBox_UserDirectory_Web.Text = CentralFtpServerData.UserDirectory_Web
            TextBox_PowerGridDirectory_Web.Text = CentralFtpServerData.StationDirectory_Web
            TextBox_WebSite_Web.Text = CentralFtpServerData.WebSite_Web

            If CentralFtpServerData.ServerModeActive_Web = "1" Then
                RadioButton_Active_Web.Checked = True
            Else
                RadioButton_Passive_Web.Checked = True
            End If

            If CentralFtpServerData.TransferASCIIDataFormat_Web = "1" Then
                RadioButton_ASCII_Web.Checked = True
            Else
                RadioButton_BIN_Web.Checked = True
            End If

            If CentralFtpServerData.KeepAlive_Web = "1" Or CentralFtpServerData.KeepAlive_Web = "" Then
                CheckBox_KeepAlive_Web.Checked = True
            Else
                CheckBox_KeepAlive_Web.Checked = False
            End If

            If CentralFtpServerData.DisablePing_Web = "1" Or CentralFtpServerData.DisablePing_Web = "" Then
                CheckBox_DisablePing_Web.Checked = True
            Else
                CheckBox_DisablePing_Web.Checked = False
            End If
            'timeout
            For Indx = 1 To 100
                ComboBox_ConnectionTimeout_Web.Items.Add(Indx.ToString)
            Next
            For Indx = 0 To ComboBox_ConnectionTimeout_Web.Items.Count - 1
                If CentralFtpServerData.ConnectionTimeout_Web = ComboBox_ConnectionTimeout_Web.Items(Indx) Then
                    ComboBox_ConnectionTimeout_Web.SelectedIndex = Indx
                    Exit For
                End If
            Next
            If CentralFtpServerData.ConnectionTimeout_Web = "" Then ComboBox_ConnectionTimeout_Web.SelectedIndex = 59
            'retries
            For Indx = 1 To 10
                ComboBox_ConnectionRetries_Web.Items.Add(Indx.ToString)
            Next
            For Indx = 0 To ComboBox_ConnectionRetries_Web.Items.Count - 1
                If CentralFtpServerData.ConnectionRetries_Web = ComboBox_ConnectionRetries_Web.Items(Indx) Then
                    ComboBox_ConnectionRetries_Web.SelectedIndex = Indx
                    Exit For
                End If
            Next
            If CentralFtpServerData.ConnectionRetries_Web = "" Then ComboBox_ConnectionRetries_Web.SelectedIndex = 2
            'tcp port number
            If CentralFtpServerData.TcpPortNumber_Web <> Nothing Then
                TextBox_TcpPortNumber_Web.Text = CentralFtpServerData.TcpPortNumber_Web
            Else
                TextBox_TcpPortNumber_Web.Text = "80"
            End If
            'ftp port number
            If CentralFtpServerData.FtpPortNumber_Web <> Nothing Then
                TextBox_FtpPortNumber_Web.Text = CentralFtpServerData.FtpPortNumber_Web
            Else
                TextBox_FtpPortNumber_Web.Text = "21"
            End If

            'ftp port 0 or 1
            If CentralFtpServerData.FtpType_Web = "0" Then
                RadioButton_FTP_0_Web.Checked = True
            ElseIf CentralFtpServerData.FtpType_Web = "1" Then
                RadioButton_FTP_1_Web.Checked = True
            ElseIf CentralFtpServerData.FtpType_Web = "2" Then
                RadioButton_FTP_2_Web.Checked = True
            Else
                RadioButton_FTP_0_Web.Checked = True
            End If

            'Stn
            Dim TerminalData As New PublicDeclarations.TerminalData

            ' Terminal data is read only in running mode "3". A read failure is shown but does not
            ' stop loading, and the station fields are then filled from whatever TerminalData
            ' holds.
            If StationData.RunningMode = "3" Then
                objResult = ReadTerminalData(StationData.StationProjectPath & "\" & "Stn.txt", TerminalData)
                If objResult <> "OK" Then
                    MsgBox(objResult, MsgBoxStyle.Exclamation, "Communication Settings")
                End If
            End If

            ' Both station name boxes are cleared first, so only the box for the active link type
            ' (network or dial-up) shows the remote station name.
            TextBox_StationNameRemoteFTP.Text = ""
            TextBox_StationNameRemoteRS232.Text = ""

            ' In the network branch, connection details come from TerminalData, while timeout,
            ' retries and ports come from the central settings' _Stn fields. The defaults are the
            ' same as above, plus 8001 for the admin port. In every other case the station timeout
            ' and retry boxes get no items.
            If StationData.RunningMode = "3" And StationData.DialUpConnection <> "1" Then
                TextBox_IpAddress_Stn.Text = TerminalData.IpAddress
                TextBox_UserName_Stn.Text = TerminalData.UserName
                TextBox_Password_Stn.Text = TerminalData.Password
                TextBox_StationNameRemoteFTP.Text = StationData.StationNameRemote

                If TerminalData.ServerModeActive = "1" Then
                    RadioButton_Active_Stn.Checked = True
                Else
                    RadioButton_Passive_Stn.Checked = True
                End If

                If TerminalData.TransferASCIIDataFormat = "1" Then
                    RadioButton_ASCII_Stn.Checked = True
                Else
                    RadioButton_BIN_Stn.Checked = True
                End If

                If TerminalData.KeepAlive = "1" Or TerminalData.KeepAlive = "" Then
                    CheckBox_KeepAlive_Stn.Checked = True
                Else
                    CheckBox_KeepAlive_Stn.Checked = False
                End If

                If TerminalData.DisablePing = "1" Or TerminalData.DisablePing = "" Then
                    CheckBox_DisablePing_Stn.Checked = True
                Else
                    CheckBox_DisablePing_Stn.Checked = False
                End If
                'timeout
                For Indx = 1 To 100
                    ComboBox_ConnectionTimeout_Stn.Items.Add(Indx.ToString)
                Next
                For Indx = 0 To ComboBox_ConnectionTimeout_Stn.Items.Count - 1
                    If CentralFtpServerData.ConnectionTimeout_Stn = ComboBox_ConnectionTimeout_Stn.Items(Indx) Then
                        ComboBox_ConnectionTimeout_Stn.SelectedIndex = Indx
                        Exit For
                    End If
                Next
                If CentralFtpServerData.ConnectionTimeout_Stn = "" Then ComboBox_ConnectionTimeout_Stn.SelectedIndex = 59
                'retries
                For Indx = 1 To 10
                    ComboBox_ConnectionRetries_Stn.Items.Add(Indx.ToString)
                Next
                For Indx = 0 To ComboBox_ConnectionRetries_Stn.Items.Count - 1
                    If CentralFtpServerData.ConnectionRetries_Stn = ComboBox_ConnectionRetries_Stn.Items(Indx) Then
                        ComboBox_ConnectionRetries_Stn.SelectedIndex = Indx
                        Exit For
                    End If
                Next
                If CentralFtpServerData.ConnectionRetries_Stn = "" Then ComboBox_ConnectionRetries_Stn.SelectedIndex = 2
                'tcp port number
                If CentralFtpServerData.TcpPortNumber_Stn <> Nothing Then
                    TextBox_TcpPortNumber_Stn.Text = CentralFtpServerData.TcpPortNumber_Stn
                Else
                    TextBox_TcpPortNumber_Stn.Text = "80"
                End If
                'tcp port admin number
                If CentralFtpServerData.TcpPortNumberAdmin_Stn <> Nothing Then
                    TextBox_TcpPortNumberAdmin_Stn.Text = CentralFtpServerData.TcpPortNumberAdmin_Stn
                Else
                    TextBox_TcpPortNumberAdmin_Stn.Text = "8001"
                End If
                'ftp port number
                If CentralFtpServerData.FtpPortNumber_Stn <> Nothing Then
                    TextBox_FtpPortNumber_Stn.Text = CentralFtpServerData.FtpPortNumber_Stn
                Else
                    TextBox_FtpPortNumber_Stn.Text = "21"
                End If

            ElseIf StationData.RunningMode = "3" And StationData.DialUpConnection = "1" Then
                TextBox_StationNameRemoteRS232.Text = StationData.StationNameRemote
                TextBox_StationNameRemoteRS232.Enabled = False

                TextBox_PhoneNumber.Text = TerminalData.PhoneNumber

                ' A missing modem file ends the handler here, so the TCP and serial sections below
                ' are also left unfilled.
                If Not My.Computer.FileSystem.FileExists(FileName) Then
                    FileName = "File not found: " & FileName
                    MsgBox(FileName, MsgBoxStyle.Exclamation, "Communication Settings")
                    Exit Sub
                Else
                    FileOpen(CInt(FileNumber), FileName, OpenMode.Input)
                    While Not EOF(CInt(FileNumber))
                        ' Each line is split on "@" and only the first field becomes a modem name;
                        ' a line without "@" is added whole.
                        Record = LineInput(CInt(FileNumber))
                        SplitArray = Split(Record, "@")
                        Me.ComboBox_ModemType.Items.Add(SplitArray(0))
                    End While
                    FileClose(CInt(FileNumber))
                    ' When no modem name is stored, the second line of the modem file is selected.
                    ' With fewer lines no modem is selected.
                    If TerminalData.ModemName <> Nothing Then
                        For Indx = 0 To ComboBox_ModemType.Items.Count - 1
                            ' A stored modem name that matches no line leaves the list with no
                            ' selection.
                            If TerminalData.ModemName = ComboBox_ModemType.Items(Indx) Then
                                ComboBox_ModemType.SelectedIndex = Indx
                                Exit For
                            End If
                        Next
                    ElseIf ComboBox_ModemType.Items.Count > 1 Then
                        ComboBox_ModemType.SelectedIndex = 1
                    End If

                    ' Modem timeout items are "1" to "100"; with no stored value, index 9 selects
                    ' "10".
                    For Indx = 1 To 100
                        ComboBox_ConnectionTimoutModem.Items.Add(Indx.ToString)
                    Next
                    For Indx = 0 To ComboBox_ConnectionTimoutModem.Items.Count - 1
                        If SpaComData.ModemTimeout = ComboBox_ConnectionTimoutModem.Items(Indx) Then
                            ComboBox_ConnectionTimoutModem.SelectedIndex = Indx
                            Exit For
                        End If
                    Next
                    If SpaComData.ModemTimeout = "" Then ComboBox_ConnectionTimoutModem.SelectedIndex = 9

                End If

            End If

            'TCP

            'tcp port number
            If TcpComData.TcpPortNumber <> Nothing Then
                TextBox_TcpPortNumber.Text = TcpComData.TcpPortNumber
            Else
                TextBox_TcpPortNumber.Text = "80"
            End If
            'tcp port admin number
            If TcpComData.TcpPortNumberAdmin <> Nothing Then
                TextBox_TcpPortNumberAdmin.Text = TcpComData.TcpPortNumberAdmin
            Else
                TextBox_TcpPortNumberAdmin.Text = "8001"
            End If
            'ftp port number
            If TcpComData.FtpPortNumber <> Nothing Then
                TextBox_FtpPortNumber.Text = TcpComData.FtpPortNumber
            Else
                TextBox_FtpPortNumber.Text = "21"
            End If

            'Serial
            'serial port
            For Each sp As String In My.Computer.Ports.SerialPortNames
                ComboBox_SerialPort.Items.Add(sp)
            Next
            For Indx = 0 To ComboBox_SerialPort.Items.Count - 1
                If SpaComData.SerialPort = ComboBox_SerialPort.Items(Indx) Then
                    ComboBox_SerialPort.SelectedIndex = Indx
                    Exit For
                End If
            Next
            ' With no ports present nothing can be selected, and setting index 0 on an empty list
            ' would throw ArgumentOutOfRangeException. With ports present and no stored value, the
            ' first port is chosen.
            If ComboBox_SerialPort.Items.Count = 0 Then
            ElseIf SpaComData.SerialPort = "" Then
                ComboBox_SerialPort.SelectedIndex = 0
            End If

            'baudrate
            ComboBox_BaudRate.Items.Add("300")
            ComboBox_BaudRate.Items.Add("600")
            ComboBox_BaudRate.Items.Add("1200")
            ComboBox_BaudRate.Items.Add("2400")
            ComboBox_BaudRate.Items.Add("4800")
            ComboBox_BaudRate.Items.Add("9600")
            ComboBox_BaudRate.Items.Add("19200")
            ComboBox_BaudRate.Items.Add("38400")
            ComboBox_BaudRate.Items.Add("57600")
            ComboBox_BaudRate.Items.Add("115200")
            For Indx = 0 To ComboBox_BaudRate.Items.Count - 1
                If SpaComData.BaudRate = ComboBox_BaudRate.Items(Indx) Then
                    ComboBox_BaudRate.SelectedIndex = Indx
                    Exit For
                End If
            Next
            If SpaComData.BaudRate = "" Then ComboBox_BaudRate.SelectedIndex = 5

            'databits
            ComboBox_DataBits.Items.Add("7")
            ComboBox_DataBits.Items.Add("8")
            For Indx = 0 To ComboBox_DataBits.Items.Count - 1
                If SpaComData.DataBits = ComboBox_DataBits.Items(Indx) Then
                    ComboBox_DataBits.SelectedIndex = Indx
                    Exit For
                End If
            Next
            If SpaComData.DataBits = "" Then ComboBox_DataBits.SelectedIndex = 0

            'stopbits
            ComboBox_StopBits.Items.Add("1")
            ComboBox_StopBits.Items.Add("2")
            For Indx = 0 To ComboBox_StopBits.Items.Count - 1
                If SpaComData.StopBits = ComboBox_StopBits.Items(Indx) Then
                    ComboBox_StopBits.SelectedIndex = Indx
                    Exit For
                End If
            Next
            If SpaComData.StopBits = "" Then ComboBox_StopBits.SelectedIndex = 0

            'parity
            ComboBox_Parity.Items.Add("ODD")
            ComboBox_Parity.Items.Add("EVEN")
            ComboBox_Parity.Items.Add("NONE")
            For Indx = 0 To ComboBox_Parity.Items.Count - 1
                If SpaComData.Parity = ComboBox_Parity.Items(Indx) Then
                    ComboBox_Parity.SelectedIndex = Indx
                    Exit For
                End If
            Next
            If SpaComData.Parity = "" Then ComboBox_Parity.SelectedIndex = 1
            'retries
            For Indx = 1 To 10
                ComboBox_ConnectionRetriesRS232.Items.Add(Indx.ToString)
            Next
            For Indx = 0 To ComboBox_ConnectionRetriesRS232.Items.Count - 1
                If SpaComData.Retries = ComboBox_ConnectionRetriesRS232.Items(Indx) Then
                    ComboBox_ConnectionRetriesRS232.SelectedIndex = Indx
                    Exit For
                End If
            Next
            If SpaComData.Retries = "" Then ComboBox_ConnectionRetriesRS232.SelectedIndex = 2
            'timeout
            For Indx = 1 To 100
                ComboBox_ConnectionTimoutRS232.Items.Add(Indx.ToString)
            Next
            For Indx = 0 To ComboBox_ConnectionTimoutRS232.Items.Count - 1
                If SpaComData.Timeout = ComboBox_ConnectionTimoutRS232.Items(Indx) Then
                    ComboBox_ConnectionTimoutRS232.SelectedIndex = Indx
                    Exit For
                End If
            Next
            If SpaComData.Timeout = "" Then ComboBox_ConnectionTimoutRS232.SelectedIndex = 4

        Catch ex As Exception
            ' Any exception is logged with the form name and ends loading, leaving the later
            ' controls unfilled. The modem file number is closed in case the failure happened
            ' while the file was open.
            WriteToLogFile(ErrorLogFile, Me.Name & ".CommunicationSettings_Load: " & ex.Message, True)
            FileClose(CInt(FileNumber))
        End Try
    End Sub


    Private Sub CheckBox_DialUpConnection_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Saving goes through SaveFtpData. On any result other than "OK" the message is shown and the
    ''' dialog stays open, so the user can correct the input.
    ''' </summary>
    Private Sub Button_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_OK.Click
        Dim objResult As Object

        objResult = SaveFtpData()
        If objResult <> "OK" Then
            MsgBox(objResult, MsgBoxStyle.Exclamation, "Communication Settings")
            Exit Sub
        End If

        ' DialogResult is set before Dispose, so the caller can tell a saved close (OK) from
        ' Cancel.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Dispose()
    End Sub

    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        ' Cancel closes without calling SaveFtpData, so changes made in the dialog are not saved
        ' by this form.
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Dispose()
    End Sub

End Class
