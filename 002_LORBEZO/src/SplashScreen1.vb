''' <summary>
''' Startup form: sets the globals every part reads (installation folder, log files, station
''' folders), then shows the main window and stays hidden, as DapAdminServer's SplashScreen does.
''' </summary>
Public Class SplashScreen1
    Private Sub SplashScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim KeyName As String = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO"
        ' Every log and settings path below is built from this registry value, so all of them
        ' point into the one installation folder; GetValue gives Nothing when the key or value is
        ' absent.
        InstalledDir = My.Computer.Registry.GetValue(KeyName, "InstalledDir", Nothing)
        StatusLogFile = InstalledDir & "\GeneralStatus.log"
        ErrorLogFile = InstalledDir & "\LORBEZOError.log"
        FTPCommunicationLogFile = InstalledDir & "\FTPCommunication.log"
        FTPStatusLogFile = InstalledDir & "\FTPStatus.log"
        EventControlledLogFile = InstalledDir & "\EventControlled.log"
        ComportRecomLog = InstalledDir & "\ComportRecom.log"
        RtdsStatusLog = InstalledDir & "\RtdsStatus.log"
        ServiceErrorLogFile = InstalledDir & "\ServiceError.log"
        ExternalProgramLisFile = InstalledDir & "\ExternalProgramList.txt"
        DistanceProtectionSettingsFileName = InstalledDir & "\Modules\DistanceProtectionSettings.txt"
        DistanceProtectionSettingsFileNameRTDS = InstalledDir & "\Modules\DistanceProtectionSettingsRTDS.txt"
        Rex670_ParameterNameFile = InstalledDir & "\Modules\Rex670_1.2_ParameterNames.txt"
        CentralClientFtpFolder = "CentralClientFtp"
        CentralClientWebFolder = "CentralClientWeb"
        StationClientFolder = "StationClient"
        CentralServerFtpFolder = "CentralServerFtp"
        CentralServerWebFolder = "CentralServerWeb"
        StationServerFolder = "StationServer"
        RelayServerFolder = "RelayServer"
        UploadDialogInitialDirectory = InstalledDir
        ' The same version text is kept in DapVersion for other code and shown on the splash form.
        DapVersion = My.Application.Info.Version.ToString
        Version.Text = "Version " & DapVersion
        ' CreateDirectory leaves a folder that already exists as it is, so this loop can run on
        ' every start.
        For Each Folder As String In New String() {"Project", "ProjectFiles", "Sms", "Remote", "Tmp", StationClientFolder}
            My.Computer.FileSystem.CreateDirectory(InstalledDir & "\" & Folder)
        Next
        ' The main window is shown on the first tick, 100 ms later, and not inside Load itself.
        Timer1.Interval = 100
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disabled first so the tick runs once; otherwise frmMain.Show and Me.Hide would repeat
        ' every 100 ms.
        Timer1.Enabled = False
        frmMain.Show()
        Me.Hide()
    End Sub
End Class
