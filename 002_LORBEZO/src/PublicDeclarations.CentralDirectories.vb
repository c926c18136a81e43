' Creates the remote directory tree for a station on a central FTP or central web server and, in
' web mode, fills it with HTML default pages and a layout stylesheet. CreateCentralDirectories
' reads communication, station and project settings from the registry and builds an ordered chain
' of nested directory paths. It walks that chain, listing each level and creating the next level
' only when its name is not found in the listing. It then adds one subdirectory per checked entry
' in LV_TmlList below the deepest level. Each helper reports "OK" or an error text, and the first
' failure ends the run with that text as the result; Option Strict Off lets these Object results
' be compared with strings through late binding.
Option Strict Off
Option Explicit On

Imports System.IO
Imports Microsoft.Win32



Partial Module PublicDeclarations

#Region "Public Declarations"


#End Region

#Region "Functions"

    ''' <summary>
    ''' Returns "OK" or an error message. Mode "CentralFTP" selects the FTP settings and any other
    ''' value selects the web settings, but the HTML and stylesheet uploads run only when Mode is
    ''' exactly "CentralWeb". Once the settings are loaded, Msg is replaced with a readable report
    ''' of what was created.
    ''' </summary>
    Public Function CreateCentralDirectories(ByVal Mode As String, ByRef Msg As String) As Object
        'called by file file uploaded to website
        Dim timeout As Integer
        ' TmlData is passed to every ListDir, MakeDirectory and Upload call, and its
        ' ConnectionRetries bounds each retry loop below.
        Dim TestCentralData As New CentralFtpServerData
        Dim TestSpaData As New SpaComData
        Dim TestTcpData As New TcpComData
        Dim TmlData As New TerminalData
        ' Indexes 0 to 100. The first tmlcount entries hold the level chain and the checked
        ' terminal subdirectories follow from index tmlcount, so the levels plus the checked items
        ' must fit in 101 slots.
        Dim Dirs(100) As String 'list of directories to be created
        Dim ExistingDirList As String = "" 'list of existing directories in ftp
        Dim i As Integer
        Dim tmlcount As Integer
        Dim DirIndex As Integer
        Dim TmlItem As Object
        ' Becomes True once any directory is created. It limits the web default pages to the first
        ' newly created level and decides the final "already created" message.
        Dim SubDirExist As Boolean = False 'flag if subdirectories already exist

        Dim RemoteSys As String
        Dim RemoteProject As String
        Dim RemotePath As String
        Dim retval As Object
        Dim result As Object

        retval = "OK"

        ' Progress is disposed on every exit path: directly before each jump to back0, and
        ' otherwise after the Try block.
        Progress.Text = "Central Connection ... "
        Progress.Show()

        Try
            result = GetRegistryComData(TestCentralData, TestSpaData, TestTcpData)
            If result <> "OK" Then
                retval = result
                Progress.Dispose()
                GoTo back0
            End If

            RemoteSys = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO"
            ' If the key or value is missing, GetValue returns Nothing, which concatenates as an
            ' empty final path segment.
            RemoteProject = My.Computer.Registry.GetValue(RemoteSys, "ProjectName", Nothing)
            RemotePath = My.Computer.Registry.GetValue(RemoteSys, "ProjectPath", Nothing)

            Dim StatData As New StationData
            result = GetRegistryStationData(StatData)
            If result <> "OK" Then
                retval = result
                Progress.Dispose()
                GoTo back0
            End If

            ' The local stylesheet is generated only when absent and is reused for every later
            ' upload in this run.
            If Not My.Computer.FileSystem.FileExists(InstalledDir & "\Remote\layout.css") Then
                result = frmMain.CreateCssFile(InstalledDir & "\Remote\layout.css")
                If result <> "OK" Then
                    retval = result
                    Progress.Dispose()
                    GoTo back0
                End If
            End If

            If Mode = "CentralFTP" Then
                ' A value of "0" means no FTP login data has been entered; any other value lets
                ' the run proceed.
                If TestCentralData.CentralSiteActive = "0" Then
                    ' not setup
                    retval = "Central FTP Server Login Data not setup in Communication Settings"
                    Progress.Dispose()
                    GoTo back0
                End If

                result = GetTmlData("CentralFTP_Remote", TmlData)
                If result <> "OK" Then
                    retval = result
                    Progress.Dispose()
                    GoTo back0
                End If

                ' create directory strings
                If TestCentralData.UserDirectory <> "" Then
                    ' Five levels when a user directory is set: root, root+user, then the station
                    ' directory, station name and project, each joined with "/". No separator is
                    ' inserted after the root, so the root is joined to the user directory exactly
                    ' as stored.
                    tmlcount = 5
                    Dirs(0) = TestCentralData.RootURL
                    Dirs(1) = TestCentralData.RootURL & TestCentralData.UserDirectory
                    Dirs(2) = TestCentralData.RootURL & TestCentralData.UserDirectory & "/" & TestCentralData.StationDirectory
                    Dirs(3) = TestCentralData.RootURL & TestCentralData.UserDirectory & "/" & TestCentralData.StationDirectory & "/" & StatData.StationNameLocal
                    Dirs(4) = TestCentralData.RootURL & TestCentralData.UserDirectory & "/" & TestCentralData.StationDirectory & "/" & StatData.StationNameLocal & "/" & RemoteProject
                Else
                    ' Without a user directory the chain has four levels: root, root+station
                    ' directory, station name, project.
                    tmlcount = 4
                    Dirs(0) = TestCentralData.RootURL
                    Dirs(1) = TestCentralData.RootURL & TestCentralData.StationDirectory
                    Dirs(2) = TestCentralData.RootURL & TestCentralData.StationDirectory & "/" & StatData.StationNameLocal
                    Dirs(3) = TestCentralData.RootURL & TestCentralData.StationDirectory & "/" & StatData.StationNameLocal & "/" & RemoteProject
                End If
            Else
                ' central web server
                If TestCentralData.CentralSiteActive_Web = "0" Then
                    ' not setup
                    retval = "Central Web Server Login Data not setup in Communication Settings"
                    Progress.Dispose()
                    GoTo back0
                End If


                result = GetTmlData("CentralWeb_Remote", TmlData)
                If result <> "OK" Then
                    retval = result
                    Progress.Dispose()
                    GoTo back0
                End If

                ' Same layout as the FTP branch, built from the _Web settings.
                If TestCentralData.UserDirectory_Web <> "" Then
                    tmlcount = 5
                    Dirs(0) = TestCentralData.RootURL_Web
                    Dirs(1) = TestCentralData.RootURL_Web & TestCentralData.UserDirectory_Web
                    Dirs(2) = TestCentralData.RootURL_Web & TestCentralData.UserDirectory_Web & "/" & TestCentralData.StationDirectory_Web
                    Dirs(3) = TestCentralData.RootURL_Web & TestCentralData.UserDirectory_Web & "/" & TestCentralData.StationDirectory_Web & "/" & StatData.StationNameLocal
                    Dirs(4) = TestCentralData.RootURL_Web & TestCentralData.UserDirectory_Web & "/" & TestCentralData.StationDirectory_Web & "/" & StatData.StationNameLocal & "/" & RemoteProject
                Else
                    tmlcount = 4
                    Dirs(0) = TestCentralData.RootURL_Web
                    Dirs(1) = TestCentralData.RootURL_Web & TestCentralData.StationDirectory_Web
                    Dirs(2) = TestCentralData.RootURL_Web & TestCentralData.StationDirectory_Web & "/" & StatData.StationNameLocal
                    Dirs(3) = TestCentralData.RootURL_Web & TestCentralData.StationDirectory_Web & "/" & StatData.StationNameLocal & "/" & RemoteProject
                End If
            End If

            ' For each created level, its last path segment followed by "/" is appended on one
            ' line; terminal directories are added later, one per line.
            Msg = "Creating of Directories:" & vbCrLf

            'check if directory exists
            ' if yes do not cd to that one
            ' make not existing ones

            For i = 0 To tmlcount - 1
