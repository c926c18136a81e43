Option Explicit On 

Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.Odbc
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module Module1
    ''' <summary>
    ''' Folder that holds the user database file and the executables started on request; it is also
    ''' the user path sent after a login when the user's row has none.
    ''' </summary>
    Public InstalledDir As String
    Public Sub Sleep(ByVal dwMilliseconds As Integer)
        Thread.Sleep(dwMilliseconds)
    End Sub
    ''' <summary>
    ''' Created by StartTcpListener, which listens on every local address.
    ''' </summary>
    Public Listener As System.Net.Sockets.TcpListener = Nothing
    ''' <summary>
    ''' Receives every exception caught in this module; WriteToLogFile does not recurse when writing
    ''' to this file itself fails.
    ''' </summary>
    Public ErrorLogFile As String = ""
    Public StatusLogFile As String = ""
    ''' <summary>
    ''' Taken from the main form's message list when the module is first used; all writes go through
    ''' CreateListViewMessage, which moves them onto that control's thread.
    ''' </summary>
    Public LV As ListView = Form1.ListView_Message
    ''' <summary>
    ''' Receives a copy of each list view message, plus blank separator lines around each
    ''' connection.
    ''' </summary>
    Public MessageLogFile As String = ""
    ''' <summary>
    ''' Overwritten by each accepted connection and attached by CreateListViewMessage to every row,
    ''' so rows show the most recently accepted client's address.
    ''' </summary>
    Public ClientIPAdress As String = ""
    ''' <summary>
    ''' Filled by CheckLogin from the matching user row; a failed login sets PermissionLevel to 1.
    ''' </summary>
    Public Structure LoginData
        Dim UserName As String
        Dim Password As String
        Dim PermissionLevel As Integer
        Dim UserPath As String
        Dim SuperAdmin As String
    End Structure

    ''' <summary>
    ''' Looks up UID in the UserInfo table of the database file in InstalledDir. The return value
    ''' only reports whether the table could be read ("OK" or the error text). The login outcome
    ''' goes into Login as "OK", "PasswordError" or "UserError". Column 0 is the user name, 1 the
    ''' password, 2 the permission level and 3 the user path.
    ''' </summary>
    Public Function CheckLogin(ByVal UID As String, ByVal PWD As String, ByRef Login As String, ByRef UserLoginData As LoginData)
        Dim Result As Object
        Dim ConnectionString As String
        Dim mDataTable As DataTable = Nothing
        Dim SqlCommand As String
        Dim Index As Integer
        Dim UpDll As String = InstalledDir & "\Up.dll"

        SqlCommand = "SELECT * FROM UserInfo"
        ConnectionString = "Driver={Microsoft Access Driver (*.mdb)};Dbq=" & UpDll & ";UID=;Pwd=DB_PASSWORD;"
        ' Preset so that every path except the exception handler reports a successful read.
        CheckLogin = "OK"
        Try
            Result = Module1.GetDatabaseTableContent(ConnectionString, "UserInfo", SqlCommand, mDataTable)
            ' On a read failure a message box is shown on the calling thread, which for a client
            ' connection blocks that thread until it is dismissed; Login and UserLoginData stay
            ' unchanged.
            If Result <> "OK" Then
                MsgBox(Result, MsgBoxStyle.Exclamation, "DAP 640")
                Exit Function
            End If
            ' Rows are scanned in table order and the first row whose name matches decides the
            ' result, so a later duplicate name is never reached. Example: a row admin/x and a
            ' request admin,y give PasswordError without looking further.
            For Index = 0 To mDataTable.Rows.Count - 1
                If UID = mDataTable.Rows(Index).Item(0).ToString Then
                    If PWD = mDataTable.Rows(Index).Item(1).ToString Then
                        Login = "OK"
                        UserLoginData.UserName = UID
                        UserLoginData.Password = PWD
                        ' CInt throws if the column is not numeric; the handler then returns the
                        ' exception text, and Login keeps its earlier value.
                        UserLoginData.PermissionLevel = CInt(mDataTable.Rows(Index).Item(2).ToString)
                        UserLoginData.UserPath = mDataTable.Rows(Index).Item(3).ToString
                        Exit Function
                    Else
                        Login = "PasswordError"
                        UserLoginData.PermissionLevel = 1
                        Exit Function
                    End If
                End If
            Next Index
            ' Reached only when no row has a matching name, including when the table is empty.
            Login = "UserError"
            UserLoginData.PermissionLevel = 1
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, ex.Message, True)
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Opens an ODBC connection, runs SqlCommandText and hands the rows back through ResultTable as
    ''' a DataTable named SelectedTable. Returns "OK" or an error text; on failure ResultTable is
    ''' left as it was passed in.
    ''' </summary>
    Public Function GetDatabaseTableContent(ByVal ConnectionString As String, ByVal SelectedTable As String, ByVal SqlCommandText As String, ByRef ResultTable As DataTable)
        GetDatabaseTableContent = "OK"
        Try
            Using Connection As New OdbcConnection(ConnectionString)
                Dim Adapter As New OdbcDataAdapter()
                Adapter.Dispose()
                ' Maps the adapter's default table name onto SelectedTable, so Fill stores the
                ' rows under that name and the lookup on Tables(SelectedTable) below finds them.
                Adapter.TableMappings.Add("Table", SelectedTable)
                Connection.Open()
                Dim TableSet As DataSet
                Dim OdbcCmd As New OdbcCommand(SqlCommandText, Connection)
                OdbcCmd.CommandType = CommandType.Text
                Adapter.SelectCommand = OdbcCmd
                TableSet = New DataSet(SelectedTable)
                Adapter.Fill(TableSet)
                ResultTable = TableSet.Tables(SelectedTable)
                Connection.Close()
                ' Leaving from inside Using still disposes the connection.
                Exit Function
            End Using
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, ex.Message, True)
            ' Errors carrying the ODBC state IM006 are reported with a short fixed text; any other
            ' error is reported with its own message.
            If InStr(ex.Message, "ERROR [IM006]") <> 0 Then
                GetDatabaseTableContent = "ODBC Connection failed !"
            Else
                GetDatabaseTableContent = ex.Message
            End If
        End Try
    End Function

    ' Client threads and the window's thread write the same log files; one writer at a time.
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)>
    Public Function WriteToLogFile(ByVal FileName As String, ByVal PrintMsg As Object, ByVal AddTime As Boolean)
        ' Appends one line to FileName, prefixed with the current date and time when AddTime is
        ' set, so "Send: OK" is written as the date, the time, two spaces and "Send: OK". Returns
        ' "OK" or the error text.
        Dim FileNumber As Short

        WriteToLogFile = "OK"

        Try
            ' FreeFile picks an unused file number, so each call opens, writes and closes its own
            ' handle.
            FileNumber = FreeFile()
            FileOpen(FileNumber, FileName, OpenMode.Append)
            ' PrintMsg is passed by reference, so SkipCharacter's removal of CR and LF and its
            ' trimming apply to the text written below; multi-line exception messages therefore
            ' land on one line.
            SkipCharacter("", PrintMsg, True)
            If AddTime Then
                PrintLine(FileNumber, Today & " " & TimeOfDay & "  " + PrintMsg)
            Else
                PrintLine(FileNumber, PrintMsg)
            End If
            FileClose(FileNumber)
        Catch ex As Exception
            ' A failure on any other file is reported to the error log; a failure on the error log
            ' itself is only returned, which stops the recursion.
            If FileName <> ErrorLogFile Then
                WriteToLogFile(ErrorLogFile, ex.Message, True)
            End If
            WriteToLogFile = ex.Message
            FileClose(FileNumber)
        End Try
    End Function

    ''' <summary>
    ''' Edits Message in place. With Mode set, every CR and then every LF is removed and the result
    ''' is trimmed; after that, every occurrence of Character is removed when one is given. Example:
    ''' a, CR, LF, b, space becomes "ab". Returns "OK" or the error text.
    ''' </summary>
    Public Function SkipCharacter(ByVal Character As String, ByRef Message As String, ByVal Mode As Boolean)
        Dim Position As Short

        SkipCharacter = "OK"

        Try
            If Mode Then
                Position = InStr(Message, vbCr)
                ' Each pass finds the first remaining occurrence and joins the text before and
                ' after it; the loop ends when InStr finds none left.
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
                Message = Message.Trim()
            End If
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
            WriteToLogFile(ErrorLogFile, ex.Message, True)
            SkipCharacter = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' StartTcpListener
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function StartTcpListener()
        Dim Index As Integer
        Dim Client As TcpClient = Nothing
        Dim PortNumber As String
        Dim Path As String = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO\FtpStationServer"
        ' The port comes from the registry value TcpPortNumberAdmin.
        PortNumber = My.Computer.Registry.GetValue(Path, "TcpPortNumberAdmin", Nothing)
        Listener = New TcpListener(IPAddress.Any, CInt(PortNumber))
        StartTcpListener = "0K"
        Listener.Start()
        Index = 0
        ' Accepts connections one after another on the calling thread. AcceptTcpClient blocks
        ' until a client connects, so Application.DoEvents runs only once per connection. Each
        ' client is handed to its own handleClinet thread, and the loop goes back to waiting.
        While True
            Try
                Application.DoEvents()
                ' Counts loop passes, including failed ones, and is passed to the handler as its
                ' connection number.
                Index = Index + 1
                Client = Listener.AcceptTcpClient()
                Dim remoteIpEndPoint As IPEndPoint = DirectCast(Client.Client.RemoteEndPoint, IPEndPoint)
                ' Stored before logging so that the Client row already shows this address.
                ClientIPAdress = remoteIpEndPoint.Address.ToString
                CreateListViewMessage("Client: " & remoteIpEndPoint.Address.ToString & ":" & remoteIpEndPoint.Port.ToString)
                Dim handleConnections As New handleClinet
                handleConnections.startClient(Client, Convert.ToString(Index))
            Catch ex As Exception
                WriteToLogFile(ErrorLogFile, ex.Message, True)
                ' A failure is logged and the loop keeps accepting.
                StartTcpListener = ex.Message
            End Try
        End While
    End Function

    ''' <summary>
    ''' Adds a timestamped row for PrintMsg to the message list and appends the same text to
    ''' MessageLogFile. A message containing "Client:" is preceded by a blank row and shown in bold.
    ''' One containing "226 " is followed by a blank row, which groups each connection's rows.
    ''' </summary>
    Public Function CreateListViewMessage(ByVal PrintMsg)
        Dim NewItem As System.Windows.Forms.ListViewItem = Nothing
        Static Index As Integer
        Dim ItemIndex As Integer = -1

        CreateListViewMessage = "OK"

        Try
            ' Calls from client threads are re-run on the list view's thread through Invoke, which
            ' returns that call's result, because the control may only be changed from its own
            ' thread.
            If LV.InvokeRequired Then
                Return LV.Invoke(New Func(Of Object, Object)(AddressOf CreateListViewMessage), PrintMsg)
            End If
            ' PrintMsg is untyped and passed by reference, so it is flattened to one trimmed line
            ' before display and logging.
            SkipCharacter("", PrintMsg, True)
            If InStr(PrintMsg, "Client:") <> 0 Then
                NewItem = LV.Items.Add("  ")
                ItemIndex = NewItem.Index
                WriteToLogFile(MessageLogFile, " ", True)
            End If
            NewItem = LV.Items.Add((Today & " " & TimeOfDay & "  ") + PrintMsg)
            If ItemIndex <> -1 Then
                ' ItemIndex is the blank separator row, so ItemIndex + 1 is the Client row just
                ' added.
                LV.Items(ItemIndex + 1).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
            End If
            NewItem.SubItems.Add(ClientIPAdress)
            WriteToLogFile(MessageLogFile, PrintMsg, True)
            If InStr(PrintMsg, "226 ") <> 0 Then
                NewItem = LV.Items.Add("  ")
                WriteToLogFile(MessageLogFile, " ", True)
            End If
            ' The header shows the running row count, blank rows included.
            LV.Columns.Item(0).Text = "Communication Messages (" + LV.Items.Count.ToString() + ")"
            Index = Index + 1
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, ex.Message, True)
        End Try
    End Function
    ''' <summary>
    ''' Class handleClinet
    ''' </summary>
    ''' <remarks></remarks>
    Public Class handleClinet
        ''' <summary>
        ''' Connection owned by this handler; ReadNetworkStream closes it after the peer ends the
        ''' exchange.
        ''' </summary>
        Private client As TcpClient
        Private clNo As String

        ''' <summary>
        ''' Stores the connection and starts a new thread running ReadNetworkStream, so the accept
        ''' loop resumes at once.
        ''' </summary>
        Public Sub startClient(ByVal inClientSocket As TcpClient, ByVal clineNo As String)
            client = inClientSocket
            clNo = clineNo
            Dim ctThread As Thread = New Thread(AddressOf ReadNetworkStream)
            ctThread.Start()
        End Sub

        ''' <summary>
        ''' Serves one connection as a request/reply exchange. Each Read is taken as one complete
        ''' text request and answered with one UTF-8 reply; the loop ends when Read returns 0
        ''' because the peer closed. Login state lives in the local Login for the whole connection,
        ''' so commands get "Access denied" until a /RemoteLoginAdmin request succeeds, and a later
        ''' failed login revokes access again.
        ''' </summary>
        Public Function ReadNetworkStream()
            Dim SendBuff As Byte()
            Dim bytesRead As Integer
            Dim numberOfInstances As Integer
            Dim numberOfInstances1 As Integer
            Dim numberOfInstances3 As Integer
            Dim Path As String = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO\FtpStationServer"
            Dim strArray() As String
            Dim Request As String
            Dim newClient As Process()
            Dim newClient1 As Process()
            Dim newClient2 As Process()
            Dim newClient3 As Process()
            Dim result As Integer
            Dim FtpResult As Integer
            Dim StationNameLocal As String
            Dim Login As String
            Dim Message As String
            ' Holds 102401 bytes while each Read fills at most 102400, so the last byte stays zero
            ' and the null search below always finds an end.
            Dim ByteRecven(102400) As Byte
            newClient = Nothing
            newClient1 = Nothing
            newClient2 = Nothing
            newClient3 = Nothing
            result = 0
            Login = ""
            Dim str As Object
            Dim UserLoginData As New LoginData
            Message = ""
            ReadNetworkStream = "OK"
            ' Any exception in the exchange ends this thread without a reply.
            Try
                ' Read once per connection and returned in the login reply.
                StationNameLocal = My.Computer.Registry.GetValue(Path, "StationNameLocal", Nothing)
                Application.DoEvents()
                Sleep(100)
                Dim NetworkStream As NetworkStream = client.GetStream()
                Request = Nothing
                bytesRead = NetworkStream.Read(ByteRecven, 0, ByteRecven.Length - 1)
                While (bytesRead <> 0)
                    Request = System.Text.Encoding.UTF8.GetString(ByteRecven)
                    ' Zeroes the bytes just read, so a shorter next request is not followed by
                    ' leftovers of this one when decoded.
                    Array.Clear(ByteRecven, 0, bytesRead)
                    ' The request ends at the first zero byte; a request containing a zero byte is
                    ' cut off there.
                    Request = Request.Substring(0, Request.IndexOf(ControlChars.NullChar))
                    ' Login requests are not displayed, which keeps the password out of the list
                    ' view and the message log.
                    If InStr(Request, "/RemoteLoginAdmin=") = 0 Then
                        CreateListViewMessage("Receive: " & Request)
                    End If
                    If InStr(Request, "/RemoteLoginAdmin=") <> 0 Then
                        ' The format is /RemoteLoginAdmin=name,password. The text after the first
                        ' = is split at commas, and a login with no comma makes strArray(1) throw,
                        ' ending the exchange through the outer handler.
                        strArray = Split(Request, "=")
                        Message = strArray(1)
                        If Message <> "" Then
                            strArray = Split(Message, ",")
                            str = CheckLogin(strArray(0), strArray(1), Login, UserLoginData)
                            If str <> "OK" Then
                                Message = str
                                WriteToLogFile(StatusLogFile, str, True)
                            End If
                        Else
                            Login = "ClientData Empty"
                        End If
                        ' Users without a stored path get InstalledDir, so the success reply
                        ' always carries a path.
                        If UserLoginData.UserPath = "" Then
                            UserLoginData.UserPath = InstalledDir
                        End If
                        If Login <> "OK" Then
                            Message = Login
                        Else
                            ' The success reply joins the station name, permission level and user
                            ' path with |. Example: a level 3 user with path D:\Work receives
                            ' station|3|D:\Work.
                            Message = StationNameLocal & "|" & UserLoginData.PermissionLevel.ToString & "|" & UserLoginData.UserPath
                        End If
                        CreateListViewMessage("User: " + UserLoginData.UserName + " (" + UserLoginData.PermissionLevel.ToString + ")")
                    ElseIf Login <> "OK" Then
                        Message = "Access denied"
                    ElseIf InStr(Request, "/RemoteStartLORBEZO=") <> 0 Then
                        ' Start ends every running instance before launching a new one, so a
                        ' restart leaves no older copies. Shell returns the new process id, and 0
                        ' is treated as failure.
                        newClient = System.Diagnostics.Process.GetProcessesByName("LORBEZO")
                        numberOfInstances = newClient.Length
                        For index As Integer = 0 To numberOfInstances - 1 Step 1
                            newClient(index).Kill()
                        Next
                        result = Shell(InstalledDir & "\" & "LORBEZO.exe /T", AppWinStyle.MinimizedFocus)
                        If result <> 0 Then
                            Message = "OK"
                        Else
                            Message = "DAP 640 could not be restarted in Server PC"
                        End If
                    ElseIf InStr(Request, "/RemoteStopLORBEZO=") <> 0 Then
                        newClient1 = System.Diagnostics.Process.GetProcessesByName("LORBEZO")
                        numberOfInstances1 = newClient1.Length
                        For index As Integer = 0 To numberOfInstances1 - 1 Step 1
                            newClient1(index).Kill()
                        Next
                        Message = "OK"
                    ElseIf InStr(Request, "/RemoteCheckLORBEZO=") <> 0 Then
                        newClient2 = System.Diagnostics.Process.GetProcessesByName("LORBEZO")
                        If newClient2.Length > 0 Then
                            Message = "DAP 640 is running in Server PC"
                        Else
                            Message = "DAP 640 is stopped in Server PC"
                        End If

                    ElseIf InStr(Request, "/RemoteStartFtpServer=") <> 0 Then
                        FtpResult = Shell(InstalledDir & "\" & "DapFtpServer.exe", AppWinStyle.MinimizedFocus)
                        If FtpResult <> 0 Then
                            Message = "OK"
                        Else
                            Message = "DAP 640 FTP Server could not be started in Server PC"
                        End If

                    ElseIf InStr(Request, "/RemoteStopFtpServer=") <> 0 Then
                        ' When no instance is running, the reply reports the server as stopped
                        ' instead of OK.
                        newClient3 = System.Diagnostics.Process.GetProcessesByName("DapFtpServer")
                        numberOfInstances3 = newClient3.Length
                        If newClient3.Length <> 0 Then
                            For index As Integer = 0 To numberOfInstances3 - 1 Step 1
                                newClient3(index).Kill()
                            Next
                            Message = "OK"
                        Else
                            Message = "DAP 640 FTP Server stopped in Server PC"
                        End If

                    ElseIf InStr(Request, "/RemoteCheckFtpServer=") <> 0 Then
                        newClient3 = System.Diagnostics.Process.GetProcessesByName("DapFtpServer")
                        If newClient3.Length > 0 Then
                            Message = "DAP 640 FTP Server running in Server PC"
                        Else
                            Message = "DAP 640 FTP Server stopped in Server PC"
                        End If
                    End If
                    ' Every request, recognised or not, is answered with the current Message
                    ' before the next Read.
                    CreateListViewMessage("Send: " & Message)
                    SendBuff = System.Text.Encoding.UTF8.GetBytes(Message)
                    NetworkStream.Write(SendBuff, 0, SendBuff.Length)
                    bytesRead = NetworkStream.Read(ByteRecven, 0, ByteRecven.Length - 1)
                End While
                client.Close()
            Catch ex As Exception

            End Try
        End Function

    End Class

    ''' <summary>
    ''' Opens LogFile in Notepad from the Windows system folder read from the registry. Returns "OK"
    ''' after launching, or a message naming the first check that failed: system folder, log file or
    ''' Notepad.
    ''' </summary>
    Public Function ViewLogFile(ByVal LogFile As String)
        Dim WinNt As String
        Dim FileName As String
        Dim test As Integer

        ViewLogFile = "OK"

        Try
            Dim Path As String = "HKEY_LOCAL_MACHINE\Software\Microsoft\Windows NT\CurrentVersion"
            WinNt = My.Computer.Registry.GetValue(Path, "SystemRoot", Nothing)
            If WinNt = Nothing Then
                ViewLogFile = "WinNtPath could not be found !"
                Exit Function
            End If
            ' Dir returns an empty name when the file does not exist.
            FileName = Dir(LogFile, FileAttribute.Normal)
            If FileName = "" Then
                ViewLogFile = "No information available !"
                Exit Function
            Else
                FileName = Dir(WinNt & "\Notepad.exe", FileAttribute.Normal)
                If FileName <> "" Then
                    ' The log path is quoted, so names with spaces reach Notepad as one argument.
                    test = Shell(WinNt & "\Notepad.exe """ & LogFile & """", AppWinStyle.NormalFocus)
                Else
                    ViewLogFile = "Notepad.exe could not be found !"
                    Exit Function
                End If
            End If

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, ex.Message, True)
            ViewLogFile = ex.Message
            Exit Function
        End Try
    End Function
End Module
