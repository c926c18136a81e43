' Holds the state the whole program shares: blank structure templates, paths of helper programs
' and log files, folder settings, process IDs, TCP listener and thread references, and shortcuts
' to controls on the main and event-list forms. Two helpers live alongside it. ReadFile pulls one
' setting value out of a text file by searching for an identifier, and GetRegistryData fills a
' StartProgram structure from the machine-wide registry. Both return "OK" on success or an error
' text otherwise, and they log exceptions to ErrorLogFile, so that path needs to be set before
' either is called.
Partial Friend Module PublicDeclarations

    ''' <summary>
    ''' The Empty fields have no initializer, so each starts as a structure with every member at its
    ''' default value.
    ''' </summary>
    Public EmptyTdataStruct As TerminalData
    Public EmptyProgStruct As StartProgram
    Public EmptyEventDataStruct As EventData
    Public EmptyDistDataStruct As DisturbanceData
    Public EmptyModuleNameStruct As ModuleNames
    Public EmptySpaCodesStruct As SpaCodesDisturbanceData
    Public EmptyDataBaseODBC As DataBase_ODBC
    Public AddFlag As Boolean
    Private ctThread As System.Threading.Thread
    Public EventProcessID As Integer
    Public InstalledDir As String
    Public CAP540ProgramPath As String
    Public WinEvePath As String
    Public WaveWinPath As String
    Public OtherEvaluationProgramPath As String
    Public AcrobatPath As String
    Public StatusLogFile As String
    Public ErrorLogFile As String
    Public FTPCommunicationLogFile As String
    Public FTPStatusLogFile
    Public EventControlledLogFile As String
    Public ComportRecomLog As String
    Public RtdsStatusLog As String
    Public ServiceErrorLogFile As String
    Public ExternalProgramLisFile As String
    Public DistanceProtectionSettingsFileName As String
    Public DistanceProtectionSettingsFileNameRTDS As String
    Public Rex670_ParameterNameFile As String
    Public Dap640Service As Boolean
    Public UploadDialogInitialDirectory As String
    Public CentralClientFtpFolder As String
    Public CentralClientWebFolder As String
    Public StationClientFolder As String
    Public CentralServerFtpFolder As String
    Public CentralServerWebFolder As String
    Public StationServerFolder As String
    Public RelayServerFolder As String
    Public CreateNode As String
    Public CurrentURL As String
    Public DirList As String
    Public ThreadTcp As System.Threading.Thread
    Public ThreadWeb As System.Threading.Thread
    Public UserIdDB As String
    Public PasswordDB As String
    Public TimerProcessID As Integer
    Public FtpServerProcessID As Integer
    Public DapAdminProcessID As Integer
    Public Polar As Boolean
    Public ProjectHandlingFlag As String
    Public CommandArg As String
    Public DapVersion As String
    Public Listener As System.Net.Sockets.TcpListener = Nothing
    Public ListenerWeb As System.Net.Sockets.TcpListener = Nothing
    Public WebExitFlag As Boolean = False

    ''' <summary>
    ''' Read once when the module is first touched, so a later change of the thread culture does not
    ''' update it.
    ''' </summary>
    Public digitSeparator As String = Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator

    ''' <summary>
    ''' These initializers run on first use of the module and go through the default instances of
    ''' frmMain and EventList, so those forms get created at that point if they do not already
    ''' exist; the fields refer to the same control objects the forms hold.
    ''' </summary>
    Public Start_ToolStripButton As System.Windows.Forms.ToolStripButton = frmMain.StartToolStripButton
    Public Stop_ToolStripButton As System.Windows.Forms.ToolStripButton = frmMain.StopToolStripButton
    Public LV_TmlList As System.Windows.Forms.ListView = frmMain.ListView_TmlList
    Public LV_DistList As System.Windows.Forms.ListView = frmMain.ListView_DistList
    Public LV_EventListMain As System.Windows.Forms.ListView = frmMain.ListView_EventListMain
    Public LV_FileList As System.Windows.Forms.ListView = frmMain.ListView_FileList
    Public LV_ProjectList As System.Windows.Forms.ListView = frmMain.ListView_ProjectList
    Public LV_EventList As System.Windows.Forms.ListView = EventList.ListView_EventList

    Public ClientIPAdress As String = ""
    Public ClientIPAdressOld As String = ""
    Public ClientBlocked As Boolean = False
    Public RemoteProcessRunning As Boolean = False

    Public PollingProcessRunning As Boolean = False

    Private testArray As Byte() = {0, 0, 0, 0}
    Private memStream As System.IO.MemoryStream = New System.IO.MemoryStream(testArray)
    Private bReader As New System.IO.BinaryReader(memStream)
    Private count As Int32 = bReader.ReadInt32()


    ''' <summary>
    ''' FindWindowA returns a window handle, or 0 when no window matches; GetWindowRect fills the
    ''' RECT with that window's screen coordinates.
    ''' </summary>
    Public Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
    Public Declare Function GetWindowRect Lib "user32" (ByVal HWND As Integer, ByRef lpRect As RECT) As Integer

    ''' <summary>
    ''' Scans FileName line by line for the first line containing identifier and returns the text
    ''' after Character through the ByRef SearchItem; the function result is "OK" or an error text.
    ''' </summary>
    Public Function ReadFile(ByVal FileName As String, ByVal Character As Object, ByVal identifier As Object, ByRef SearchItem As Object, ByVal Mode As String) As Object

        Dim FileNumber As Short
        Dim FoundIt As Boolean = False
        Dim LineRead As String
        Dim Column As Short
        ReadFile = "OK"

        Try

            ' An empty or nonexistent file name returns before anything is opened, so no FileClose
            ' is needed on those paths.
            FileNumber = FreeFile()
            If FileName <> "" Then
                If Dir(FileName) <> "" Then
                    FileOpen(FileNumber, FileName, OpenMode.Input)
                Else
                    ReadFile = "File not found: " + FileName
                    Exit Function
                End If
            Else
                ReadFile = "File not found: " + FileName
                Exit Function
            End If
            Do Until EOF(FileNumber)
                LineRead = LineInput(FileNumber)
                ' The identifier may appear anywhere in the line; the first matching line wins and
                ' the loop stops there.
                If InStr(LineRead, CStr(identifier)) Then
                    ' If Character is absent, InStr gives 0 and Mid from position 1 keeps the
                    ' whole line.
                    Column = InStr(LineRead, CStr(Character))
                    SearchItem = Mid(LineRead, Column + 1)

                    ' Anything from the first "!" onward is treated as a trailing remark and cut
                    ' off.
                    Column = InStr(SearchItem, "!")
                    If Column Then
                        SearchItem = Mid(SearchItem, 1, Column - 1)
                    End If

                    ' Worked example: with SearchItem = ' value="C:\x" />', the first "=" is at
                    ' position 7, and Mid from 9 skips '="' to give 'C:\x" />'. Dropping the last
                    ' four characters '" />' then leaves C:\x.
                    If Mode = "Xml" Then
                        Column = InStr(SearchItem, "=")
                        If Column Then
                            SearchItem = Mid(SearchItem, Column + 2)
                            SearchItem = Microsoft.VisualBasic.Left(SearchItem, Len(SearchItem) - 4)

                        End If
                    End If

                    FoundIt = True
                    Exit Do
                End If
            Loop
            ' When no line matches, the result is still "OK" and SearchItem keeps whatever the
            ' caller passed in.
            FileClose(FileNumber)

        Catch ex As Exception

            PublicDeclarations.WriteToLogFile(ErrorLogFile, "PublicDeclarations.ReadFile: " + ex.Message, True)
            ' The exception text becomes the result, and the file number is released here as well.
            ReadFile = ex.Message
            FileClose(FileNumber)
        End Try



    End Function


    ''' <summary>
    ''' Copies the GeneralSettings values into the ByRef StartProg; the result is "OK" or the
    ''' message of the exception that stopped it.
    ''' </summary>
    Public Function GetRegistryData(ByRef StartProg As StartProgram) As Object

        GetRegistryData = "OK"
        Dim Key As String

        Try
            Key = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO\GeneralSettings"


            ' GetValue yields Nothing for a value that is not present, which the assignment turns
            ' into the member's default. A stored value that cannot convert to its member's type
            ' throws, and every read after it is skipped.
            StartProg.StartProgramPath = My.Computer.Registry.GetValue(Key, "StartProgramPath", Nothing)
            StartProg.StartProgramName = My.Computer.Registry.GetValue(Key, "StartProgramName", Nothing)
            StartProg.StartTime = My.Computer.Registry.GetValue(Key, "StartTime", Nothing)
            StartProg.Periodicity = My.Computer.Registry.GetValue(Key, "Periodicity", Nothing)
            StartProg.StartFunction = My.Computer.Registry.GetValue(Key, "StartFunction", Nothing)
            StartProg.ManualTrig = My.Computer.Registry.GetValue(Key, "ManualTrig", Nothing)
            StartProg.ClearRecordings = My.Computer.Registry.GetValue(Key, "ClearRecordings", Nothing)
            StartProg.DisturbanceEvaluationProgram = My.Computer.Registry.GetValue(Key, "DisturbanceEvaluationProgram", Nothing)
            StartProg.ComtradeASCIIFormat = My.Computer.Registry.GetValue(Key, "ComtradeASCIIFormat", Nothing)
            StartProg.DeleteDrecFile = My.Computer.Registry.GetValue(Key, "DeleteDrecFile", Nothing)
            StartProg.ExtendedFileNames = My.Computer.Registry.GetValue(Key, "ExtendedFileNames", Nothing)
            StartProg.ConvertRevalFiles = My.Computer.Registry.GetValue(Key, "ConvertRevalFiles", Nothing)
            StartProg.CreateRioFile = My.Computer.Registry.GetValue(Key, "CreateRioFile", Nothing)
            StartProg.SplitCffFile = My.Computer.Registry.GetValue(Key, "SplitCffFile", Nothing)
            StartProg.DeleteCffFile = My.Computer.Registry.GetValue(Key, "DeleteCffFile", Nothing)
            StartProg.ActivateImpedanceChannelLimit = My.Computer.Registry.GetValue(Key, "ActivateImpedanceChannelLimit", Nothing)
            StartProg.ImpedanceChannelValue = My.Computer.Registry.GetValue(Key, "ImpedanceChannelValue", Nothing)
            StartProg.AutoStart = My.Computer.Registry.GetValue(Key, "AutoStart", Nothing)


            ' ReStart is checked with IsNumeric so that a missing or non-numeric entry is replaced
            ' by 50. That 50 is also written back to the registry, so later reads find it; a
            ' failed write ends up in the Catch like any read error.
            If (IsNumeric(My.Computer.Registry.GetValue(Key, "ReStart", Nothing))) Then
                StartProg.Restart = My.Computer.Registry.GetValue(Key, "ReStart", Nothing)
            Else
                StartProg.Restart = 50
                My.Computer.Registry.SetValue(Key, "ReStart", StartProg.Restart)
            End If


        Catch ex As Exception
            PublicDeclarations.WriteToLogFile(ErrorLogFile, "PublicDeclarations.GetRegistryData: " + ex.Message, True)
            GetRegistryData = ex.Message
        End Try

    End Function

End Module
