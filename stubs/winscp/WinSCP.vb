' Stand-in for WinSCP's .NET library (WinSCPnet.dll) and the WinSCP.exe it drives, which can't be
' had here. It has only the members DapFtpS calls, with WinSCP's names, and hands the real FTP and
' explicit FTPS work to the NuGet package FluentFTP.
' Certificates: as WinSCP, a server certificate that the system does not trust is refused, unless its
' SHA-256 fingerprint (written as WinSCP's TlsHostCertificateFingerprint, "xx:xx:...") is given in the
' environment variable WINSCP_TLS_HOST_CERTIFICATE_FINGERPRINT.
Imports FluentFTP

Public Enum Protocol
    Ftp
End Enum

Public Enum FtpSecure
    None
    ExplicitTls
End Enum

Public Enum FtpMode
    Passive
    Active
End Enum

Public Enum TransferMode
    Binary
    Ascii
End Enum

Public NotInheritable Class SessionOptions
    Public Property Protocol As Protocol
    Public Property HostName As String
    Public Property UserName As String
    Public Property Password As String
    Public Property PortNumber As Integer
    Public Property FtpSecure As FtpSecure
    Public Property FtpMode As FtpMode
    Public Property TimeoutInMilliseconds As Integer = 15000
End Class

Public NotInheritable Class TransferOptions
    Public Property TransferMode As TransferMode
End Class

Public Class SessionRemoteException
    Inherits Exception
    Public Sub New(ByVal message As String, ByVal inner As Exception)
        MyBase.New(message, inner)
    End Sub
End Class

Public NotInheritable Class RemoteFileInfo
    Public Property Name As String
End Class

Public NotInheritable Class RemoteDirectoryInfo
    Public ReadOnly Property Files As New List(Of RemoteFileInfo)
End Class

Public NotInheritable Class TransferEventArgs
    Public Property FileName As String
End Class