' timeout is not reset between levels, so failed listings are counted across the chain. With
' ConnectionRetries 3, the first level can be tried up to four times (counts 1, 2, 3 retry; 4
' gives up).
retryListDir:
                result = ListDir(Dirs(i), TmlData, ExistingDirList)
                If result <> "OK" Then
                    timeout += 1
                    If timeout <= TmlData.ConnectionRetries Then
                        GoTo retryListDir
                    End If
                    retval = result
                    Progress.Dispose()
                    GoTo back0
                End If
                ' Level i is listed to decide whether level i+1 must be created. The deepest level
                ' is only listed, and the list left after it is what the terminal loop below tests
                ' against.
                If i < tmlcount - 1 Then
                    ' Only the text after the last "/" is searched, and InStr matches anywhere in
                    ' the listing. A name that occurs inside any listed text therefore counts as
                    ' existing and is not created.
                    If InStr(ExistingDirList, Dirs(i + 1).Substring(Dirs(i + 1).LastIndexOf("/") + 1)) = 0 Then
                        result = MakeDirectory(Dirs(i + 1), TmlData)
                        Msg = Msg & Dirs(i + 1).Substring(Dirs(i + 1).LastIndexOf("/") + 1) & "/"
                        ' In web mode the four redirect pages go only into the first level this
                        ' run creates; later new levels get none because SubDirExist is then True.
                        If Not SubDirExist And Mode = "CentralWeb" Then
                            ' create default file in central web server root dir
                            ' that redirects to the remote disturbances list for the station
                            result = frmMain.UploadHtmlDefaultFile(Dirs(i + 1), "", "RemoteDisturbanceListStation")
                            If result <> "OK" Then
                                retval = result
                                Progress.Dispose()
                                GoTo back0
                            End If
                            result = frmMain.UploadHtmlDefaultFile(Dirs(i + 1), "", "RemoteStatusLog")
                            If result <> "OK" Then
                                retval = result
                                Progress.Dispose()
                                GoTo back0
                            End If
                            result = frmMain.UploadHtmlDefaultFile(Dirs(i + 1), "", "RemoteStationSummary")
                            If result <> "OK" Then
                                retval = result
                                Progress.Dispose()
                                GoTo back0
                            End If
                            result = frmMain.UploadHtmlDefaultFile(Dirs(i + 1), "", "RemoteStationEventReport")
                            If result <> "OK" Then
                                retval = result
                                Progress.Dispose()
                                GoTo back0
                            End If

                            ' Each upload loop makes at most ConnectionRetries attempts. With 3,
                            ' the count goes 1, 2, 3 and the loop exits on the third failure,
                            ' sleeping 500 ms and logging between attempts; with 0 it makes a
                            ' single attempt.
                            timeout = 0
                            Do
                                ' The stylesheet is also placed in Dirs(1), the second level of
                                ' the chain, alongside the new level.
                                result = Upload(Dirs(1) & "/layout.css", InstalledDir & "\Remote\layout.css", TmlData)
                                If result = "OK" Then
                                    GoTo back1
                                End If
                                timeout += 1
                                If timeout >= TmlData.ConnectionRetries Then
                                    Exit Do
                                End If
                                Sleep(500)
                                WriteToLogFile(FTPCommunicationLogFile, result, True)
                            Loop
                            WriteToLogFile(ErrorLogFile, "PublicDeclarations." + result, True)
                            Progress.Dispose()
                            retval = result
                            GoTo back0
