Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

''' <summary>
''' The station server (RunningMode 4): a TCP listener on FtpStationServer\TcpPortNumber, the port
''' DapInit sends to, with one handleClient a connection. A station client sends "/Function=Data"
''' and gets the answer text back, as with DapAdminServer; any other text is an event message of
''' DapInit, which is logged and acknowledged with "OK".
''' </summary>
Partial Module PublicDeclarations

    ''' <summary>The main window that started the listener (default form instances are per thread).</summary>
    Private StationServerWindow As frmMain
    ''' <summary>
    ''' Every connection thread takes this lock, so RemoteProcessRunning, ClientIPAdress and the
    ''' answer itself are handled for one request at a time across all clients.
    ''' </summary>
    Private ReadOnly RemoteProcessLock As New Object

    ''' <summary>
    ''' Returns "OK" or an error text; a non-numeric port returns before anything starts, and the
    ''' window is stored before the listener runs so that handlers can reach it.
    ''' </summary>
    Public Function StartStationServer(ByVal Window As frmMain) As Object
        StartStationServer = "OK"
        Try
            Dim Port As String = RegValue(AppKey & "\FtpStationServer", "TcpPortNumber")
            If Not IsNumeric(Port) Then Return "No numeric value of TCP Port Number"
            StationServerWindow = Window
            ' Listens on all local interfaces; if the port is already in use, Start throws, and
            ' the message is returned by the Catch below.
            Listener = New TcpListener(IPAddress.Any, CInt(Port))
            Listener.Start()
            ' As a background thread, the accept loop does not keep the process alive after the
            ' main window closes.
            ThreadTcp = New Thread(AddressOf StationServerListen)
            ThreadTcp.IsBackground = True
            ThreadTcp.Start()
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.StartStationServer: " & ex.Message, True)
            StartStationServer = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Accepts clients forever and numbers them 1, 2, 3 for the log lines; after an error it logs
    ''' it and pauses 100 ms, so a repeating failure does not spin the processor.
    ''' </summary>
    Private Sub StationServerListen()
        Dim Index As Integer = 0
        While True
            Try
                Dim Client As TcpClient = Listener.AcceptTcpClient()
                Index = Index + 1
                Dim Handler As New handleClient
                ' startClient returns once it has started the client's own thread, so the loop
                ' goes straight back to accepting.
                Handler.startClient(Client, Index.ToString)
            Catch ex As Exception
                WriteToLogFile(ErrorLogFile, "PublicDeclarations.StationServerListen: " & ex.Message, True)
                Thread.Sleep(100)
            End Try
        End While
    End Sub

    ''' <summary>Shows Text in the main window's status bar.</summary>
    Private Sub StationServerShow(ByVal Text As String)
        ' Nothing to show on before StartStationServer has stored a window.
        If StationServerWindow Is Nothing Then Exit Sub
        ' Callers run on connection threads, so the label update is posted to the window's UI
        ' thread without waiting for it.
        StationServerWindow.BeginInvoke(New MethodInvoker(Sub() StationServerWindow.ToolStripStatusLabel2.Text = Text))
    End Sub

    Partial Public Class handleClient
        Private client As TcpClient
        Private clNo As String

        ''' <summary>
        ''' There is one handleClient per connection; the socket and number stay in this instance,
        ''' and reading runs on its own background thread.
        ''' </summary>
        Public Sub startClient(ByVal inClientSocket As TcpClient, ByVal clineNo As String)
            client = inClientSocket
            clNo = clineNo
            Dim ctThread As Thread = New Thread(AddressOf ReadNetworkStream)
            ctThread.IsBackground = True
            ctThread.Start()
        End Sub

        ''' <summary>Answers every request of the connection until the client closes it.</summary>
        Private Sub ReadNetworkStream()
            Try
                Dim Address As String = DirectCast(client.Client.RemoteEndPoint, IPEndPoint).Address.ToString
                Dim NetworkStream As NetworkStream = client.GetStream()
                ' A VB array bound is the upper index, so the buffer holds 102401 bytes.
                Dim Buffer(102400) As Byte
                ' Read returns 0 once the client closes its side, which ends the loop below.
                Dim bytesRead As Integer = NetworkStream.Read(Buffer, 0, Buffer.Length)
                While bytesRead <> 0
                    Dim Received As New IO.MemoryStream
                    Received.Write(Buffer, 0, bytesRead)
                    ' The pause lets the rest of a request split over several segments arrive, and
                    ' the inner loop then appends everything already waiting.
                    Thread.Sleep(50)
                    While NetworkStream.DataAvailable
                        bytesRead = NetworkStream.Read(Buffer, 0, Buffer.Length)
                        Received.Write(Buffer, 0, bytesRead)
                    End While
                    ' All the collected bytes are decoded at once, so a multi-byte character such
                    ' as "£" that was split across reads still decodes correctly.
                    Dim Request As String = System.Text.Encoding.UTF8.GetString(Received.ToArray)
                    Dim Message As String
                    ' RemoteProcessRunning is true only while an answer is being produced under
                    ' the lock.
                    SyncLock RemoteProcessLock
                        RemoteProcessRunning = True
                        ClientIPAdress = Address
                        WriteToLogFile(StatusLogFile, "Client " & clNo & ": " & ClientIPAdress, True)
                        Message = Answer(Request)
                        WriteToLogFile(StatusLogFile, "Send: " & Message, True)
                        RemoteProcessRunning = False
                    End SyncLock
                    Dim SendBuff As Byte() = System.Text.Encoding.UTF8.GetBytes(Message)
                    ' The answer is sent with no terminator; the next Read then waits for the
                    ' client's next request on the same connection.
                    NetworkStream.Write(SendBuff, 0, SendBuff.Length)
                    bytesRead = NetworkStream.Read(Buffer, 0, Buffer.Length)
                End While
                ' Reached only after the client has closed the connection.
                client.Close()
            Catch ex As Exception
                WriteToLogFile(ErrorLogFile, "handleClient.ReadNetworkStream: " & ex.Message, True)
                ' An exception thrown while answering leaves the SyncLock without the reset inside
                ' it, so the flag is cleared here.
                RemoteProcessRunning = False
            End Try
        End Sub

        ''' <summary>
        ''' "/RemoteLogin=user,password" answers "station|level|user folder" or why it failed; a
        ''' client whose login failed is refused every other function until it logs in.
        ''' </summary>
        Private Function Answer(ByVal Request As String) As String
            ' Func is the text between the leading "/" and the first "=";
            ' "/RemoteCheckPath=C:\Data" gives Func "RemoteCheckPath" and Data "C:\Data", while a
            ' request with no "=" leaves Func "" and Data the whole request.
            Dim Position As Integer = InStr(Request, "=")
            Dim Func As String = ""
            If Request.StartsWith("/") And Position > 2 Then Func = Mid(Request, 2, Position - 2)
            Dim Data As String = Mid(Request, Position + 1)
            Try
                ' The first Select logs and filters; the five named functions go on to the second
                ' Select after the block check, and any other text is treated as an event message.
                Select Case Func
                    Case "RemoteLogin"
                        WriteToLogFile(StatusLogFile, "Receive: /RemoteLogin", True)
                        Return RemoteLogin(Data)
                    Case "RemoteRenameStation", "RemoteAddRelay", "RemoteEditRelay", "RemoteRelaySettings", "RemoteCheckPath"
                        ' Only the part of Data before the first "£" is logged, which keeps relay
                        ' text out of the log; appending "£" makes InStr find one even when Data
                        ' has none.
                        WriteToLogFile(StatusLogFile, "Receive: /" & Func & "=" & Left(Data, InStr(Data & "£", "£") - 1), True)
                        StationServerShow(Func & " from " & ClientIPAdress)
                        ' ClientBlocked is set by RemoteLogin; the check comes after logging and
                        ' the status display, so refused calls are still recorded.
                        If ClientBlocked Then Return "Access is denied !"
                    Case Else
                        ' Event messages are acknowledged with "OK" whatever they contain.
                        WriteToLogFile(EventControlledLogFile, "Receive: " & Request, True)
                        StationServerShow("Event: " & Request)
                        Return "OK"
                End Select
                Select Case Func
                    Case "RemoteRenameStation"
                        Return RemoteRenameStation(Data)
                    Case "RemoteAddRelay"
                        Return RemoteRelay(Data, True)
                    Case "RemoteEditRelay"
                        Return RemoteRelay(Data, False)
                    Case "RemoteRelaySettings"
                        Return RemoteRelaySettings(Data)
                    Case Else
                        ' RemoteCheckPath reports success if the folder exists on this server, and
                        ' otherwise returns the installation folder.
                        If My.Computer.FileSystem.DirectoryExists(Data) Then Return "Checking Path completed"
                        Return InstalledDir
                End Select
            Catch ex As Exception
                WriteToLogFile(ErrorLogFile, "handleClient." & Func & ": " & ex.Message, True)
                Return ex.Message
            End Try
        End Function

        ''' <summary>
        ''' Splits Data at the first comma into user and password (with no comma the password is
        ''' empty) and matches them against the UserInfo table by column position: user, password,
        ''' level, folder. Failures return "ClientData Empty", "UserError" or "PasswordError".
        ''' </summary>
        Private Function RemoteLogin(ByVal Data As String) As String
            Dim Login As String = "ClientData Empty"
            Dim Level As String = ""
            Dim UserPath As String = ""
            If Data <> "" Then
                Dim UID As String = Data
                Dim PWD As String = ""
                If InStr(Data, ",") <> 0 Then
                    UID = Left(Data, InStr(Data, ",") - 1)
                    PWD = Mid(Data, InStr(Data, ",") + 1)
                End If
                Login = "UserError"
                Dim ConnectionString As String = "Driver={Microsoft Access Driver (*.mdb)};Dbq=" & InstalledDir & "\Up.dll;UID=;Pwd=<password>;"
                Dim Users As New DataTable
                Using Adapter As New System.Data.Odbc.OdbcDataAdapter("SELECT * FROM UserInfo", ConnectionString)
                    Adapter.Fill(Users)
                End Using
                ' The first row whose user matches decides the result, because the loop exits
                ' there.
                For Each Row As DataRow In Users.Rows
                    If Row.Item(0).ToString = UID Then
                        If Row.Item(1).ToString = PWD Then
                            Login = "OK"
                            Level = Row.Item(2).ToString
                            UserPath = Row.Item(3).ToString
                        Else
                            Login = "PasswordError"
                        End If
                        Exit For
                    End If
                Next
                WriteToLogFile(StatusLogFile, "User: " & UID & " (" & Login & ")", True)
            End If
            ' Any failed login, including empty data, blocks the client, and a successful one
            ' unblocks it.
            ClientBlocked = (Login <> "OK")
            StationServerShow("RemoteLogin from " & ClientIPAdress & ": " & Login)
            If Login <> "OK" Then Return Login
            If UserPath = "" Then UserPath = InstalledDir
            ' For station "North", level "2" and an empty folder, the answer is "North|2|"
            ' followed by InstalledDir.
            Return RegValue(AppKey & "\FtpStationServer", "StationNameLocal") & "|" & Level & "|" & UserPath
        End Function

        ''' <summary>"Key,Name,Value$": sets Name of the program's registry key Key to Value.</summary>
        Private Function RemoteRenameStation(ByVal Data As String) As String
            ' Trailing "$" characters are removed, and the limit of 3 lets the value itself
            ' contain commas; "FtpStationServer,StationNameLocal,Alpha$" sets StationNameLocal
            ' under AppKey\FtpStationServer to "Alpha".
            Dim Fields() As String = Split(Data.TrimEnd("$"c), ",", 3)
            If Fields.Length < 3 OrElse Fields(2) = "" Then Return "Invalid data: " & Data
            My.Computer.Registry.SetValue(AppKey & "\" & Fields(0), Fields(1), Fields(2))
            If StationServerWindow IsNot Nothing Then
                ' The header is refreshed on the UI thread without waiting.
                StationServerWindow.BeginInvoke(New MethodInvoker(Sub() StationServerWindow.SetMainHeaderText()))
            End If
            Return "Station Name on Server changed to " & Fields(2)
        End Function

        ''' <summary>
        ''' "project$relay£Tml.txt text": writes the relay's Tml.txt in the project and, for a new
        ''' relay, adds it to the project file, as AddTerminalData does locally.
        ''' </summary>
        Private Function RemoteRelay(ByVal Data As String, ByVal Add As Boolean) As String
            ' Positions are 1-based: for "P1$R7£text", Dollar is 3 and Pound is 6, so Project is
            ' "P1" and Relay is Mid(Data, 4, 2) = "R7".
            Dim Dollar As Integer = InStr(Data, "$")
            Dim Pound As Integer = InStr(Data, "£")
            ' Pound < Dollar also catches a missing "£", since Pound is then 0.
            If Dollar = 0 Or Pound < Dollar Then Return "Invalid data"
            Dim Project As String = Left(Data, Dollar - 1)
            Dim Relay As String = Mid(Data, Dollar + 1, Pound - Dollar - 1)
            Dim ProjectPath As String = InstalledDir & "\Project\" & Project
            Dim RelayPath As String = ProjectPath & "\" & Relay
            If Project = "" Or Relay = "" Then Return "Invalid data"
            If Not My.Computer.FileSystem.DirectoryExists(ProjectPath) Then Return "Project " & Project & " not found on Station Server"
            ' Adding refuses a relay folder that already exists, appends the relay name as a new
            ' line to the project's .dap file, then creates the folder; editing requires Tml.txt
            ' to exist already.
            If Add Then
                If My.Computer.FileSystem.DirectoryExists(RelayPath) Then Return Relay & " already exists !"
                Dim FileNumber As Integer = FreeFile()
                FileOpen(FileNumber, InstalledDir & "\ProjectFiles\" & Project & ".dap", OpenMode.Append)
                PrintLine(FileNumber, Relay)
                FileClose(FileNumber)
                My.Computer.FileSystem.CreateDirectory(RelayPath)
            ElseIf Not My.Computer.FileSystem.FileExists(RelayPath & "\Tml.txt") Then
                Return "File not found: " & RelayPath & "\Tml.txt"
            End If
            ' Everything after "£" replaces Tml.txt, written as UTF-8 without a byte-order mark.
            My.Computer.FileSystem.WriteAllText(RelayPath & "\Tml.txt", Mid(Data, Pound + 1), False, New System.Text.UTF8Encoding(False))
            If StationServerWindow IsNot Nothing Then
                StationServerWindow.BeginInvoke(New MethodInvoker(Sub() StationServerWindow.ReadProjectListFile()))
            End If
            Return "OK"
        End Function

        ''' <summary>
        ''' "project\relay,setting group": the distance-protection window writes the relay's
        ''' RelaySettingsBaseClient.dpc from the relay database, for the client to download.
        ''' </summary>
        Private Function RemoteRelaySettings(ByVal Data As String) As String
            ' Splitting at the last comma lets the path contain commas; "P1\R7,2" gives the path
            ' "P1\R7" and the group "2".
            Dim Comma As Integer = InStrRev(Data, ",")
            If Comma = 0 Or StationServerWindow Is Nothing Then Return "Invalid data"
            Dim Result As Object = Nothing
            ' Unlike the BeginInvoke calls elsewhere, Invoke waits for the UI thread, so Result is
            ' set before it is returned; errors are caught inside because they are raised on the
            ' UI thread.
            StationServerWindow.Invoke(New MethodInvoker(
                Sub()
                    Try
                        ' Assigning to Object makes ReadRelaySettingDataClient late-bound,
                        ' resolved at run time.
                        Dim Window As Object = RelayCharacteristic
                        Result = Window.ReadRelaySettingDataClient(Left(Data, Comma - 1), Mid(Data, Comma + 1))
                    Catch ex As Exception
                        Result = ex.Message
                    End Try
                End Sub))
            ' If the call left Result as Nothing, CStr turns it into an empty string.
            Return CStr(Result)
        End Function
    End Class

End Module
