''' <summary>
''' Lets the user view and prune a station list that is kept as an index.htm page on the central FTP
''' server. The download button fetches that page into the Tmp folder under InstalledDir and fills
''' the list view with station names parsed from its &lt;ul&gt; block. The delete button removes the
''' focused station's line from that local copy, deletes the station's files and folder on the
''' server, and uploads the edited page. Each helper builds its connection settings from
''' GetRegistryComData and returns "OK" or an error text, which the button handlers show in a
''' message box. Deleting therefore depends on an earlier download having left index.htm in Tmp.
''' </summary>
Public Class EditStationList

    Private Sub CreateStationList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Uses Details view with one 150-pixel column, so each item that is later added by its
        ' text alone fills that column.
        ListView_StationList.View = View.Details
        ListView_StationList.Columns.Add("Station Name", 150, HorizontalAlignment.Left)
    End Sub

    Private Sub Button_DownloadList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_DownLoad.Click
        Dim Result As Object

        ' Clearing first means a failed download leaves the list empty instead of showing names
        ' from an earlier download.
        ListView_StationList.Items.Clear()

        Result = DownloadStationList()
        If Result <> "OK" Then
            MsgBox(Result, MsgBoxStyle.Exclamation, "Edit Station List")
            Exit Sub
        End If
    End Sub

    Private Sub Button_DeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_DeleteItem.Click
        Dim Result As Object

        Try
            ' When no item has focus, FocusedItem is Nothing and this call throws, so the Catch
            ' below logs the message and shows it.
            Result = DeleteStationItem(ListView_StationList.FocusedItem.Text)
            If Result <> "OK" Then
                MsgBox(Result, MsgBoxStyle.Exclamation, "Edit Station List")
                Exit Sub
            End If

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Name & ".Button_DeleteItem_Click: " & ex.Message, True)
            Call MsgBox(ex.Message, MsgBoxStyle.Exclamation, "DAP 640")
        End Try
    End Sub

    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns "OK" or the text of the first failure; an exception is logged and its message
    ''' becomes the result.
    ''' </summary>
    Private Function DownloadStationList() As Object
        Dim CentralFtpServer As CentralFtpServerData = Nothing
        Dim TerminalData As TerminalData = Nothing
        Dim Result As Object
        Dim UserURL As String = ""
        Dim SpaCom As SpaComData = Nothing
        Dim TcpCom As TcpComData = Nothing

        DownloadStationList = "OK"
        Try
            Result = GetRegistryComData(CentralFtpServer, SpaCom, TcpCom)
            If Result <> "OK" Then
                DownloadStationList = Result
                Exit Function
            End If

            ' Copies the registry server settings into the transfer settings that Download uses.
            TerminalData.IpAddress = CentralFtpServer.IpAddress
            TerminalData.UserName = CentralFtpServer.UserName
            TerminalData.Password = CentralFtpServer.Password
            TerminalData.ServerModeActive = CentralFtpServer.ServerModeActive
            TerminalData.TransferASCIIDataFormat = CentralFtpServer.TransferASCIIDataFormat
            TerminalData.TmpPath = InstalledDir & "\Tmp"
            ' The download path is the Tmp folder, so index.htm lands where ReadAllText below and
            ' DeleteStationItem read it.
            TerminalData.DownloadPath = TerminalData.TmpPath
            TerminalData.FtpType = CentralFtpServer.FtpType
            TerminalData.RootURL = CentralFtpServer.RootURL
            ' The user directory is appended to the root with no separator added. For example, a
            ' root of "R/" and a directory of "D" give "R/D/", and an empty directory leaves just
            ' "R/".
            If CentralFtpServer.UserDirectory = "" Then
                UserURL = CentralFtpServer.RootURL
            Else
                UserURL = CentralFtpServer.RootURL & CentralFtpServer.UserDirectory & "/"
            End If

            Result = Download(UserURL & "index.htm", TerminalData)
            If Result <> "OK" Then
                DownloadStationList = Result
                Exit Function
            End If

            Dim s As String = My.Computer.FileSystem.ReadAllText(TerminalData.TmpPath & "\index.htm")

            Dim strArray() As String = New String(100) {}
            Dim delStr As String = Chr(34)
            ' Keeps only the text between the first "<ul>" plus CRLF and the next "</ul>" plus
            ' CRLF. If either marker is missing, index 1 is out of range and the Catch returns
            ' that error.
            strArray = Split(s, "<ul>" & vbCrLf)
            strArray = Split(strArray(1), "</ul>" & vbCrLf)
            strArray = Split(strArray(0), "<li")
            Dim strArray1() As String = New String(100) {}

            ' Element 0 holds the text before the first "<li" and is skipped. Take the item '
            ' class="tablebox_text"><a href="/A/RemoteDisturbanceList.htm">A</a></li>': split on
            ' "/", it yields element 1 = "A", the station name.
            For i As Integer = 1 To strArray.Length - 1
                strArray1 = Split(strArray(i), "/")
                ListView_StationList.Items.Add(strArray1(1))
            Next i

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Name & ".DownloadStationList: " & ex.Message, True)
            DownloadStationList = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Needs index.htm already in the Tmp folder, which a download leaves there; if it is absent,
    ''' ReadAllText throws and the message is returned.
    ''' </summary>
    Private Function DeleteStationItem(ByVal StationName As String) As Object
        Dim CentralFtpServer As CentralFtpServerData = Nothing
        Dim TerminalData As TerminalData = Nothing
        Dim Result As Object
        Dim UserURL As String = ""
        Dim SpaCom As SpaComData = Nothing
        Dim TcpCom As TcpComData = Nothing

        DeleteStationItem = "OK"
        Try
            Dim s As String = My.Computer.FileSystem.ReadAllText(InstalledDir & "\Tmp\index.htm")
            Dim OldList As String = s

            Dim strArray() As String = New String(100) {}
            Dim delStr As String = Chr(34)

            ' Matches only a line built exactly in this format, CRLF included, and Replace removes
            ' every identical line. A line written in any other form stays in the page, yet the
            ' server deletions below still run.
            s = Replace(s, "<li class=" & delStr & "tablebox_text" & delStr & "><a href=" & delStr & "/" & StationName & "/RemoteDisturbanceList.htm" & delStr & ">" & StationName & "</a></li>" & vbCrLf, "")
            ' The local copy is rewritten before any server step; a failed step below writes the
            ' old text back, as the item then stays in the list.
            My.Computer.FileSystem.WriteAllText(InstalledDir & "\Tmp\index.htm", s, False)

            Result = GetRegistryComData(CentralFtpServer, SpaCom, TcpCom)
            If Result <> "OK" Then
                DeleteStationItem = Result
                Exit Function
            End If

            TerminalData.IpAddress = CentralFtpServer.IpAddress
            TerminalData.UserName = CentralFtpServer.UserName
            TerminalData.Password = CentralFtpServer.Password
            TerminalData.ServerModeActive = CentralFtpServer.ServerModeActive
            TerminalData.TransferASCIIDataFormat = CentralFtpServer.TransferASCIIDataFormat
            TerminalData.TmpPath = InstalledDir & "\Tmp"
            TerminalData.FtpType = CentralFtpServer.FtpType
            TerminalData.RootURL = CentralFtpServer.RootURL
            If CentralFtpServer.UserDirectory = "" Then
                UserURL = CentralFtpServer.RootURL
            Else
                UserURL = CentralFtpServer.RootURL & CentralFtpServer.UserDirectory & "/"
            End If

            ' Failures in these steps are recorded in the return value; the remaining steps still run.
            Result = Delete(UserURL & ListView_StationList.FocusedItem.Text & "/RemoteDisturbanceList.htm", TerminalData)
            If Result <> "OK" Then
                DeleteStationItem = Result
            End If

            Result = Delete(UserURL & ListView_StationList.FocusedItem.Text & "/layout.css", TerminalData)
            If Result <> "OK" Then
                DeleteStationItem = Result
            End If

            ' The folder is removed only after the two files inside it.
            Result = DeleteDirectory(UserURL & ListView_StationList.FocusedItem.Text & "/", TerminalData)
            If Result <> "OK" Then
                DeleteStationItem = Result
            End If

            ' Sends the edited local page, so the server list no longer names the station.
            Result = Upload(UserURL & "index.htm", InstalledDir & "\Tmp\index.htm", TerminalData)
            If Result <> "OK" Then
                DeleteStationItem = Result
            End If
            ' One failed step is enough to get here, and the result then holds the message of the
            ' last step that failed.
            If DeleteStationItem <> "OK" Then
                My.Computer.FileSystem.WriteAllText(InstalledDir & "\Tmp\index.htm", OldList, False)
                Exit Function
            End If

            Dim s1 As String = ListView_StationList.FocusedItem.Text
            ' Removes the row only from the list view; the page was already edited and uploaded
            ' above.
            ListView_StationList.FocusedItem.Remove()
            ' This runs only when every Delete and Upload above succeeded.
            MsgBox(s1 & " successfully removed from Station List !", MsgBoxStyle.Exclamation, "Edit Station List")

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Name & ".DeleteStationItem: " & ex.Message, True)
            DeleteStationItem = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Pushes the local Tmp copy of index.htm to the user folder on the server, using the same
    ''' registry settings and the same "OK"-or-message result. It does not touch the list view.
    ''' </summary>
    Private Function UploadStationList() As Object
        Dim CentralFtpServer As CentralFtpServerData = Nothing
        Dim SpaCom As SpaComData = Nothing
        Dim TcpCom As TcpComData = Nothing
        Dim TerminalData As TerminalData = Nothing
        Dim Result As Object
        Dim UserURL As String = ""

        UploadStationList = "OK"
        Try
            Result = GetRegistryComData(CentralFtpServer, SpaCom, TcpCom)
            If Result <> "OK" Then
                UploadStationList = Result
                Exit Function
            End If

            TerminalData.IpAddress = CentralFtpServer.IpAddress
            TerminalData.UserName = CentralFtpServer.UserName
            TerminalData.Password = CentralFtpServer.Password
            TerminalData.ServerModeActive = CentralFtpServer.ServerModeActive
            TerminalData.TransferASCIIDataFormat = CentralFtpServer.TransferASCIIDataFormat
            TerminalData.TmpPath = InstalledDir & "\Tmp"
            TerminalData.RootURL = CentralFtpServer.RootURL
            If CentralFtpServer.UserDirectory = "" Then
                UserURL = CentralFtpServer.RootURL
            Else
                UserURL = CentralFtpServer.RootURL & CentralFtpServer.UserDirectory & "/"
            End If

            ' Replaces the server's index.htm with the local file as it currently stands.
            Result = Upload(UserURL & "index.htm", InstalledDir & "\Tmp\index.htm", TerminalData)
            If Result <> "OK" Then
                UploadStationList = Result
                Exit Function
            End If

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Name & ".UploadStationList: " & ex.Message, True)
            UploadStationList = ex.Message
        End Try
    End Function
End Class
