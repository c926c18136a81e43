''' <summary>
''' The start LORBEZO's calls imply: DapFtpS.exe "Url,Action,RelPath,File,FtpType,CentralType"
''' (Action List, Download, Upload, Delete, MakeDirectory or DeleteDirectory; File is the local file
''' of an upload). The terminal's settings come from RelPath\Tml.txt, the result text goes to
''' InstalledDir\DapFtpS_RetVar.log ("OK" on success) and a listing to InstalledDir\DapFtpS.txt.
''' </summary>
Module Program
    Sub Main()
        Dim Fields() As String = Split(Command().Trim().Trim(""""c), ",")
        Dim Url As String = Fields(0)
        Dim Tdata As TerminalData = Nothing
        Dim Response As String = ""
        Dim RetVar As Object

        InstalledDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO", "InstalledDir", Nothing)
        ErrorLogFile = InstalledDir & "\DapFtpS_Error.log"
        StatusLogFile = InstalledDir & "\DapFtpS_Status.log"
        FtpLogFile = InstalledDir & "\DapFtpS_Ftp.log"
        RetVarLogFile = InstalledDir & "\DapFtpS_RetVar.log"

        RetVar = ReadTerminalData(Fields(2) & "\Tml.txt", Tdata)
        If RetVar = "OK" Then
            ' Downloads land where LORBEZO's own FTP download puts them: a .zip in InstalledDir\Tmp,
            ' anything else in the terminal's DownloadPath.
            Tdata.TmpPath = If(InStr(Url, ".zip") <> 0, InstalledDir & "\Tmp", Tdata.DownloadPath) & "\"
            Dim Words() As String = Split(Url, Tdata.RootURL)
            Dim ServerPath As String = "/" & If(Words.Length > 1, Words(1), "")
            Select Case Fields(1)
                Case "List" : RetVar = List(Url, Tdata, Fields(4), Response)
                Case "Download" : RetVar = Download(Url, Tdata, Fields(4), ServerPath, Response)
                Case "Upload" : RetVar = Upload(Url, Tdata, Fields(4), ServerPath, Fields(3), Response)
                Case "Delete" : RetVar = Delete(Url, Tdata, Fields(4), ServerPath, Response)
                Case "MakeDirectory" : RetVar = MakeDirectory(Url, Tdata, Fields(4), ServerPath, Response)
                Case "DeleteDirectory" : RetVar = DeleteDirectory(Url, Tdata, Fields(4), ServerPath, Response)
                Case Else : RetVar = "Unknown action: " & Fields(1)
            End Select
        End If
        My.Computer.FileSystem.WriteAllText(RetVarLogFile, RetVar, False)
    End Sub
End Module
