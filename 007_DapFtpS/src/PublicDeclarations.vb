Option Explicit On
Option Infer Off
Imports Microsoft.VisualBasic.FileIO
Imports WinSCP
Imports System.IO
Imports System.Security
Imports System.Xml
Imports Microsoft

''' <summary>
''' Groups the terminal settings structure, the shared log-file paths and helper functions. The FTP
''' operations in it return the string "OK" on success or the exception message on failure, so
''' callers test the result rather than catch errors. The file helpers use the legacy numbered-file
''' API (FreeFile, FileOpen, LineInput, PrintLine).
''' </summary>
Module PublicDeclarations

    ''' <summary>
    ''' Holds one terminal's settings as strings, even flags and numbers; the FTP functions compare
    ''' flags with "0" or "1" and convert ports and timeouts with CInt. ReadTerminalData fills only
    ''' IpAddress, UserName, Password, DownloadPath, ServerModeActive, TransferASCIIDataFormat,
    ''' ConnectionTimeout, FtpPortNumber, FtpType, SendToCentralServerFTP, SendToCentralServerWeb
    ''' and RootURL; every other field stays Nothing after its reset.
    ''' </summary>
    Structure TerminalData
        Dim Name As String
        Dim Type As String
        Dim AdditionalText As String
        Dim RelayVersion As String
        Dim DSN As String
        Dim IpAddress As String
        Dim UserName As String
        Dim Password As String
        Dim ServerPath As String
        Dim DownloadPath As String
        ''' <summary>
        ''' Only the exact value "0" selects passive mode. Any other value selects active mode,
        ''' including Nothing, because VB compares Nothing as an empty string.
        ''' </summary>
        Dim ServerModeActive As String
        ''' <summary>
        ''' Only "1" gives ASCII transfers; every other value, Nothing included, gives binary.
        ''' </summary>
        Dim TransferASCIIDataFormat As String
        ''' <summary>
        ''' Used by List as the delimiter that splits the requested URL, so it must match the URL's
        ''' leading part exactly.
        ''' </summary>
        Dim RootURL As String
        ''' <summary>
        ''' Local destination for Download; ReadTerminalData does not set it, so the caller must
        ''' fill it before downloading.
        ''' </summary>
        Dim TmpPath As String
        Dim UserNameDB As String
        Dim PasswordDB As String
        Dim Platform As String
        Dim SendToCentralServerFTP As String
        Dim SendToCentralServerWeb As String
        Dim CheckedItem As String
        Dim DownloadPathSms As String
        Dim MainProtocol As String
        Dim ServerTimeout As String
        Dim ServerProjectPath As String
        Dim StationName As String
        Dim KeepAlive As String
        Dim EventList As String
        Dim MergedEventList As String
        Dim SortAscendingEventList As String
        Dim EventTimeInterval As String
        Dim MaxNumberEvents As String
        Dim CheckOperation As String
        Dim CheckOperationRMS As String
        Dim Samples As String
        Dim DisablePing As String
        Dim ServerStationPath As String
        ''' <summary>
        ''' Converted with CInt when a session is built; a non-numeric or missing value throws, and
        ''' the operation returns that exception message.
        ''' </summary>
        Dim FtpPortNumber As String
        Dim TcpPortNumber As String
        Dim TcpPortNumberAdmin As String
        ''' <summary>
        ''' In seconds: "30" becomes a 30000 ms session timeout after the multiplication by 1000.
        ''' </summary>
        Dim ConnectionTimeout As String
        Dim ConnectionRetries As String
        Dim StationProjectServerPath As String
        Dim StationProjectServerPathSms As String
        Dim StationProjectNameRemote As String
        Dim Backup As String
        Dim BackupCopy As String
        Dim BackupAllFiles As String
        Dim BackupSourcePath As String
        Dim BackupDestinationPath As String
        Dim DialUpConnection As String
        Dim PhoneNumber As String
        Dim ModemName As String
        Dim ConnectionTimeoutModem As String
        Dim FtpType As String
    End Structure

    ''' <summary>
    ''' Set only by List from the registry. It is also the folder for WriteToLogFile's fallback
    ''' error file, so that file goes to a root-relative path until List has run.
    ''' </summary>
    Public InstalledDir As String
    ''' <summary>
    ''' These log paths are never assigned in this module; the caller must set them before any
    ''' function logs, or FileOpen fails on an empty name.
    ''' </summary>
    Public ErrorLogFile As String
    Public StatusLogFile As String
    Public FtpLogFile As String
    Public RetVarLogFile As String


    ''' <summary>
    ''' Lists the remote folder that the URL points to and writes the entry names to DapFtpS.txt in
    ''' the install folder. Returns "OK", or the exception message when anything fails, including
    ''' the registry read, connection, listing or file write.
    ''' </summary>
    Public Function List(Url As String, Tdata As TerminalData, FtpType As String, ByRef ResponseString As String)
        Dim RegKeyApp As String
        Dim FileNamePath As String = ""
        List = "OK"
        Try

            RegKeyApp = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO" 'DAP 6.4
            ' GetValue returns Nothing when the key or value is missing, and the output path then
            ' becomes just "\DapFtpS.txt".
            InstalledDir = My.Computer.Registry.GetValue(RegKeyApp, "InstalledDir", Nothing)
            FileNamePath = InstalledDir & "\DapFtpS.txt"
            Dim words(10) As String
            words = Split(Url, Tdata.RootURL)

            ' Setup session options
            Dim sessionOptions As New SessionOptions()

            With sessionOptions
                ' Type "1" is plain FTP and "2" is FTP over explicit TLS; any other value leaves
                ' host, credentials, port and timeout unset.
                If FtpType = "1" Then
                    .Protocol = Protocol.Ftp
                    .HostName = Tdata.IpAddress
                    .UserName = Tdata.UserName
                    .Password = Tdata.Password
                    .PortNumber = CInt(Tdata.FtpPortNumber)
                    .FtpSecure = FtpSecure.None
                    .TimeoutInMilliseconds = CInt(Tdata.ConnectionTimeout) * 1000
                ElseIf FtpType = "2" Then
                    .Protocol = Protocol.Ftp
                    .HostName = Tdata.IpAddress
                    .UserName = Tdata.UserName
                    .Password = Tdata.Password
                    .PortNumber = CInt(Tdata.FtpPortNumber)
                    .FtpSecure = FtpSecure.ExplicitTls
                    .TimeoutInMilliseconds = CInt(Tdata.ConnectionTimeout) * 1000
                End If
                If Tdata.ServerModeActive = "0" Then
                    .FtpMode = FtpMode.Passive
                Else
                    .FtpMode = FtpMode.Active
                End If
            End With


            Dim fileContent As String = ""

            ' Using disposes the session on both the normal and the exception path, so the
            ' connection is released before the catch runs.
            Using session As New Session
                ' Set up session logging
                session.DebugLogLevel = 2
                ' All operations log to the same shared FtpLogFile path.
                session.SessionLogPath = FtpLogFile
                ' Connect
                session.Open(sessionOptions)

                Dim transferOptions As New TransferOptions
                If Tdata.TransferASCIIDataFormat = "1" Then
                    transferOptions.TransferMode = TransferMode.Ascii
                Else
                    transferOptions.TransferMode = TransferMode.Binary
                End If

                Dim remoteFiles As RemoteDirectoryInfo
                If words.Length > 1 Then
                    remoteFiles = session.ListDirectory("/" & words(1))
                Else
                    remoteFiles = session.ListDirectory("/")
                End If

                ' Each name is prefixed with a line feed, so entries "a" and "b" produce
                ' LF,"a",LF,"b". The text starts with a line feed and has none at the end.
                For Each fileInfo As RemoteFileInfo In remoteFiles.Files
                    fileContent = fileContent & ControlChars.Lf & fileInfo.Name
                Next

            End Using
            ' Overwrites the file only after the session is closed. A failed listing jumps to the
            ' catch, so the file keeps its earlier content.
            My.Computer.FileSystem.WriteAllText(FileNamePath, fileContent, False)
        Catch Ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.List: " & Ex.Message, True)
            ' The message replaces "OK" as the return value, which is how callers detect the
            ' failure.
            List = Ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Downloads the remote path ServerPath into Tdata.TmpPath and logs each downloaded file. The
    ''' session options are built the same way as in List.
    ''' </summary>
    Public Function Download(Url As String, Tdata As TerminalData, FtpType As String, ServerPath As String, ByRef ResponseString As String)
        Download = "OK"
        Try
            ' Setup session options
            Dim sessionOptions As New SessionOptions

            With sessionOptions
                If FtpType = "1" Then
                    .Protocol = Protocol.Ftp
                    .HostName = Tdata.IpAddress
                    .UserName = Tdata.UserName
                    .Password = Tdata.Password
                    .PortNumber = CInt(Tdata.FtpPortNumber)
                    .FtpSecure = FtpSecure.None
                    .TimeoutInMilliseconds = CInt(Tdata.ConnectionTimeout) * 1000
                ElseIf FtpType = "2" Then
                    .Protocol = Protocol.Ftp
                    .HostName = Tdata.IpAddress
                    .UserName = Tdata.UserName
                    .Password = Tdata.Password
                    .PortNumber = CInt(Tdata.FtpPortNumber)
                    .FtpSecure = FtpSecure.ExplicitTls
                    .TimeoutInMilliseconds = CInt(Tdata.ConnectionTimeout) * 1000
                End If
                If Tdata.ServerModeActive = "0" Then
                    .FtpMode = FtpMode.Passive
                Else
                    .FtpMode = FtpMode.Active
                End If
            End With

            Using session As New Session
                ' Set up session logging
                session.DebugLogLevel = 2
                session.SessionLogPath = FtpLogFile

                ' Connect
                session.Open(sessionOptions)

                Dim transferOptions As New TransferOptions
                If Tdata.TransferASCIIDataFormat = "1" Then
                    transferOptions.TransferMode = TransferMode.Ascii
                Else
                    transferOptions.TransferMode = TransferMode.Binary
                End If

                ' Download the file
                Dim Result As TransferOperationResult
                ' False keeps the remote files after download. Check raises an exception if any
                ' single transfer failed, which sends partial failures to the catch as well.
                Result = session.GetFiles(ServerPath, Tdata.TmpPath, False, transferOptions)
                Result.Check()

                ' Each transfer is typed Object, so FileName is resolved by late binding at run
                ' time.
                For Each transfer As Object In Result.Transfers
                    WriteToLogFile(StatusLogFile, "PublicDeclarations: Downloaded File: " + transfer.FileName, True)
                Next

            End Using

        Catch Ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.Download: " & Ex.Message, True)
            Download = Ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Uploads the local UploadFile to ServerPath with the same connection setup, and logs each
    ''' transferred file to the status log.
    ''' </summary>
    Public Function Upload(Url As String, Tdata As TerminalData, FtpType As String, ServerPath As String, UploadFile As String, ByRef ResponseString As String)
        Upload = "OK"
        Try
            ' Setup session options
            Dim sessionOptions As New SessionOptions

            With sessionOptions
                If FtpType = "1" Then
                    .Protocol = Protocol.Ftp
                    .HostName = Tdata.IpAddress
                    .UserName = Tdata.UserName
                    .Password = Tdata.Password
                    .PortNumber = CInt(Tdata.FtpPortNumber)
                    .FtpSecure = FtpSecure.None
                    .TimeoutInMilliseconds = CInt(Tdata.ConnectionTimeout) * 1000
                ElseIf FtpType = "2" Then
                    .Protocol = Protocol.Ftp
                    .HostName = Tdata.IpAddress
                    .UserName = Tdata.UserName
                    .Password = Tdata.Password
                    .PortNumber = CInt(Tdata.FtpPortNumber)
                    .FtpSecure = FtpSecure.ExplicitTls
                    .TimeoutInMilliseconds = CInt(Tdata.ConnectionTimeout) * 1000
                End If
                If Tdata.ServerModeActive = "0" Then
                    .FtpMode = FtpMode.Passive
                Else
                    .FtpMode = FtpMode.Active
                End If
            End With

            Using session As New Session
                ' Set up session logging
                session.DebugLogLevel = 2
                session.SessionLogPath = FtpLogFile

                ' Connect
                session.Open(sessionOptions)

                ' Upload files
                Dim transferOptions As New TransferOptions
                If Tdata.TransferASCIIDataFormat = "1" Then
                    transferOptions.TransferMode = TransferMode.Ascii
                Else
                    transferOptions.TransferMode = TransferMode.Binary
                End If

                ' Upload the file
                Dim Result As TransferOperationResult
                ' False leaves the local file in place after the upload. Check turns any failed
                ' transfer into an exception, so "OK" means every file was sent.
                Result = session.PutFiles(UploadFile, ServerPath, False, transferOptions)
                Result.Check()

                For Each transfer As Object In Result.Transfers
                    WriteToLogFile(StatusLogFile, "PublicDeclarations: Uploaded File: " + transfer.FileName, True)
                Next

            End Using

        Catch Ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.Upload: " & Ex.Message, True)
            Upload = Ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Removes the remote file at ServerPath. The status log entry is written only when RemoveFile
    ''' returns without throwing.
    ''' </summary>
    Public Function Delete(Url As String, Tdata As TerminalData, FtpType As String, ServerPath As String, ByRef ResponseString As String) As String
        Delete = "OK"
        Try
            ' Setup session options
            Dim sessionOptions As New SessionOptions()

            With sessionOptions
                If FtpType = "1" Then
                    .Protocol = Protocol.Ftp
                    .HostName = Tdata.IpAddress
                    .UserName = Tdata.UserName
                    .Password = Tdata.Password
                    .PortNumber = CInt(Tdata.FtpPortNumber)
                    .FtpSecure = FtpSecure.None
                    .TimeoutInMilliseconds = CInt(Tdata.ConnectionTimeout) * 1000
                ElseIf FtpType = "2" Then
                    .Protocol = Protocol.Ftp
                    .HostName = Tdata.IpAddress
                    .UserName = Tdata.UserName
                    .Password = Tdata.Password
                    .PortNumber = CInt(Tdata.FtpPortNumber)
                    .FtpSecure = FtpSecure.ExplicitTls
                    .TimeoutInMilliseconds = CInt(Tdata.ConnectionTimeout) * 1000
                End If
                If Tdata.ServerModeActive = "0" Then
                    .FtpMode = FtpMode.Passive
                Else
                    .FtpMode = FtpMode.Active
                End If
            End With

            Using session As New Session
                ' Set up session logging
                session.DebugLogLevel = 2
                session.SessionLogPath = FtpLogFile

                ' Connect
                session.Open(sessionOptions)

                Dim transferOptions As New TransferOptions
                If Tdata.TransferASCIIDataFormat = "1" Then
                    transferOptions.TransferMode = TransferMode.Ascii
                Else
                    transferOptions.TransferMode = TransferMode.Binary
                End If

                ' Delete file
                session.RemoveFile(ServerPath)
                WriteToLogFile(StatusLogFile, "PublicDeclarations: Deleted File: " & ServerPath, True)

            End Using

        Catch Ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.Delete: " & Ex.Message, True)
            Delete = Ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Creates the remote directory ServerPath. A server refusal, such as a directory that already
    ''' exists, surfaces as an exception, and its message is returned.
    ''' </summary>
    Public Function MakeDirectory(Url As String, Tdata As TerminalData, FtpType As String, ServerPath As String, ByRef ResponseString As String) As String
        MakeDirectory = "OK"
        Try
            ' Setup session options
            Dim sessionOptions As New SessionOptions

            With sessionOptions
                If FtpType = "1" Then
                    .Protocol = Protocol.Ftp
                    .HostName = Tdata.IpAddress
                    .UserName = Tdata.UserName
                    .Password = Tdata.Password
                    .PortNumber = CInt(Tdata.FtpPortNumber)
                    .FtpSecure = FtpSecure.None
                    .TimeoutInMilliseconds = CInt(Tdata.ConnectionTimeout) * 1000
                ElseIf FtpType = "2" Then
                    .Protocol = Protocol.Ftp
                    .HostName = Tdata.IpAddress
                    .UserName = Tdata.UserName
                    .Password = Tdata.Password
                    .PortNumber = CInt(Tdata.FtpPortNumber)
                    .FtpSecure = FtpSecure.ExplicitTls
                    .TimeoutInMilliseconds = CInt(Tdata.ConnectionTimeout) * 1000
                End If
                If Tdata.ServerModeActive = "0" Then
                    .FtpMode = FtpMode.Passive
                Else
                    .FtpMode = FtpMode.Active
                End If
            End With

            Using session As New Session
                ' Set up session logging
                session.DebugLogLevel = 2
                session.SessionLogPath = FtpLogFile

                ' Connect
                session.Open(sessionOptions)

                Dim transferOptions As New TransferOptions
                If Tdata.TransferASCIIDataFormat = "1" Then
                    transferOptions.TransferMode = TransferMode.Ascii
                Else
                    transferOptions.TransferMode = TransferMode.Binary
                End If

                ' create directory
                session.CreateDirectory(ServerPath)
                WriteToLogFile(StatusLogFile, "PublicDeclarations: Directory Created: " & ServerPath, True)

            End Using

        Catch Ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.MakeDirectory: " & Ex.Message, True)
            MakeDirectory = Ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Removes the remote entry at ServerPath through RemoveFile and logs it as a deleted directory
    ''' only after that call returns normally.
    ''' </summary>
    Public Function DeleteDirectory(Url As String, Tdata As TerminalData, FtpType As String, ServerPath As String, ByRef ResponseString As String) As String
        DeleteDirectory = "OK"
        Try
            ' Setup session options
            Dim sessionOptions As New SessionOptions

            With sessionOptions
                If FtpType = "1" Then
                    .Protocol = Protocol.Ftp
                    .HostName = Tdata.IpAddress
                    .UserName = Tdata.UserName
                    .Password = Tdata.Password
                    .PortNumber = CInt(Tdata.FtpPortNumber)
                    .FtpSecure = FtpSecure.None
                    .TimeoutInMilliseconds = CInt(Tdata.ConnectionTimeout) * 1000
                ElseIf FtpType = "2" Then
                    .Protocol = Protocol.Ftp
                    .HostName = Tdata.IpAddress
                    .UserName = Tdata.UserName
                    .Password = Tdata.Password
                    .PortNumber = CInt(Tdata.FtpPortNumber)
                    .FtpSecure = FtpSecure.ExplicitTls
                    .TimeoutInMilliseconds = CInt(Tdata.ConnectionTimeout) * 1000
                End If
                If Tdata.ServerModeActive = "0" Then
                    .FtpMode = FtpMode.Passive
                Else
                    .FtpMode = FtpMode.Active
                End If
            End With

            Using session As New Session
                ' Set up session logging
                session.DebugLogLevel = 2
                session.SessionLogPath = FtpLogFile

                ' Connect
                session.Open(sessionOptions)

                Dim transferOptions As New TransferOptions
                If Tdata.TransferASCIIDataFormat = "1" Then
                    transferOptions.TransferMode = TransferMode.Ascii
                Else
                    transferOptions.TransferMode = TransferMode.Binary
                End If

                ' Delete directory
                session.RemoveFile(ServerPath)
                WriteToLogFile(StatusLogFile, "PublicDeclarations: Directory Deleted: " & ServerPath, True)

            End Using

        Catch Ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.DeleteDirectory: " & Ex.Message, True)
            DeleteDirectory = Ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Appends one line to FileName and returns "OK" or the exception message. OpenMode.Append
    ''' creates the file if it does not exist.
    ''' </summary>
    Public Function WriteToLogFile(FileName As String, PrintMsg As Object, AddTime As Boolean)
        Dim LogFile As Short
        WriteToLogFile = "OK"
        Try
            ' FreeFile gives the lowest unused file number, so the number must be taken right
            ' before FileOpen and released with FileClose on both paths.
            LogFile = CShort(FreeFile())
            FileOpen(LogFile, FileName, OpenMode.Append)
            ' Strips every CR and LF and trims the text so that each entry stays on one log line.
            ' With an empty Character no other character is removed, because VB compares "" equal
            ' to Nothing.
            SkipCharacter("", PrintMsg, True)
            If AddTime = True Then
                Dim date1 As Date
                Dim Year1 As String
                Dim Month1 As String
                Dim Day1 As String
                Dim TimeNow As String

                date1 = Now
                Year1 = date1.Year.ToString
                Month1 = date1.Month.ToString
                Day1 = date1.Day.ToString
                ' Pads month and day to two digits: month 3 becomes "03" and day 9 becomes "09".
                ' The time part comes from TimeString (hours, minutes, seconds).
                If Len(Month1) = 1 Then
                    Month1 = "0" & Month1
                End If
                If Len(Day1) = 1 Then
                    Day1 = "0" & Day1
                End If
                TimeNow = Year1 & "-" & Month1 & "-" & Day1 & " " & TimeString
                ' Two spaces separate the timestamp from the message.
                PrintLine(LogFile, (TimeNow & "  ") + PrintMsg)
            Else
                PrintLine(LogFile, PrintMsg)
            End If
            FileClose(LogFile)
            If InStr(FileName, "Error") Then
                InStr(PrintMsg, "08004")
            End If
        Catch Ex As Exception
            ' Writes to a separate file rather than calling itself again, so a failing log path
            ' cannot recurse. False overwrites the file, so it holds only the most recent failure.
            My.Computer.FileSystem.WriteAllText(InstalledDir & "\LogErrorFile.log", "PublicDeclarations.WriteToLogFile: " & Ex.Message, False)
            WriteToLogFile = Ex.Message
            FileClose(LogFile)
        End Try
    End Function

    ''' <summary>
    ''' Removes characters from Message in place (ByRef) and returns "OK" or the exception message.
    ''' With Mode True it first deletes every CR, then every LF, then trims; then every occurrence
    ''' of Character is deleted unless Character is empty.
    ''' </summary>
    Public Function SkipCharacter(Character As String, ByRef Message As String, Mode As Boolean)
        '06-03-2014
        SkipCharacter = "OK"
        Try
            Dim I As Short

            If Mode = True Then
                '30-03-2012
                'At the beginning deletes the ending of line codes if any
                I = CShort(InStr(Message, vbCr))
                Do While I <> 0
                    I = CShort(InStr(Message, vbCr))
                    If I <> 0 Then
                        'One or more item found: delete the item
                        Message = Mid(Message, 1, I - 1) & Mid(Message, I + 1, Len(Message))
                    End If
                Loop
                I = CShort(InStr(Message, vbLf))
                Do While I <> 0
                    I = CShort(InStr(Message, vbLf))
                    If I <> 0 Then
                        'One or more item found: delete the item
                        Message = Mid(Message, 1, I - 1) & Mid(Message, I + 1, Len(Message))
                    End If
                Loop
                ' A Nothing message makes Trim throw, and the function then returns the error
                ' instead of "OK".
                Message = Message.Trim()
            End If
            ' An empty Character equals Nothing in VB, so passing "" skips this removal loop.
            If Character <> Nothing Then
                I = CShort(InStr(Message, Character))
                Do While I <> 0
                    I = CShort(InStr(Message, Character))
                    If I <> 0 Then
                        'One or more item found: delete the item
                        Message = Mid(Message, 1, I - 1) & Mid(Message, I + 1, Len(Message))
                    End If
                Loop
            End If
        Catch Ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.SkipCharacter: " & Ex.Message, True)
            SkipCharacter = Ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Finds the first line containing identifier, takes the text after the first Character, and
    ''' cuts it at the first "!". The result goes into SearchItem. Returns "OK" even when no line
    ''' matches, in which case SearchItem keeps its previous value.
    ''' </summary>
    Public Function ReadFile(FileName As String, Character As Object, identifier As Object, ByRef SearchItem As Object, Mode As String)
        'Function to read from a TSD.tmp file a specific item.
        'SearchItem: returns the value searched
        'Mode = "Xml" if semicolon-xml file.
        Dim StrIn As String
        Dim J As Short
        Dim Found As Boolean = False
        Dim LoadDBFile As Short

        ReadFile = "OK"
        Try
            ' The file number is reserved before the name checks; the early exits never open it,
            ' so there is nothing to close there.
            LoadDBFile = CShort(FreeFile())
            If FileName <> "" Then
                ' Dir returns an empty string for a missing file, so the function reports "File
                ' not found" instead of failing in FileOpen.
                If Dir(FileName) <> "" Then
                    FileOpen(LoadDBFile, FileName, OpenMode.Input)
                Else
                    ReadFile = "File not found: " & FileName
                    Exit Function
                End If
            Else
                ReadFile = "File not found: " & FileName
                Exit Function
            End If

            While (Not EOF(LoadDBFile))
                StrIn = LineInput(LoadDBFile)
                ' This is a substring match, so identifier "UserName" also matches a line such as
                ' "UserNameDB=..."; whichever matching line comes first in the file wins. An empty
                ' identifier matches the first line.
                If InStr(StrIn, identifier) Then
                    ' If Character is absent, J is 0 and Mid from position 1 returns the whole
                    ' line.
                    J = CShort(InStr(StrIn, Character))
                    SearchItem = Mid(StrIn, J + 1)
                    J = CShort(InStr(SearchItem, "!"))
                    ' Example: "Port=21!note" gives "21!note" after the split, then "21" after
                    ' this cut.
                    If J Then SearchItem = Mid(SearchItem, 1, J - 1)
                    If Mode = "Xml" Then
                        ' Skips the "=" and the next character, then drops the last four. Example:
                        ' value="21" /> becomes 21" /> and then 21. A remainder shorter than four
                        ' characters makes Left throw, and the error is returned.
                        J = CShort(InStr(SearchItem, "="))
                        If J Then
                            SearchItem = Mid(SearchItem, J + 2)
                            SearchItem = Microsoft.VisualBasic.Left(SearchItem, Len(SearchItem) - 4) '07-05-2014
                        End If
                    End If
                    Found = True
                    Exit While
                End If
            End While
            FileClose(LoadDBFile)
        Catch Ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.ReadFile: " & Ex.Message, True)
            ReadFile = Ex.Message
            ' Closes the file number if the exception happened after FileOpen.
            FileClose(LoadDBFile)
        End Try
    End Function

    ''' <summary>
    ''' Resets Tdata and fills it from FileName key by key, returning the first non-"OK" status it
    ''' gets. Keys that are missing from the file do not cause an error; their fields are left as
    ''' Nothing.
    ''' </summary>
    Public Function ReadTerminalData(FileName As String, ByRef Tdata As TerminalData)
        'This function populates the Tdata structure
        Dim SearchItem As Object = ""
        Dim EncryptedUserName As String = ""
        Dim EncryptedPassword As String = ""

        ReadTerminalData = "OK"
        Try
            ' Assigning Nothing resets every field of the structure to Nothing, so values from an
            ' earlier call cannot leak through.
            Tdata = Nothing 'Clear the structure

            ' The value ReadFile assigns to its ByRef Object parameter is copied back into the
            ' string field when the call returns.
            SearchItem = ReadFile(FileName, "=", "IpAddress", Tdata.IpAddress, "Txt")
            If SearchItem <> "OK" Then
                ReadTerminalData = SearchItem
                Exit Function
            End If

            ' The user name and password are first read into locals because the file stores them
            ' encoded; they reach Tdata only through DecryptPassword.
            SearchItem = ReadFile(FileName, "=", "UserName", EncryptedUserName, "Txt")
            If SearchItem <> "OK" Then
                ReadTerminalData = SearchItem
                Exit Function
            End If

            SearchItem = ReadFile(FileName, "=", "Password", EncryptedPassword, "Txt")
            If SearchItem <> "OK" Then
                ReadTerminalData = SearchItem
                Exit Function
            End If
            'Decrypts password
            If EncryptedUserName <> "" Then
                ' Skipped when the stored value is empty or missing, so Tdata.UserName then stays
                ' Nothing.
                SearchItem = PublicDeclarations.DecryptPassword(EncryptedUserName, Tdata.UserName)
                If SearchItem <> "OK" Then
                    ReadTerminalData = SearchItem
                    Exit Function
                End If
            End If
            'Decrypts password
            If EncryptedPassword <> "" Then
                SearchItem = PublicDeclarations.DecryptPassword(EncryptedPassword, Tdata.Password)
                If SearchItem <> "OK" Then
                    ReadTerminalData = SearchItem
                    Exit Function
                End If
            End If

            SearchItem = ReadFile(FileName, "=", "DownloadPath", Tdata.DownloadPath, "Txt")
            If SearchItem <> "OK" Then
                ReadTerminalData = SearchItem
                Exit Function
            End If

            SearchItem = ReadFile(FileName, "=", "ServerModeActive", Tdata.ServerModeActive, "Txt")
            If SearchItem <> "OK" Then
                ReadTerminalData = SearchItem
                Exit Function
            End If

            SearchItem = ReadFile(FileName, "=", "TransferASCIIDataFormat", Tdata.TransferASCIIDataFormat, "Txt")
            If SearchItem <> "OK" Then
                ReadTerminalData = SearchItem
                Exit Function
            End If

            SearchItem = ReadFile(FileName, "=", "ConnectionTimeout", Tdata.ConnectionTimeout, "Txt")
            If SearchItem <> "OK" Then
                ReadTerminalData = SearchItem
                Exit Function
            End If

            SearchItem = ReadFile(FileName, "=", "FtpPortNumber", Tdata.FtpPortNumber, "Txt")
            If SearchItem <> "OK" Then
                ReadTerminalData = SearchItem
                Exit Function
            End If

            SearchItem = ReadFile(FileName, "=", "FtpType", Tdata.FtpType, "Txt")
            If SearchItem <> "OK" Then
                ReadTerminalData = SearchItem
                Exit Function
            End If

            SearchItem = ReadFile(FileName, "=", "SendToCentralServerFTP", Tdata.SendToCentralServerFTP, "Txt")
            If SearchItem <> "OK" Then
                ReadTerminalData = SearchItem
                Exit Function
            End If

            SearchItem = ReadFile(FileName, "=", "SendToCentralServerWeb", Tdata.SendToCentralServerWeb, "Txt")
            If SearchItem <> "OK" Then
                ReadTerminalData = SearchItem
                Exit Function
            End If

            SearchItem = ReadFile(FileName, "=", "RootURL", Tdata.RootURL, "Txt")
            If SearchItem <> "OK" Then
                ReadTerminalData = SearchItem
                Exit Function
            End If

        Catch Ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.ReadTerminalData: " & Ex.Message, True)
            ReadTerminalData = Ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Builds PwOut by lowering each character code of PwIn by 16 and returns "OK" or the exception
    ''' message. Example: "QRS" (81, 82, 83) gives "ABC" (65, 66, 67).
    ''' </summary>
    Public Function DecryptPassword(PwIn, ByRef PwOut)
        'Decrypts the password: normally the ASCII characters have increased by
        '16 to generate the output: so the password is decripted 
        'decreasing the ASCII characters by 16.

        Dim I, J As Short
        ' Indexed from 1 up to 100, so an input longer than 100 characters throws at index 101.
        ' PwOut then holds only the first 100 decoded characters and the error is returned.
        Dim LetterArray(100) As Object

        DecryptPassword = "OK"
        Try

            'decrypts Password string: 03-03-2014
            PwOut = ""
            J = CShort(Len(PwIn))
            For I = 1 To J Step 1
                LetterArray(I) = Mid(PwIn, I, 1)
                ' A character with a code below 16 gives a negative code, which Chr rejects; the
                ' function then returns that error.
                PwOut += Chr(Asc(LetterArray(I)) - 16)
            Next I
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.DecryptPassword: " & ex.Message, True)
            DecryptPassword = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Rewrites FileName through a temporary File.tmp in the same folder, then deletes the original
    ''' and renames the temporary file in its place.
    ''' </summary>
    Public Function ReplaceItem(FileName As String, ReplaceString As String, identifier As String)
        'This function replaces a whole line labeled with identifier with ReplaceString
        'That keeps the previous value.
        Dim StrIn As String
        Dim PrevIndex As Integer
        Dim NewIndex As Integer

        ReplaceItem = "OK"
        Try
            ' Any existing File.tmp in that folder is overwritten when it is opened for output.
            Dim FilePath As String = System.IO.Path.GetDirectoryName(FileName) & "\" & "File.tmp"
            If Dir(FileName) <> "" Then
                ' The second FreeFile call must follow the first FileOpen; otherwise both calls
                ' return the same unused number.
                PrevIndex = FreeFile()
                FileOpen(PrevIndex, FileName, OpenMode.Input)
                NewIndex = FreeFile()
                FileOpen(NewIndex, FilePath, OpenMode.Output)

                While (Not EOF(PrevIndex))
                    StrIn = LineInput(PrevIndex)
                    ' Every line containing identifier is replaced, not only the first, and the
                    ' substring rule of ReadFile applies here too.
                    If InStr(StrIn, identifier) <> 0 Then
                        StrIn = ReplaceString
                    End If
                    ' Empty lines are dropped from the rewritten file, so an empty ReplaceString
                    ' removes the matched lines entirely.
                    If StrIn <> "" Then
                        PrintLine(NewIndex, StrIn)
                    End If
                End While

                FileClose(PrevIndex)
                FileClose(NewIndex)
                ' Both files are closed before Kill and Rename, because they cannot act on files
                ' that are still open.
                Kill(FileName)
                Rename(FilePath, FileName)
            Else
                ReplaceItem = "File not found: " & FileName
            End If

        Catch Ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.ReplaceItem: " & Ex.Message, True)
            ReplaceItem = Ex.Message
            ' Closes whichever file numbers were opened before the failure.
            FileClose(PrevIndex)
            FileClose(NewIndex)
        End Try
    End Function

End Module
