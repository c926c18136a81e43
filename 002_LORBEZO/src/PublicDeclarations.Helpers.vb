Imports System.Net

''' <summary>
''' Module functions the dialogs call: logging and text files, registry settings, terminal and
''' station data, passwords, and the FTP/ping helpers beside ListDir, Download and Upload. Each
''' returns "OK" or an error text, as the callers test.
''' </summary>
Partial Module PublicDeclarations

    ''' <summary>
    ''' Registry root for every RegValue lookup in this module; each group of settings is a subkey
    ''' built from it, e.g. AppKey &amp; "\Login". ListDir, Download and Upload spell out the same
    ''' path literally.
    ''' </summary>
    Private Const AppKey As String = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO"

#Region "Logging and text files"

    ''' <summary>
    ''' Opens FileName in append mode under a free VB file number, writes one line and closes it
    ''' again, so no handle stays open between calls. Returns "OK" or the exception message, which
    ''' many callers ignore.
    ''' </summary>
    Public Function WriteToLogFile(ByVal FileName As String, ByVal PrintMsg As Object, ByVal AddTime As Boolean)
        Dim FileNumber As Short

        WriteToLogFile = "OK"

        Try
            ' FreeFile hands out the lowest unused file number, and Append mode creates the file
            ' if it does not exist yet.
            FileNumber = FreeFile()
            FileOpen(FileNumber, FileName, OpenMode.Append)
            ' PrintMsg is passed ByRef to a String parameter, so it comes back with CR and LF
            ' removed and trimmed. This keeps every log entry on a single line.
            SkipCharacter("", PrintMsg, True)
            If AddTime Then
                ' Today and TimeOfDay are formatted by the current culture, and two spaces
                ' separate the timestamp from the message.
                PrintLine(FileNumber, Today & " " & TimeOfDay & "  " + PrintMsg)
            Else
                PrintLine(FileNumber, PrintMsg)
            End If
            FileClose(FileNumber)
        Catch ex As Exception
            ' A failure on any other file is recorded in ErrorLogFile, but a failure on
            ' ErrorLogFile itself is not logged again, so the recursive call cannot loop forever.
            If FileName <> ErrorLogFile Then
                WriteToLogFile(ErrorLogFile, ex.Message, True)
            End If
            WriteToLogFile = ex.Message
            ' Closing in the Catch releases the file number when PrintLine fails after FileOpen
            ' succeeded.
            FileClose(FileNumber)
        End Try
    End Function

    ''' <summary>
    ''' Mode True removes every CR and LF from Message; a Character other than Nothing/"" is
    ''' removed everywhere too.
    ''' </summary>
    Public Function SkipCharacter(ByVal Character As String, ByRef Message As String, ByVal Mode As Boolean)
        Dim Position As Short

        SkipCharacter = "OK"

        ' Each loop rescans Message from the start and splices out the first match with Mid,
        ' ending once InStr returns 0. Example: "a" & vbCr & vbLf & "b" becomes "a" & vbLf & "b"
        ' after the CR pass and "ab" after the LF pass.
        Try
            If Mode Then
                Position = InStr(Message, vbCr)
                While Position <> 0
                    Position = InStr(Message, vbCr)
                    If Position <> 0 Then
                        Message = Mid(Message, 1, Position - 1) & Mid(Message, Position + 1, Len(Message))
                    End If
                End While
                Position = InStr(Message, vbLf)
                While Position <> 0
                    Position = InStr(Message, vbLf)
                    If Position <> 0 Then
                        Message = Mid(Message, 1, Position - 1) & Mid(Message, Position + 1, Len(Message))
                    End If
                End While
                ' Trim runs only in Mode True, so a call made only to remove Character leaves
                ' surrounding spaces in place.
                Message = Message.Trim()
            End If
            ' VB compares Nothing as an empty string, so both Nothing and "" skip this block.
            ' Example: Character "," turns "1,2,3" into "123".
            If Character <> Nothing Then
                Position = InStr(Message, Character)
                While Position <> 0
                    Position = InStr(Message, Character)
                    If Position <> 0 Then
                        Message = Mid(Message, 1, Position - 1) & Mid(Message, Position + 1, Len(Message))
                    End If
                End While
            End If
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.SkipCharacter: " & ex.Message, True)
            SkipCharacter = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Replaces every line of FileName that contains identifier with ReplaceString (empty lines
    ''' are dropped). Returns "OK", "File not found: ..." or the exception message.
    ''' </summary>
    Public Function ReplaceItem(ByVal FileName As String, ByVal ReplaceString As String, ByVal identifier As String)
        Dim StrIn As String
        Dim PrevIndex As Integer
        Dim NewIndex As Integer

        ReplaceItem = "OK"
        Try
            ' The new content goes to FileName & ".tmp", and the original is deleted and replaced
            ' only after both files are closed, so a failure while copying leaves the original
            ' file untouched.
            Dim FilePath As String = FileName & ".tmp"
            If Dir(FileName) <> "" Then
                PrevIndex = FreeFile()
                FileOpen(PrevIndex, FileName, OpenMode.Input)
                NewIndex = FreeFile()
                FileOpen(NewIndex, FilePath, OpenMode.Output)

                While (Not EOF(PrevIndex))
                    StrIn = LineInput(PrevIndex)
                    ' The match is a substring test, so identifier "Port" also hits a
                    ' "FtpPortNumber=21" line. Every matching line is replaced, so two matches
                    ' give two copies of ReplaceString.
                    If InStr(StrIn, identifier) <> 0 Then
                        StrIn = ReplaceString
                    End If
                    ' An empty ReplaceString therefore deletes the matched lines, and blank lines
                    ' from the source are never carried over.
                    If StrIn <> "" Then
                        PrintLine(NewIndex, StrIn)
                    End If
                End While

                FileClose(PrevIndex)
                FileClose(NewIndex)
                ' Kill comes before Rename because Rename fails when the target name already
                ' exists.
                Kill(FileName)
                Rename(FilePath, FileName)
            Else
                ReplaceItem = "File not found: " & FileName
            End If

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.ReplaceItem: " & ex.Message, True)
            ReplaceItem = ex.Message
            ' Both numbers are closed on error so neither the source nor the .tmp file stays
            ' locked.
            FileClose(PrevIndex)
            FileClose(NewIndex)
        End Try
    End Function

#End Region

#Region "Passwords"

    ''' <summary>Each character's code is raised by 16; DecryptPassword is its inverse.</summary>
    Public Function EncryptPassword(ByVal PwIn, ByRef PwOut)
        ' Worked example: "ab" has codes 97 and 98, which become 113 and 114, giving "qr". PwIn is
        ' untyped, and Len of Nothing is 0, so a missing registry value gives PwOut "" and "OK".
        EncryptPassword = "OK"
        Try
            PwOut = ""
            For I As Integer = 1 To Len(PwIn)
                PwOut += Chr(Asc(Mid(PwIn, I, 1)) + 16)
            Next I
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.EncryptPassword: " & ex.Message, True)
            EncryptPassword = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Subtracts the same 16 from each code, so "qr" comes back as "ab". Registry and Tml.txt
    ''' logins pass through here before they are used in FTP URLs.
    ''' </summary>
    Public Function DecryptPassword(ByVal PwIn, ByRef PwOut)
        DecryptPassword = "OK"
        Try
            PwOut = ""
            For I As Integer = 1 To Len(PwIn)
                PwOut += Chr(Asc(Mid(PwIn, I, 1)) - 16)
            Next I
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.DecryptPassword: " & ex.Message, True)
            DecryptPassword = ex.Message
        End Try
    End Function