' back1 to back5 are success targets; a loop that exhausts its attempts falls through to the error
' log and leaves via back0.
back1:
                            timeout = 0
                            Do
                                result = Upload(Dirs(i + 1) & "/layout.css", InstalledDir & "\Remote\layout.css", TmlData)
                                If result = "OK" Then
                                    GoTo back2
                                End If
                                timeout += 1
                                If timeout >= TmlData.ConnectionRetries Then
                                    Exit Do
                                End If
                                Sleep(500)
                                WriteToLogFile(FTPCommunicationLogFile, result, True)
                            Loop
                            WriteToLogFile(ErrorLogFile, "PublicDeclarations." + result, True)
                            Progress.Dispose()
                            retval = result
                            GoTo back0
                        End If
back2:
                        ' Reached whether or not web uploads ran, so FTP mode also records a
                        ' creation here.
                        SubDirExist = True
                    End If
                End If
            Next
            Msg = Msg & vbCrLf

            ' Terminal subdirectories are stored after the level chain in Dirs, starting at index
            ' tmlcount.
            DirIndex = tmlcount - 1
            For Each TmlItem In LV_TmlList.CheckedItems
                DirIndex += 1
                ' The text of each checked list entry becomes a subdirectory name under the
                ' deepest level.
                Dirs(DirIndex) = Dirs(tmlcount - 1) + "/" + LV_TmlList.Items(TmlItem.Index).Text
                ' Tested against the deepest level's listing with the same substring rule; names
                ' found there are skipped without any uploads.
                If InStr(ExistingDirList, Dirs(DirIndex).Substring(Dirs(DirIndex).LastIndexOf("/") + 1)) = 0 Then
                    result = MakeDirectory(Dirs(DirIndex), TmlData)
                    If result <> "OK" Then
                        retval = result
                        Progress.Dispose()
                        GoTo back0
                    End If
                    Msg = Msg & Dirs(DirIndex).Substring(Dirs(DirIndex).LastIndexOf("/") + 1) & vbCrLf
                    If Mode = "CentralWeb" Then
                        ' Each new terminal directory gets its own relay disturbance page and
                        ' stylesheet, and the entry text is passed along with the page type.
                        result = frmMain.UploadHtmlDefaultFile(Dirs(DirIndex), CStr(LV_TmlList.Items(TmlItem.Index).Text), "RemoteDisturbanceListRelay")
                        If result <> "OK" Then
                            retval = result
                            Progress.Dispose()
                            GoTo back0
                        End If

                        timeout = 0
                        Do
                            result = Upload(Dirs(DirIndex) & "/layout.css", InstalledDir & "\Remote\layout.css", TmlData)
                            If result = "OK" Then
                                GoTo back3
                            End If
                            timeout += 1
                            If timeout >= TmlData.ConnectionRetries Then
                                Exit Do
                            End If
                            Sleep(500)
                            WriteToLogFile(FTPCommunicationLogFile, result, True)
                        Loop
                        WriteToLogFile(ErrorLogFile, "PublicDeclarations." + result, True)
                        Progress.Dispose()
                        retval = result
                        GoTo back0
                    End If
