Imports System
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.IO
Imports System.Threading

Public Class Form1
    Public StatusLogFile As String ' Name of the status log file
    Public ErrorLogFile As String ' Name of the error log file
    Public IniFile As String ' Name of the ini file
    Public EmptyTdataStruct As TerminalData ' Empty terminal data
    Public InstalledDir As String ' Integration installed directory
    ''' <summary>
    ''' The first IpAddressTextBox change clears this, so the first pair of text box assignments
    ''' does not write back into the list. PcNameTextBox must be assigned before IpAddressTextBox
    ''' for that to hold.
    ''' </summary>
    Public First As Boolean = True ' Initial fill of PcNameTextBox and IpAddressTextBox are performed only the first time

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim StartCheckinStatus As Boolean ' Initialized to false, can only be true if PC is checked in listview
        Dim FileCreateStatus As Object = "" ' Status of create event and initialization file
        Dim Tdata As TerminalData = EmptyTdataStruct ' Data structure
        Dim Msg As String = "" ' Complete send message with paths and file names
        Dim ReceivedMessage As String = "" ' Message received from the PC
        Dim RegistryHive As String ' Registry key

        Try
            'We read the lorbezo directory and the port number and timeout value
            RegistryHive = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO"
            InstalledDir = My.Computer.Registry.GetValue(RegistryHive, "InstalledDir", Nothing)

            RegistryHive = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO\DapInit"
            PortNumberTextBox.Text = My.Computer.Registry.GetValue(RegistryHive, "PortNumber", Nothing)
            TimeoutTextBox.Text = My.Computer.Registry.GetValue(RegistryHive, "Timeout", Nothing)

            ' If the registry entry can not be found, we set it to the default settings
            If PortNumberTextBox.Text = Nothing Then
                PortNumberTextBox.Text = "13001"
            End If
            If TimeoutTextBox.Text = Nothing Then
                TimeoutTextBox.Text = "5"
            End If

            ' Set the correct path to the log files and ini-file
            StatusLogFile = InstalledDir & "\DapInitStatus.log"
            ErrorLogFile = InstalledDir & "\DapInitError.log"
            IniFile = InstalledDir & "\DapInit.ini"

            ' Initialize the columns in the listview and set the first item
            FileCreateStatus = FillListViewColumnHeaders()
            ' If status is not OK we write an error message
            If FileCreateStatus <> "OK" Then
                WriteToLogFile(ErrorLogFile, FileCreateStatus, True, True)
            End If

            ' Read the ini file that holds information about PC names, IP addresses, and checked status
            FileCreateStatus = ReadIniFile(IniFile)
            If FileCreateStatus <> "OK" Then
                WriteToLogFile(ErrorLogFile, FileCreateStatus, True, True)
            End If

            ' Build the send message from the command line arguments
            For Each Argument As String In My.Application.CommandLineArgs
                ' Trimming after each append joins the arguments with single spaces: arguments "a"
                ' and "b" give "a b", not " a b".
                Msg = (Msg & " " & Argument).Trim
            Next

            ' Write the message to the log file
            WriteToLogFile(StatusLogFile, "Send Message = " & Msg, True, True)

            ' If no command line argument is given for the message, we just fill the form with the PC names and IP addresses with the first item in the list box
            ' This is the case when we start the Event Control Settings GUI
            If My.Application.CommandLineArgs.Count = 0 Then
                ' Set the sort order to ascending
                ListView1.Sorting = SortOrder.Ascending

                ' Fill the PcNameTextBox and IpAddressTextBox with the information from the first item in the list
                If ListView1.Items.Count <> 0 Then
                    PcNameTextBox.Text = ListView1.Items(0).Text
                    IpAddressTextBox.Text = ListView1.Items(0).SubItems(1).Text
                    ListView1.Items(0).Focused = True ' the item the boxes show is the one they edit
                End If
            Else
                ' there is a name of a file as command line string to be created
                Tdata.PortNumber = PortNumberTextBox.Text
                ' One structure serves every checked PC; only IpAddress changes per item.
                Tdata.Timeout = TimeoutTextBox.Text

                ' we go through the list box and initiate connection if item is checked
                For i = 0 To ListView1.Items.Count - 1
                    If ListView1.Items(i).Checked = True Then
                        Tdata.IpAddress = ListView1.Items(i).SubItems(1).Text
                        FileCreateStatus = TcpConnect(Msg, Tdata, ReceivedMessage)
                        ' If status is OK we write the startup received message to the log file, otherwise we write an error message
                        If FileCreateStatus <> "OK" Then
                            WriteToLogFile(ErrorLogFile, FileCreateStatus, True, True)
                        Else
                            If ReceivedMessage <> Nothing Then
                                ' The first column holds the PC name, which labels each reply.
                                WriteToLogFile(StatusLogFile, ListView1.Items(i).Text & ": Received Message = " & ReceivedMessage, True, True)
                            End If
                        End If
                        ' Set whether or not the send succeeded, so the message below is logged
                        ' only when no item is checked at all.
                        StartCheckinStatus = True
                    End If
                Next
                ' in case no station was checked in the list we write to error file and exit
                If Not (StartCheckinStatus) Then
                    WriteToLogFile(ErrorLogFile, "No item is checked in List !", True, True)
                End If

                ' End application
                End
            End If
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, ex.Message, True, True)
            End
        End Try
    End Sub

    ''' <summary>
    ''' Returns "OK", or the exception message when the connection fails; the reply comes back
    ''' through ReceivedMessage.
    ''' </summary>
    Private Function TcpConnect(ByVal SendMessage As String, ByVal Tdata As TerminalData, ByRef ReceivedMessage As String)
        Dim IPE As New IPEndPoint(0, 0)
        Dim SocketObj As New Socket(IPE.AddressFamily, SocketType.Stream, ProtocolType.Tcp)
        Dim SendBytes As Byte()
        Dim ReceiveBytes As Byte()

        SendBytes = Encoding.UTF8.GetBytes(SendMessage)
        ' The upper bound is 1024, so the buffer holds 1025 bytes, and one Receive reads at most
        ' that much of the reply.
        ReceiveBytes = New Byte(1024) {}

        TcpConnect = "OK"
        ReceivedMessage = ""
        ' Disable cross thread call checks
        CheckForIllegalCrossThreadCalls = False

        Try
            SocketObj.Blocking = False
            ' A port or timeout that is not numeric throws InvalidCastException, which no Catch
            ' here handles, so it reaches the Catch in Form1_Load, which logs it and ends the
            ' application.
            SocketObj.Connect(Tdata.IpAddress, CLng(Tdata.PortNumber))
        Catch e As ArgumentNullException
            WriteToLogFile(ErrorLogFile, e.Message, True, True)
            Return e.Message
        Catch e As IO.IOException
            WriteToLogFile(ErrorLogFile, e.Message, True, True)
            Return e.Message
        Catch e As SocketException
            ' A non-blocking Connect reports WouldBlock while the connection is still pending, so
            ' the send and receive below wait until Poll shows the socket writable.
            If e.ErrorCode = System.Net.Sockets.SocketError.WouldBlock Then
                ' Poll takes microseconds, so a Timeout of "5" waits up to 5,000,000. The product
                ' is an Integer, so a Timeout above 2147 overflows and the exception leaves this
                ' function.
                If Not SocketObj.Poll(CInt(Tdata.Timeout) * 1000000, SelectMode.SelectWrite) Then
                    WriteToLogFile(ErrorLogFile, e.Message, True, True)
                    SocketObj.Close()
                    Return e.Message
                End If
            Else
                WriteToLogFile(ErrorLogFile, e.Message, True, True)
                SocketObj.Close()
                Return e.Message
            End If
        End Try
        ' Connected at once or after the wait. A refused connection also shows as writable and
        ' then makes Send throw, which fails this PC only.
        Try
            SocketObj.Send(SendBytes)
            ' If no reply arrives within the timeout, ReceivedMessage stays empty and the result
            ' is still "OK".
            If SocketObj.Poll(CInt(Tdata.Timeout) * 1000000, SelectMode.SelectRead) Then
                Dim BytesReceived As Integer = SocketObj.Receive(ReceiveBytes, ReceiveBytes.Length, SocketFlags.None)
                ReceivedMessage = Encoding.UTF8.GetString(ReceiveBytes, 0, BytesReceived)
            End If
        Catch e As SocketException
            WriteToLogFile(ErrorLogFile, e.Message, True, True)
            TcpConnect = e.Message
        End Try
        SocketObj.Close()
        Return TcpConnect
    End Function

    ''' <summary>
    ''' Returns "OK", or the exception message if the columns cannot be added.
    ''' </summary>
    Private Function FillListViewColumnHeaders()
        FillListViewColumnHeaders = "OK"
        Try
            ' Change the view to Details
            ListView1.View = View.Details

            ' Initialize columns
            ListView1.Columns.Add("PC Name", 120, HorizontalAlignment.Left)
            ListView1.Columns.Add("IP Address", 120, HorizontalAlignment.Left)
        Catch e As Exception
            WriteToLogFile(ErrorLogFile, e.Message, True, True)
            Return e.Message
        End Try
        Return FillListViewColumnHeaders
    End Function

    ' Function to add a PC to the list box
    Private Function AddToListView(ByVal PCName As String, ByVal IPadress As String)
        Dim item As ListViewItem

        ' initialize status
        AddToListView = "OK"
        Try
            ' Add item to listview
            item = ListView1.Items.Add(PCName)
            item.SubItems.Add(IPadress)
            ' Focusing the new item makes the text box handlers edit this item.
            item.Focused = True

            ' update text boxes
            PcNameTextBox.Text = PCName
            IpAddressTextBox.Text = IPadress
        Catch e As Exception
            WriteToLogFile(ErrorLogFile, e.Message, True, True)
            Return e.Message
        End Try

        Return AddToListView
    End Function

    ''' <summary>
    ''' There is no Try here, so a file that cannot be opened raises the error in the caller.
    ''' </summary>
    Public Function WriteToLogFile(ByVal FileName As String, ByVal PrintMsg As Object, ByVal AddTime As Boolean, ByVal Append As Boolean)
        Dim FileNumber As Short
        WriteToLogFile = "OK"

        ' Add message to the log file
        FileNumber = FreeFile()
        If Append = True Then
            FileOpen(FileNumber, FileName, OpenMode.Append)
        Else
            FileOpen(FileNumber, FileName, OpenMode.Output)
        End If
        If AddTime = True Then
            PrintLine(FileNumber, Today & " " & TimeOfDay & "  " + PrintMsg)
        Else
            PrintLine(FileNumber, PrintMsg)
        End If
        FileClose(FileNumber)

        Return WriteToLogFile

    End Function

    Private Function WriteToIniFile(ByVal FileName As String)
        Dim FileNumber As Short
        WriteToIniFile = "OK"

        ' here we write the settings to the INI file
        Try
            FileNumber = FreeFile()
            FileOpen(FileNumber, FileName, OpenMode.Output)
            ' write entire list to ini file
            For i As Integer = 0 To ListView1.Items.Count - 1
                ' One line per PC as name;IP;True or False, the layout ReadIniFile expects. A name
                ' or address containing ";" shifts the fields when read back.
                PrintLine(FileNumber, ListView1.Items(i).Text & ";" & ListView1.Items(i).SubItems(1).Text & ";" & ListView1.Items(i).Checked.ToString)
            Next
            FileClose(FileNumber)
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, ex.Message, True, True)
            Return ex.Message
        End Try
        Return WriteToIniFile
    End Function

    ''' <summary>
    ''' Returns "OK", or the exception message if reading fails.
    ''' </summary>
    Private Function ReadIniFile(ByVal FileName As String)
        Dim SplitString(2) As String
        Dim FileNumber As Short
        Dim li As ListViewItem
        Dim line As String
        Dim Status As Object
        Dim FileStatus As String

        ReadIniFile = ""
        Status = "OK"
        Try
            ' Dir returns "" when the file does not exist, and a single checked "Local PC" entry
            ' is used instead.
            FileStatus = Dir(FileName)
            ' Open ini file
            If FileStatus <> "" Then
                FileNumber = FreeFile()
                FileOpen(FileNumber, FileName, OpenMode.Input)

                ' Read all lines in the ini file
                Do Until EOF(FileNumber)
                    line = LineInput(FileNumber)
                    ' we split the string to get the station name, IP address, and checked status
                    SplitString = Split(line, ";")
                    li = ListView1.Items.Add(SplitString(0))
                    li.SubItems.Add(SplitString(1))
                    ' The comparison is case-sensitive and matches the Boolean.ToString text that
                    ' WriteToIniFile writes.
                    If SplitString(2) = "True" Then
                        li.Checked = True
                    Else
                        li.Checked = False
                    End If
                Loop

                ' Close ini file
                FileClose(FileNumber)
            Else
                ReadIniFile = AddToListView("Local PC", "127.0.0.1")
                If ReadIniFile <> "OK" Then
                    WriteToLogFile(ErrorLogFile, ReadIniFile, True, True)
                Else
                    ' set enable only for the first line in the list, which is initially checked
                    ListView1.Items(0).Checked = True
                End If
            End If

        Catch e As Exception
            WriteToLogFile(ErrorLogFile, e.Message, True, True)
            Return e.Message
        End Try
        ' Status is never changed, so a failed fallback add is logged above rather than returned.
        Return Status
    End Function


    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        Dim Status As Object
        Dim RegistryHive As String ' Registry key

        ' Save the registry settings
        RegistryHive = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO\DapInit"
        My.Computer.Registry.SetValue(RegistryHive, "PortNumber", PortNumberTextBox.Text.Trim)
        My.Computer.Registry.SetValue(RegistryHive, "Timeout", TimeoutTextBox.Text.Trim)

        ' Save the file the ini file
        Status = WriteToIniFile(IniFile)
        If Status <> "OK" Then
            WriteToLogFile(ErrorLogFile, Status, True, True)
        End If
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        'Exit application
        End
    End Sub

    ' Add a new item to the listview when "Add PC menu item is selected"
    Private Sub AddPCToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddPCToolStripMenuItem.Click
        Dim Status As Object
        Status = AddToListView("New PC Name", "New IP address")
        If Status <> "OK" Then
            MsgBox(Status)
        End If
    End Sub

    Private Sub DeletePCToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeletePCToolStripMenuItem.Click
        Dim Status As Object

        ' Remove the focused item
        ListView1.FocusedItem.Remove()

        ' update text boxes, so they contain the correct information
        If ListView1.Items.Count <> 0 Then
            ListView1.Items(0).Focused = True
            PcNameTextBox.Text = ListView1.Items(0).Text
            IpAddressTextBox.Text = ListView1.Items(0).SubItems(1).Text
        Else
            ' Deleting the last item adds an unchecked "Local PC" entry, so the list is not left
            ' empty.
            Status = AddToListView("Local PC", "127.0.0.1")
            If Status <> "OK" Then
                WriteToLogFile(ErrorLogFile, Status, True, True)
            End If
        End If
    End Sub

    ' Find the right name and ip address in the listview when we click an item in the list
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        PcNameTextBox.Text = ListView1.FocusedItem.Text
        IpAddressTextBox.Text = ListView1.FocusedItem.SubItems(1).Text
    End Sub

    ' The procedure changes the name of the listview item if the name is changed in the textbox
    Private Sub PcNameTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PcNameTextBox.TextChanged
        If (First = False) AndAlso ListView1.Items.Count <> 0 Then
            ' Edits go to the focused item, so an item must have focus whenever the text changes
            ' after start-up.
            ListView1.FocusedItem.Text = PcNameTextBox.Text
        End If
    End Sub

    ' The procedure changes the ip address of the listview item if the ip address is changed in the textbox
    Private Sub IpAddressTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IpAddressTextBox.TextChanged
        If (First = False) AndAlso ListView1.Items.Count <> 0 Then
            ListView1.FocusedItem.SubItems(1).Text = IpAddressTextBox.Text
        End If
        First = False
    End Sub

    ' Progam to handle click of columh and make sort in ascending or descending order
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' Sorting is only set to Ascending in the settings mode of Form1_Load; while it is None, a
        ' click changes nothing.
        If ListView1.Sorting = SortOrder.Ascending Then
            ListView1.Sorting = SortOrder.Descending
        ElseIf ListView1.Sorting = SortOrder.Descending Then
            ListView1.Sorting = SortOrder.Ascending
        End If
        ' The default ListView sort compares item text, so the list orders by PC name whichever
        ' column is clicked.
        ListView1.Sort()
    End Sub

    Private Sub ListView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyUp
        ' delete a PC from the list
        Dim VirtualKey As Short = e.KeyCode
        Select Case VirtualKey
            Case Keys.Delete
                DeletePCToolStripMenuItem_Click(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' Only IpAddress, PortNumber and Timeout are read in this file.
    ''' </summary>
    Public Structure TerminalData
        Dim Name As String
        Dim Type As String
        Dim IpAddress As String
        Dim UserName As String
        Dim Password As String
        Dim ServerPath As String
        Dim DownloadPath As String
        Dim ServerModeActive As String
        Dim TransferASCIIDataFormat As String
        Dim RootURL As String
        Dim TmpPath As String
        Dim PortNumber As String
        Dim Timeout As String
    End Structure
End Class
