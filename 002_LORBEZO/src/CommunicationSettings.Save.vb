' Copies the form's communication settings into registry keys for the FTP central client, web
' central client, station client, station server, DapInit and SPA serial link, and for a station
' in running mode "3" also rewrites matching Key=Value lines in the project's Stn.txt. The
' function returns "OK" on success, or else a message string: either its own validation text or
' the text of a caught exception. Callers must compare the result with "OK". Each step runs in a
' fixed order with early returns, so a failure leaves every value written before it in place. User
' names and passwords go through EncryptPassword before they are stored, and the station data read
' by GetRegistryStationData decides which station branch runs.
Imports System.IO

Partial Public Class CommunicationSettings
    Inherits Form

    ''' <summary>
    ''' Has no declared return type, so it returns Object. Every exit path returns a String: "OK", a
    ''' validation message, an error from a helper, or ex.Message from the Catch block.
    ''' </summary>
    Private Function SaveFtpData()

        Dim RegKey As String
        Dim struString As String
        ' Holds each helper's status result. Every helper result is tested against "OK", and any
        ' other value is passed straight back to the caller.
        Dim str As Object
        Dim FileHandle As String
        Dim MyArray() As String
        Dim tempModemString As String = ""
        ' tempUID and tempPWD are reused by the FTP, web and station sections. Each section calls
        ' EncryptPassword again before writing, so no section stores a value left over from an
        ' earlier one.
        Dim tempUID As String = ""
        Dim tempPWD As String = ""
        Dim StnText As String

        ' The file number is taken before the Try block so the Catch block can pass the same
        ' number to FileClose. It is opened only later, for Modem.txt in the dial-up branch.
        FileHandle = FreeFile()
        ' Split replaces this array for each Modem.txt line, so the size set here does not limit
        ' how many fields a line can have.
        ReDim MyArray(3)
        ' Sets the default result. If no Return runs before the end, the caller receives "OK".
        SaveFtpData = "OK"

        Try

            'ftpClient
            RegKey = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO\FtpCentralClient"
            My.Computer.Registry.SetValue(RegKey, "IpAddress", TextBox_IpAddress_Ftp.Text.Trim)

            ' The value left in tempUID after this call is what gets stored as UID. Any status
            ' other than "OK" ends the save before a credential is written, but the IpAddress
            ' written above stays in the registry.
            str = EncryptPassword(TextBox_UserName_Ftp.Text.Trim, tempUID)
            If str <> "OK" Then
                Return str
            End If

            str = EncryptPassword(TextBox_Password_Ftp.Text.Trim, tempPWD)
            If str <> "OK" Then
                Return str
            End If

            My.Computer.Registry.SetValue(RegKey, "UID", tempUID)
            My.Computer.Registry.SetValue(RegKey, "PWD", tempPWD)

            My.Computer.Registry.SetValue(RegKey, "UserDirectory", TextBox_UserDirectory_Ftp.Text.Trim)          'Also for webClient

            ' A blank directory is set to "LORBEZO" in the text box itself, so the form shows
            ' the value that was saved.
            If TextBox_PowerGridDirectory_Ftp.Text = "" Then TextBox_PowerGridDirectory_Ftp.Text = "LORBEZO"
            My.Computer.Registry.SetValue(RegKey, "StationDirectory", TextBox_PowerGridDirectory_Ftp.Text.Trim)
            If TextBox_IpAddress_Ftp.Text.Trim = "" Or TextBox_UserName_Ftp.Text.Trim = "" Or TextBox_Password_Ftp.Text.Trim = "" Then
                My.Computer.Registry.SetValue(RegKey, "CentralSiteActive", "0")
            Else
                My.Computer.Registry.SetValue(RegKey, "CentralSiteActive", "1")
            End If

            If RadioButton_Active_FTP.Checked = True Then
                My.Computer.Registry.SetValue(RegKey, "ServerModeActive", "1")
            Else
                My.Computer.Registry.SetValue(RegKey, "ServerModeActive", "0")
            End If

            If RadioButton_ASCII_FTP.Checked = True Then
                My.Computer.Registry.SetValue(RegKey, "TransferASCIIDataFormat", "1")
            Else
                My.Computer.Registry.SetValue(RegKey, "TransferASCIIDataFormat", "0")
            End If

            If CheckBox_KeepAlive_FTP.Checked = True Then
                My.Computer.Registry.SetValue(RegKey, "KeepAlive", "1")
            Else
                My.Computer.Registry.SetValue(RegKey, "KeepAlive", "0")
            End If

            If CheckBox_DisablePing_Ftp.Checked = True Then
                My.Computer.Registry.SetValue(RegKey, "DisablePing", "1")
            Else
                My.Computer.Registry.SetValue(RegKey, "DisablePing", "0")
            End If

            ' Only the item count is checked, so a combo box that has items must also have a
            ' selection. If SelectedItem is Nothing, ToString throws, and the Catch block returns
            ' the exception message.
            If ComboBox_ConnectionRetries_Ftp.Items.Count <> 0 Then
                My.Computer.Registry.SetValue(RegKey, "ConnectionRetries", ComboBox_ConnectionRetries_Ftp.SelectedItem.ToString)
            End If

            If ComboBox_ConnectionTimeout_Ftp.Items.Count <> 0 Then
                My.Computer.Registry.SetValue(RegKey, "ConnectionTimeout", ComboBox_ConnectionTimeout_Ftp.SelectedItem.ToString)
            End If

            ' The port is checked only after the other FTP values are saved. Text "21" is stored
            ' exactly as typed. Text such as "abc" turns the box yellow and ends the save, so none
            ' of the web, station or server settings are written.
            If IsNumeric(TextBox_FtpPortNumber_Ftp.Text) = False Then
                TextBox_FtpPortNumber_Ftp.BackColor = Color.Yellow
                Return "No numeric value of FTP Port Number"
            Else
                My.Computer.Registry.SetValue(RegKey, "FtpPortNumber", TextBox_FtpPortNumber_Ftp.Text)
            End If

            ' If none of the three FtpType buttons is checked, no branch runs and the existing
            ' FtpType value in the registry is left as it was.
            If RadioButton_FTP_0_FTP.Checked = True Then
                My.Computer.Registry.SetValue(RegKey, "FtpType", "0")
            ElseIf RadioButton_FTP_1_FTP.Checked = True Then
                My.Computer.Registry.SetValue(RegKey, "FtpType", "1")
            ElseIf RadioButton_FTP_2_FTP.Checked = True Then
                My.Computer.Registry.SetValue(RegKey, "FtpType", "2")
            End If

            'webClient
            RegKey = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO\WebCentralClient"
            ' The web client section follows the same steps and rules as the FTP client section
            ' above, but uses the _Web controls and adds a WebSite value. It fails at the same
            ' points, with the same messages.
            My.Computer.Registry.SetValue(RegKey, "IpAddress", TextBox_IpAddress_Web.Text.Trim)

            str = EncryptPassword(TextBox_UserName_Web.Text.Trim, tempUID)
            If str <> "OK" Then
                Return str
            End If

            str = EncryptPassword(TextBox_Password_Web.Text.Trim, tempPWD)
            If str <> "OK" Then
                Return str
            End If

            My.Computer.Registry.SetValue(RegKey, "UID", tempUID)
            My.Computer.Registry.SetValue(RegKey, "PWD", tempPWD)

            My.Computer.Registry.SetValue(RegKey, "UserDirectory", TextBox_UserDirectory_Web.Text.Trim)
            ' A blank station directory is filled with "LORBEZO" in the text box itself, as in the
            ' FTP section, so the form shows the value that was saved.
            If TextBox_PowerGridDirectory_Web.Text = "" Then TextBox_PowerGridDirectory_Web.Text = "LORBEZO"
            My.Computer.Registry.SetValue(RegKey, "StationDirectory", TextBox_PowerGridDirectory_Web.Text.Trim)
            My.Computer.Registry.SetValue(RegKey, "WebSite", TextBox_WebSite_Web.Text.Trim)
            If TextBox_IpAddress_Web.Text.Trim = "" Or TextBox_UserName_Web.Text.Trim = "" Or TextBox_Password_Web.Text.Trim = "" Then
                My.Computer.Registry.SetValue(RegKey, "CentralSiteActive", "0")
            Else
                My.Computer.Registry.SetValue(RegKey, "CentralSiteActive", "1")
            End If

            If RadioButton_Active_Web.Checked = True Then
                My.Computer.Registry.SetValue(RegKey, "ServerModeActive", "1")
            Else
                My.Computer.Registry.SetValue(RegKey, "ServerModeActive", "0")
            End If

            If RadioButton_ASCII_Web.Checked = True Then
                My.Computer.Registry.SetValue(RegKey, "TransferASCIIDataFormat", "1")
            Else
                My.Computer.Registry.SetValue(RegKey, "TransferASCIIDataFormat", "0")
            End If

            If CheckBox_KeepAlive_Web.Checked = True Then
                My.Computer.Registry.SetValue(RegKey, "KeepAlive", "1")
            Else
                My.Computer.Registry.SetValue(RegKey, "KeepAlive", "0")
            End If

            If CheckBox_DisablePing_Web.Checked = True Then
                My.Computer.Registry.SetValue(RegKey, "DisablePing", "1")
            Else
                My.Computer.Registry.SetValue(RegKey, "DisablePing", "0")
            End If


            If ComboBox_ConnectionRetries_Web.Items.Count <> 0 Then
                My.Computer.Registry.SetValue(RegKey, "ConnectionRetries", ComboBox_ConnectionRetries_Web.SelectedItem.ToString)
            End If

            If ComboBox_ConnectionTimeout_Web.Items.Count <> 0 Then
                My.Computer.Registry.SetValue(RegKey, "ConnectionTimeout", ComboBox_ConnectionTimeout_Web.SelectedItem.ToString)
            End If

            ' The web port is saved without trimming, as in the FTP section. An invalid value
            ' returns the same "FTP Port Number" message as the FTP section, so only the yellow
            ' box shows which tab failed.
            If IsNumeric(TextBox_FtpPortNumber_Web.Text) = False Then
                TextBox_FtpPortNumber_Web.BackColor = Color.Yellow
                Return "No numeric value of FTP Port Number"
            Else
                My.Computer.Registry.SetValue(RegKey, "FtpPortNumber", TextBox_FtpPortNumber_Web.Text)
            End If

            If RadioButton_FTP_0_Web.Checked = True Then
                My.Computer.Registry.SetValue(RegKey, "FtpType", "0")
            ElseIf RadioButton_FTP_1_Web.Checked = True Then
                My.Computer.Registry.SetValue(RegKey, "FtpType", "1")
            ElseIf RadioButton_FTP_2_Web.Checked = True Then
                My.Computer.Registry.SetValue(RegKey, "FtpType", "2")
            End If

            'stationClient
            RegKey = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO\FtpStationClient"

            ' The station's RunningMode, DialUpConnection and StationProjectPath come from the
            ' registry, not from the form. A failed read returns before any station client value
            ' is written.
            Dim st As New StationData
            str = GetRegistryStationData(st)
            If str <> "OK" Then
                Return str
            End If

            'Stn.txt
            StnText = st.StationProjectPath + "\Stn.txt"

            ' Only running mode "3" touches the station client settings. This branch handles the
            ' network case, where DialUpConnection is anything but "1". Any other mode skips
            ' straight to the station server section.
            If st.RunningMode = "3" And Not st.DialUpConnection = "1" Then
                My.Computer.Registry.SetValue(RegKey, "IpAddress", TextBox_IpAddress_Stn.Text.Trim)

                str = EncryptPassword(TextBox_UserName_Stn.Text.Trim, tempUID)
                If str <> "OK" Then
                    Return str
                End If

                str = EncryptPassword(TextBox_Password_Stn.Text.Trim, tempPWD)
                If str <> "OK" Then
                    Return str
                End If

                My.Computer.Registry.SetValue(RegKey, "UID", tempUID)
                My.Computer.Registry.SetValue(RegKey, "PWD", tempPWD)

                If RadioButton_Active_Stn.Checked = True Then
                    My.Computer.Registry.SetValue(RegKey, "ServerModeActive", "1")
                Else
                    My.Computer.Registry.SetValue(RegKey, "ServerModeActive", "0")
                End If

                If RadioButton_ASCII_Stn.Checked = True Then
                    My.Computer.Registry.SetValue(RegKey, "TransferASCIIDataFormat", "1")
                Else
                    My.Computer.Registry.SetValue(RegKey, "TransferASCIIDataFormat", "0")
                End If

                If CheckBox_KeepAlive_Stn.Checked = True Then
                    My.Computer.Registry.SetValue(RegKey, "KeepAlive", "1")
                Else
                    My.Computer.Registry.SetValue(RegKey, "KeepAlive", "0")
                End If

                If CheckBox_DisablePing_Stn.Checked = True Then
                    My.Computer.Registry.SetValue(RegKey, "DisablePing", "1")
                Else
                    My.Computer.Registry.SetValue(RegKey, "DisablePing", "0")
                End If

                If ComboBox_ConnectionRetries_Stn.Items.Count <> 0 Then
                    My.Computer.Registry.SetValue(RegKey, "ConnectionRetries", ComboBox_ConnectionRetries_Stn.SelectedItem.ToString)
                End If

                If ComboBox_ConnectionTimeout_Stn.Items.Count <> 0 Then
                    My.Computer.Registry.SetValue(RegKey, "ConnectionTimeout", ComboBox_ConnectionTimeout_Stn.SelectedItem.ToString)
                End If

                ' Both TCP port checks return the same message, so the highlighted box is the only
                ' way to tell which one failed. Each port is written to the registry only after it
                ' passes its check.
                If IsNumeric(TextBox_TcpPortNumber_Stn.Text) = False Then
                    TextBox_TcpPortNumber_Stn.BackColor = Color.Yellow
                    Return "No numeric value of TCP Port Number"
                Else
                    My.Computer.Registry.SetValue(RegKey, "TcpPortNumber", TextBox_TcpPortNumber_Stn.Text)
                End If

                If IsNumeric(TextBox_TcpPortNumberAdmin_Stn.Text) = False Then
                    TextBox_TcpPortNumberAdmin_Stn.BackColor = Color.Yellow
                    Return "No numeric value of TCP Port Number"
                Else
                    My.Computer.Registry.SetValue(RegKey, "TcpPortNumberAdmin", TextBox_TcpPortNumberAdmin_Stn.Text)
                End If

                If IsNumeric(TextBox_FtpPortNumber_Stn.Text) = False Then
                    TextBox_FtpPortNumber_Stn.BackColor = Color.Yellow
                    Return "No numeric value of FTP Port Number"
                Else
                    My.Computer.Registry.SetValue(RegKey, "FtpPortNumber", TextBox_FtpPortNumber_Stn.Text)
                End If


                ' Stn.txt is rewritten only when a station IP address has been entered. An empty
                ' address leaves the file alone, although the registry values above have already
                ' been saved.
                If TextBox_IpAddress_Stn.Text <> "" Then
                    'replace IpAddress
                    Dim oldIpAddress As String = ""

                    str = PublicDeclarations.ReadFile(StnText, "=", "IpAddress", oldIpAddress, "Text")
                    If str <> "OK" Then
                        Return str
                    End If

                    str = ReplaceItem(StnText, "IpAddress=" + TextBox_IpAddress_Stn.Text, "IpAddress=" + oldIpAddress)
                    If str <> "OK" Then
                        Return str
                    End If

                    'replace UserName
                    str = EncryptPassword(TextBox_UserName_Stn.Text.Trim, tempUID)
                    If str <> "OK" Then
                        Return str
                    End If

                    str = EncryptPassword(TextBox_Password_Stn.Text.Trim, tempPWD)
                    If str <> "OK" Then
                        Return str
                    End If

                    Dim oldUserName As String = ""

                    str = PublicDeclarations.ReadFile(StnText, "=", "UserName", oldUserName, "Text")
                    If str <> "OK" Then
                        Return str
                    End If

                    str = ReplaceItem(StnText, "UserName=" + tempUID, "UserName=" + oldUserName)
                    If str <> "OK" Then
                        Return str
                    End If

                    'replace Password
                    Dim oldPassword As String = ""

                    str = PublicDeclarations.ReadFile(StnText, "=", "Password", oldPassword, "Text")
                    If str <> "OK" Then
                        Return str
                    End If

                    str = ReplaceItem(StnText, "Password=" + tempPWD, "Password=" + oldPassword)
                    If str <> "OK" Then
                        Return str
                    End If

                    ' flagValue is reused for the four check settings. It is set to "1" or "0"
                    ' from the matching control before each replacement, following the same rule
                    ' as the registry values.
                    Dim flagValue As String = ""
                    If RadioButton_Active_Stn.Checked = True Then
                        flagValue = "1"
                    Else
                        flagValue = "0"
                    End If

                    'replace ServerModeActive
                    Dim oldServerModeActive As String = ""

                    str = PublicDeclarations.ReadFile(StnText, "=", "ServerModeActive", oldServerModeActive, "Text")
                    If str <> "OK" Then
                        Return str
                    End If

                    str = ReplaceItem(StnText, "ServerModeActive=" + flagValue, "ServerModeActive=" + oldServerModeActive)
                    If str <> "OK" Then
                        Return str
                    End If

                    If RadioButton_ASCII_Stn.Checked = True Then
                        flagValue = "1"
                    Else
                        flagValue = "0"
                    End If

                    'replace TransferASCIIDataFormat
                    Dim oldTransferFormat As String = ""

                    str = PublicDeclarations.ReadFile(StnText, "=", "TransferASCIIDataFormat", oldTransferFormat, "Text")
                    If str <> "OK" Then
                        Return str
                    End If

                    str = ReplaceItem(StnText, "TransferASCIIDataFormat=" + flagValue, "TransferASCIIDataFormat=" + oldTransferFormat)
                    If str <> "OK" Then
                        Return str
                    End If

                    If CheckBox_KeepAlive_Stn.Checked = True Then
                        flagValue = "1"
                    Else
                        flagValue = "0"
                    End If

                    'replace KeepAlive
                    Dim oldKeepAlive As String = ""

                    str = PublicDeclarations.ReadFile(StnText, "=", "KeepAlive", oldKeepAlive, "Text")
                    If str <> "OK" Then
                        Return str
                    End If

                    str = ReplaceItem(StnText, "KeepAlive=" + flagValue, "KeepAlive=" + oldKeepAlive)
                    If str <> "OK" Then
                        Return str
                    End If

                    If CheckBox_DisablePing_Stn.Checked = True Then
                        flagValue = "1"
                    Else
                        flagValue = "0"
                    End If

                    'replace DisablePing
                    Dim oldDisablePing As String = ""

                    str = PublicDeclarations.ReadFile(StnText, "=", "DisablePing", oldDisablePing, "Text")
                    If str <> "OK" Then
                        Return str
                    End If

                    str = ReplaceItem(StnText, "DisablePing=" + flagValue, "DisablePing=" + oldDisablePing)
                    If str <> "OK" Then
                        Return str
                    End If

                    'replace ConnectionRetries
                    Dim oldConnectionRetries As String = ""

                    str = PublicDeclarations.ReadFile(StnText, "=", "ConnectionRetries", oldConnectionRetries, "Text")
                    If str <> "OK" Then
                        Return str
                    End If

                    ' In Stn.txt the retry and timeout values come from the combo box Text, while
                    ' the registry copies above use SelectedItem.
                    str = ReplaceItem(StnText, "ConnectionRetries=" + ComboBox_ConnectionRetries_Stn.Text, "ConnectionRetries=" + oldConnectionRetries)
                    If str <> "OK" Then
                        Return str
                    End If

                    'replace ConnectionTimeout
                    Dim oldConnectionTimeout As String = ""

                    str = PublicDeclarations.ReadFile(StnText, "=", "ConnectionTimeout", oldConnectionTimeout, "Text")
                    If str <> "OK" Then
                        Return str
                    End If

                    str = ReplaceItem(StnText, "ConnectionTimeout=" + ComboBox_ConnectionTimeout_Stn.Text, "ConnectionTimeout=" + oldConnectionTimeout)
                    If str <> "OK" Then
                        Return str
                    End If


                    'replace TcpPortNumber
                    Dim oldTcpPortNumber As String = ""

                    str = PublicDeclarations.ReadFile(StnText, "=", "TcpPortNumber", oldTcpPortNumber, "Text")
                    If str <> "OK" Then
                        Return str
                    End If

                    ' The TCP, admin TCP and FTP port lines are written as typed, without
                    ' trimming. This is the same text that passed the IsNumeric checks above.
                    str = ReplaceItem(StnText, "TcpPortNumber=" + TextBox_TcpPortNumber_Stn.Text, "TcpPortNumber=" + oldTcpPortNumber)
                    If str <> "OK" Then
                        Return str
                    End If

                    'replace TcpPortNumberAdmin
                    Dim oldTcpPortNumberAdmin As String = ""

                    str = PublicDeclarations.ReadFile(StnText, "=", "TcpPortNumberAdmin", oldTcpPortNumberAdmin, "Text")
                    If str <> "OK" Then
                        Return str
                    End If

                    str = ReplaceItem(StnText, "TcpPortNumberAdmin=" + TextBox_TcpPortNumberAdmin_Stn.Text, "TcpPortNumberAdmin=" + oldTcpPortNumberAdmin)
                    If str <> "OK" Then
                        Return str
                    End If

                    'replace FtpPortNumber
                    Dim oldFtpPortNumber As String = ""

                    str = PublicDeclarations.ReadFile(StnText, "=", "FtpPortNumber", oldFtpPortNumber, "Text")
                    If str <> "OK" Then
                        Return str
                    End If

                    str = ReplaceItem(StnText, "FtpPortNumber=" + TextBox_FtpPortNumber_Stn.Text, "FtpPortNumber=" + oldFtpPortNumber)
                    If str <> "OK" Then
                        Return str
                    End If

                End If

            ElseIf st.RunningMode = "3" And st.DialUpConnection = "1" Then

                'dialUp = true see RunningMode in stationData
                Dim DialUpString = "1"

                'dialupconnection
                Dim oldDialUpConnection As String = ""

                ' Dial-up branch. DialUpString is always "1" here, because this branch runs only
                ' when DialUpConnection is already "1".
                str = PublicDeclarations.ReadFile(StnText, "=", "DialUpConnection", oldDialUpConnection, "Text")
                If str <> "OK" Then
                    Return str
                End If

                ' The lines appended below are written in ASCII.
                Dim myfileAs As Text.Encoding
                myfileAs = System.Text.Encoding.ASCII

                ' An empty old value is treated as a missing key. In that case a new "Key=Value"
                ' line plus a line break is appended to the end of Stn.txt instead of being
                ' replaced. The same rule applies to PhoneNumber, ModemName and
                ' ConnectionTimeoutModem below.
                If oldDialUpConnection <> "" Then
                    str = ReplaceItem(StnText, "DialUpConnection=" + DialUpString, "DialUpConnection=" + oldDialUpConnection)
                    If str <> "OK" Then
                        Return str
                    End If

                Else
                    My.Computer.FileSystem.WriteAllText(StnText, "DialUpConnection=" + DialUpString + vbCrLf, True, myfileAs)

                End If

                Dim oldPhoneNumber As String = ""

                str = PublicDeclarations.ReadFile(StnText, "=", "PhoneNumber", oldPhoneNumber, "Text")
                If str <> "OK" Then
                    Return str
                End If

                If oldPhoneNumber <> "" Then
                    str = ReplaceItem(StnText, "PhoneNumber=" + TextBox_PhoneNumber.Text, "PhoneNumber=" + oldPhoneNumber)
                    If str <> "OK" Then
                        Return str
                    End If
                Else
                    My.Computer.FileSystem.WriteAllText(StnText, "PhoneNumber=" + TextBox_PhoneNumber.Text + vbCrLf, True, myfileAs)

                End If

                Dim oldModemName As String = ""

                str = PublicDeclarations.ReadFile(StnText, "=", "ModemName", oldModemName, "Text")
                If str <> "OK" Then
                    Return str
                End If

                If oldModemName <> "" Then

                    ' ModemName is written from the combo box Text. The Modem.txt lookup below
                    ' matches on SelectedItem instead.
                    str = ReplaceItem(StnText, "ModemName=" + ComboBox_ModemType.Text, "ModemName=" + oldModemName)
                    If str <> "OK" Then
                        Return str
                    End If

                Else
                    My.Computer.FileSystem.WriteAllText(StnText, "ModemName=" + ComboBox_ModemType.Text + vbCrLf, True, myfileAs)

                End If

                Dim oldConnectionTimeoutModem As String = ""

                str = PublicDeclarations.ReadFile(StnText, "=", "ConnectionTimeoutModem", oldConnectionTimeoutModem, "Text")
                If str <> "OK" Then
                    Return str
                End If

                If oldConnectionTimeoutModem <> "" Then

                    str = ReplaceItem(StnText, "ConnectionTimeoutModem=" + ComboBox_ConnectionTimoutModem.Text, "ConnectionTimeoutModem=" + oldConnectionTimeoutModem)
                    If str <> "OK" Then
                        Return str
                    End If

                Else
                    My.Computer.FileSystem.WriteAllText(StnText, "ConnectionTimeoutModem=" + ComboBox_ConnectionTimoutModem.Text + vbCrLf, True, myfileAs)
                End If

                'check path modem.txt exists
                Dim modempath = PublicDeclarations.InstalledDir + "\Modem\Modem.txt"

                ' The file is opened only after the existence check succeeds. If it is missing,
                ' the function returns "File not found:" followed by the full path, and nothing is
                ' written to the Modem registry key.
                If My.Computer.FileSystem.FileExists(modempath) Then
                    FileOpen(FileHandle, modempath, OpenMode.Input)
                Else
                    Return "File not found: " + modempath
                End If

                'Modem.txt
                'modemName@initString@dialString@hangUpString@connectString@disconnectString

                RegKey = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO\Modem"
                ' Reads Modem.txt line by line and stops at the first line whose first "@" field
                ' equals the selected modem name. That line's six fields go into the Modem key. A
                ' matching line with fewer than six fields throws, and the exception message is
                ' returned from the Catch block. If no line matches, the old Modem strings stay as
                ' they were.
                Do Until EOF(FileHandle)
                    struString = LineInput(FileHandle)

                    MyArray = Split(struString, "@")

                    If MyArray(0) = ComboBox_ModemType.SelectedItem.ToString Then
                        My.Computer.Registry.SetValue(RegKey, "Name", MyArray(0))
                        My.Computer.Registry.SetValue(RegKey, "InitString", MyArray(1))
                        My.Computer.Registry.SetValue(RegKey, "DialString", MyArray(2))
                        My.Computer.Registry.SetValue(RegKey, "HangUpString", MyArray(3))
                        My.Computer.Registry.SetValue(RegKey, "ConnectString", MyArray(4))
                        My.Computer.Registry.SetValue(RegKey, "DisconnectString", MyArray(5))
                        Exit Do
                    End If

                Loop

                ' ModemTimeout is written whether or not a modem line matched. The file number is
                ' closed here on the normal path and in the Catch block on the error path.
                My.Computer.Registry.SetValue(RegKey, "ModemTimeout", ComboBox_ConnectionTimoutModem.SelectedItem.ToString)
                FileClose(FileHandle)
            End If


            'ftpServer
            RegKey = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO\FtpStationServer"

            ' Server ports are checked in this order: TCP, FTP, then admin TCP. Each value is
            ' trimmed before it is stored. An invalid value returns immediately, so any port
            ' checked earlier is already saved.
            If IsNumeric(TextBox_TcpPortNumber.Text) = False Then
                TextBox_TcpPortNumber.BackColor = Color.Yellow
                Return "No numeric value of TCP Port Number"
            Else
                My.Computer.Registry.SetValue(RegKey, "TcpPortNumber", TextBox_TcpPortNumber.Text.Trim)
            End If

            If IsNumeric(TextBox_FtpPortNumber.Text) = False Then
                TextBox_FtpPortNumber.BackColor = Color.Yellow
                Return "No numeric value of FTP Port Number"
            Else
                My.Computer.Registry.SetValue(RegKey, "FtpPortNumber", TextBox_FtpPortNumber.Text.Trim)
            End If

            If IsNumeric(TextBox_TcpPortNumberAdmin.Text) = False Then
                TextBox_TcpPortNumberAdmin.BackColor = Color.Yellow
                Return "No numeric value of TCP Port Number"
            Else
                My.Computer.Registry.SetValue(RegKey, "TcpPortNumberAdmin", TextBox_TcpPortNumberAdmin.Text.Trim)
            End If

            'dapInit
            RegKey = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO\DapInit"
            ' DapInit PortNumber is taken from the same trimmed TCP port text as the
            ' FtpStationServer TcpPortNumber, so the two values always match after a successful
            ' save.
            My.Computer.Registry.SetValue(RegKey, "PortNumber", TextBox_TcpPortNumber.Text.Trim)

            'SPA
            RegKey = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO\SPA"
            ' The serial port is optional and is saved only when one is selected. The six serial
            ' settings below are read without that check, so each of those combo boxes needs a
            ' selection, or ToString throws and the Catch block returns the message.
            If ComboBox_SerialPort.SelectedItem <> Nothing Then
                My.Computer.Registry.SetValue(RegKey, "SerialPort", ComboBox_SerialPort.SelectedItem.ToString)
            End If

            My.Computer.Registry.SetValue(RegKey, "BaudRate", ComboBox_BaudRate.SelectedItem.ToString)
            My.Computer.Registry.SetValue(RegKey, "DataBits", ComboBox_DataBits.SelectedItem.ToString)
            My.Computer.Registry.SetValue(RegKey, "StopBits", ComboBox_StopBits.SelectedItem.ToString)
            My.Computer.Registry.SetValue(RegKey, "Parity", ComboBox_Parity.SelectedItem.ToString)
            My.Computer.Registry.SetValue(RegKey, "Timeout", ComboBox_ConnectionTimoutRS232.SelectedItem.ToString)
            My.Computer.Registry.SetValue(RegKey, "Retries", ComboBox_ConnectionRetriesRS232.SelectedItem.ToString)


        Catch ex As Exception
            ' Logs the error with the form name and method name as a prefix, then returns the
            ' exception text as the result. Every value saved before the exception stays in the
            ' registry and in Stn.txt.
            WriteToLogFile(ErrorLogFile, Me.Name + ".SaveFtpData: " + ex.Message, True)
            SaveFtpData = ex.Message
            FileClose(FileHandle)
        End Try

    End Function

End Class
