Partial Module PublicDeclarations

#Region "Relay database"

    ''' <summary>
    ''' unixODBC's installer library: under it a data source (DSN) is a section of the installation's
    ''' odbc.ini (ODBCINI), and an entry written here is seen at once by the driver manager.
    ''' </summary>
    Private Declare Ansi Function SQLWritePrivateProfileString Lib "libodbcinst.so.2" _
    (ByVal Section As String, ByVal Entry As String, ByVal Value As String, ByVal FileName As String) As Integer

    Private Function WriteDsnEntry(ByVal DSN As String, ByVal Entry As String, ByVal Value As String) As Object
        WriteDsnEntry = "OK"
        If SQLWritePrivateProfileString(DSN, Entry, Value, "odbc.ini") = 0 Then
            WriteDsnEntry = "ODBC data source " & DSN & " could not be written"
        End If
    End Function

    ''' <summary>
    ''' Reads the line of Modules\RelayVersionList_&lt;Platform&gt;.txt for the relay's version:
    ''' Version£UID£PWD£DSN£Driver£DriverVersion£Database£Table (PWD encrypted). Returns "OK" or an
    ''' error text.
    ''' </summary>
    Public Function ReadRelayVersionListFile(ByVal Tdata As TerminalData, ByRef VersionList As RelayVersionList) As Object
        Dim FileName As String = ""
        ReadRelayVersionListFile = "OK"
        Try
            If Tdata.Platform = "" Then ReadTerminalDataPlatform(Tdata)
            FileName = InstalledDir & "\Modules\RelayVersionList_" & Tdata.Platform & ".txt"
            If Not My.Computer.FileSystem.FileExists(FileName) Then Return "File not found: " & FileName
            For Each Line As String In My.Computer.FileSystem.ReadAllText(FileName).Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
                Dim Fields() As String = Split(Line, "£")
                If Fields.Length >= 8 AndAlso Fields(0).Trim = Tdata.RelayVersion Then
                    VersionList.Version = Fields(0).Trim
                    VersionList.UID = Fields(1).Trim
                    VersionList.PWD = Fields(2).Trim
                    VersionList.DSN = Fields(3).Trim
                    VersionList.Driver = Fields(4).Trim
                    VersionList.DriverVersion = Fields(5).Trim
                    VersionList.Database = Fields(6).Trim
                    VersionList.Table = Fields(7).Trim
                    Exit Function
                End If
            Next
            ReadRelayVersionListFile = "Relay version " & Tdata.RelayVersion & " not found in " & FileName
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.ReadRelayVersionListFile: " & ex.Message, True)
            ReadRelayVersionListFile = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Makes (or updates) the data source DSN for the relay: the driver its version list names and
    ''' the relay's address.
    ''' </summary>
    Public Function CreateRegistryDSN(ByVal DSN As String, ByVal Tdata As TerminalData) As Object
        CreateRegistryDSN = "OK"
        Try
            Dim VersionList As RelayVersionList = Nothing
            Dim Result As Object = ReadRelayVersionListFile(Tdata, VersionList)
            If Result <> "OK" Then Return Result
            Result = WriteDsnEntry(DSN, "Driver", VersionList.Driver)
            If Result <> "OK" Then Return Result
            Result = WriteDsnEntry(DSN, "Description", Tdata.Name)
            If Result <> "OK" Then Return Result
            Return WriteDsnEntry(DSN, "Server", Tdata.IpAddress)
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.CreateRegistryDSN: " & ex.Message, True)
            CreateRegistryDSN = ex.Message
        End Try
    End Function

    ''' <summary>The data source's DBQ entry: the relay database that its version list names.</summary>
    Public Function CreateRegistryDBQ(ByVal DSN As String, ByVal Tdata As TerminalData) As Object
        CreateRegistryDBQ = "OK"
        Try
            Dim VersionList As RelayVersionList = Nothing
            Dim Result As Object = ReadRelayVersionListFile(Tdata, VersionList)
            If Result <> "OK" Then Return Result
            Return WriteDsnEntry(DSN, "DBQ", VersionList.Database)
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.CreateRegistryDBQ: " & ex.Message, True)
            CreateRegistryDBQ = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Fills dataTable (named SelectedTable) with the rows of SqlCommandText. Returns "OK" or a
    ''' message for the user.
    ''' </summary>
    Public Function GetDatabaseTableContent(ByVal ConnectionString As String, ByVal SelectedTable As String, ByVal SqlCommandText As String, ByRef dataTable As DataTable) As Object

        Dim Answer As String = "OK"

        Try

            Using dbConnection As New System.Data.Odbc.OdbcConnection(ConnectionString)
                Dim dbDataAdapter As New System.Data.Odbc.OdbcDataAdapter()
                dbDataAdapter.TableMappings.Add("Table", SelectedTable)
                dbConnection.Open()
                Dim dbCommand As New System.Data.Odbc.OdbcCommand(SqlCommandText, dbConnection)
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
            If InStr(ex.Message, "ERROR [42000]") <> 0 Or InStr(ex.Message, "ERROR [08001]") <> 0 Then
                Answer = "Invalid Username/Password !"
            ElseIf InStr(ex.Message, "ERROR [IM002]") <> 0 Or InStr(ex.Message, "ERROR [IM006]") <> 0 Then
                Answer = "ODBC Connection failed !"
            Else
                Answer = ex.Message
            End If

        End Try

        Return Answer

    End Function

#End Region

End Module