back3:
                    SubDirExist = True
                End If
            Next

            ' Runs even when nothing was created, so every web run refreshes the stylesheet in
            ' Dirs(2) and Dirs(3). With a user directory these are the station-directory and
            ' station-name levels; without one they are the station-name and project levels.
            If Mode = "CentralWeb" Then
                ' upload layout.css file
                ' to upload to all TML dirs would be too much throughput
                ' will be uploaded on level 1 and 2 dir and on demand when connect to TML with browser
                timeout = 0
                Do
                    result = Upload(Dirs(2) & "/layout.css", InstalledDir & "\Remote\layout.css", TmlData)
                    If result = "OK" Then
                        GoTo back4
                    End If
                    timeout += 1
                    If timeout >= TmlData.ConnectionRetries Then
                        Exit Do
                    End If
                    Sleep(500)
                    WriteToLogFile(FTPCommunicationLogFile, result, True)
                Loop
                WriteToLogFile(ErrorLogFile, "PublicDeclarations." + result, True)
                Progress.Dispose()
                retval = result
                GoTo back0

back4:
                timeout = 0
                Do
                    result = Upload(Dirs(3) & "/layout.css", InstalledDir & "\Remote\layout.css", TmlData)
                    If result = "OK" Then
                        GoTo back5
                    End If
                    timeout += 1
                    If timeout >= TmlData.ConnectionRetries Then
                        Exit Do
                    End If
                    Sleep(500)
                    WriteToLogFile(FTPCommunicationLogFile, result, True)
                Loop
                WriteToLogFile(ErrorLogFile, "PublicDeclarations." + result, True)
                Progress.Dispose()
                retval = result
                GoTo back0
            End If

back5:
            ' SubDirExist stays False only when neither the chain nor any checked entry needed a
            ' new directory.
            If Not SubDirExist Then
                Msg = Msg & "Directories already created"
            End If

        Catch ex As Exception
            ' The exception is logged and its message returned, and execution continues to the
            ' dispose below.
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.CreateCentralDirectories: " & ex.Message, True)
            retval = ex.Message
        End Try
        Progress.Dispose()
' Early failure jumps land here after disposing Progress themselves, so they skip the dispose
' above.
back0:
        CreateCentralDirectories = retval
    End Function
#End Region

End Module