#End Region

#Region "Registry"

    ''' <summary>
    ''' Registry.GetValue returns Nothing both for a missing key and for a missing value name. Any
    ''' other value, such as a DWORD 21, is turned into text ("21"). Because VB compares Nothing
    ''' equal to "", callers testing for "" treat missing values as empty.
    ''' </summary>
    Private Function RegValue(ByVal Key As String, ByVal Name As String) As String
        Dim Value As Object = My.Computer.Registry.GetValue(Key, Name, Nothing)
        If Value Is Nothing Then Return Nothing
        Return Value.ToString
    End Function

    ''' <summary>
    ''' ftp://[user:password@]host[:port]/ for an FTP login, "" without a host. FtpWebRequest
    ''' takes the login from the URL.
    ''' </summary>
    Private Function FtpRootUrl(ByVal Host As String, ByVal Port As String, ByVal UserName As String, ByVal Password As String) As String
        ' A Host that is Nothing also counts as "" here, so unset servers get an empty RootURL.
        If Host = "" Then Return ""
        Dim Login As String = ""
        If UserName <> "" Then Login = Uri.EscapeDataString(UserName) & ":" & Uri.EscapeDataString(Password) & "@"
        If Port <> "" Then Host = Host & ":" & Port
        Return "ftp://" & Login & Host & "/"
    End Function

    ''' <summary>
    ''' Local station (FtpStationServer), selected remote station (FtpStationClient) and, from that
    ''' station's Stn.txt, its dial-up data.
    ''' </summary>
    Public Function GetRegistryStationData(ByRef Sdata As StationData) As Object
        ' Returns "OK" or the exception message. The registry values are filled first and the
        ' Stn.txt values after them.
        GetRegistryStationData = "OK"
        Try
            Dim Server As String = AppKey & "\FtpStationServer"
            Dim Client As String = AppKey & "\FtpStationClient"
            Sdata.StationNameLocal = RegValue(Server, "StationNameLocal")
            Sdata.LanIp = RegValue(Server, "LanIp")
            Sdata.WanIp = RegValue(Server, "WanIp")
            Sdata.RunningMode = RegValue(Server, "RunningMode")
            Sdata.ReportDate = RegValue(Server, "ReportDate")
            Sdata.StationNameRemote = RegValue(Client, "StationNameRemote")
            Sdata.StationProjectNameRemote = RegValue(Client, "StationProjectNameRemote")
            Sdata.StationProjectPath = RegValue(Client, "StationProjectPath")
            Sdata.StationProjectFilePath = RegValue(Client, "StationProjectFilePath")
            Sdata.StationProjectServerPath = RegValue(Client, "StationProjectServerPath")
            Sdata.StationProjectServerPathSms = RegValue(Client, "StationProjectServerPathSms")
            ' The dial-up fields are reset first so they end up empty, not holding the caller's
            ' old values, when Stn.txt is missing or lacks a key.
            Sdata.DialUpConnection = ""
            Sdata.PhoneNumber = ""
            Sdata.ModemName = ""
            Dim StnFile As String = Sdata.StationProjectPath & "\Stn.txt"
            ' The empty-path test comes first because a Nothing path would otherwise make StnFile
            ' "\Stn.txt", a path under the drive root.
            If Sdata.StationProjectPath <> "" AndAlso My.Computer.FileSystem.FileExists(StnFile) Then
                Dim Values As Dictionary(Of String, String) = ReadKeyValues(StnFile)
                If Values.ContainsKey("DialUpConnection") Then Sdata.DialUpConnection = Values("DialUpConnection")
                If Values.ContainsKey("PhoneNumber") Then Sdata.PhoneNumber = Values("PhoneNumber")
                If Values.ContainsKey("ModemName") Then Sdata.ModemName = Values("ModemName")
            End If
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.GetRegistryStationData: " & ex.Message, True)
            GetRegistryStationData = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Central FTP (FtpCentralClient), central web (WebCentralClient) and station server
    ''' (FtpStationClient, the _Stn fields) logins with decrypted UID/PWD and their root URLs;
    ''' serial and modem settings (SPA, Modem); the local station server's ports.
    ''' </summary>
    Public Function GetRegistryComData(ByRef Central As CentralFtpServerData, ByRef Spa As SpaComData, ByRef Tcp As TcpComData) As Object
        ' The blocks run in a fixed order: central FTP, central web, station client, SPA and
        ' modem, then the local station server. A failed DecryptPassword returns its text at once
        ' and leaves every later field of Central, Spa and Tcp unset.
        GetRegistryComData = "OK"
        Try
            Dim Key As String = AppKey & "\FtpCentralClient"
            Dim Result As Object
            Central.IpAddress = RegValue(Key, "IpAddress")
            Result = DecryptPassword(RegValue(Key, "UID"), Central.UserName)
            If Result <> "OK" Then Return Result
            Result = DecryptPassword(RegValue(Key, "PWD"), Central.Password)
            If Result <> "OK" Then Return Result
            Central.UserDirectory = RegValue(Key, "UserDirectory")
            Central.StationDirectory = RegValue(Key, "StationDirectory")
            Central.CentralSiteActive = RegValue(Key, "CentralSiteActive")
            ' An unset CentralSiteActive defaults to "0", and the web block below does the same.
            If Central.CentralSiteActive = "" Then Central.CentralSiteActive = "0"
            Central.ServerModeActive = RegValue(Key, "ServerModeActive")
            Central.TransferASCIIDataFormat = RegValue(Key, "TransferASCIIDataFormat")
            Central.KeepAlive = RegValue(Key, "KeepAlive")
            Central.DisablePing = RegValue(Key, "DisablePing")
            Central.ConnectionRetries = RegValue(Key, "ConnectionRetries")
            Central.ConnectionTimeout = RegValue(Key, "ConnectionTimeout")
            Central.FtpPortNumber = RegValue(Key, "FtpPortNumber")
            Central.TcpPortNumber = RegValue(Key, "TcpPortNumber")
            Central.FtpType = RegValue(Key, "FtpType")
            ' The URL is built last in each block because it needs the decrypted login and the
            ' port read above it.
            Central.RootURL = FtpRootUrl(Central.IpAddress, Central.FtpPortNumber, Central.UserName, Central.Password)

            Key = AppKey & "\WebCentralClient"
            Central.IpAddress_Web = RegValue(Key, "IpAddress")
            Result = DecryptPassword(RegValue(Key, "UID"), Central.UserName_Web)
            If Result <> "OK" Then Return Result
            Result = DecryptPassword(RegValue(Key, "PWD"), Central.Password_Web)
            If Result <> "OK" Then Return Result
            Central.UserDirectory_Web = RegValue(Key, "UserDirectory")
            Central.StationDirectory_Web = RegValue(Key, "StationDirectory")
            Central.WebSite_Web = RegValue(Key, "WebSite")
            Central.CentralSiteActive_Web = RegValue(Key, "CentralSiteActive")
            If Central.CentralSiteActive_Web = "" Then Central.CentralSiteActive_Web = "0"
            Central.ServerModeActive_Web = RegValue(Key, "ServerModeActive")
            Central.TransferASCIIDataFormat_Web = RegValue(Key, "TransferASCIIDataFormat")
            Central.KeepAlive_Web = RegValue(Key, "KeepAlive")
            Central.DisablePing_Web = RegValue(Key, "DisablePing")
            Central.ConnectionRetries_Web = RegValue(Key, "ConnectionRetries")
            Central.ConnectionTimeout_Web = RegValue(Key, "ConnectionTimeout")
            Central.FtpPortNumber_Web = RegValue(Key, "FtpPortNumber")
            Central.TcpPortNumber_Web = RegValue(Key, "TcpPortNumber")
            Central.FtpType_Web = RegValue(Key, "FtpType")
            Central.RootURL_Web = FtpRootUrl(Central.IpAddress_Web, Central.FtpPortNumber_Web, Central.UserName_Web, Central.Password_Web)

            Key = AppKey & "\FtpStationClient"
            Central.IpAddress_Stn = RegValue(Key, "IpAddress")
            Result = DecryptPassword(RegValue(Key, "UID"), Central.UserName_Stn)
            If Result <> "OK" Then Return Result
            Result = DecryptPassword(RegValue(Key, "PWD"), Central.Password_Stn)
            If Result <> "OK" Then Return Result
            Central.ServerModeActive_Stn = RegValue(Key, "ServerModeActive")
            Central.TransferASCIIDataFormat_Stn = RegValue(Key, "TransferASCIIDataFormat")
            Central.KeepAlive_Stn = RegValue(Key, "KeepAlive")
            Central.DisablePing_Stn = RegValue(Key, "DisablePing")
            Central.ConnectionRetries_Stn = RegValue(Key, "ConnectionRetries")
            Central.ConnectionTimeout_Stn = RegValue(Key, "ConnectionTimeout")
            Central.FtpPortNumber_Stn = RegValue(Key, "FtpPortNumber")
            Central.TcpPortNumber_Stn = RegValue(Key, "TcpPortNumber")
            Central.TcpPortNumberAdmin_Stn = RegValue(Key, "TcpPortNumberAdmin")
            ' No registry flag exists for the station client; its active state is derived from
            ' whether an IP address is stored. GetTmlDataInit("Remote") depends on this.
            If Central.IpAddress_Stn <> "" Then Central.CentralSiteActive_Stn = "1" Else Central.CentralSiteActive_Stn = "0"
            Central.RootURL_Stn = FtpRootUrl(Central.IpAddress_Stn, Central.FtpPortNumber_Stn, Central.UserName_Stn, Central.Password_Stn)

            Key = AppKey & "\SPA"
            Spa.SerialPort = RegValue(Key, "SerialPort")
            Spa.BaudRate = RegValue(Key, "BaudRate")
            Spa.DataBits = RegValue(Key, "DataBits")
            Spa.StopBits = RegValue(Key, "StopBits")
            Spa.Parity = RegValue(Key, "Parity")
            Spa.Timeout = RegValue(Key, "Timeout")
            Spa.Retries = RegValue(Key, "Retries")
            Key = AppKey & "\Modem"
            Spa.ModemName = RegValue(Key, "Name")
            Spa.ModemInitString = RegValue(Key, "InitString")
            Spa.ModemDialString = RegValue(Key, "DialString")
            Spa.ModemHangUpString = RegValue(Key, "HangUpString")
            Spa.ModemConnectString = RegValue(Key, "ConnectString")
            Spa.ModemDisconnectString = RegValue(Key, "DisconnectString")
            Spa.ModemTimeout = RegValue(Key, "ModemTimeout")

            Key = AppKey & "\FtpStationServer"
            Tcp.TcpPortNumber = RegValue(Key, "TcpPortNumber")
            Tcp.TcpPortNumberAdmin = RegValue(Key, "TcpPortNumberAdmin")
            Tcp.FtpPortNumber = RegValue(Key, "FtpPortNumber")
            Tcp.Portnumber = RegValue(AppKey & "\DapInit", "PortNumber")
            Tcp.Timeout = RegValue(AppKey & "\DapInit", "Timeout")
            ' The TCP server address is the station client IP, not a value read from the
            ' FtpStationServer key.
            Tcp.IpAddressTcpServer = Central.IpAddress_Stn
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.GetRegistryComData: " & ex.Message, True)
            GetRegistryComData = ex.Message
        End Try
    End Function

    ''' <summary>The login of this program's user (key Login): PWD decrypted, SuperAdmin "0" when unset.</summary>
    Public Function GetRegistryLoginData(ByRef Login As LoginData) As Object
        ' Returns "OK", the DecryptPassword error text, or the exception message.
        GetRegistryLoginData = "OK"
        Try
            Dim Key As String = AppKey & "\Login"
            Login.UserName = RegValue(Key, "UID")
            Dim Result As Object = DecryptPassword(RegValue(Key, "PWD"), Login.Password)
            If Result <> "OK" Then Return Result
            Dim Level As String = RegValue(Key, "PermissionLevel")
            ' Example: "3" gives 3, while a missing or non-numeric value gives 0.
            If IsNumeric(Level) Then Login.PermissionLevel = CInt(Level) Else Login.PermissionLevel = 0
            Login.UserPath = RegValue(Key, "UserPath")
            Login.SuperAdmin = RegValue(Key, "SuperAdmin")
            If Login.SuperAdmin = "" Then Login.SuperAdmin = "0"
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.GetRegistryLoginData: " & ex.Message, True)
            GetRegistryLoginData = ex.Message
        End Try
    End Function

#End Region

#Region "Terminal and station data"

    ''' <summary>Key=Value lines; the first line of a key counts and "!" starts a comment, as in ReadFile.</summary>
    Private Function ReadKeyValues(ByVal FileName As String) As Dictionary(Of String, String)
        ' Splitting on CR and on LF with RemoveEmptyEntries drops blank lines and the empty piece
        ' between CR and LF.
        Dim Values As New Dictionary(Of String, String)
        For Each Line As String In My.Computer.FileSystem.ReadAllText(FileName).Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            Dim Column As Integer = InStr(Line, "=")
            If Column = 0 Then Continue For
            Dim Key As String = Left(Line, Column - 1).Trim
            Dim Value As String = Mid(Line, Column + 1)
            If InStr(Value, "!") <> 0 Then Value = Left(Value, InStr(Value, "!") - 1)
            ' Duplicates are ignored, so the first line with a key wins. Lines without "=" were
            ' skipped above.
            If Not Values.ContainsKey(Key) Then Values.Add(Key, Value)
        Next
        Return Values
    End Function

    ''' <summary>
    ''' Fills Tdata from a Tml.txt or Stn.txt file: every key names the TerminalData field of the
    ''' same name, except TerminalName (Name) and TerminalType (Type). UserName, Password,
    ''' UserNameDB and PasswordDB are stored encrypted and come back decrypted. Keys missing from
    ''' the file leave their fields Nothing. Returns "OK", "File not found: ..." or an error text.
    ''' </summary>
    Public Function ReadTerminalData(ByVal FileName As String, ByRef Tdata As TerminalData) As Object
        ReadTerminalData = "OK"
        Try
            ' Tdata is cleared before the file check, so even a "File not found" result leaves the
            ' caller with an empty structure, not its previous data.
            Tdata = Nothing
            If FileName = "" OrElse Not My.Computer.FileSystem.FileExists(FileName) Then
                Return "File not found: " & FileName
            End If
            Dim Values As Dictionary(Of String, String) = ReadKeyValues(FileName)
            ' Typed ValueType, not Object: VB copies a boxed structure passed as Object, and
            ' SetValue would fill the copy.
            Dim Boxed As ValueType = Tdata
            ' GetFields lists the public instance fields, and each value is set as a String. A
            ' field of any other type makes SetValue throw, and that error text comes back from
            ' the Catch.
            For Each Field As System.Reflection.FieldInfo In GetType(TerminalData).GetFields()
                Dim Key As String = Field.Name
                If Key = "Name" Then Key = "TerminalName"
                If Key = "Type" Then Key = "TerminalType"
                If Not Values.ContainsKey(Key) Then Continue For
                Dim Value As String = Values(Key)
                ' The test uses the file key, which equals the field name for these four.
                If Key = "UserName" Or Key = "Password" Or Key = "UserNameDB" Or Key = "PasswordDB" Then
                    Dim Plain As String = ""
                    Dim Result As Object = DecryptPassword(Value, Plain)
                    If Result <> "OK" Then Return Result
                    Value = Plain
                End If
                Field.SetValue(Boxed, Value)
            Next
            ' Unboxing copies the filled box back into the caller's structure.
            Tdata = CType(Boxed, TerminalData)
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.ReadTerminalData: " & ex.Message, True)
            ReadTerminalData = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Sets Tdata.Platform from the terminal type: the series number it names (670, 650, 630,
    ''' 615, 600), or 500 for the 500 series (fourth character "5", e.g. REL511).
    ''' </summary>
    Public Function ReadTerminalDataPlatform(ByRef Tdata As TerminalData) As Object
        ReadTerminalDataPlatform = "OK"
        ' Platform is cleared first so a type that matches nothing leaves it empty.
        Tdata.Platform = ""
        ' Series are tried in the listed order and the first substring match wins. Example:
        ' "REL670" gives "670", while "REL511" matches none and falls through to the
        ' fourth-character test.
        For Each Series As String In New String() {"670", "650", "630", "615", "600"}
            If InStr(Tdata.Type, Series) <> 0 Then
                Tdata.Platform = Series
                Exit Function
            End If
        Next
        If Mid(Tdata.Type, 4, 1) = "5" Then Tdata.Platform = "500"
    End Function

    ''' <summary>
    ''' Data of the relay Name of the current project (ProjectPath\Name\Tml.txt), or, for
    ''' "CentralFTP_Remote" and "CentralWeb_Remote", the central server login from the
    ''' communication settings.
    ''' </summary>
    Public Function GetTmlData(ByVal Name As String, ByRef Tdata As TerminalData) As Object
        GetTmlData = "OK"
        Try
            ' Both names select a login from the communication settings instead of a Tml.txt file.
            ' Tdata is cleared first, so fields not copied below, such as DownloadPath, TmpPath
            ' and Platform, stay Nothing.
            If Name = "CentralFTP_Remote" Or Name = "CentralWeb_Remote" Then
                Dim C As CentralFtpServerData = Nothing
                Dim Spa As SpaComData = Nothing
                Dim Tcp As TcpComData = Nothing
                Dim Result As Object = GetRegistryComData(C, Spa, Tcp)
                If Result <> "OK" Then Return Result
                Tdata = Nothing
                Tdata.Name = Name
                If Name = "CentralFTP_Remote" Then
                    Tdata.IpAddress = C.IpAddress : Tdata.UserName = C.UserName : Tdata.Password = C.Password
                    Tdata.ServerModeActive = C.ServerModeActive : Tdata.TransferASCIIDataFormat = C.TransferASCIIDataFormat
                    Tdata.RootURL = C.RootURL : Tdata.KeepAlive = C.KeepAlive : Tdata.DisablePing = C.DisablePing
                    Tdata.FtpPortNumber = C.FtpPortNumber : Tdata.TcpPortNumber = C.TcpPortNumber
                    Tdata.ConnectionTimeout = C.ConnectionTimeout : Tdata.ConnectionRetries = C.ConnectionRetries : Tdata.FtpType = C.FtpType
                Else
                    Tdata.IpAddress = C.IpAddress_Web : Tdata.UserName = C.UserName_Web : Tdata.Password = C.Password_Web
                    Tdata.ServerModeActive = C.ServerModeActive_Web : Tdata.TransferASCIIDataFormat = C.TransferASCIIDataFormat_Web
                    Tdata.RootURL = C.RootURL_Web : Tdata.KeepAlive = C.KeepAlive_Web : Tdata.DisablePing = C.DisablePing_Web
                    Tdata.FtpPortNumber = C.FtpPortNumber_Web : Tdata.TcpPortNumber = C.TcpPortNumber_Web
                    Tdata.ConnectionTimeout = C.ConnectionTimeout_Web : Tdata.ConnectionRetries = C.ConnectionRetries_Web : Tdata.FtpType = C.FtpType_Web
                End If
                Return "OK"
            End If
            ' Example: ProjectPath "D:\Proj" and Name "Bay1" read "D:\Proj\Bay1\Tml.txt". Platform
            ' is set only when that read succeeded.
            Dim ProjectPath As String = RegValue(AppKey, "ProjectPath")
            GetTmlData = ReadTerminalData(ProjectPath & "\" & Name & "\Tml.txt", Tdata)
            If GetTmlData = "OK" Then GetTmlData = ReadTerminalDataPlatform(Tdata)
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.GetTmlData: " & ex.Message, True)
            GetTmlData = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' "Local": this station's own FTP server (FtpStationServer ports on 127.0.0.1), with the
    ''' download folder of the relay focused in the main window's relay list. "Remote": the
    ''' station server of the station client settings (FtpStationClient). "ServerRelay": the relay
    ''' selected in the station list (its Tml.txt under InstalledDir).
    ''' </summary>
    Public Function GetTmlDataInit(ByVal Mode As String, ByRef Tdata As TerminalData) As Object
        GetTmlDataInit = "OK"
        Try
            If Mode = "ServerRelay" Then
                ' FullPath joins the tree levels with the tree's path separator, so the selected
                ' node "Station\Relay" maps to InstalledDir\Station\Relay\Tml.txt. With nothing
                ' selected, the exception text is returned.
                GetTmlDataInit = ReadTerminalData(InstalledDir & "\" & frmMain.TreeView_Central.SelectedNode.FullPath & "\Tml.txt", Tdata)
                If GetTmlDataInit = "OK" Then GetTmlDataInit = ReadTerminalDataPlatform(Tdata)
                Exit Function
            End If
            Dim C As CentralFtpServerData = Nothing
            Dim Spa As SpaComData = Nothing
            Dim Tcp As TcpComData = Nothing
            Dim Sdata As StationData = Nothing
            ' Both registry reads must succeed before either mode is built; their error text is
            ' returned unchanged.
            Dim Result As Object = GetRegistryComData(C, Spa, Tcp)
            If Result <> "OK" Then Return Result
            Result = GetRegistryStationData(Sdata)
            If Result <> "OK" Then Return Result
            Tdata = Nothing
            If Mode = "Local" Then
                Tdata.Name = Sdata.StationNameLocal
                Tdata.StationName = Sdata.StationNameLocal
                Tdata.IpAddress = "127.0.0.1"
                Tdata.FtpPortNumber = Tcp.FtpPortNumber
                Tdata.TcpPortNumber = Tcp.TcpPortNumber
                Tdata.TcpPortNumberAdmin = Tcp.TcpPortNumberAdmin
                Tdata.ConnectionTimeout = "10"
                Tdata.ConnectionRetries = "3"
                Tdata.DisablePing = "1"
                Tdata.FtpType = "0"
                Tdata.RootURL = FtpRootUrl(Tdata.IpAddress, Tdata.FtpPortNumber, "", "")
                ' The disturbance record dialogs read their files from the focused relay's folder.
                Dim Relay As TerminalData = Nothing
                ' AndAlso calls GetTmlData only when an item is focused. If the lookup fails,
                ' DownloadPath stays Nothing.
                If LV_TmlList.FocusedItem IsNot Nothing AndAlso GetTmlData(LV_TmlList.FocusedItem.Text, Relay) = "OK" Then Tdata.DownloadPath = Relay.DownloadPath
            ElseIf Mode = "Remote" Then
                ' CentralSiteActive_Stn is "1" only when a station client IpAddress is stored, so
                ' a missing address produces this message.
                If C.CentralSiteActive_Stn <> "1" Then
                    Return "Station Server Login Data not setup in Communication Settings"
                End If
                Tdata.Name = Sdata.StationNameRemote
                Tdata.StationName = Sdata.StationNameRemote
                Tdata.StationProjectNameRemote = Sdata.StationProjectNameRemote
                Tdata.IpAddress = C.IpAddress_Stn : Tdata.UserName = C.UserName_Stn : Tdata.Password = C.Password_Stn
                Tdata.ServerModeActive = C.ServerModeActive_Stn : Tdata.TransferASCIIDataFormat = C.TransferASCIIDataFormat_Stn
                Tdata.KeepAlive = C.KeepAlive_Stn : Tdata.DisablePing = C.DisablePing_Stn
                Tdata.ConnectionTimeout = C.ConnectionTimeout_Stn : Tdata.ConnectionRetries = C.ConnectionRetries_Stn
                Tdata.FtpPortNumber = C.FtpPortNumber_Stn : Tdata.TcpPortNumber = C.TcpPortNumber_Stn : Tdata.TcpPortNumberAdmin = C.TcpPortNumberAdmin_Stn
                ' FtpType is forced to "0" so transfers to the station server always use
                ' FtpWebRequest, whatever the relay settings say.
                Tdata.FtpType = "0"
                Tdata.RootURL = C.RootURL_Stn
            Else
                Return "Unknown mode: " & Mode
            End If
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.GetTmlDataInit: " & ex.Message, True)
            GetTmlDataInit = ex.Message
        End Try
    End Function

    ''' <summary>The station server login ("Remote") for Relay of Project on Station.</summary>
    Public Function GetStnData(ByVal Station As String, ByVal Project As String, ByVal Relay As String, ByRef Tdata As TerminalData) As Object
        ' The remote server login comes first, and the station, project and relay names are
        ' overwritten afterwards. On failure the error text is returned, and Tdata may be left
        ' cleared or partly filled.
        GetStnData = GetTmlDataInit("Remote", Tdata)
        If GetStnData <> "OK" Then Exit Function
        Tdata.StationName = Station
        Tdata.StationProjectNameRemote = Project
        Tdata.Name = Relay
    End Function

    ''' <summary>
    ''' Logs in to the station server with the station client's user ("/RemoteLogin=user,password").
    ''' Its answer is "station|level|server": Flag tells whether it came, Level is the second field.
    ''' </summary>
    Public Function CheckRemoteLogin(ByVal Mode As String, ByRef Flag As Boolean, ByRef Level As Integer, ByRef Msg As String) As Object
        CheckRemoteLogin = "OK"
        Try
            Dim Tdata As TerminalData = Nothing
            Dim Result As Object = GetTmlDataInit("Remote", Tdata)
            If Result <> "OK" Then Return Result
            Dim Reply As String = ""
            ' The user name and password travel as one "user,password" argument.
            Result = frmMain.RemoteFunctionsClient("RemoteLogin", Tdata.UserName & "," & Tdata.Password, Reply)
            If Result <> "OK" Then Return Result
            Msg = Reply
            Dim Fields() As String = Split(Reply, "|")
            ' Example: "ST1|3|SRV" gives Flag True and Level 3, while "Denied" gives Flag False
            ' and Level 0. If an earlier step fails, Flag and Level keep the caller's values.
            Flag = Fields.Length > 1
            Level = 0
            If Flag AndAlso IsNumeric(Fields(1)) Then Level = CInt(Fields(1))
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.CheckRemoteLogin: " & ex.Message, True)
            CheckRemoteLogin = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Returns the host name and an IPv4 address of this machine, with "OK" or the exception
    ''' message.
    ''' </summary>
    Public Function GetLocalHost(ByRef HostName As String, ByRef IpAddress As String)
        GetLocalHost = "OK"
        Try
            HostName = Dns.GetHostName()
            ' Every IPv4 entry overwrites IpAddress, so the last one in the list wins. With none,
            ' IpAddress keeps the caller's value.
            For Each Address As IPAddress In Dns.GetHostEntry(HostName).AddressList
                If Address.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then
                    IpAddress = Address.ToString
                End If
            Next
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.GetLocalHost: " & ex.Message, True)
            GetLocalHost = ex.Message
        End Try
    End Function

#End Region

#Region "Ping and FTP"

    ''' <summary>Result is the ping status ("Success", "TimedOut", ...), "Success" when ping is disabled.</summary>
    Public Function PingTerminal(ByVal Tdata As TerminalData, ByRef Result As String) As Object
        PingTerminal = "OK"
        Try
            ' With ping disabled no network traffic happens, and Download and Upload go straight
            ' on to the transfer.
            If Tdata.DisablePing = "1" Then
                Result = "Success"
                Exit Function
            End If
            ' ConnectionTimeout is in seconds. "10" becomes 10000 ms, and a missing or non-numeric
            ' value falls back to 10 s.
            Dim Timeout As Integer = 10
            If IsNumeric(Tdata.ConnectionTimeout) Then Timeout = CInt(Tdata.ConnectionTimeout)
            Using Pinger As New System.Net.NetworkInformation.Ping()
                ' Status names come from IPStatus. When Send throws, for example on an unknown
                ' host, the message is returned as the function value and Result keeps its
                ' previous value.
                Result = Pinger.Send(Tdata.IpAddress, Timeout * 1000).Status.ToString
            End Using
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.PingTerminal: " & ex.Message, True)
            PingTerminal = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Shared body for the single-command FTP calls. It maps the terminal flags the way ListDir
    ''' does: keep-alive only on "1", passive unless "1", binary unless "1". It uses a 5000 ms
    ''' timeout and logs the server's status line to the FTP log. Caller only prefixes the error log
    ''' entry.
    ''' </summary>
    Private Function FtpCommand(ByVal Url As String, ByVal Tdata As TerminalData, ByVal Method As String, ByVal Caller As String) As Object
        FtpCommand = "OK"
        Try
            Dim Request As FtpWebRequest = WebRequest.Create(Url)
            Request.Method = Method
            Request.KeepAlive = (Tdata.KeepAlive = "1")
            Request.UsePassive = (Tdata.ServerModeActive <> "1")
            Request.UseBinary = (Tdata.TransferASCIIDataFormat <> "1")
            Request.Proxy = Nothing
            Request.Timeout = 5000
            ' Using disposes the response even when logging fails, so the connection is released.
            Using Response As FtpWebResponse = Request.GetResponse()
                WriteToLogFile(FTPCommunicationLogFile, Response.StatusDescription.Trim, True)
            End Using
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations." & Caller & ": " & ex.Message, True)
            FtpCommand = ex.Message
        End Try
    End Function

    Public Function MakeDirectory(ByVal Url As String, ByVal Tdata As TerminalData) As Object
        Return FtpCommand(Url, Tdata, WebRequestMethods.Ftp.MakeDirectory, "MakeDirectory")
    End Function

    ''' <summary>
    ''' Url names one file, and the server's status line is logged like the other commands.
    ''' </summary>
    Public Function Delete(ByVal Url As String, ByVal Tdata As TerminalData) As Object
        Return FtpCommand(Url, Tdata, WebRequestMethods.Ftp.DeleteFile, "Delete")
    End Function

    ''' <summary>
    ''' Url names the directory to remove. Whether a non-empty directory is refused is up to the
    ''' server, and its error text comes back as the result.
    ''' </summary>
    Public Function DeleteDirectory(ByVal Url As String, ByVal Tdata As TerminalData) As Object
        Return FtpCommand(Url, Tdata, WebRequestMethods.Ftp.RemoveDirectory, "DeleteDirectory")
    End Function

#End Region

End Module
