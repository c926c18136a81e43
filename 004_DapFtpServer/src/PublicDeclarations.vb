Option Strict Off

Imports System.IO
Imports Microsoft.VisualBasic
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Net
Imports System.Net.Dns
Imports System.Net.Sockets
Imports System.Runtime.InteropServices

''' <summary>
''' Keeps the FTP server's shared state and helpers: paths read from the registry, the message list
''' on the main form, the log files and the user lookup. Session threads report traffic through
''' CreateListViewMessage, which hands itself to the window's thread and then shows each message and
''' appends it to the message log through WriteToLogFile. AddMessageToListView instead rebuilds the
''' list from the buffered ListViewPrintMessage text, guarded by the MessageProcess flag. CheckLogin
''' reads the user table through GetDatabaseTableContent and turns its ODBC errors into short
''' messages. Failures are written to ErrorLogFile and returned as text in place of "OK".
''' </summary>
Module PublicDeclarations

    Dim regKey As String = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO"
    Public Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)
    Public MessageProcess As Boolean
    Public ListViewPrintMessage As String
    ''' <summary>
    ''' If the registry value is absent, GetValue returns Nothing and both log paths below become
    ''' rooted at the current drive, such as "\FtpServerError.log".
    ''' </summary>
    Public InstalledDir As String = My.Computer.Registry.GetValue(regKey, "InstalledDir", Nothing)
    Public ErrorLogFile As String = InstalledDir & "\FtpServerError.log"
    Public MessageLogFile As String = InstalledDir & "\FtpServerMessage.log"
    Public FtpServerAlreadyStarted As Boolean = False
    Public ListViewPortNumber As String = ""
    Public MessagePortNumber As String
    Public ClientIPAdress As String

    ''' <summary>
    ''' Bound to the main form's default instance when the module is first used, so every helper
    ''' here draws into that one list and reads its line limit.
    ''' </summary>
    Public LV As ListView = Form1.ListView_Message
    Public NumUpDown As NumericUpDown = Form1.NumericUpDown_MessageLines

    ' Session threads and the window's thread write the same log files; one writer at a time.
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)>
    Public Function WriteToLogFile(ByVal FileName As String, ByVal PrintMsg As String, ByVal AddTime As Boolean)

        ' Returns "OK" even when writing fails; the catch only closes the file number so it is not
        ' left open.
        Dim FileNumber As Short
        Dim Answer As Object
        Answer = "OK"

        Try
            FileNumber = FreeFile()
            FileOpen((FileNumber), FileName, OpenMode.Append)
            ' PrintMsg is a local copy, so stripping CR/LF and trimming here changes only the
            ' logged line, not the caller's text.
            SkipCharacter("", PrintMsg, 1)
            If AddTime = True Then
                PrintLine((FileNumber), Today & " " & TimeOfDay & "  " + PrintMsg)
            Else
                PrintLine((FileNumber), PrintMsg)
            End If
            FileClose((FileNumber))

        Catch ex As Exception

            Call FileClose((FileNumber))

        End Try

        Return Answer

    End Function

    ''' <summary>
    ''' Shows one message on the list and mirrors it to MessageLogFile, adding blank separator rows
    ''' around client sessions and completed transfers.
    ''' </summary>
    Function CreateListViewMessage(ByVal PrintMsg)

        Dim ListViewIndex As Integer
        ' Static, so the count of shown messages survives between calls and is reset only when the
        ' list is cleared.
        Static MessageCounter As Integer
        Dim LVI As ListViewItem = Nothing
        ListViewIndex = -1
        Dim Answer As Object
        Answer = "OK"

        ' Session threads call this; the list is written on the window's thread only.
        If LV.InvokeRequired Then Return LV.Invoke(New Func(Of Object, Object)(AddressOf CreateListViewMessage), PrintMsg)

        Try

            ' With a limit of 100, the counter reaches 101 after 101 messages, so the 102nd call
            ' clears the list and deletes the message log before adding its own line.
            If MessageCounter > NumUpDown.Value Then
                LV.Items.Clear()
                MessageCounter = 0
                If My.Computer.FileSystem.FileExists(MessageLogFile) Then
                    My.Computer.FileSystem.DeleteFile(MessageLogFile)
                    WriteToLogFile(MessageLogFile, "File deleted: " & MessageLogFile, 1)
                End If
            End If

            ' Any occurrence of "Up.dll" in the text is shown and logged as "Tmp.txt".
            If InStr(PrintMsg, "Up.dll") Then
                PrintMsg = Replace(PrintMsg, "Up.dll", "Tmp.txt")
            End If

            '------------------------------------------------------------
            ' Skip lineview and Carriage return Character
            '------------------------------------------------------------
            SkipCharacter("", PrintMsg, 1)
            ' A "Client:" message gets a blank row before it; ListViewIndex keeps that row's index
            ' so the message row right after it can be made bold.
            If InStr(PrintMsg, "Client:") Then
                LVI = LV.Items.Add("  ")
                ListViewIndex = LVI.Index
                WriteToLogFile(MessageLogFile, " ", 1)
            End If

            LVI = LV.Items.Add(Today & " " & TimeOfDay & "  " + PrintMsg)
            If ListViewIndex <> -1 Then
                LV.Items.Item(ListViewIndex + 1).Font = New System.Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold)
            End If
            LVI.SubItems.Add(ClientIPAdress)
            WriteToLogFile(MessageLogFile, PrintMsg, 1)

            ' A message containing "226 " is followed by a blank row, closing the block begun by
            ' its "Client:" line.
            If InStr(PrintMsg, "226 ") Then
                LVI = LV.Items.Add("  ")
                WriteToLogFile(MessageLogFile, " ", 1)
            End If
            LV.Columns(0).Text = "Communication Messages " & "(" & LV.Items.Count.ToString & ")"

            MessageCounter = MessageCounter + 1

        Catch ex As Exception

            Call WriteToLogFile(ErrorLogFile, ex.Message, 1)

        End Try

        Return Answer

    End Function

    ''' <summary>
    ''' Redraws the whole list from ListViewPrintMessage, where "@" separates lines and a token
    ''' holding "$" stands for a blank row, and overwrites the message log with the same lines.
    ''' </summary>
    Public Function AddMessageToListView()

        Static MessageCount As Integer
        Dim FileNumber As Integer = FreeFile()
        Dim Token() As String
        Dim Answer As Object
        Dim LVI As ListViewItem = Nothing
        Dim idx2 As Decimal
        Answer = "OK"
        LV.Columns(0).Text = "Communication Messages " & "(" & LV.Items.Count.ToString & ")"

        If FtpServerAlreadyStarted = True Then
            LVI = LV.Items.Add("Another FTP Server is running on port " & ListViewPortNumber & " !")
            LVI = LV.Items.Add("Terminate that server or changed FTP Server port number in DAP 640 !")

        Else
            Try

                ' Runs only when there is buffered text and the last rebuild has not been marked
                ' done; setting MessageProcess to True below means repeated calls do nothing until
                ' other code clears it.
                If (MessageProcess = False) And (ListViewPrintMessage <> "") Then

                    FileOpen((FileNumber), MessageLogFile, OpenMode.Output)
                    LV.Items.Clear()
                    Token = ListViewPrintMessage.Split("@")
                    ' Token 0, the text before the first "@", is skipped; after the Clear, row i -
                    ' 1 is the row just added for token i, which is why that index is made bold.
                    For i As Integer = 1 To Token.Length - 1
                        If InStr(Token(i), "$") Then
                            LVI = LV.Items.Add(" ")
                            PrintLine((FileNumber), " ")
                        Else
                            LVI = LV.Items.Add(Token(i))
                            If InStr(Token(i), "Client") Then
                                LV.Items.Item(i - 1).Font = New System.Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold)
                            End If
                            PrintLine((FileNumber), Token(i))
                        End If
                    Next
                    FileClose((FileNumber))

                    MessageCount = MessageCount + 1

                    ' Trims the buffer once the rebuild count reaches the limit: with a limit of
                    ' 3, the text is split on "$", tokens 1 and 2 are kept with "$" restored, and
                    ' the count is set to 2 so the next rebuild trims again.
                    If MessageCount >= NumUpDown.Value Then
                        Token = ListViewPrintMessage.Split("$")
                        ListViewPrintMessage = ""
                        For idx2 = 1 To NumUpDown.Value - 1
                            ListViewPrintMessage = ListViewPrintMessage & Token(idx2) & "$"
                        Next
                        MessageCount = NumUpDown.Value - 1
                    End If
                    MessageProcess = True
                End If

            Catch ex As Exception

                Call FileClose(FileNumber)
                Call WriteToLogFile(ErrorLogFile, ex.Message, 1)
                ' Marked done even on failure, so a failing buffer is not redrawn on every call.
                MessageProcess = True

            End Try

        End If

        Return Answer

    End Function

    ''' <summary>
    ''' Edits Message in place: Mode True removes every CR and LF and trims the ends, then each
    ''' occurrence of Character is removed; an empty Character skips that step because VB compares
    ''' "" equal to Nothing.
    ''' </summary>
    Function SkipCharacter(ByVal Character As String, ByRef Message As String, ByVal Mode As Boolean)

        Dim Idx As Short
        Dim Answer As Object
        Answer = "OK"

        Try

            If Mode = True Then
                Idx = InStr(Message, vbCr)
                Do While CBool(Idx)
                    Idx = InStr(Message, vbCr)
                    If Idx <> 0 Then
                        ' Joins the text before and after the found character; asking Mid for
                        ' Len(Message) characters simply takes the rest of the string.
                        Message = Mid(Message, 1, Idx - 1) + Mid(Message, Idx + 1, Len(Message))
                    End If
                Loop

                Idx = InStr(Message, vbLf)
                Do While CBool(Idx)
                    Idx = InStr(Message, vbLf)
                    If Idx <> 0 Then
                        Message = Mid(Message, 1, Idx - 1) + Mid(Message, Idx + 1, Len(Message))
                    End If
                Loop
                Message = Message.Trim()

            End If

            If Character <> Nothing Then
                Idx = InStr(Message, Character)
                Do While CBool(Idx)
                    Idx = InStr(Message, Character)
                    If Idx <> 0 Then
                        Message = Mid(Message, 1, Idx - 1) + Mid(Message, Idx + 1, Len(Message))
                    End If
                Loop
            End If

            Return Answer

        Catch ex As Exception

            Call WriteToLogFile(ErrorLogFile, ex.Message, True)
            Answer = ex.Message
            Return Answer

        End Try

    End Function
    ''' <summary>
    ''' Host name lookup and resolution sit outside the Try, so their exceptions reach the caller
    ''' rather than the error log.
    ''' </summary>
    Function GetLocalHost(ByRef HostName As String, ByRef IpAddress As String)

        Dim HostEntry As IPHostEntry
        Dim IPa As IPAddress
        Dim Answer As Object
        HostName = GetHostName()
        HostEntry = GetHostEntry(HostName)
        Answer = "OK"

        Try

            ' The last IPv4 address in the list wins; if there is none, IpAddress keeps the value
            ' the caller passed in.
            For Each IPa In HostEntry.AddressList
                If IPa.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then
                    IpAddress = IPa.ToString
                End If
            Next

            Return Answer

        Catch ex As Exception

            Call WriteToLogFile(ErrorLogFile, ex.Message, True)
            Answer = ex.Message
            Return Answer

        End Try

    End Function

    ''' <summary>
    ''' Reads the user table from the database file beside the install directory; columns are taken
    ''' by position as user id, password, permission level and user path.
    ''' </summary>
    Function CheckLogin(ByVal UID As String, ByVal PWD As String, ByRef Login As String, ByRef PermissionLevel As Integer, ByRef UserPath As String)

        Dim userTable As DataTable = Nothing
        Dim UpPath As String = InstalledDir & "\Up.dll"
        Dim Answer As Object
        Dim Result As Object
        Dim SelectedTable As String = "UserInfo"
        Dim SqlCommandText As String = "SELECT * FROM UserInfo"
        Dim ConnectionString As String = "Driver={Microsoft Access Driver (*.mdb)};Dbq=" & UpPath & ";UID=;Pwd=DB_PASSWORD_PLACEHOLDER;"
        Answer = "OK"

        Try

            ' Default level for every outcome other than a successful match.
            PermissionLevel = 1
            Result = GetDatabaseTableContent(ConnectionString, SelectedTable, SqlCommandText, userTable)
            ' On a database failure the reason is shown in a message box and "OK" is still
            ' returned, with Login left as the caller set it.
            If Result <> "OK" Then
                MsgBox(Result, MsgBoxStyle.Exclamation, "DAP 640")
                Return Answer
            End If
            For i As Integer = 0 To userTable.Rows.Count - 1
                ' The first row with a matching id decides: a wrong password returns PasswordError
                ' without looking at later rows with the same id.
                If UID = userTable.Rows(i)(0).ToString Then
                    If PWD = userTable.Rows(i)(1).ToString Then
                        Login = "OK"
                        PermissionLevel = userTable.Rows(i)(2).ToString
                        UserPath = userTable.Rows(i)(3).ToString
                        Return Answer
                    Else
                        Login = "PasswordError"
                        Return Answer
                    End If
                End If
            Next
            ' Reached only when no row matched the id.
            Login = "UserError"

        Catch ex As Exception

            Call WriteToLogFile(ErrorLogFile, ex.Message, True)
            Answer = ex.Message
            Return Answer

        End Try

        Return Answer

    End Function

    ''' <summary>
    ''' Fills dataTable from one SQL query over ODBC and returns "OK", or a short error text built
    ''' from the ODBC error code.
    ''' </summary>
    Public Function GetDatabaseTableContent(ByVal ConnectionString As String, ByVal SelectedTable As String, ByVal SqlCommandText As String, ByRef dataTable As DataTable) As Object

        Dim Answer As String = "OK"

        Try

            Using dbConnection As New OdbcConnection(ConnectionString)
                Dim dbDataAdapter As New OdbcDataAdapter()
                dbDataAdapter.Dispose()
                ' The adapter fills a table called "Table" by default; this mapping names it
                ' SelectedTable so the lookup by that name below finds it.
                dbDataAdapter.TableMappings.Add("Table", SelectedTable)
                dbConnection.Open()
                Dim dbCommand As New OdbcCommand(SqlCommandText, dbConnection)
                dbCommand.CommandType = CommandType.Text
                dbDataAdapter.SelectCommand = dbCommand
                Dim dbDataSet As New DataSet(SelectedTable)
                dbDataAdapter.Fill(dbDataSet)
                dataTable = dbDataSet.Tables(SelectedTable)
                dbConnection.Close()
                Return Answer
            End Using

        Catch ex As Exception

            Call WriteToLogFile(ErrorLogFile, ex.Message, True)
            ' Checked in order: 42000 or 08001 means bad credentials; a message with neither 08004
            ' nor IM006 means the server is not reachable; 08004 means a bad path; only an IM006
            ' message falls through to the raw text.
            If InStr(ex.Message, "ERROR [42000]") <> 0 Or InStr(ex.Message, "ERROR [08001]") <> 0 Then
                Answer = "Invalid Username/Password !"
            ElseIf InStr(ex.Message, "ERROR [08004]") = 0 And InStr(ex.Message, "ERROR [IM006]") = 0 Then
                Answer = "Relay Database Server not activated !"
            ElseIf InStr(ex.Message, "ERROR [08004]") <> 0 Then
                Answer = "Invalid Path !"
            Else
                Answer = ex.Message
            End If

        End Try

        Return Answer

    End Function
    ''' <summary>
    ''' Subtracts 16 from each character code of PwIn, so "a" (97) becomes "Q" (81); PwArr only
    ''' holds each single character on the way.
    ''' </summary>
    Function DecryptPassword(ByVal PwIn, ByRef PwOut)

        Dim PwArr(100)
        Dim j As Short
        Dim Answer As Object
        Answer = "OK"

        Try
            PwOut = ""
            For j = 1 To Len(PwIn)
                PwArr(j) = Mid(PwIn, j, 1)
                PwOut = PwOut + Chr(Asc(PwArr(j)) - 16)
            Next j

        Catch ex As Exception

            Call WriteToLogFile(ErrorLogFile, ex.Message, 1)
            Answer = ex.Message
            Return Answer

        End Try

        Return Answer

    End Function

    ''' <summary>
    ''' Opens LogFile in Notepad from the Windows system root after checking that both the log and
    ''' Notepad.exe exist, returning a text reason for whichever check fails.
    ''' </summary>
    Function ViewLogFile(ByVal LogFile As String)

        Dim ApplicationToRun As String
        Dim RetVal As Integer
        Dim FileName As String
        Dim Answer As Object
        Dim WinNtPath As String
        Answer = "OK"

        Try

            regKey = "HKEY_LOCAL_MACHINE\Software\Microsoft\Windows NT\CurrentVersion"
            WinNtPath = My.Computer.Registry.GetValue(regKey, "SystemRoot", Nothing)
            If WinNtPath = Nothing Then
                Answer = "WinNtPath could not be found !"
                Return Answer
            End If

            ' Dir returns an empty string when no matching file exists, which is how both
            ' existence checks work.
            FileName = Dir(LogFile, FileAttribute.Normal)
            If FileName = "" Then
                Answer = "No information available !"
                Return Answer
            End If

            FileName = Dir(WinNtPath & "\Notepad.exe", FileAttribute.Normal)
            If FileName <> "" Then
                ApplicationToRun = WinNtPath & "\Notepad.exe " & LogFile
                ' Passing 0 for Wait makes Shell return at once instead of waiting for Notepad to
                ' close.
                RetVal = Shell(ApplicationToRun, AppWinStyle.NormalFocus, 0)
            Else
                Answer = "Notepad.exe could not be found !"
                Return Answer
            End If

        Catch ex As Exception

            Call WriteToLogFile(ErrorLogFile, ex.Message, 1)
            Answer = ex.Message
            Return Answer

        End Try

        Return Answer

    End Function

End Module
