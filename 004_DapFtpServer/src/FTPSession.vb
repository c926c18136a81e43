Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.Text
Imports System.IO


''' <summary>
''' Serves one FTP control connection: it reads command text from clientSocket, dispatches it in
''' FTPCommand, and moves listings and file bytes over dataSocket. That data socket is either
''' accepted on a per-PASV listener or opened outward to the client after PORT. One instance runs
''' the accept loop in ReceiveMessageThread and creates a fresh FTPSession per client, so the fields
''' below are per-connection state. Each handler that FTPCommand passes a path to calls IsInsideRoot
''' before acting on disk.
''' </summary>
Public Class FTPSession
    Private MessageTcpListener As TcpListener
    Private DataTcpListener As TcpListener
    Private clientSocket As Socket
    Private dataSocket As Socket
    ''' <summary>
    ''' Starting root before login. PASS replaces it with a drive-less path ending in a backslash,
    ''' and resetDefault copies it into currentPath.
    ''' </summary>
    Dim rootPath As String = "\LORBEZO"
    ''' <summary>
    ''' Backslash form of the working folder. Client names are appended to it directly (currentPath
    ''' &amp; name), so after PASS it is expected to end with "\".
    ''' </summary>
    Dim currentPath As String = rootPath
    ''' <summary>
    ''' Slash form of currentPath that PWD and the CWD replies show; ChangeDirectory keeps it in
    ''' step with currentPath.
    ''' </summary>
    Dim currentPathStr As String = rootPath.Replace("\", "/")
    Dim loginName As String = Nothing
    Dim loginPassword As String = Nothing
    ''' <summary>
    ''' Defaults to 1 and is passed ByRef to CheckLogin at PASS. STOR, DELE and file renames need at
    ''' least 2; MKD, RMD and directory renames need at least 3.
    ''' </summary>
    Dim PermissionLevel As Integer = 1
    Dim UserPath As String = ""
    ''' <summary>
    ''' Set by TYPE. Only the wording of the 150 replies in listDirectory reads it; Download and
    ''' Upload copy raw bytes either way.
    ''' </summary>
    Dim blnBinary As Boolean
    Dim clientIP As String = Nothing
    ''' <summary>
    ''' Port from the last PORT command. Active-mode transfers connect to the control connection's
    ''' remote address on this port, not to clientIP.
    ''' </summary>
    Dim dataPortActive As Integer
    Dim dataPortPassive As Integer
    ''' <summary>
    ''' "Active" after PORT, "Passive" after PASV. It decides whether a transfer opens a new
    ''' outbound dataSocket or uses the one EstablishDataConnection accepted.
    ''' </summary>
    Dim ServerMode As String = "Passive"

    Public Sub New(ByVal MessageTcpListener As TcpListener)
        Me.MessageTcpListener = MessageTcpListener
    End Sub

    ''' <summary>
    ''' Returns the working folder to the current rootPath. It must run after PASS changes rootPath,
    ''' or currentPath would still point under the old root.
    ''' </summary>
    Public Sub resetDefault()
        currentPath = rootPath
        currentPathStr = rootPath.Replace("\", "/")
    End Sub

    ''' <summary>
    ''' Accept loop for the listening instance; it never returns. Each accepted socket is handed to
    ''' a new FTPSession on its own thread, so this instance's clientSocket only briefly holds the
    ''' latest connection.
    ''' </summary>
    Public Sub ReceiveMessageThread()
        While True
            Try
                ' delete old log file if large than 100KB
                Try
                    ' The error log is checked before every accept. Once it passes 100000 bytes it
                    ' is deleted, so it grows again from empty on the next write.
                    If My.Computer.FileSystem.FileExists(ErrorLogFile) = True Then
                        If My.Computer.FileSystem.GetFileInfo(ErrorLogFile).Length > 100000 Then
                            My.Computer.FileSystem.DeleteFile(ErrorLogFile)
                            CreateListViewMessage("File deleted: " & ErrorLogFile)
                        End If
                    End If
                Catch ex As Exception
                    WriteToLogFile(ErrorLogFile, ex.Message.ToString, True)
                End Try

                ' Create client socket
                clientSocket = MessageTcpListener.AcceptSocket()
                ' Get the IP address of client
                Dim remoteEndPoint As IPEndPoint = clientSocket.RemoteEndPoint
                CreateListViewMessage("Client: " & remoteEndPoint.Address.ToString & ":" & remoteEndPoint.Port.ToString())
                ClientIPAdress = remoteEndPoint.Address.ToString
                ' Create client processing thread, with a session of its own
                Dim session As New FTPSession(MessageTcpListener) With {.clientSocket = clientSocket}
                Dim thdCreateClient As New Thread(AddressOf session.ReceiveMessage)
                ' Start a thread
                thdCreateClient.Start()
            Catch ex As Exception
                ' If AcceptSocket itself threw, clientSocket still holds the previous connection,
                ' which was already handed to another session.
                If clientSocket.Connected = True Then
                    clientSocket.Close()
                End If
            End Try
        End While
    End Sub

    ''' <summary>
    ''' Per-client command loop. It sends the greeting, then treats each Receive as exactly one
    ''' command until the text starts with "quit", the peer closes, or an error forces "quit". After
    ''' that it closes the control socket.
    ''' </summary>
    Protected Sub ReceiveMessage()
        Dim nRet As Integer
        Dim strMessage As String
        Dim strLen As Integer = 128
        ' Make recieve byte array
        Dim ByteArray(strLen) As Byte
        ' Make a receiving operation
        strMessage = Nothing

        Dim strSend As String = "220 Welcome to DAP 640 FTP Server."
        SendMessage(strSend)

        strMessage = ""
        ' The test uses the text just received, so FTPCommand has already sent the 221 reply for
        ' QUIT before the loop ends.
        Do While Not strMessage.ToLower.StartsWith("quit")
            Try
                nRet = clientSocket.Receive(ByteArray)
                ' Nothing received: the client has closed the connection.
                If nRet = 0 Then Exit Do
                strMessage = Encoding.UTF8.GetString(ByteArray, 0, nRet)
                ' For PASS only the first whitespace-separated token is echoed. "PASS secret"
                ' shows as "PASS *****", so the password never reaches the message display.
                If strMessage.ToLower.StartsWith("pass") Then
                    Dim split1() As String = strMessage.Split()
                    CreateListViewMessage("Receive: " & split1(0) + " *****")
                Else
                    CreateListViewMessage("Receive: " & strMessage)
                End If
                FTPCommand(strMessage)
            Catch ex As Exception
                WriteToLogFile(ErrorLogFile, "Exception: " & ex.StackTrace.ToString, True)
                ' Forces the loop condition to end the session on any receive or dispatch error.
                strMessage = "quit"
            End Try
        Loop
        Try
            If clientSocket.Connected = True Then
                clientSocket.Close()
            End If
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, ex.StackTrace.ToString, True)
        End Try

    End Sub

    ''' <summary>
    ''' Control-channel reply writer. It appends CRLF to each reply as FTP requires, e.g. "200 OK."
    ''' goes out as "200 OK.\r\n". A send failure is swallowed, so callers carry on as if the reply
    ''' went out.
    ''' </summary>
    Public Sub SendMessage(ByVal Msg As String)
        Try
            Dim thdSender As Thread
            thdSender = Thread.CurrentThread
            Dim Bytes As Byte()


            ' Convert to byte array
            Bytes = Encoding.UTF8.GetBytes(Msg & vbCrLf)

            ' The lock object is the calling thread, which no other session's thread shares.
            SyncLock (thdSender)
                clientSocket.Send(Bytes, 0, Bytes.Length, SocketFlags.None)
            End SyncLock
            CreateListViewMessage("Send: " & Msg)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sends a listing already built by listDirectory over the data connection, then closes that
    ''' connection and replies 226. Closing marks end-of-data for the client, so each PASV or PORT
    ''' serves one transfer.
    ''' </summary>
    Public Sub SendDirectoryList(ByVal Msg As String)
        Dim RemoteEndpoint As IPEndPoint = clientSocket.RemoteEndPoint
        Dim clientAddress As IPAddress = RemoteEndpoint.Address
        Dim dataRemoteEndpoint As New IPEndPoint(clientAddress, dataPortActive)
        Try
            Dim thdSender As Thread
            thdSender = Thread.CurrentThread
            Dim Bytes As Byte()


            ' Convert to byte array
            Bytes = Encoding.UTF8.GetBytes(Msg)
            'Connect to other endpoint
            If ServerMode = "Active" Then
                dataSocket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
                dataSocket.Connect(dataRemoteEndpoint)
            End If

            SyncLock (thdSender)
                dataSocket.Send(Bytes, 0, Bytes.Length, SocketFlags.None)
                dataSocket.Close()
            End SyncLock
            SendMessage("226 Transfer complete.")
        Catch ex As Exception
            dataSocket.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Command dispatcher. It splits the line on single spaces, lowercases the first word, and runs
    ''' the matching branch. Branches that take a path rejoin words 2..n with single spaces, so "CWD
    ''' My Docs" gives "My Docs". An argument-taking command sent with no argument throws
    ''' IndexOutOfRange on wholeCmd(1). The outer Catch then logs it with no reply, except USER,
    ''' TYPE, MODE and STRU, which catch it themselves.
    ''' </summary>
    Private Sub FTPCommand(ByVal cmd As String)
        ' A Static local in an instance method is kept per session. It holds the full path from
        ' the last RNFR, which RNTO renames.
        Static RNFRFileFolder As String
        Dim command As String = Nothing
        Dim wholeCmd() As String
        Dim Ret As String
        Dim rmtIPaddress As String
        Dim param As String = ""
        Dim IsDirectory As Boolean
        Ret = ""
        rmtIPaddress = ""
        Try
            ' A Nothing command becomes "", which Split turns into one empty word and reaches the
            ' 550 branch near the end.
            If cmd = Nothing Then
                cmd = ""
            End If
            wholeCmd = cmd.Trim.Split(" ")
            command = wholeCmd(0).ToLower.Trim
            If command.Equals("user") Then
                Try
                    loginName = wholeCmd(1).Trim
                    SendMessage("331 Password required for " & loginName & ".")
                Catch ex As Exception
                    SendMessage("500 User syntax.")

                End Try

            ElseIf command.Equals("pass") Then
                loginPassword = wholeCmd(1).Trim

                ' CheckLogin receives PermissionLevel and UserPath ByRef along with the result
                ' string; only Ret = "OK" picks the 230 reply.
                CheckLogin(loginName, loginPassword, Ret, PermissionLevel, UserPath)

                If Ret = "OK" Then
                    SendMessage("230 User " & loginName & " logged in.")
                Else
                    SendMessage("530 Login incorrect.")
                End If

                Dim As_str() As String
                ' The root is recomputed after every PASS, whichever reply was sent. It comes from
                ' UserPath when CheckLogin set one, otherwise from InstalledDir.
                If UserPath <> "" Then
                    As_str = UserPath.Split(":")
                Else
                    As_str = InstalledDir.Split(":")
                End If

                rootPath = As_str(As_str.Length - 1).TrimEnd("\"c) & "\"
                CreateListViewMessage("Authorisation: " & PermissionLevel.ToString)
                CreateListViewMessage("Root Path: " & rootPath)
                resetDefault()

            ElseIf command.Equals("quit") Then
                SendMessage("221 Service closing control connection. Goodbye.")
                resetDefault()

            ElseIf command.Equals("port") Then
                ServerMode = "Active"
                Try
                    ' PORT Command implementation
                    ' Determine end point 
                    ' The command syntax is:
                    ' PORT X,X,X,X,p1,p2
                    '    Where X,X,X,X is the IP address
                    '    and the port address is p1 * 256 + p2
                    Dim params() As String
                    params = wholeCmd(1).Trim.Split(",")
                    clientIP = params(0) & "." & params(1) & "." &
                               params(2) & "." & params(3)
                    dataPortActive = (Int32.Parse(params(4)) * 256) + Int32.Parse(params(5))
                    SendMessage("200 PORT command successful.")
                Catch ex As Exception
                    SendMessage("500 PORT number syntax.")
                End Try

            ElseIf command.Equals("pasv") Then
                ServerMode = "Passive"
                ' PASV Command implementation
                Dim remoteEndpoint As IPEndPoint = clientSocket.RemoteEndPoint
                ' Get the IP address of client
                rmtIPaddress = remoteEndpoint.Address.ToString

                ' Find the local IP
                If rmtIPaddress <> "127.0.0.1" Then
                    Dim RetMsg As String = ""
                    Dim tempRet As Object = GetLocalHost(RetMsg, rmtIPaddress)
                    If tempRet <> "OK" Then
                        WriteToLogFile(ErrorLogFile, tempRet, True)
                    End If
                End If
                ' Server's only IP
                Dim ipParts() As String
                ' The reply below needs exactly four parts, so the address must be dotted IPv4 by
                ' this point.
                ipParts = Split(rmtIPaddress, ".")

                ' Choose a port address in the
                ' upper 49152 to 65535 range
                Randomize()
                Dim hPort As Integer
                Dim p2 As Integer
                Dim p1 As Integer
                ' Rnd returns a value in [0, 1), so hPort lies in 49152..65535. For hPort = 50000:
                ' p1 = Int(50000 / 256) = 195 and p2 = 50000 Mod 256 = 80, and the client rebuilds
                ' 195 * 256 + 80 = 50000.
                hPort = Int(16384 * Rnd() + 49152)
                p1 = Int(hPort / 256)
                p2 = hPort Mod 256
                dataPortPassive = hPort
                ' Begin list on this port number
                DataTcpListener = New TcpListener(IPAddress.Any, dataPortPassive)
                DataTcpListener.Start()
                SendMessage("227 Entering Passive Mode (" & ipParts(0) & "," & ipParts(1) & "," & ipParts(2) & "," & ipParts(3) & "," & p1 & "," & p2 & ").")
                CreateListViewMessage("Server Data Port: " & dataPortPassive)
                ' Blocks this session's command thread until the client connects to the advertised
                ' port. The following LIST, RETR or STOR then finds dataSocket ready.
                EstablishDataConnection()

            ElseIf command.Equals("list") Then
                If wholeCmd.Length = 1 Then
                    param = ""
                ElseIf wholeCmd.Length = 2 Then
                    param = wholeCmd(1).Trim
                ElseIf wholeCmd.Length > 2 Then
                    param = wholeCmd(1).Trim
                    For i As Integer = 2 To wholeCmd.Length - 1
                        param = param & " " & wholeCmd(i).Trim
                    Next
                End If
                listDirectory(param, True)

            ElseIf command.Equals("stor") Then
                ' Allow upload for supervisor only
                If PermissionLevel < 2 Then
                    SendMessage("550 Access is denied.")
                    Exit Sub
                End If

                If wholeCmd.Length > 2 Then
                    param = wholeCmd(1).Trim
                    For i As Integer = 2 To wholeCmd.Length - 1
                        param = param & " " & wholeCmd(i).Trim
                    Next
                Else
                    param = wholeCmd(1).Trim
                End If
                Upload(param)

            ElseIf command.Equals("retr") Then
                If wholeCmd.Length > 2 Then
                    param = wholeCmd(1).Trim
                    For i As Integer = 2 To wholeCmd.Length - 1
                        param = param & " " & wholeCmd(i).Trim
                    Next
                Else
                    param = wholeCmd(1).Trim
                End If
                ' RETR passes currentPath plus the name, while STOR passes the bare name and lets
                ' Upload prefix currentPath.
                Download(currentPath & param)

            ElseIf command.Equals("nlst") Then
                If wholeCmd.Length = 1 Then
                    param = ""
                ElseIf wholeCmd.Length = 2 Then
                    param = wholeCmd(1).Trim
                ElseIf wholeCmd.Length > 2 Then
                    param = wholeCmd(1).Trim
                    For i As Integer = 2 To wholeCmd.Length - 1
                        param = param & " " & wholeCmd(i).Trim
                    Next
                End If
                listDirectory(param, False)

            ElseIf command.Equals("cdup") Then
                ' CDUP reuses the ".." branch of ChangeDirectory, which stops at rootPath.
                ChangeDirectory("..")

            ElseIf command.Equals("cwd") Then
                If wholeCmd.Length > 2 Then
                    param = wholeCmd(1).Trim
                    For i As Integer = 2 To wholeCmd.Length - 1
                        param = param & " " & wholeCmd(i).Trim
                    Next
                Else
                    param = wholeCmd(1).Trim
                End If
                ChangeDirectory(param)

            ElseIf command.Equals("pwd") Then
                SendMessage("257 " & Chr(34) & currentPathStr & Chr(34) & " is current directory.")

            ElseIf command.Equals("mkd") Then
                ' Allow making directories for admin only
                If PermissionLevel < 3 Then
                    SendMessage("550 Access is denied.")
                    Exit Sub
                End If

                If wholeCmd.Length > 2 Then
                    param = wholeCmd(1).Trim
                    For i As Integer = 2 To wholeCmd.Length - 1
                        param = param & " " & wholeCmd(i).Trim
                    Next
                Else
                    param = wholeCmd(1).Trim
                End If
                makeDirectory(param)

            ElseIf command.Equals("rmd") Then
                ' Allow removing directories for admin only
                If PermissionLevel < 3 Then
                    SendMessage("550 Access is denied.")
                    Exit Sub
                End If

                If wholeCmd.Length > 2 Then
                    param = wholeCmd(1).Trim
                    For i As Integer = 2 To wholeCmd.Length - 1
                        param = param & " " & wholeCmd(i).Trim
                    Next
                Else
                    param = wholeCmd(1).Trim
                End If
                removeDirectory(param)

            ElseIf command.Equals("rnfr") Then
                If wholeCmd.Length > 2 Then
                    param = wholeCmd(1).Trim
                    For i As Integer = 2 To wholeCmd.Length - 1
                        param = param & " " & wholeCmd(i).Trim
                    Next
                Else
                    param = wholeCmd(1).Trim
                End If
                ' The source is resolved against the working folder before the permission and
                ' existence checks, which pick between file and directory rules.
                param = currentPath & param
                ' Check permission to rename
                GetFileAttributes(param, IsDirectory)
                If IsDirectory = True Then
                    ' Check permission to rename directory
                    If PermissionLevel < 3 Then
                        SendMessage("550 Access is denied.")
                    ElseIf My.Computer.FileSystem.DirectoryExists(param) = True Then
                        SendMessage("350 Directory exists, ready for destination name.")
                    Else
                        SendMessage("550 Directory does not exist.")
                    End If
                Else
                    ' Check permission to rename file
                    If PermissionLevel < 2 Then
                        SendMessage("550 Access is denied.")
                    ElseIf My.Computer.FileSystem.FileExists(param) = True Then
                        SendMessage("350 File exists, ready for destination name.")
                    Else
                        SendMessage("550 File does not exist.")
                    End If
                End If
                'End checking permission
                RNFRFileFolder = param
            ElseIf command.Equals("rnto") Then
                If wholeCmd.Length > 2 Then
                    param = wholeCmd(1).Trim
                    For i As Integer = 2 To wholeCmd.Length - 1
                        param = param & " " & wholeCmd(i).Trim
                    Next
                Else
                    param = wholeCmd(1).Trim
                End If
                ' Only the last name component of the target is kept. "RNTO /sub/new.txt" renames
                ' to "new.txt" inside the source's own folder.
                RenameFileFolder(RNFRFileFolder, Path.GetFileName(param))

            ElseIf command.Equals("dele") Then
                ' Allow delete file for supervisor only
                If PermissionLevel < 2 Then
                    SendMessage("550 Access is denied.")
                    Exit Sub
                End If

                If wholeCmd.Length > 2 Then
                    param = wholeCmd(1).Trim
                    For i As Integer = 2 To wholeCmd.Length - 1
                        param = param & " " & wholeCmd(i).Trim
                    Next
                Else
                    param = wholeCmd(1).Trim
                End If
                removeFile(param)

            ElseIf command.Equals("noop") Then
                SendMessage("200 OK.")

            ElseIf command.Equals("opts") Then
                ' Replies OK to every OPTS without reading its arguments.
                SendMessage("200 UTF8 ON OK.")

            ElseIf command.Equals("syst") Then
                SendMessage("215 DAP 640 FTP Server.")

            ElseIf command.Equals("help") Then
                Dim helpMsg As String = "214-The following commands are recognized" & _
                                        "(* ==>'s unimplemented).... " & vbCrLf & _
                                        "214 HELP command successful."
                SendMessage(helpMsg)

            ElseIf command.Equals("type") Then
                Try
                    param = wholeCmd(1).Trim
                    ' Looks for the letter anywhere in the argument and tests "i" first. "I", "L 8
                    ' i" and "a i" all select binary; "A N" selects ASCII.
                    If param.ToLower.IndexOf("i") <> -1 Then
                        blnBinary = True
                        SendMessage("200 TYPE set to I.")
                    ElseIf param.ToLower.IndexOf("a") <> -1 Then
                        blnBinary = False
                        SendMessage("200 TYPE set to A.")
                    Else
                        SendMessage("500 TYPE " & param & " syntax.")
                    End If
                Catch ex As Exception
                    SendMessage("500 TYPE syntax.")
                End Try

            ElseIf command.Equals("mode") Then
                Try
                    param = wholeCmd(1).Trim
                    If param.ToLower.Equals("s") Then
                        SendMessage("200 MODE S.")
                    Else
                        SendMessage("500 MODE " & param & " syntax.")
                    End If
                Catch ex As Exception
                    SendMessage("500 MODE syntax.")
                End Try

            ElseIf command.Equals("stru") Then
                Try
                    ' File Structure Command
                    ' STRU F (File)
                    ' STRU R (Record)
                    ' STRU P (Page)
                    param = wholeCmd(1).Trim
                    If param.ToLower.Equals("f") Then
                        SendMessage("200 STRU F.")
                    Else
                        SendMessage("501 STRU " & param & " not found.")
                    End If
                Catch ex As Exception
                    SendMessage("500 STRU syntax.")
                End Try

            ElseIf command.Equals("") Then
                ' anonymous user did not login, default loginName = Nothing
                SendMessage("550 Access is denied.")

            Else
                SendMessage("502 " & command & " not implemented. Invalid command.")

            End If

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, ex.StackTrace.ToString, True)
            ' In passive mode a failed command stops the PASV listener so the port is not left
            ' open. DataTcpListener is Nothing until the first PASV.
            If ServerMode = "Passive" And DataTcpListener IsNot Nothing Then
                DataTcpListener.Stop()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Earlier CWD variant with different rules. A bare "\" keeps the current folder, and the
    ''' displayed path is "/" at the root with any trailing slash removed.
    ''' </summary>
    Private Sub changeDirectory_old(ByVal ftpPath As String)
        Dim tmpPath As String = ""
        Try
            ftpPath = ftpPath.Replace("/", "\")
            ' "." jumps to the root, not the current folder.
            If ftpPath = "." Then
                tmpPath = rootPath
            ElseIf ftpPath.StartsWith("..") Then
                If currentPath = rootPath Then
                    tmpPath = rootPath
                Else
                    If currentPath.EndsWith("\") = True Then
                        tmpPath = currentPath.Substring(0, currentPath.Length - 1)
                        tmpPath = tmpPath.Substring(0, tmpPath.LastIndexOf("\") + 1)
                    Else
                        tmpPath = currentPath.Substring(0, currentPath.LastIndexOf("\") + 1)
                    End If
                End If
            ElseIf ftpPath.StartsWith("\") Then
                If ftpPath.Length > 1 Then
                    tmpPath = ftpPath
                Else
                    tmpPath = currentPath
                End If
            Else
                tmpPath = currentPath & ftpPath
            End If

            If tmpPath.EndsWith("\") = False Then
                tmpPath = tmpPath & "\"
            End If
            If tmpPath.StartsWith("\\") Then
                tmpPath = tmpPath.Replace("\\", "\")
            End If

            Dim strName As String = Path.GetFileName(tmpPath)
            If strName <> "" Then
                SendMessage("550 " & ftpPath & " is not a directory.")
                Exit Sub
            End If

            Dim di As New DirectoryInfo(tmpPath)
            If di.Attributes = FileAttributes.ReadOnly Then
                SendMessage("550 " & ftpPath & ": Access is denied.")
                Exit Sub
            End If

            If Directory.Exists(tmpPath) Then
                Directory.SetCurrentDirectory(tmpPath)
                currentPath = tmpPath
                If currentPath = rootPath Then
                    currentPathStr = "/"
                Else
                    currentPathStr = currentPath
                End If
                currentPathStr = currentPathStr.Replace("\", "/")
                ' "/ftp/sub/" becomes "/ftp/sub", but a lone "/" is kept.
                If currentPathStr.EndsWith("/") And (currentPathStr.Length > 1) Then
                    currentPathStr = currentPathStr.Substring(0, currentPathStr.Length - 1)
                End If
                SendMessage("250 CWD command successful. " & currentPathStr)
            Else
                ' When the target folder is missing, this variant still replies 250, echoing the
                ' requested path, and leaves currentPath unchanged.
                SendMessage("250 CWD command successful. " & ftpPath.Replace("\", "/"))
            End If

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, "500 " & ex.StackTrace.ToString, True)
            SendMessage("500 " & ex.StackTrace.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' CWD handler. It maps the client path to a backslash path, normalises it to end in "\", and
    ''' checks it against rootPath. Only a folder that exists becomes currentPath and the process's
    ''' current directory. The return value is always "OK"; the outcome reaches the client only
    ''' through the reply sent here.
    ''' </summary>
    Private Function ChangeDirectory(ByVal ftpPath As String)
        Dim tmpPath As String = ""
        ChangeDirectory = "OK"
        Try
            ftpPath = ftpPath.Replace("/", "\")
            If ftpPath = "." Then
                tmpPath = rootPath
            ElseIf ftpPath.StartsWith("..") Then
                If currentPath = rootPath Then
                    tmpPath = rootPath
                Else
                    If currentPath.EndsWith("\") = True Then
                        tmpPath = currentPath.Substring(0, currentPath.Length - 1)
                        tmpPath = tmpPath.Substring(0, tmpPath.LastIndexOf("\") + 1)
                    Else
                        tmpPath = currentPath.Substring(0, currentPath.LastIndexOf("\") + 1)
                    End If
                End If
            ElseIf ftpPath.StartsWith("\") Then   ' a path from the root; "a\b" is below the current folder
                tmpPath = ftpPath
            Else
                tmpPath = currentPath & ftpPath
            End If

            If tmpPath.EndsWith("\") = False Then
                tmpPath = tmpPath & "\"
            End If
            ' Replace works on the whole string, so a leading "\\" and any later doubled
            ' separators collapse to single backslashes.
            If tmpPath.StartsWith("\\") Then
                tmpPath = tmpPath.Replace("\\", "\")
            End If

            Dim strName As String = Path.GetFileName(tmpPath)
            If strName <> "" Then
                SendMessage("550 " & ftpPath & " is not a directory.")
                Exit Function
            End If

            ' A path from the drive root, such as "\Windows\", or one that climbs out with ".."
            ' fails here because IsInsideRoot compares full paths.
            If Not IsInsideRoot(tmpPath) Then
                SendMessage("550 " & ftpPath & ": Access is denied.")
                Exit Function
            End If

            Dim di As New DirectoryInfo(tmpPath)
            If di.Attributes = FileAttributes.ReadOnly Then
                SendMessage("550 " & ftpPath & ": Access is denied.")
                Exit Function
            End If

            If Directory.Exists(tmpPath) Then
                ' Also changes the process-wide current directory, which every session shares.
                Directory.SetCurrentDirectory(tmpPath)
                currentPath = tmpPath
                currentPathStr = currentPath.Replace("\", "/")
                SendMessage("250 CWD command successful. " & currentPathStr)
            Else

                SendMessage("550 " & ftpPath & " is not a subdirectory of " & currentPathStr & ".")

            End If

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, "500 " & ex.StackTrace.ToString, True)
            SendMessage("500 " & ex.StackTrace.ToString)
        End Try

        Return ChangeDirectory
    End Function
    ' Make Directory
    Private Sub makeDirectory(ByVal ftpPath As String)
        Dim tmpPath As String = ""
        Try
            ' Only one leading backslash is removed, so "\new" and "new" both create below the
            ' working folder. A "/" prefix is not removed here.
            If ftpPath.StartsWith("\") Then
                ftpPath = ftpPath.Substring(1)
            End If

            tmpPath = currentPath & ftpPath
            If tmpPath.EndsWith("\") = False Then
                tmpPath = tmpPath & "\"

            End If
            If Not IsInsideRoot(tmpPath) Then
                SendMessage("550 " & ftpPath & ": Access is denied.")
                Exit Sub
            End If
            CreateListViewMessage("New Path: " + tmpPath)
            Dim di As New DirectoryInfo(currentPath)
            If di.Attributes = FileAttributes.ReadOnly Then
                SendMessage("550 " & ftpPath & ": Access is denied.")
                Exit Sub
            End If

            If Directory.Exists(tmpPath) Then
                SendMessage("550 " & ftpPath & ": Cannot create a file/path when that file/path already exists.")
                Exit Sub
            End If
            ' CreateDirectory also creates missing intermediate folders, so "MKD a\b" can create
            ' both a and b.
            Directory.CreateDirectory(tmpPath)
            SendMessage("257 " & Chr(34) & ftpPath & Chr(34) & " directory created.")
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, "500 " & ex.StackTrace.ToString, True)
            SendMessage("500 " & ex.StackTrace.ToString)
        End Try
    End Sub

    ' Remove Directory
    Private Sub removeDirectory(ByVal ftpPath As String)
        Dim tmpPath As String = ""
        Try
            If ftpPath.StartsWith("\") Then
                ftpPath = ftpPath.Substring(1)
            End If

            tmpPath = currentPath & ftpPath
            If tmpPath.EndsWith("\") = False Then
                tmpPath = tmpPath & "\"
            End If
            If Not IsInsideRoot(tmpPath) Then
                SendMessage("550 " & ftpPath & ": Access is denied.")
                Exit Sub
            End If
            CreateListViewMessage("Delete Path: " & tmpPath)
            If Directory.Exists(tmpPath) Then
                ' The ReadOnly test is made on the working folder, not on the folder being
                ' removed.
                Dim di As New DirectoryInfo(currentPath)
                If di.Attributes = FileAttributes.ReadOnly Then
                    SendMessage("550 " & ftpPath & ": Access is denied.")
                    Exit Sub
                End If

                Dim aryFiles() As String = Directory.GetFiles(tmpPath)
                Dim aryDirs() As String = Directory.GetDirectories(tmpPath)
                If (aryFiles.Length = 0) And (aryDirs.Length = 0) Then
                    Directory.Delete(tmpPath)
                    SendMessage("250 RMD command successful.")
                Else
                    SendMessage("550 " & ftpPath & ": The directory is not empty.")
                End If
            Else

                SendMessage("550 " & ftpPath & " is not existed.")
            End If

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, "500 " & ex.StackTrace.ToString, True)
            SendMessage("500 " & ex.StackTrace.ToString)
        End Try
    End Sub

    ' Remove File
    Private Sub removeFile(ByVal ftpFile As String)
        Dim tmpFile As String = ""
        Try
            If ftpFile.StartsWith("\") Then
                ftpFile = ftpFile.Substring(1)
            End If

            tmpFile = currentPath & ftpFile
            If Not IsInsideRoot(tmpFile) Then
                SendMessage("550 " & ftpFile & ": Access is denied.")
                Exit Sub
            End If
            CreateListViewMessage("Delete File: " & tmpFile)
            If File.Exists(tmpFile) Then
                Dim fi As New FileInfo(tmpFile)
                If fi.Attributes = FileAttributes.ReadOnly Then
                    SendMessage("550 " & ftpFile & ": Access is denied.")
                    Exit Sub
                End If

                File.Delete(tmpFile)
                SendMessage("250 DELE command successful.")
            Else

                SendMessage("550 " & ftpFile & ": The system cannot find the file specified.")
            End If

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, "500 " & ex.StackTrace.ToString, True)
            SendMessage("500 " & ex.StackTrace.ToString)
        End Try
    End Sub

    ' List Directory
    Private Sub listDirectory(ByVal strList As String, ByVal showDetail As Boolean)
        Dim listStr As String = ""
        Dim fileList As String = ""
        Try
            ' The argument is appended to currentPath as given, so "LIST sub" lists
            ' "<currentPath>sub". A path starting with "/" is not translated.
            If strList = "" Then
                listStr = currentPath
            Else
                listStr = currentPath & strList
            End If

            If Not IsInsideRoot(listStr) Then
                SendMessage("550 " & listStr & " is not a valid file or directory.")
                Exit Sub
            End If

            ' Only folders can be listed. Naming a file, a common LIST form, gets the 550 reply
            ' below.
            If Directory.Exists(listStr) Then
                If blnBinary Then
                    If showDetail Then
                        SendMessage("150 Opening Binary mode data connection /bin/ls.")
                    Else
                        SendMessage("150 Opening Binary mode data connection for file list.")
                    End If
                Else
                    If showDetail Then
                        SendMessage("150 Opening ASCII mode data connection /bin/ls.")
                    Else
                        SendMessage("150 Opening ASCII mode data connection for file list.")
                    End If
                End If

                Dim aryFiles() As String = Directory.GetFiles(listStr)
                Dim strFile As String
                For Each strFile In aryFiles
                    ' If showDetail = True, then list details
                    ' If showDetail = False, meaning is that only short list
                    If showDetail Then
                        Dim fi As New FileInfo(strFile)
                        Dim fileDate As String = Format(fi.LastWriteTime, "MM-dd-yy  HH:mm")
                        Dim fiLen As Long
                        fiLen = fi.Length
                        Dim sFileLength As String = fiLen.ToString
                        Dim fileName = Path.GetFileName(strFile)
                        ' Right-aligns the size in a 20-character field. A 1234-byte file gets 16
                        ' spaces, giving "MM-dd-yy  HH:mm" plus 16 spaces plus "1234 name". A Long
                        ' has at most 19 digits, so the count never goes negative.
                        Dim strSpace As New String(" "c, 20 - sFileLength.Length)
                        fileList = fileList & fileDate & strSpace & sFileLength + " " + fileName + vbCrLf
                    Else
                        Dim fileName = Path.GetFileName(strFile)
                        fileList = fileList & fileName & vbCrLf
                    End If

                Next

                Dim aryDirs() As String = Directory.GetDirectories(listStr)
                Dim strDir As String
                For Each strDir In aryDirs
                    ' If showDetail = True, then list details
                    ' If showDetail = False, meaning is that only short list
                    If showDetail Then
                        Dim di As New DirectoryInfo(strDir)
                        Dim dirDate As String = Format(di.LastWriteTime, "MM-dd-yy  HH:mm")
                        Dim dirName = Path.GetFileName(strDir)
                        fileList = fileList & dirDate & "       <DIR>         " & dirName + vbCrLf
                    Else
                        Dim dirName = Path.GetFileName(strDir)
                        fileList = fileList & dirName & vbCrLf
                    End If
                Next

                SendDirectoryList(fileList)

            Else

                SendMessage("550 " & listStr & " is not a valid file or directory.")
            End If

        Catch ex As Exception
            ' Failures here are only logged, so the client gets no 550 or 226 after an error.
            WriteToLogFile(ErrorLogFile, ex.StackTrace.ToString, True)
        End Try
    End Sub

    ' Download File
    Public Function Download(ByVal fileName As String)
        Dim RemoteEndpoint As IPEndPoint = clientSocket.RemoteEndPoint
        Dim clientAddress As IPAddress = RemoteEndpoint.Address
        Dim dataRemoteEndpoint As New IPEndPoint(clientAddress, dataPortActive)
        Dim fs As FileStream = Nothing
        Download = "OK"
        Try

            ' The root check runs before the existence test, so a path outside the root gets
            ' "Access is denied" even when it exists.
            If Not IsInsideRoot(fileName) Then
                SendMessage("550 " & fileName & ": Access is denied.")
                Exit Function
            End If

            If My.Computer.FileSystem.FileExists(fileName) Then
                fs = File.Open(fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                SendMessage("150 Opening data connection for file " & fileName & ".")
            Else
                SendMessage("550 Requested action not taken. File not found: " & fileName & ".")
                Exit Function
            End If

            Dim thdSender As Thread
            thdSender = Thread.CurrentThread

            ' The VB upper bound gives a 1025-byte buffer; each read forwards only the nRet bytes
            ' actually filled.
            Dim ByteArray(1024) As Byte
            Dim nRet As Integer
            ' Connect to other endpoint 
            If ServerMode = "Active" Then
                dataSocket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
                dataSocket.Connect(dataRemoteEndpoint)
            End If

            SyncLock (thdSender)
                Do
                    nRet = fs.Read(ByteArray, 0, ByteArray.Length)
                    If nRet = 0 Then
                        Exit Do
                    Else
                        dataSocket.Send(ByteArray, 0, nRet, SocketFlags.None)
                    End If
                Loop
                ' Closing the data socket is how the client learns the file has ended, and it must
                ' happen before the 226 reply.
                dataSocket.Close()
            End SyncLock

            SendMessage("226 Transfer complete.")
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, ex.Message, True)
            dataSocket.Close()
        Finally
            If fs IsNot Nothing Then
                fs.Close()
            End If
        End Try
    End Function

    ' Upload File
    Public Function Upload(ByVal fileName As String)
        If Not IsInsideRoot(currentPath & fileName) Then
            SendMessage("550 " & fileName & ": Access is denied.")
            Exit Function
        End If
        ' File.Create truncates an existing file of that name before any data arrives, so a failed
        ' upload leaves it partly written or empty.
        Dim fs As FileStream = File.Create(currentPath & fileName)
        Dim ByteArray(1024) As Byte
        Dim RemoteEndpoint As IPEndPoint = clientSocket.RemoteEndPoint
        Dim clientAddress As IPAddress = RemoteEndpoint.Address
        Dim dataRemoteEndpoint As New IPEndPoint(clientAddress, dataPortActive)
        Upload = "OK"
        Dim nRet As Integer
        Try
            SendMessage("150 Opening data connection for file " & fileName & ".")
            Dim thdSender As Thread
            thdSender = Thread.CurrentThread
            ' Connect to other endpoint 
            If ServerMode = "Active" Then
                dataSocket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
                dataSocket.Connect(dataRemoteEndpoint)
            End If

            SyncLock (thdSender)
                Do
                    ' Receive returns 0 only when the client has shut down its sending side. That
                    ' is the only end-of-file signal, since no size is announced.
                    nRet = dataSocket.Receive(ByteArray)
                    If nRet = 0 Then
                        Exit Do
                    Else
                        fs.Write(ByteArray, 0, nRet)
                    End If
                Loop
                dataSocket.Close()
            End SyncLock

            SendMessage("226 File received ok.")

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, ex.Message, True)
            Upload = ex.Message
            dataSocket.Close()
        Finally
            If fs IsNot Nothing Then
                fs.Close()
            End If
        End Try

    End Function

    ' Establish Data Connection
    Private Function EstablishDataConnection()
        EstablishDataConnection = "OK"
        Try
            Dim thdSender As Thread
            thdSender = Thread.CurrentThread
            SyncLock (thdSender)
                dataSocket = DataTcpListener.AcceptSocket
            End SyncLock
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, ex.Message, True)
            dataSocket.Close()
            DataTcpListener.Stop()
        End Try

        DataTcpListener.Stop()
    End Function

    ''' <summary>
    ''' Renames within the same folder; NewFileName is a bare name from RNTO. Only the source is
    ''' checked against the root, which covers the result because the folder does not change.
    ''' </summary>
    Private Function RenameFileFolder(ByVal OldFileName As String, ByVal NewFileName As String)
        Dim IsDirectory As Boolean
        RenameFileFolder = "OK"

        Try
            If Not IsInsideRoot(OldFileName) Then
                SendMessage("550 Renaming " & OldFileName & " to " & NewFileName & " failed.")
                Exit Function
            End If
            GetFileAttributes(OldFileName, IsDirectory)
            If IsDirectory = True Then
                My.Computer.FileSystem.RenameDirectory(OldFileName, NewFileName)
                SendMessage("250 Directory " & OldFileName & " renamed to " & NewFileName)
            Else
                My.Computer.FileSystem.RenameFile(OldFileName, NewFileName)
                SendMessage("250 File " & OldFileName & " renamed to " & NewFileName)

            End If

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, ex.Message, True)
            SendMessage("550 Renaming " & OldFileName & " to " & NewFileName & " failed.")
        End Try

    End Function
    ''' <summary>
    ''' Sets the ByRef flag only when the attribute value equals Directory exactly. If GetAttributes
    ''' throws, for example for a missing path, the error is logged and the caller's flag is left
    ''' untouched.
    ''' </summary>
    Private Function GetFileAttributes(ByVal FileName As String, ByRef Directory As Boolean)
        Dim fi As FileAttributes = Nothing
        GetFileAttributes = "OK"
        Try
            ' Get the file attributes
            fi = File.GetAttributes(FileName)
            If fi = FileAttributes.Directory Then
                Directory = True
            Else
                Directory = False
            End If
        Catch ex As Exception
            ' Probably the file is not existed.
            WriteToLogFile(ErrorLogFile, ex.Message, True)
        End Try
    End Function

    Private Function IsInsideRoot(ByVal candidate As String) As Boolean
        ' An empty rootPath disables the check entirely.
        If String.IsNullOrEmpty(rootPath) Then
            Return True
        End If
        Try
            Dim basePath As String = Path.GetFullPath(rootPath).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
            Dim fullPath As String = Path.GetFullPath(candidate).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
            Return fullPath.StartsWith(basePath, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
