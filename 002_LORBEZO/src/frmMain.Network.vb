Imports System.Net.Sockets

''' <summary>
''' The main window's members for station client/server and central publishing that the dialogs
''' in the build call. The station-server protocol is the one DapAdminServer and DapInit speak:
''' "/Function=Data" over TCP, the reply is the text sent back.
''' </summary>
Partial Public Class frmMain

    ''' <summary>
    ''' Sends "/Func=Data" to the station server of the station client settings (IpAddress and
    ''' TcpPortNumber under FtpStationClient) and returns its answer in Reply. A RemoteLogin without
    ''' Data sends the station client's user and password. Returns "OK" or an error text.
    ''' </summary>
    Public Function RemoteFunctionsClient(ByVal Func As String, ByVal Data As String, ByRef Reply As String) As Object
        RemoteFunctionsClient = "OK"
        Try
            Dim Central As CentralFtpServerData = Nothing
            Dim Spa As SpaComData = Nothing
            Dim Tcp As TcpComData = Nothing
            Dim Result As Object = GetRegistryComData(Central, Spa, Tcp)
            If Result <> "OK" Then Return Result
            If Central.IpAddress_Stn = "" Or Central.TcpPortNumber_Stn = "" Then
                Return "Station Server Login Data not setup in Communication Settings"
            End If
            If Func = "RemoteLogin" And Data = "" Then Data = Central.UserName_Stn & "," & Central.Password_Stn
            Using Client As New TcpClient(Central.IpAddress_Stn, CInt(Central.TcpPortNumber_Stn))
                Dim Timeout As Integer = 10
                If IsNumeric(Central.ConnectionTimeout_Stn) Then Timeout = CInt(Central.ConnectionTimeout_Stn)
                Client.ReceiveTimeout = Timeout * 1000
                Dim Stream As NetworkStream = Client.GetStream()
                Dim Bytes() As Byte = System.Text.Encoding.UTF8.GetBytes("/" & Func & "=" & Data)
                Stream.Write(Bytes, 0, Bytes.Length)
                Dim Buffer(65535) As Byte
                Dim Count As Integer = Stream.Read(Buffer, 0, Buffer.Length)
                Reply = System.Text.Encoding.UTF8.GetString(Buffer, 0, Count)
            End Using
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".RemoteFunctionsClient: " & ex.Message, True)
            RemoteFunctionsClient = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Sets CurrentURL to the station server's root URL followed by the path of the node selected
    ''' in Tree, ending with "/". Returns "OK" or an error text.
    ''' </summary>
    Public Function GetCurrentURL(ByVal Tree As TreeView) As Object
        GetCurrentURL = "OK"
        Try
            Dim Tdata As TerminalData = EmptyTdataStruct
            Dim Result As Object = GetTmlDataInit("Remote", Tdata)
            If Result <> "OK" Then Return Result
            CurrentURL = Tdata.RootURL
            If Tree.SelectedNode IsNot Nothing AndAlso Tree.SelectedNode.Level > 0 Then
                CurrentURL = CurrentURL & Tree.SelectedNode.FullPath.Substring(Tree.SelectedNode.FullPath.IndexOf(Tree.PathSeparator) + 1).Replace(Tree.PathSeparator, "/") & "/"
            End If
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".GetCurrentURL: " & ex.Message, True)
            GetCurrentURL = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Returns in IpAddress this machine's address as seen from outside. Without a gateway that
    ''' reports it, that is the machine's own first IPv4 address.
    ''' </summary>
    Public Function GetExternalIp(ByRef IpAddress As String) As Object
        Dim HostName As String = ""
        Return GetLocalHost(HostName, IpAddress)
    End Function

    ''' <summary>Writes the style sheet of the central web pages. Returns "OK" or an error text.</summary>
    Public Function CreateCssFile(ByVal FileName As String) As Object
        CreateCssFile = "OK"
        Try
            My.Computer.FileSystem.CreateDirectory(System.IO.Path.GetDirectoryName(FileName))
            My.Computer.FileSystem.WriteAllText(FileName,
                "body { font-family: Arial, Helvetica, sans-serif; font-size: 10pt; }" & vbCrLf &
                "table { border-collapse: collapse; }" & vbCrLf &
                "th, td { border: 1px solid #808080; padding: 2px 6px; }" & vbCrLf &
                "th { background-color: #D0D0D0; }" & vbCrLf, False, System.Text.Encoding.ASCII)
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".CreateCssFile: " & ex.Message, True)
            CreateCssFile = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Uploads to the central web server folder Url a start page of the kind Mode names
    ''' (RemoteDisturbanceListStation/Relay give RemoteDisturbanceList.htm, the others Mode.htm)
    ''' that links the style sheet. Returns "OK" or an error text.
    ''' </summary>
    Public Function UploadHtmlDefaultFile(ByVal Url As String, ByVal RelayName As String, ByVal Mode As String) As Object
        UploadHtmlDefaultFile = "OK"
        Try
            Dim Tdata As TerminalData = EmptyTdataStruct
            Dim Result As Object = GetTmlData("CentralWeb_Remote", Tdata)
            If Result <> "OK" Then Return Result
            Dim PageName As String = Mode & ".htm"
            If Mode.StartsWith("RemoteDisturbanceList") Then PageName = "RemoteDisturbanceList.htm"
            Dim Title As String = Mode
            If RelayName <> "" Then Title = RelayName & " - " & Mode
            Dim LocalFile As String = InstalledDir & "\Remote\" & PageName
            My.Computer.FileSystem.CreateDirectory(InstalledDir & "\Remote")
            My.Computer.FileSystem.WriteAllText(LocalFile,
                "<html><head><title>" & Title & "</title><link rel=""stylesheet"" href=""layout.css""></head>" & vbCrLf &
                "<body><h3>" & Title & "</h3></body></html>" & vbCrLf, False, System.Text.Encoding.ASCII)
            Return Upload(Url & "/" & PageName, LocalFile, Tdata)
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".UploadHtmlDefaultFile: " & ex.Message, True)
            UploadHtmlDefaultFile = ex.Message
        End Try
    End Function

End Class
