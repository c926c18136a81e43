' Declares the record types the program passes around for settings, serial and TCP links,
' stations, terminals, disturbance recordings and relay settings, plus one certificate-check
' callback. Most fields are String, even ones that hold numbers or on/off flags such as ports,
' baud rates, timeouts and AutoStart, so each reader has to parse or compare the text itself.
' These are structures, so assigning one to another or passing it ByVal copies its fields, while
' an array field such as EventListInfo is copied only as a reference. AcceptAllCertifications is
' the only method and reads no shared state.
Imports System.io
Imports System.Data.OleDb
Imports System.Threading


Imports System.Net

Imports System.Net.Sockets
Imports System.Reflection

Partial Module PublicDeclarations

    Partial Public Class handleClient

    End Class
    ''' <summary>
    ''' Holds the certificate check as an instance method, so a caller needs an instance of clsSSL
    ''' to take its address.
    ''' </summary>
    Public Class clsSSL
        ''' <summary>
        ''' The parameter list fits RemoteCertificateValidationCallback, so AddressOf can turn it
        ''' into that delegate. It decides from sslPolicyErrors alone and never reads sender,
        ''' certification or chain.
        ''' </summary>
        Public Function AcceptAllCertifications(ByVal sender As Object, ByVal certification As System.Security.Cryptography.X509Certificates.X509Certificate, ByVal chain As System.Security.Cryptography.X509Certificates.X509Chain, ByVal sslPolicyErrors As System.Net.Security.SslPolicyErrors) As Boolean
            ' SslPolicyErrors is a flags enum, so any set bit (RemoteCertificateNotAvailable,
            ' RemoteCertificateNameMismatch or RemoteCertificateChainErrors, alone or combined)
            ' makes this False; only a fully clean result returns True.
            Return sslPolicyErrors = System.Net.Security.SslPolicyErrors.None
        End Function
    End Class

    ''' <summary>
    ''' Pairs a signal name with a line of text; both start as Nothing in a new instance.
    ''' </summary>
    Public Structure EditCfgFile
        Dim SignalName As String
        Dim LineString As String
    End Structure


    ''' <summary>
    ''' Keeps every start option as text, including switches like ClearRecordings, StartTcpServer
    ''' and Restart, so callers must agree on the spelling that means on, because no Boolean
    ''' conversion happens here.
    ''' </summary>
    Public Structure StartProgram
        Dim StartProgramPath As String
        Dim StartProgramName As String
        Dim StartTime As String
        Dim Periodicity As String
        Dim StartFunction As String
        Dim RTDS As String
        Dim ManualTrig As String
        Dim ClearRecordings As String
        Dim ChangeSettingGroupNumber As String
        Dim DisturbanceEvaluationProgram As String
        Dim ComtradeASCIIFormat As String
        Dim ExtendedFileNames As String
        Dim CreateRehFile As String
        Dim DeleteDrecFile As String
        Dim ConvertRevalFiles As String
        Dim CreateRioFile As String
        Dim SplitCffFile As String
        Dim DeleteCffFile As String
        Dim ActivateImpedanceChannelLimit As String
        Dim ImpedanceChannelValue As String
        Dim EventList As String
        Dim SortAscendingEventList As String
        Dim EventTimeInterval As String
        Dim StationName As String
        Dim StartTcpServer As String
        Dim StartFtpServer As String
        Dim AutoStart As String
        Dim Restart As String
    End Structure

    ''' <summary>
    ''' Describes one module; its Type member is a String, not a .NET type.
    ''' </summary>
    Public Structure ModuleNames
        Dim NodeName As String
        Dim ModuleName As String
        Dim ProductName As String
        Dim AdditionalText As String
        Dim Respond As String
        Dim Type As String
    End Structure

    ''' <summary>
    ''' Serial and modem settings kept as strings; BaudRate, DataBits, StopBits, Timeout and Retries
    ''' need converting before any numeric use, and a failed parse must be handled by the caller.
    ''' </summary>
    Public Structure SpaComData
        Dim SerialPort As String
        Dim BaudRate As String
        Dim DataBits As String
        Dim StopBits As String
        Dim Parity As String
        Dim Echo As String
        Dim Timeout As String
        Dim Retries As String
        Dim ModemName As String
        Dim ModemInitString As String
        Dim ModemDialString As String
        Dim ModemHangUpString As String
        Dim ModemConnectString As String
        Dim ModemDisconnectString As String
        Dim ModemTimeout As String
    End Structure

    ''' <summary>
    ''' Keeps Portnumber, TcpPortNumber, TcpPortNumberAdmin and FtpPortNumber as four separate
    ''' strings, so changing one port does not change the others.
    ''' </summary>
    Public Structure TcpComData
        Dim Timeout As String
        Dim Retries As String
        Dim Portnumber As String
        Dim IpAddressTcpServer As String
        Dim TcpPortNumber As String
        Dim TcpPortNumberAdmin As String
        Dim FtpPortNumber As String
    End Structure

    Public Structure MeasurementValues
        Dim RelayName As String
        Dim ParameterName As String
        Dim SpaCode As String
        Dim ParameterValue As String
        Dim Accuracy As String
        Dim Status As String
    End Structure

    ''' <summary>
    ''' LanIp and WanIp are plain strings; nothing here checks that they hold valid addresses.
    ''' </summary>
    Public Structure StationData
        Dim StationNameRemote As String
        Dim StationProjectNameRemote As String
        Dim StationProjectPath As String
        Dim StationProjectFilePath As String
        Dim StationProjectServerPath As String
        Dim StationProjectServerPathSms As String
        Dim StationNameLocal As String
        Dim LanIp As String
        Dim WanIp As String
        Dim ReportDate As String
        Dim DialUpConnection As String
        Dim PhoneNumber As String
        Dim ModemName As String
        Dim RunningMode As String
    End Structure

    ''' <summary>
    ''' Each member holds the code text for one action or reading and has no value until it is set.
    ''' </summary>
    Public Structure SpaCodesDisturbanceData
        Dim ManualTrig As String
        Dim ClearRecordings As String
        Dim ChangeSettingGroup As String
        Dim OpenSettingGroup As String
        Dim CloseSettingGroup As String
        Dim RestartTerminal As String
        Dim DisturbanceDate As String
        Dim DisturbanceTime As String
        Dim DisturbanceTrig As String
        Dim DisturbanceMode As String
        Dim DisturbanceIndex As String
        Dim DisturbanceSeqNo As String
        Dim SelectDisturbance As String
        Dim OldestDisturbance As String
        Dim NextDisturbance As String
        Dim FaultLocLoop As String
        Dim FaultLocDist As String
        Dim EventUpdate As String
        Dim EventStart As String
        Dim EventStop As String
        Dim EventRead As String
        Dim EventFirst As String
        Dim EventNext As String
    End Structure

    Public Structure EventData
        Dim ShotNumber As String
        Dim AddDateTime As String
    End Structure

    Public Structure EventListData
        Dim EvenTime As String
        Dim EventInputSignal As String
        Dim EventValue As String
        Dim TrigStatus As String
    End Structure

    ''' <summary>
    ''' One recording's details; Datum, Time and DateTime are kept as separate strings, so nothing
    ''' keeps them in step when one is changed.
    ''' </summary>
    Public Structure DisturbanceData
        Dim ShotNumber As String
        Dim Datum As String
        Dim Time As String
        Dim DateTime As String
        Dim SequenceNumber As String
        Dim RecordingNumber As String
        Dim TrigSignal As String
        Dim FaultType As String
        Dim FaultLoop As String
        Dim FaultLocation As String
        Dim FaultDirection As String
        Dim FileName As String
        Dim FileType As String
        Dim DateFileName As String
        ''' <summary>
        ''' Stays Nothing until assigned or ReDim'd, so code must test it before reading its Length.
        ''' Copying a DisturbanceData copies only this reference, so both copies then share one
        ''' array.
        ''' </summary>
        Dim EventListInfo() As EventListData
        Dim ActiveSettingGroup As String
    End Structure

    Public Structure NewDistFileList
        Dim Name As String
        Dim Index As String
    End Structure

    ''' <summary>
    ''' Login details for one user.
    ''' </summary>
    Public Structure LoginData
        Dim UserName As String
        Dim Password As String
        ''' <summary>
        ''' The only numeric member here; a new LoginData starts at 0.
        ''' </summary>
        Dim PermissionLevel As Integer
        Dim UserPath As String
        Dim SuperAdmin As String
    End Structure

    ''' <summary>
    ''' Connection settings kept as separate strings; ConnectionString is stored as-is and is not
    ''' built from the other members.
    ''' </summary>
    Public Structure DataBase_ODBC
        Dim DataBaseSource As String
        Dim FileName As String
        Dim ConnectionString As String
        Dim UserId As String
        Dim Password As String
    End Structure

    ''' <summary>
    ''' Database access details for one relay version.
    ''' </summary>
    Public Structure RelayVersionList
        Dim Version As String
        Dim UID As String
        Dim PWD As String
        Dim DSN As String
        Dim Driver As String
        Dim DriverVersion As String
        Dim Database As String
        Dim Table As String
    End Structure

    Public Structure ProjectData
        Dim Name As String
        Dim CheckedItem As String
        Dim AdditionalText As String
    End Structure

    Public Structure RelayObjectList
        Dim Name As String
        Dim Checked As String
    End Structure

    ''' <summary>
    ''' Per-terminal settings, including its own FTP, TCP, backup and modem fields, kept separately
    ''' from CentralFtpServerData and StationData, so the same setting can be stored in more than
    ''' one structure.
    ''' </summary>
    Public Structure TerminalData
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
        Dim ServerModeActive As String
        Dim TransferASCIIDataFormat As String
        Dim RootURL As String
        Dim TmpPath As String
        Dim UserNameDB As String
        Dim PasswordDB As String
        Dim DataBaseLogin As String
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
        Dim FtpPortNumber As String
        Dim TcpPortNumber As String
        Dim TcpPortNumberAdmin As String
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
        Dim CentralType As String
    End Structure

    ''' <summary>
    ''' Every member of a disturbance record, including its index and sequence number, is a string,
    ''' so sorting by them orders by text ("10" before "9").
    ''' </summary>
    Public Structure DisturbanceRecordsList
        Dim DisIndex As String
        Dim DisDate As String
        Dim DisSeqNo As String
        Dim DisTime As String
        Dim DisTrig As String
        Dim DisMode As String
        Dim DisFile As String
        Dim DisFaultLoc As String
        Dim DisFaultType As String
        Dim DisDrecFile As String
    End Structure

    ''' <summary>
    ''' Holds three sets of server settings: unsuffixed, _Web and _Stn. The sets differ, so code
    ''' copying between them cannot map member for member.
    ''' </summary>
    Public Structure CentralFtpServerData
        Dim IpAddress As String
        Dim UserName As String
        Dim Password As String
        Dim ServerModeActive As String
        Dim TransferASCIIDataFormat As String
        Dim RootURL As String
        Dim UserDirectory As String
        Dim KeepAlive As String
        Dim DisablePing As String
        Dim StationDirectory As String
        Dim CentralSiteActive As String
        Dim FtpPortNumber As String
        Dim TcpPortNumber As String
        Dim ConnectionTimeout As String
        Dim ConnectionRetries As String
        Dim FtpType As String

        ''' <summary>
        ''' The _Web set adds WebSite and, like the unsuffixed set, has no TcpPortNumberAdmin.
        ''' </summary>
        Dim IpAddress_Web As String
        Dim UserName_Web As String
        Dim Password_Web As String
        Dim ServerModeActive_Web As String
        Dim TransferASCIIDataFormat_Web As String
        Dim RootURL_Web As String
        Dim UserDirectory_Web As String
        Dim KeepAlive_Web As String
        Dim DisablePing_Web As String
        Dim StationDirectory_Web As String
        Dim WebSite_Web As String
        Dim CentralSiteActive_Web As String
        Dim FtpPortNumber_Web As String
        Dim TcpPortNumber_Web As String
        Dim ConnectionTimeout_Web As String
        Dim ConnectionRetries_Web As String
        Dim FtpType_Web As String

        ''' <summary>
        ''' The _Stn set has TcpPortNumberAdmin but no UserDirectory, StationDirectory or FtpType.
        ''' </summary>
        Dim IpAddress_Stn As String
        Dim UserName_Stn As String
        Dim Password_Stn As String
        Dim ServerModeActive_Stn As String
        Dim TransferASCIIDataFormat_Stn As String
        Dim RootURL_Stn As String
        Dim KeepAlive_Stn As String
        Dim DisablePing_Stn As String
        Dim CentralSiteActive_Stn As String
        Dim FtpPortNumber_Stn As String
        Dim TcpPortNumber_Stn As String
        Dim TcpPortNumberAdmin_Stn As String
        Dim ConnectionTimeout_Stn As String
        Dim ConnectionRetries_Stn As String

    End Structure

    ''' <summary>
    ''' One station's name, web site and addresses.
    ''' </summary>
    Public Structure StationList
        Dim StationName As String
        Dim WebSite As String
        Dim WanIp As String
        Dim LanIp As String

    End Structure
    ''' <summary>
    ''' Holds its sides in the order Left, Top, Right, Bottom, the same as the Win32 RECT, so keep
    ''' this order if it is passed to native code. Width is Right minus Left: Left 10 and Right 110
    ''' give 100.
    ''' </summary>
    Public Structure RECT
        Dim Left As Integer
        Dim Top As Integer
        Dim Right As Integer
        Dim Bottom As Integer
    End Structure

    Public Structure FtpComData
        Dim IpAddress As String
        Dim UserName As String
        Dim Password As String
        Dim ServerPath As String
        Dim DownloadPath As String
        Dim ServerModeActive As String
        Dim TransferASCIIDataFormat As String
        Dim RootURL As String
        Dim FtpClientRunning As String
        Dim TmpPath As String


    End Structure

    ''' <summary>
    ''' A setting's name with its value, both kept as text.
    ''' </summary>
    Public Structure SettingNames
        Dim Name As String
        Dim Value As String

    End Structure

    ''' <summary>
    ''' Each member is a nested SettingNames value, so a new instance already holds each nested
    ''' structure with Name and Value set to Nothing, and copying a RelaySettingNames copies every
    ''' pair.
    ''' </summary>
    Public Structure RelaySettingNames
        Dim SettingGroup As String
        Dim Zone1R1 As SettingNames
        Dim Zone1X1 As SettingNames
        Dim Zone1R0 As SettingNames
        Dim Zone1X0 As SettingNames
        Dim Zone1RFPE As SettingNames
        Dim Zone1RFPP As SettingNames
        Dim DirectionArgNegRes As SettingNames
        Dim DirectionArgDir As SettingNames
        Dim PhaseSelectionR1 As SettingNames
        Dim PhaseSelectionX1 As SettingNames
        Dim PhaseSelectionR0 As SettingNames
        Dim PhaseSelectionX0 As SettingNames
        Dim PhaseSelectionRFFwPE As SettingNames
        Dim PhaseSelectionRFFwPP As SettingNames
        Dim LoadRLdFw As SettingNames
        Dim LoadRArgLd As SettingNames
        Dim FaultLocatorR1A As SettingNames
        Dim FaultLocatorX1A As SettingNames
        Dim FaultLocatorR1B As SettingNames
        Dim FaultLocatorX1B As SettingNames
        Dim FaultLocatorR1L As SettingNames
        Dim FaultLocatorX1L As SettingNames
        Dim FaultLocatorR0L As SettingNames
        Dim FaultLocatorX0L As SettingNames
        Dim FaultLocatorR0M As SettingNames
        Dim FaultLocatorX0M As SettingNames
        Dim FaultLocatorLineLength As SettingNames
    End Structure

    ''' <summary>
    ''' Links a parameter's database name to its display name and heading.
    ''' </summary>
    Public Structure DistanceProtectionParameterName
        Dim DBParameterName As String
        Dim RealParameterName As String
        ''' <summary>
        ''' Count is an Integer and starts at 0, while Index beside it is kept as a String.
        ''' </summary>
        Dim Count As Integer
        Dim Index As String
        Dim HeadLine As String
    End Structure

End Module
