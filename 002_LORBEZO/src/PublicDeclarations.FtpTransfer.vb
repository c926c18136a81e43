' Moves files and directory listings between this machine and a terminal over FTP, steered by the
' settings in a TerminalData record. For FtpType "0" the methods talk to the server directly
' through FtpWebRequest; for "1" or "2" they start an external helper program from the registry's
' FTPSDir folder, poll until it exits, then read its outcome from files it leaves in InstalledDir.
' Each function returns the string "OK" on success or an error text otherwise. Each also shows the
' shared Progress form on entry and disposes it on every exit path. Download and Upload first ping
' the terminal and stop unless the ping reports "Success".
Partial Module PublicDeclarations

    ''' <summary>
    ''' Blocks the calling thread; the helper-process loops below use it to wait 500 ms between
    ''' checks of HasExited.
    ''' </summary>
    Sub Sleep(ByVal dwMilliseconds As Integer)
        System.Threading.Thread.Sleep(dwMilliseconds)
    End Sub

    ''' <summary>
    ''' Returns "OK" or an error text, and on success puts the listing in ServerResponse. An FtpType
    ''' other than "0", "1" or "2" runs neither branch, so the call returns "OK" and leaves
    ''' ServerResponse unchanged.
    ''' </summary>
    Function ListDir(ByVal Url As String, ByVal Tdata As TerminalData, ByRef ServerResponse As String)
        ListDir = "OK"

        Dim listStream As System.IO.StreamReader = Nothing

        Progress.Text = "Connecting to " & Tdata.IpAddress & " ..."
        Progress.Show()

        Try
            ' Each string flag means "on" only when it is exactly "1": keep the control connection
            ' alive, use active mode (so UsePassive is False), and transfer in ASCII (so UseBinary
            ' is False). Any other value gives the opposite setting.
            If Tdata.FtpType = "0" Then
                Dim listRequest As System.Net.FtpWebRequest
                listRequest = System.Net.WebRequest.Create(Url)
                listRequest.Method = System.Net.WebRequestMethods.Ftp.ListDirectory
                If Tdata.KeepAlive = "1" Then
                    listRequest.KeepAlive = True
                Else
                    listRequest.KeepAlive = False
                End If
                listRequest.Proxy = Nothing
                If Tdata.ServerModeActive = "1" Then
                    listRequest.UsePassive = False
                Else
                    listRequest.UsePassive = True
                End If
                If Tdata.TransferASCIIDataFormat = "1" Then
                    listRequest.UseBinary = False
                Else
                    listRequest.UseBinary = True
                End If
                ' A 3000 ms limit makes an unreachable server fail quickly into the Catch, which
                ' returns the timeout message.
                listRequest.Timeout = 3000

                Dim listResponse As System.Net.FtpWebResponse = listRequest.GetResponse()
                listStream = New System.IO.StreamReader(listResponse.GetResponseStream())
                ' ListDirectory returns only names, one per line, and the whole text is read at
                ' once.
                ServerResponse = listStream.ReadToEnd().ToString()
            ElseIf Tdata.FtpType = "1" Or Tdata.FtpType = "2" Then
                Dim FtpsDir As String
                Dim RetVarFile As String

                Dim RegKey As String = ""
                Dim RelPath As String = ""
                Dim DefaultPath As String = ""
                ' Only a named terminal has a project folder. Its Tml.txt must exist, because
                ' ReadAllText throws otherwise and the message is returned. A "RootURL=" line is
                ' appended when the text contains "RootURL" nowhere. An empty Name leaves RelPath
                ' as "".
                If Tdata.Name <> "" Then
                    RegKey = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO"
                    DefaultPath = My.Computer.Registry.GetValue(RegKey, "ProjectPath", Nothing)
                    RelPath = DefaultPath & "\" & Tdata.Name

                    Dim ConfigData As String
                    ConfigData = My.Computer.FileSystem.ReadAllText(RelPath & "\Tml.txt")
                    If InStr(ConfigData, "RootURL") = 0 Then
                        My.Computer.FileSystem.WriteAllText(RelPath & "\Tml.txt", "RootURL=" & Tdata.RootURL & vbNewLine, True)
                    End If
                End If
                RegKey = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO"
                FtpsDir = My.Computer.Registry.GetValue(RegKey, "FTPSDir", Nothing)

                Dim FtpSProcess As New Process
                FtpSProcess = System.Diagnostics.Process.Start(FtpsDir & "\DapFtpS.exe", Url & ",List," & RelPath & ",File," & Tdata.FtpType & "," & Tdata.CentralType)
                ' The loop polls every 500 ms and has no upper limit, so the call lasts as long as
                ' the helper runs.
                Do Until FtpSProcess.HasExited = True
                    Sleep(500)
                Loop

                ' The helper reports its result through this file. If the file is absent, the call
                ' counts as success. "OK" deletes the file, so the next call does not read this
                ' result again; any other text is logged and returned as is.
                RetVarFile = InstalledDir & "\DapFtpS_RetVar.log"
                If My.Computer.FileSystem.FileExists(RetVarFile) Then
                    ListDir = My.Computer.FileSystem.ReadAllText(InstalledDir & "\DapFtpS_RetVar.log")
                    If ListDir <> "OK" Then
                        WriteToLogFile(ErrorLogFile, "PublicDeclarations.ListDir: " & ListDir, True)
                        Progress.Dispose()
                        Exit Function
                    Else
                        My.Computer.FileSystem.DeleteFile(RetVarFile)
                    End If
                End If

                ' The listing comes only from the helper's output file, so a missing file is
                ' reported as an error instead of an empty listing.
                If My.Computer.FileSystem.FileExists(InstalledDir & "\DapFtpS.txt") Then
                    ServerResponse = My.Computer.FileSystem.ReadAllText(InstalledDir & "\DapFtpS.txt")
                Else
                    WriteToLogFile(ErrorLogFile, "PublicDeclarations.ListDir: " & InstalledDir & "\DapFtpS.txt not found", True)
                    ListDir = InstalledDir & "\DapFtpS.txt not found"
                    Progress.Dispose()
                    Exit Function
                End If
            End If
        Catch ex As Exception
            ' Any exception, such as a timeout, refused login or missing file, is logged and its
            ' message becomes the return value.
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.ListDir: " & ex.Message(), True)
            ListDir = ex.Message
        Finally
            ' Finally runs on the early Exit Function paths too, so the reader is closed whichever
            ' way the Try block ends.
            If Not (listStream Is Nothing) Then listStream.Close()
        End Try

        Progress.Dispose()
    End Function

    ''' <summary>
    ''' Sends PWD with the same flag mapping as ListDir, which only proves the server answers. The
    ''' response is closed unread and ServerResponse is never written, so callers get just "OK" or
    ''' the exception message. FtpType is not consulted, so the plain FtpWebRequest is used for
    ''' every terminal.
    ''' </summary>
    Function SetPwd(ByVal Url As String, ByVal Tdata As TerminalData, ByRef ServerResponse As String)
        Dim listStream As System.IO.StreamReader = Nothing
        SetPwd = "OK"
        Progress.Text = "Connecting to " & Tdata.IpAddress & " ..."
        Progress.Show()

        Try
            Dim listRequest As System.Net.FtpWebRequest
            listRequest = System.Net.WebRequest.Create(Url)
            listRequest.Method = System.Net.WebRequestMethods.Ftp.PrintWorkingDirectory
            If Tdata.KeepAlive = "1" Then
                listRequest.KeepAlive = True
            Else
                listRequest.KeepAlive = False
            End If
            listRequest.Proxy = Nothing
            If Tdata.ServerModeActive = "1" Then
                listRequest.UsePassive = False
            Else
                listRequest.UsePassive = True
            End If
            If Tdata.TransferASCIIDataFormat = "1" Then
                listRequest.UseBinary = False
            Else
                listRequest.UseBinary = True
            End If
            listRequest.Timeout = 3000

            Dim listResponse As System.Net.FtpWebResponse = listRequest.GetResponse()
            listResponse.Close()
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.SetPwd: " & ex.Message(), True)
            SetPwd = ex.Message
        End Try
        Progress.Dispose()
    End Function

    ''' <summary>
    ''' Returns "OK" or an error text. The file lands in TmpPath or DownloadPath for plain FTP; for
    ''' "1" and "2" the helper does the transfer.
    ''' </summary>
    Function Download(ByVal Url As String, ByVal Tdata As TerminalData)
        Dim AddrCmp() As String
        Dim sourceFileName As String
        Dim source As System.IO.Stream = Nothing
        Dim fileStream As System.IO.FileStream = Nothing
        Dim infile As System.IO.StreamReader = Nothing
        Dim PingResult As Object
        Dim NewProgStruct As StartProgram = EmptyProgStruct
        Dim Result As String = ""
        Download = "OK"

        Progress.Text = "Connecting to " & Tdata.IpAddress & " ..."
        Progress.Show()

        ' Two separate checks: PingTerminal's own return must be "OK", and its Result output must
        ' be "Success". A failed call and a silent terminal therefore give different messages.
        PingResult = PingTerminal(Tdata, Result)
        If PingResult <> "OK" Then
            Download = PingResult
            Progress.Dispose()
            Exit Function
        End If

        If Result <> "Success" Then
            Download = "No Connection to " & Tdata.Name & " (" & Tdata.IpAddress & ")"
            Progress.Dispose()
            Exit Function
        End If
        ' GetRegistryData fills NewProgStruct, starting from EmptyProgStruct, and any result other
        ' than "OK" aborts before connecting.
        PingResult = GetRegistryData(NewProgStruct)
        If PingResult <> "OK" Then
            Download = PingResult
            Progress.Dispose()
            Exit Function
        End If

        AddrCmp = Split(Url, "/")
        sourceFileName = AddrCmp(AddrCmp.Count - 1)
        ' Names containing "Up.dll" are kept out of the progress text, and the same test below
        ' keeps such status lines out of the log and the status bar.
        If InStr(sourceFileName, "Up.dll") = 0 Then
            Progress.Text = "Downloading " & sourceFileName & " ..."
        Else
            Progress.Text = "Downloading ..."
        End If
        Try

            If Tdata.FtpType = "0" Then
                Dim myWebRequest As System.Net.FtpWebRequest
                Dim myWebResponse As System.Net.FtpWebResponse
                myWebRequest = System.Net.FtpWebRequest.Create(Url)
                myWebRequest.Method = System.Net.WebRequestMethods.Ftp.DownloadFile
                ' Downloads wait up to 5000 ms for the server's reply, longer than the 3000 ms
                ' used for listing.
                myWebRequest.Timeout = 5000
                If Tdata.KeepAlive = "1" Then
                    myWebRequest.KeepAlive = True
                Else
                    myWebRequest.KeepAlive = False
                End If
                myWebRequest.Proxy = Nothing
                If Tdata.ServerModeActive = "1" Then
                    myWebRequest.UsePassive = False
                Else
                    myWebRequest.UsePassive = True
                End If
                If Tdata.TransferASCIIDataFormat = "1" Then
                    myWebRequest.UseBinary = False
                Else
                    myWebRequest.UseBinary = True
                End If
                myWebResponse = myWebRequest.GetResponse()
                source = myWebResponse.GetResponseStream()

                If InStr(myWebResponse.StatusDescription.Trim, "Up.dll") = 0 Then
                    WriteToLogFile(FTPCommunicationLogFile, myWebResponse.StatusDescription.Trim, True)
                    frmMain.ToolStripStatusLabel2.Text = myWebResponse.StatusDescription.Trim
                End If

                PingResult = SkipCharacter("", frmMain.ToolStripStatusLabel2.Text, True)

                Dim targetFile As String = System.IO.Path.GetFileName(Url)
                Dim TargetPathFile As String = ""
                If InStr(Url, ".zip") <> 0 Then
                    TargetPathFile = Tdata.TmpPath & "\" & targetFile
                Else
                    TargetPathFile = Tdata.DownloadPath & "\" & targetFile
                End If

                If TargetPathFile.Length = 0 Then
                    infile = New System.IO.StreamReader(source)
                Else
                    ' File.Create replaces any existing file of that name.
                    fileStream = System.IO.File.Create(TargetPathFile)
                    ' In VB an array declared with upper bound 1024 holds 1025 bytes, so each read
                    ' asks for up to 1025.
                    Dim buf(1024) As Byte ' read 1 kb chunks
                    While (True)
                        ' Read may return fewer bytes than asked, so only length bytes are
                        ' written. A return of 0 means the stream has ended.
                        Dim length As Integer = source.Read(buf, 0, buf.Length) ' read from the stream
                        If length = 0 Then
                            Exit While ' we reached the end of the stream, so exit the loop
                        End If
                        fileStream.Write(buf, 0, length) ' we read some bytes, so save them to disk
                    End While
                End If
            ElseIf Tdata.FtpType = "1" Or Tdata.FtpType = "2" Then
                Dim Path As String
                Dim RelPath As String
                Dim FtpsDir As String
                Dim RegKeyPath As String
                Dim RetVarFile As String

                RegKeyPath = ""
                RelPath = ""
                Path = ""
                If Tdata.Name <> "" Then
                    RegKeyPath = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO"
                    Path = My.Computer.Registry.GetValue(RegKeyPath, "ProjectPath", Nothing)
                    RelPath = Path & "\" & Tdata.Name

                    Dim ConfigData As String
                    ConfigData = My.Computer.FileSystem.ReadAllText(RelPath & "\Tml.txt")
                    If InStr(ConfigData, "RootURL") = 0 Then
                        My.Computer.FileSystem.WriteAllText(RelPath & "\Tml.txt", "RootURL=" & Tdata.RootURL & vbNewLine, True)
                    End If
                Else
                    ' With no terminal name, the literal RelayPath is passed as the project-folder
                    ' argument.
                    RelPath = "RelayPath"
                End If
                RegKeyPath = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO"
                FtpsDir = My.Computer.Registry.GetValue(RegKeyPath, "FTPSDir", Nothing)

                Dim FtpSProcess As New Process
                FtpSProcess = System.Diagnostics.Process.Start(FtpsDir & "\DapFtpS.exe", Url & ",Download," & RelPath & ",File," & Tdata.FtpType & "," & Tdata.CentralType)

                Do Until FtpSProcess.HasExited = True
                    Sleep(500)
                Loop

                Dim DirectoryInf As System.IO.DirectoryInfo
                Dim FileInf As System.IO.FileInfo()
                Dim FileInfo As System.IO.FileInfo
                ' After the helper exits, every file in TmpPath whose name contains "h.zip" is
                ' deleted, for example "patch.zip". This happens before the result file is read,
                ' so it runs whether or not the helper succeeded.
                DirectoryInf = New System.IO.DirectoryInfo(Tdata.TmpPath)
                FileInf = DirectoryInf.GetFiles()
                For Each FileInfo In FileInf
                    If InStr(FileInfo.Name, "h.zip") <> 0 Then
                        My.Computer.FileSystem.DeleteFile(Tdata.TmpPath & "\" & FileInfo.Name)
                    End If
                Next

                ' Same result-file rule as in ListDir: no file means "OK", "OK" deletes it, and
                ' anything else is logged and returned.
                RetVarFile = InstalledDir & "\DapFtpS_RetVar.log"
                If My.Computer.FileSystem.FileExists(RetVarFile) Then
                    Download = My.Computer.FileSystem.ReadAllText(InstalledDir & "\DapFtpS_RetVar.log")
                    If Download <> "OK" Then
                        WriteToLogFile(ErrorLogFile, "PublicDeclarations.Download: " & Download, True)
                        Progress.Dispose()
                        Exit Function
                    Else
                        My.Computer.FileSystem.DeleteFile(RetVarFile)
                    End If
                End If
            End If

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.Download: " & ex.Message(), True)
            Download = ex.Message
        Finally
            ' The reader wraps source, so closing it also closes source. Only when no reader
            ' exists is source closed directly.
            If Not (infile Is Nothing) Then
                infile.Close()
            Else
                If Not (source Is Nothing) Then source.Close()
            End If
            If Not (fileStream Is Nothing) Then fileStream.Close()
        End Try
        Progress.Dispose()
    End Function

    ''' <summary>
    ''' Sends the local file fileName to Url and returns "OK" or an error text, after the same ping
    ''' checks as Download.
    ''' </summary>
    Function Upload(ByVal Url As String, ByVal fileName As String, ByVal Tdata As TerminalData)
        Dim target As System.IO.Stream = Nothing
        Dim source As System.IO.FileStream = Nothing
        Dim PingResult As Object
        Dim Result As String
        Dim myWebResponse As System.Net.FtpWebResponse = Nothing
        Result = ""
        Upload = "OK"

        Progress.Text = "Connecting to " & Tdata.IpAddress & " ..."
        Progress.Show()

        ' Unlike Download, Upload does not call GetRegistryData before transferring.
        PingResult = PingTerminal(Tdata, Result)
        If PingResult <> "OK" Then
            Upload = PingResult
            Progress.Dispose()
            Exit Function
        End If

        If Result <> "Success" Then
            Upload = "No Ping Connection to " & Tdata.Name & " (" & Tdata.IpAddress & ")"
            Progress.Dispose()
            Exit Function
        End If

        If InStr(System.IO.Path.GetFileName(fileName), "Up.dll") = 0 Then
            Progress.Text = "Uploading " & System.IO.Path.GetFileName(fileName) & " ..."
        Else
            Progress.Text = "Uploading ..."
        End If

        Try
            If Tdata.FtpType = "0" Then

                ' No Timeout is set here, so the library default applies. The mode, format and
                ' keep-alive flags follow the same "1" mapping as the other functions.
                Dim myWebRequest As System.Net.FtpWebRequest = System.Net.FtpWebRequest.Create(Url)
                myWebRequest.Method = System.Net.WebRequestMethods.Ftp.UploadFile
                myWebRequest.Proxy = Nothing
                If Tdata.ServerModeActive = "1" Then
                    myWebRequest.UsePassive = False
                Else
                    myWebRequest.UsePassive = True
                End If
                If Tdata.TransferASCIIDataFormat = "1" Then
                    myWebRequest.UseBinary = False
                Else
                    myWebRequest.UseBinary = True
                End If
                If Tdata.KeepAlive = "1" Then
                    myWebRequest.KeepAlive = True
                Else
                    myWebRequest.KeepAlive = False
                End If

                ' The data connection is opened before the local file, so a missing local file
                ' still throws into the Catch with the request stream open; Finally closes it.
                target = myWebRequest.GetRequestStream()
                ' FileShare.ReadWrite lets the file be read while another process still has it
                ' open for writing.
                source = System.IO.File.Open(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite)


                Dim buf(1024) As Byte ' read 1 kb chunks
                While (True)
                    Dim length As Integer = source.Read(buf, 0, buf.Length) ' read from the stream
                    If length = 0 Then
                        Exit While ' we reached the end of the stream, so exit the loop
                    End If
                    target.Write(buf, 0, length)
                End While
                ' Closing the request stream finishes the upload. Only after that does GetResponse
                ' return the server's final status.
                target.Close()

                myWebResponse = myWebRequest.GetResponse()

                If InStr(myWebResponse.StatusDescription.Trim, "Up.dll") = 0 Then
                    WriteToLogFile(FTPCommunicationLogFile, myWebResponse.StatusDescription.Trim, True)
                    frmMain.ToolStripStatusLabel2.Text = myWebResponse.StatusDescription.Trim
                End If
            ElseIf Tdata.FtpType = "1" Or Tdata.FtpType = "2" Then
                Dim Path As String
                Dim DefaultPath As String
                Dim RelPath As String
                Dim FtpsDir As String
                Dim RegKeyPath As String
                Dim RetVarFile As String

                RegKeyPath = ""
                RelPath = ""
                DefaultPath = ""
                Path = ""
                If Tdata.Name <> "" Then
                    RegKeyPath = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO"
                    DefaultPath = My.Computer.Registry.GetValue(RegKeyPath, "ProjectPath", Nothing)
                    RelPath = DefaultPath & "\" & Tdata.Name

                    Dim ConfigData As String
                    ConfigData = My.Computer.FileSystem.ReadAllText(RelPath & "\Tml.txt")
                    If InStr(ConfigData, "RootURL") = 0 Then
                        My.Computer.FileSystem.WriteAllText(RelPath & "\Tml.txt", "RootURL=" & Tdata.RootURL & vbNewLine, True)
                    End If
                End If
                RegKeyPath = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO"
                FtpsDir = My.Computer.Registry.GetValue(RegKeyPath, "FTPSDir", Nothing)

                Dim FtpSProcess As New Process
                ' For uploads, the local path takes the place of the word File among the helper's
                ' arguments.
                FtpSProcess = System.Diagnostics.Process.Start(FtpsDir & "\DapFtpS.exe", Url & ",Upload," & RelPath & "," & fileName & "," & Tdata.FtpType & "," & Tdata.CentralType)
                Do Until FtpSProcess.HasExited = True
                    Sleep(500)
                Loop

                RetVarFile = InstalledDir & "\DapFtpS_RetVar.log"
                If My.Computer.FileSystem.FileExists(RetVarFile) Then
                    ' PingResult is reused to hold the helper's result text, which is returned
                    ' when it is not "OK".
                    PingResult = My.Computer.FileSystem.ReadAllText(InstalledDir & "\DapFtpS_RetVar.log")
                    If PingResult <> "OK" Then
                        WriteToLogFile(ErrorLogFile, "PublicDeclarations.Upload: " & PingResult, True)
                        Progress.Dispose()
                        Upload = PingResult
                        Exit Function
                    Else
                        My.Computer.FileSystem.DeleteFile(RetVarFile)
                    End If
                End If
            End If
            ' After either branch, the status label text is passed to SkipCharacter. Its result
            ' lands in PingResult and does not change the return value.
            PingResult = SkipCharacter("", frmMain.ToolStripStatusLabel2.Text, True)

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.Upload: " & ex.Message(), True)
            Upload = ex.Message
        Finally
            ' Finally closes the response, the local file and the request stream. These also
            ' release resources when an exception struck partway through the transfer.
            If Not (myWebResponse Is Nothing) Then
                myWebResponse.Close()
            End If
            If Not (source Is Nothing) Then
                source.Close()
            End If
            If Not (target Is Nothing) Then
                target.Close()
            End If
        End Try
        Progress.Dispose()
    End Function

End Module