Public NotInheritable Class TransferOperationResult
    Public ReadOnly Property Transfers As New List(Of TransferEventArgs)
    Public ReadOnly Property Failures As New List(Of SessionRemoteException)

    ''' <summary>Throws the first failure, if any.</summary>
    Public Sub Check()
        If Failures.Count > 0 Then Throw Failures(0)
    End Sub
End Class

Public NotInheritable Class Session
    Implements IDisposable

    Private Client As FtpClient
    Public Property DebugLogLevel As Integer
    Public Property SessionLogPath As String

    Public Sub Open(ByVal options As SessionOptions)
        Client = New FtpClient(options.HostName, options.UserName, options.Password, options.PortNumber)
        With Client.Config
            .EncryptionMode = If(options.FtpSecure = FtpSecure.ExplicitTls, FtpEncryptionMode.Explicit, FtpEncryptionMode.None)
            .DataConnectionType = If(options.FtpMode = FtpMode.Active, FtpDataConnectionType.AutoActive, FtpDataConnectionType.AutoPassive)
            .ConnectTimeout = options.TimeoutInMilliseconds
            .ReadTimeout = options.TimeoutInMilliseconds
            .DataConnectionConnectTimeout = options.TimeoutInMilliseconds
            .DataConnectionReadTimeout = options.TimeoutInMilliseconds
        End With
        AddHandler Client.ValidateCertificate, AddressOf ValidateCertificate
        If Not String.IsNullOrEmpty(SessionLogPath) Then
            Dim logPath = ToLocal(SessionLogPath)
            ' The session log gets FluentFTP's own log messages with a local timestamp, unlike
            ' WinSCP, which writes its own session log lines there.
            Client.LegacyLogger = Sub(level, text) File.AppendAllText(logPath, DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss.fff ") & text & Environment.NewLine)
        End If
        Try
            Client.Connect()
        Catch ex As Exception
            Throw New SessionRemoteException("Connection failed. " & ex.GetBaseException().Message, ex)
        End Try
    End Sub

    Private Shared Sub ValidateCertificate(ByVal control As FluentFTP.Client.BaseClient.BaseFtpClient, ByVal e As FtpSslValidationEventArgs)
        Dim wanted = System.Environment.GetEnvironmentVariable("WINSCP_TLS_HOST_CERTIFICATE_FINGERPRINT")
        Dim hash = New Security.Cryptography.SHA256Managed().ComputeHash(e.Certificate.GetRawCertData())
        Dim fingerprint = BitConverter.ToString(hash).Replace("-", ":")
        e.Accept = e.PolicyErrors = Net.Security.SslPolicyErrors.None OrElse
            (Not String.IsNullOrEmpty(wanted) AndAlso String.Equals(wanted.Trim(), fingerprint, StringComparison.OrdinalIgnoreCase))
    End Sub

    ''' <summary>WinSCP takes Windows paths for local files.</summary>
    Private Shared Function ToLocal(ByVal localPath As String) As String
        Return localPath.Replace("\"c, Path.DirectorySeparatorChar)
    End Function

    Private Shared Function DataType(ByVal options As TransferOptions) As FtpDataType
        Return If(options IsNot Nothing AndAlso options.TransferMode = TransferMode.Ascii, FtpDataType.ASCII, FtpDataType.Binary)
    End Function

    ''' <summary>The entries of a remote directory, the parent entry ".." first, as WinSCP lists them.</summary>
    Public Function ListDirectory(ByVal path As String) As RemoteDirectoryInfo
        If Not Client.DirectoryExists(path) Then Throw New SessionRemoteException("Error listing directory '" & path & "'.", Nothing)
        Dim info As New RemoteDirectoryInfo
        info.Files.Add(New RemoteFileInfo With {.Name = ".."})
        For Each item In Client.GetListing(path)
            info.Files.Add(New RemoteFileInfo With {.Name = item.Name})
        Next
        Return info
    End Function

    ''' <summary>Downloads one remote file; a local path ending in a separator, or an existing folder, keeps the remote name.</summary>
    Public Function GetFiles(ByVal remotePath As String, ByVal localPath As String, Optional ByVal remove As Boolean = False, Optional ByVal options As TransferOptions = Nothing) As TransferOperationResult
        Dim result As New TransferOperationResult
        ' remotePath is taken as one literal file here, whereas WinSCP's GetFiles treats a
        ' wildcard mask in it as many files and downloads a remote directory with its contents.
        Dim target = ToLocal(localPath)
        If target.EndsWith(Path.DirectorySeparatorChar) Then
            target &= Path.GetFileName(remotePath)
        ElseIf Directory.Exists(target) Then
            target = Path.Combine(target, Path.GetFileName(remotePath))
        End If
        Try
            Client.Config.DownloadDataType = DataType(options)
            If Client.DownloadFile(target, remotePath, FtpLocalExists.Overwrite) <> FtpStatus.Success Then
                Throw New IOException("Can't download '" & remotePath & "'.")
            End If
            If remove Then Client.DeleteFile(remotePath)
            result.Transfers.Add(New TransferEventArgs With {.FileName = remotePath})
        Catch ex As Exception
            result.Failures.Add(New SessionRemoteException(ex.Message, ex))
        End Try
        Return result
    End Function

    ''' <summary>Uploads one local file; a remote path ending in "/" keeps the local name.</summary>
    Public Function PutFiles(ByVal localPath As String, ByVal remotePath As String, Optional ByVal remove As Boolean = False, Optional ByVal options As TransferOptions = Nothing) As TransferOperationResult
        Dim result As New TransferOperationResult
        Dim source = ToLocal(localPath)
        ' localPath is likewise one literal file here, while WinSCP's PutFiles also takes wildcard
        ' masks and uploads whole local directories.
        If remotePath.EndsWith("/") Then remotePath &= Path.GetFileName(source)
        Try
            Client.Config.UploadDataType = DataType(options)
            If Client.UploadFile(source, remotePath, FtpRemoteExists.Overwrite) <> FtpStatus.Success Then
                Throw New IOException("Can't upload '" & localPath & "'.")
            End If
            If remove Then File.Delete(source)
            result.Transfers.Add(New TransferEventArgs With {.FileName = localPath})
        Catch ex As Exception
            result.Failures.Add(New SessionRemoteException(ex.Message, ex))
        End Try
        Return result
    End Function

    ''' <summary>Removes a remote file, or a remote directory with its contents.</summary>
    Public Sub RemoveFile(ByVal path As String)
        If Client.DirectoryExists(path) Then
            Client.DeleteDirectory(path)
        Else
            Client.DeleteFile(path)
        End If
    End Sub

    Public Sub CreateDirectory(ByVal path As String)
        If Not Client.CreateDirectory(path, False) Then Throw New SessionRemoteException("Can't create directory '" & path & "': it exists.", Nothing)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Client IsNot Nothing Then Client.Dispose()
    End Sub
End Class
