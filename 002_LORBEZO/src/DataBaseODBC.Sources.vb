Imports System.Data.Odbc

Partial Public Class DataBaseODBC
    Inherits System.Windows.Forms.Form

#Region "Database sources: local Access database, remote relay database"

    ''' <summary>
    ''' The tables of the open connection, as GetSchema("Tables") gives them (column TABLE_NAME):
    ''' asked for with the ODBC catalog call SQLTables that GetSchema makes, since Mono's
    ''' GetSchema can't load its metadata description.
    ''' </summary>
    Private Function GetTables(ByVal Connection As OdbcConnection) As DataTable
        ' Looked up by name among the non-public instance methods of OdbcCommand; if no such
        ' method exists, GetMethod returns Nothing and the next line throws, which reaches the
        ' caller's Catch.
        Dim Method As System.Reflection.MethodInfo = GetType(OdbcCommand).GetMethod("ExecuteReaderFromSQLMethod", _
            System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
        ' The second parameter of that method is an enum; parsing the member name "SQLTABLES"
        ' gives the value that selects the catalog call instead of a statement.
        Dim SqlTables As Object = [Enum].Parse(Method.GetParameters()(1).ParameterType, "SQLTABLES")
        GetTables = New DataTable("Tables")
        GetTables.Columns.Add("TABLE_NAME")
        ' The command text stays empty because the catalog call needs only the connection, which
        ' must already be open, as GetTableNames does before calling here.
        Using Command As New OdbcCommand(String.Empty, Connection)
            ' The four restrictions follow SQLTables' order: catalog, schema and table name are
            ' left open, and the table type is limited to TABLE.
            Using Reader As OdbcDataReader = Method.Invoke(Command, New Object() {New Object() {Nothing, Nothing, Nothing, "TABLE"}, SqlTables})
                While Reader.Read()
                    ' Only TABLE_NAME is copied, so the result has the one column that
                    ' GetTableNames reads back as TABLE_NAME elements after writing it to XML.
                    GetTables.Rows.Add(Reader("TABLE_NAME"))
                End While
            End Using
        End Using
    End Function

    ''' <summary>Fills the relay list with the relays of the project's list whose version list names a database.</summary>
    Private Function AddTerminalsToList() As Object
        ' The result is "OK" or a message, and callers compare it with "OK".
        AddTerminalsToList = "OK"
        Try
            ' Cleared first, so repeated calls do not add a relay twice.
            TerminalListToolStripComboBox.Items.Clear()
            For Each Item As ListViewItem In LV_TmlList.Items
                Dim Tdata As TerminalData = EmptyTdataStruct
                Dim VersionList As RelayVersionList = Nothing
                ' AndAlso reads the version list only after GetTmlData succeeds; a relay that
                ' fails either step is left out without raising an error.
                If GetTmlData(Item.Text, Tdata) = "OK" AndAlso ReadRelayVersionListFile(Tdata, VersionList) = "OK" Then
                    TerminalListToolStripComboBox.Items.Add(Item.Text)
                End If
            Next
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".AddTerminalsToList: " & ex.Message, True)
            ' An error partway through leaves the relays added so far in the list.
            AddTerminalsToList = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Reads the parameter-names file (HeadLine,DBName,RealName,Index a line, grouped by
    ''' function): each run of lines with one DBName is the next function, ObjOid(function, n) its
    ''' n-th parameter, ObjOid(function, 0).Count their number and HeaderLine(function) its HeadLine.
    ''' </summary>
    Private Function GetObjOid(ByVal FileName As String, ByRef ObjOid(,) As DistanceProtectionParameterName, ByRef HeaderLine() As String) As Object
        GetObjOid = "OK"
        Try
            ' A missing file is returned as a message, not thrown, so the caller shows it like any
            ' other failure.
            If Not My.Computer.FileSystem.FileExists(FileName) Then Return "File not found: " & FileName
            ' DistanceFunction starts at -1 so that the first group's DBName raises it to 0.
            Dim DistanceFunction As Integer = -1, Parameter As Integer = 0, LastObject As String = Nothing
            ' Splitting on both CR and LF and dropping empty entries accepts CRLF or LF endings
            ' and skips blank lines.
            For Each Line As String In My.Computer.FileSystem.ReadAllText(FileName).Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
                Dim Fields() As String = Split(Line, ",")
                ' Lines with fewer than four fields are skipped; fields after the fourth are
                ' ignored.
                If Fields.Length < 4 Then Continue For
                ' Only consecutive lines are grouped. Example: DBNames A, A, B, A give functions
                ' 0, 0, 1 and 2.
                If Fields(1).Trim <> LastObject Then
                    DistanceFunction += 1
                    Parameter = 0
                    LastObject = Fields(1).Trim
                    ' The header of each function comes from the first line of its group.
                    HeaderLine(DistanceFunction) = Fields(0).Trim
                End If
                ' The caller sizes both arrays; more functions or parameters than they hold throw
                ' IndexOutOfRange, which is returned as the message.
                ObjOid(DistanceFunction, Parameter).HeadLine = Fields(0).Trim
                ObjOid(DistanceFunction, Parameter).DBParameterName = Fields(1).Trim
                ObjOid(DistanceFunction, Parameter).RealParameterName = Fields(2).Trim
                ObjOid(DistanceFunction, Parameter).Index = Fields(3).Trim
                Parameter += 1
                ' Rewritten on every line of the group, so it ends as the group size. Example:
                ' three lines leave Count 3 on element 0.
                ObjOid(DistanceFunction, 0).Count = Parameter
            Next
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".GetObjOid: " & ex.Message, True)
            GetObjOid = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Opens the databases of the selected relay: its data sources RUNTIME and VARDATA (slots 0 and
    ''' 1, with the login of its version list; slot 10 with the relay's own database login), listed
    ''' in the source box with VARDATA selected. With no relay selected the relay list is filled.
    ''' </summary>
    Private Function OpenRemoteRex6xxODBCDatabase() As Object
        OpenRemoteRex6xxODBCDatabase = "OK"
        Try
            Dim Ret As Object
            If TerminalListToolStripComboBox.SelectedItem = Nothing Then
                Ret = AddTerminalsToList()
                If Ret <> "OK" Then Return Ret
                ' Even after the list is filled, a message is returned so the user picks a relay
                ' and tries again.
                Return "No Object selected"
            End If

            Dim Tdata As TerminalData = EmptyTdataStruct
            Dim VersionList As RelayVersionList = Nothing
            Dim Password As String = ""
            Ret = GetTmlData(TerminalListToolStripComboBox.SelectedItem, Tdata)
            If Ret <> "OK" Then Return Ret
            Ret = ReadRelayVersionListFile(Tdata, VersionList)
            If Ret <> "OK" Then Return Ret
            ' The decrypted password is used only for slots 0 and 1; slot 10 uses the relay's own
            ' login.
            Ret = DecryptPassword(VersionList.PWD, Password)
            If Ret <> "OK" Then Return Ret

            DataBaseSourceToolStripComboBox.Items.Clear()
            ' Array position i becomes slot i and source-box item i; the SelectedIndexChanged
            ' handlers depend on this, using the box index as the slot index.
            Dim Sources() As String = {"RUNTIME", VersionList.DSN}
            For i As Integer = 0 To Sources.Length - 1
                ' The registry entries are made before the connection string. A failure returns at
                ' once, and slots and box items already filled keep their new values.
                Ret = CreateRegistryDSN(Sources(i), Tdata)
                If Ret <> "OK" Then Return Ret
                Ret = CreateRegistryDBQ(Sources(i), Tdata)
                If Ret <> "OK" Then Return Ret
                DataBaseArray(i).DataBaseSource = Sources(i)
                DataBaseArray(i).UserId = VersionList.UID
                DataBaseArray(i).Password = Password
                DataBaseArray(i).ConnectionString = "DSN=" & Sources(i) & ";Driver={" & VersionList.Driver & "};UID=" & VersionList.UID & ";PWD=" & Password & ";"
                DataBaseSourceToolStripComboBox.Items.Add(Sources(i))
            Next
            ' Slot 10 starts from slot 1, then gets its own login. It is never added to the source
            ' box, so only code that reads DataBaseArray(10) directly uses it.
            DataBaseArray(10) = DataBaseArray(1)
            DataBaseArray(10).UserId = Tdata.UserNameDB
            DataBaseArray(10).Password = Tdata.PasswordDB
            DataBaseArray(10).ConnectionString = "DSN=" & VersionList.DSN & ";Driver={" & VersionList.Driver & "};UID=" & Tdata.UserNameDB & ";PWD=" & Tdata.PasswordDB & ";"

            ' Selecting an item raises SelectedIndexChanged, which loads the table names of this
            ' source at once.
            DataBaseSourceToolStripComboBox.SelectedItem = VersionList.DSN
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".OpenRemoteRex6xxODBCDatabase: " & ex.Message, True)
            OpenRemoteRex6xxODBCDatabase = ex.Message
        End Try
    End Function

    Private Sub OpenRemoteRex6xxODBCDatabaseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenRemoteRex6xxODBCDatabaseToolStripMenuItem.Click
        Dim Ret As Object = OpenRemoteRex6xxODBCDatabase()
        If Ret <> "OK" Then MsgBox(Ret, vbExclamation + vbOKOnly, "DAP 640")
    End Sub

    ''' <summary>Opens an Access database file the user picks (slot 0) and lists its tables.</summary>
    Private Sub OpenLocalAccessODBCDataBaseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenLocalAccessODBCDataBaseToolStripMenuItem.Click
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "Access Database (*.mdb)|*.mdb|All Files (*.*)|*.*"
        ' Cancelling leaves the slots and lists unchanged.
        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

        ' The relay list is cleared so the picked file is the only source, at index 0 to match
        ' slot 0. Slots 1 and 10 keep any values from earlier.
        TerminalListToolStripComboBox.Items.Clear()
        TerminalListToolStripComboBox.Text = ""
        DataBaseSourceToolStripComboBox.Items.Clear()
        DataBaseArray(0).DataBaseSource = OpenFileDialog1.FileName
        DataBaseArray(0).FileName = OpenFileDialog1.FileName
        ' Because the path in Dbq normally ends in ".mdb", GetTableNames lists all tables except
        ' MSys ones for any login. A file picked through "All Files" without that extension gets
        ' the login-based filter.
        DataBaseArray(0).ConnectionString = "Driver={Microsoft Access Driver (*.mdb)};Dbq=" & OpenFileDialog1.FileName & ";UID=;Pwd=;"
        DataBaseSourceToolStripComboBox.Items.Add(OpenFileDialog1.FileName)
        ' Setting SelectedIndex raises SelectedIndexChanged, which lists the file's tables.
        DataBaseSourceToolStripComboBox.SelectedIndex = 0
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>An empty source list offers the selected relay's data sources.</summary>
    Private Sub DataBaseSourceToolStripComboBox_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataBaseSourceToolStripComboBox.DropDown
        ' The remote sources are opened only when the box is empty, so a local file or already
        ' loaded sources are not replaced.
        If DataBaseSourceToolStripComboBox.Items.Count <> 0 Then Exit Sub
        Dim Ret As Object = OpenRemoteRex6xxODBCDatabase()
        If Ret <> "OK" Then MsgBox(Ret, vbExclamation + vbOKOnly, "DAP 640")
    End Sub

    Private Sub DataBaseSourceToolStripComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataBaseSourceToolStripComboBox.SelectedIndexChanged
        ' Clearing the items sets the index to -1; that event is ignored here.
        If DataBaseSourceToolStripComboBox.SelectedIndex < 0 Then Exit Sub
        ' The box index is used as the slot index, which holds because items are added in slot
        ' order.
        Dim Ret As Object = GetTableNames(DataBaseArray(DataBaseSourceToolStripComboBox.SelectedIndex).ConnectionString)
        If Ret <> "OK" Then MsgBox(Ret, vbExclamation + vbOKOnly, "DAP 640")
    End Sub

    ''' <summary>An empty table list is filled from the selected source.</summary>
    Private Sub DataBaseTableToolStripComboBox_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataBaseTableToolStripComboBox.DropDown
        ' Nothing is reloaded when tables are already listed or when no source is selected to give
        ' a slot.
        If DataBaseTableToolStripComboBox.Items.Count <> 0 Or DataBaseSourceToolStripComboBox.SelectedIndex < 0 Then Exit Sub
        Dim Ret As Object = GetTableNames(DataBaseArray(DataBaseSourceToolStripComboBox.SelectedIndex).ConnectionString)
        If Ret <> "OK" Then MsgBox(Ret, vbExclamation + vbOKOnly, "DAP 640")
    End Sub

    ''' <summary>Shows the selected table of the selected source.</summary>
    Private Sub DataBaseTableToolStripComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataBaseTableToolStripComboBox.SelectedIndexChanged
        If DataBaseTableToolStripComboBox.SelectedIndex < 0 Or DataBaseSourceToolStripComboBox.SelectedIndex < 0 Then Exit Sub
        Dim Table As String = DataBaseTableToolStripComboBox.SelectedItem
        ' The brackets let a table name that contains spaces be used in the query.
        Dim Ret As Object = ViewTables(Table, DataBaseArray(DataBaseSourceToolStripComboBox.SelectedIndex).ConnectionString, "SELECT * FROM [" & Table & "]")
        If Ret <> "OK" Then MsgBox(Ret, vbExclamation + vbOKOnly, "DAP 640")
    End Sub

#End Region

End Class
