' Partial form code that lists the tables of an ODBC data source, loads one table into
' DataGridView1 for editing, searches it and writes edits back. GetTableNames fills the table
' combo box, filtered by login rights and data source. ViewTables fills the shared DataAdapter and
' dataSet, which SaveTableData later reconciles, so a table must be viewed before it can be saved.
' The distance-protection menu items run fixed ObjSettings queries through
' DistanceProtectionSettingGroups, which picks a connection from DataBaseArray by login role,
' views the rows and writes parameter names read from a text file into column 0. Methods report
' status as a string, "OK" on success, and the click handlers show any other value in a message
' box.
Imports System.Xml
Imports System.Data.Odbc

Partial Public Class DataBaseODBC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Connection slots indexed 0 to 10; here slot 0 is read for the save check, slot 1 for
    ''' non-SuperAdmin logins and slot 10 for SuperAdmin VARDATA access.
    ''' </summary>
    Private DataBaseArray(10) As DataBase_ODBC
    ''' <summary>
    ''' Shared by ViewTables, which sets its SelectCommand and table mapping, and SaveTableData,
    ''' which builds update commands from it; both work on the table loaded last.
    ''' </summary>
    Private DataAdapter As New OdbcDataAdapter
    ''' <summary>
    ''' Holds the table last filled by ViewTables; SaveTableData checks and saves its changes.
    ''' </summary>
    Private dataSet As DataSet

    ''' <summary>
    ''' Its selected item names the terminal in the progress text and in the form title.
    ''' </summary>
    Friend WithEvents TerminalListToolStripComboBox As System.Windows.Forms.ToolStripComboBox

#Region "Private method to Get Table Names - GetTableNames(ConnectionString)"

    ''' <summary>
    ''' Returns "OK" or an error text. Opens the connection, writes the GetTables catalog to tbs.xml
    ''' under InstalledDir, reloads it and takes the TABLE_NAME elements, then adds the allowed
    ''' names to DataBaseTableToolStripComboBox. The grid and combo boxes are cleared first, so on
    ''' failure they stay empty.
    ''' </summary>
    Private Function GetTableNames(ByVal ConnectionString As String)

        'As OdbcConnection
        '-----------------------------------------------------------------

        GetTableNames = "OK"

        Application.UseWaitCursor = True

        'Clear controls
        DataGridView1.DataSource = Nothing
        DataBaseTableToolStripComboBox.Items.Clear()
        DataBaseTableToolStripComboBox.Text = ""
        SearchToolStripComboBox.Text = ""

        Progress.Text = "Connecting to " + TerminalListToolStripComboBox.SelectedItem + " ..."
        Progress.Show()

        Try
            Using ODBCConnection As OdbcConnection = New OdbcConnection(ConnectionString)

                ' Lets the wait cursor and progress form paint before the blocking Open call.
                My.Application.DoEvents()

                'Get table names and add them to Table Name Box
                Dim selTable As DataTable = Nothing
                Dim xmldoc As New XmlDocument
                Dim TableNames As XmlNodeList = Nothing
                Dim LoginData As LoginData
                Dim Ret

                ODBCConnection.Open()

                Progress.Text = "Getting Table Names ..."

                ' The "Tables" catalog has one row per table, with its name in the TABLE_NAME
                ' column.
                selTable = GetTables(ODBCConnection)

                'Save it to an XML file
                selTable.WriteXml(InstalledDir + "\tbs.xml")

                'Load Table Names from the XML file
                xmldoc.Load(InstalledDir + "\tbs.xml")
                ' Writing the DataTable as XML turns each row's TABLE_NAME column into a
                ' TABLE_NAME element, so TableNames holds one node per table in catalog order.
                TableNames = xmldoc.GetElementsByTagName("TABLE_NAME")

                LoginData = Nothing
                ' Login data decides how much of the list is shown; a failed read returns its text
                ' after closing the progress form, and the Using block still disposes the
                ' connection.
                Ret = GetRegistryLoginData(LoginData)
                If Ret <> "OK" Then
                    GetTableNames = Ret
                    Progress.Dispose()
                    Application.UseWaitCursor = False
                    Exit Function
                End If

                ' SuperAdmin logins and .mdb connections see every table except names containing
                ' "MSys"; InStr returns 0 when the substring is absent.
                If LoginData.SuperAdmin = "1" Or InStr(ConnectionString, ".mdb") <> 0 Then
                    For i = 0 To TableNames.Count - 1
                        If (InStr(TableNames.Item(i).InnerText, "MSys") = 0) Then
                            DataBaseTableToolStripComboBox.Items.Add(TableNames.Item(i).InnerText)
                        End If
                    Next
                Else
                    For i = 0 To TableNames.Count - 1
                        ' Other logins see a list that depends on the data source combo: RUNTIME
                        ' shows event and fault tables, VARDATA shows ObjSettings tables, and any
                        ' other source adds nothing.
                        If DataBaseSourceToolStripComboBox.SelectedItem.ToString = "RUNTIME" Then
                            ' And binds tighter than Or, so this reads Disturb Or (EventList And
                            ' not EventListInfo) Or EventRec Or EventRecInitVal Or FaultLoc Or
                            ' TripValue; for example "EventList" passes while "EventListInfo"
                            ' fails unless it also contains another listed word.
                            If InStr(TableNames.Item(i).InnerText, "Disturb") <> 0 Or InStr(TableNames.Item(i).InnerText, "EventList") <> 0 _
                            And InStr(TableNames.Item(i).InnerText, "EventListInfo") = 0 _
                            Or InStr(TableNames.Item(i).InnerText, "EventRec") <> 0 Or InStr(TableNames.Item(i).InnerText, "EventRecInitVal") <> 0 _
                            Or InStr(TableNames.Item(i).InnerText, "FaultLoc") <> 0 Or InStr(TableNames.Item(i).InnerText, "TripValue") <> 0 Then
                                DataBaseTableToolStripComboBox.Items.Add(TableNames.Item(i).InnerText)
                            End If
                        ElseIf DataBaseSourceToolStripComboBox.SelectedItem.ToString = "VARDATA" Then
                            ' InStr's position is used as a Boolean: any nonzero position counts
                            ' as a match.
                            If InStr(TableNames.Item(i).InnerText, "ObjSettings") Then
                                DataBaseTableToolStripComboBox.Items.Add(TableNames.Item(i).InnerText)
                            End If
                        End If

                    Next
                End If

                ODBCConnection.Close()
            End Using

        Catch ex As Exception
            ' Every failure is logged with the method name before being turned into a return text.
            WriteToLogFile(ErrorLogFile, Me.Name + ".GetTableNames: " + ex.Message, True)
            ' For the MemDB_LORBEZO source only error IM006 is mapped to a fixed text; any other
            ' error returns the driver message as it stands.
            If InStr(ConnectionString, "MemDB_LORBEZO") Then
                If InStr(ex.Message, "ERROR [IM006]") Then
                    GetTableNames = "ODBC Connection failed !"
                Else
                    GetTableNames = ex.Message
                End If
            ElseIf (InStr(ex.Message, "ERROR [42000]") <> 0) Then
                GetTableNames = "Invalid Username/Password !"
            ElseIf InStr(ex.Message, "ERROR [IM006]") Then
                GetTableNames = "ODBC Connection failed !"
            Else
                GetTableNames = ex.Message
            End If
            Application.UseWaitCursor = False
        End Try

        ' Runs after success and after a caught error; the early login-failure exit has already
        ' closed the progress form itself.
        Progress.Dispose()
        Application.UseWaitCursor = False

        My.Application.DoEvents()

    End Function


#End Region

#Region "Private method to Get Table Data - ViewTables(SelectedTable. ConnectionString, SqlCommandText)"

    ''' <summary>
    ''' Fills a new dataSet with the rows of SqlCommandText, binds it to DataGridView1 through
    ''' BindingSource1 and sizes the form to the columns; returns "OK" or the exception message.
    ''' SelectedTable names both the DataSet and its table, and SqlCommandText is run as given.
    ''' </summary>
    Private Function ViewTables(ByVal SelectedTable As String, _
                                ByVal ConnectionString As String, _
                                ByVal SqlCommandText As String)

        'As OdbcConnection
        '-----------------------------------------------------------------

        Dim Width As Short, TotalWidth As Short

        ViewTables = "OK"

        Application.UseWaitCursor = True

        My.Application.DoEvents()

        'Empty DataGridView1.
        DataGridView1.DataSource = Nothing
        'Free recourses.
        DataAdapter.Dispose()

        Progress.Text = "Opening selected Table ..."
        Progress.Show()

        Try
            'Open Selected Table.
            Using OdbcConnection As OdbcConnection = New OdbcConnection(ConnectionString)

                My.Application.DoEvents()

                ' Maps the adapter's default source name "Table" to SelectedTable, so Fill creates
                ' a DataTable with the name that BindingSource1.DataMember expects below.
                DataAdapter.TableMappings.Add("Table", SelectedTable)

                'Open the connection and Fill the adapter with the selected table
                OdbcConnection.Open()

                Dim ODBCCommand As OdbcCommand = New OdbcCommand(SqlCommandText, OdbcConnection)
                ODBCCommand.CommandType = CommandType.Text

                ' SaveTableData's command builder later derives its update commands from this
                ' select command.
                DataAdapter.SelectCommand = ODBCCommand

                ' A new DataSet is made on each call, so unsaved edits of the previously viewed
                ' table are dropped.
                dataSet = New DataSet(SelectedTable)
                DataAdapter.Fill(dataSet)

                'The Binding Source based on the DataSet.
                BindingSource1.DataSource = dataSet
                BindingSource1.DataMember = SelectedTable

                'DataGridView1 Data source.
                DataGridView1.DataSource = BindingSource1

                'Resize table Width depending on "mytable" width
                DataGridView1.AutoResizeColumns()
                DataGridView1.AutoResizeRowHeadersWidth(DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders)

                ' Form width follows the grid: total column width plus 50 when it exceeds 1000,
                ' else 1000. Example: widths 400, 500 and 300 total 1200, giving 1250; widths
                ' totalling 600 give 1000.
                TotalWidth = 0
                For i As Int16 = 0 To DataGridView1.Columns.Count - 1
                    Width = DataGridView1.Columns(i).Width
                    TotalWidth += Width
                Next
                If TotalWidth > 1000 Then
                    MyBase.Width = TotalWidth + 50
                Else
                    MyBase.Width = 1000
                End If

                ' UserInfo gets fixed headers for its first four columns, so it must have at least
                ' four; column 2 is the one DataGridView1_DataError checks for numbers and column
                ' 3 the one offered a folder picker.
                If SelectedTable = "UserInfo" Then
                    'UserNames
                    '----------------
                    DataGridView1.Columns(0).HeaderText = "User"
                    '----------------
                    'Password
                    '----------------
                    DataGridView1.Columns(1).HeaderText = "Password"
                    '----------------
                    'Permission
                    '----------------
                    DataGridView1.Columns(2).HeaderText = "Permission"
                    '----------------
                    'Path
                    '----------------
                    DataGridView1.Columns(3).HeaderText = "Path"
                    '----------------
                End If

                OdbcConnection.Close()
            End Using

            ' Puts the connection string back on the command's connection after the Using block
            ' disposed it, so the adapter can open that connection again when SaveTableData calls
            ' Update.
            DataAdapter.SelectCommand.Connection.ConnectionString = ConnectionString


        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name + ".ViewTables: " + ex.Message, True)
            ViewTables = ex.Message
            Application.UseWaitCursor = False
        End Try

        Progress.Dispose()

        Application.UseWaitCursor = False

        My.Application.DoEvents()

    End Function

#End Region

#Region "Private method to Save TableData regardless of Type - SaveTableData()"

    ''' <summary>
    ''' Pushes pending grid edits of the last viewed table back to the database through DataAdapter;
    ''' returns "OK", a message when nothing changed, or the full exception text. Needs a prior
    ''' ViewTables call, since dataSet and the adapter's select command come from there.
    ''' </summary>
    Private Function SaveTableData()
        'No connection needed
        '---------------------------------------------------------

        SaveTableData = "OK"

        Try

            'Without it, the Form will not update the edited columns/rows.
            Me.Validate()

            'Is there any changes in the DataSet ??
            If Not (dataSet.HasChanges) Then
                SaveTableData = "Nothing changed in the Table !"
                Exit Function
            End If

            'Create an OdbcCommandBuilder object to generate SQL commands for reconciliation.
            Dim builder As OdbcCommandBuilder = New OdbcCommandBuilder(DataAdapter)
            ' The builder generates INSERT, UPDATE and DELETE commands from the adapter's
            ' SelectCommand; UPDATE and DELETE need a primary key or unique column in that select.
            builder.DataAdapter = DataAdapter

            'Send the data back to the Database table.
            DataAdapter.Update(dataSet)

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name + ".SaveTableData: " + ex.Message, True)
            ' Returns ex.ToString, with type, message and stack, where the other methods return
            ' only the message.
            SaveTableData = ex.ToString
            Application.UseWaitCursor = False
        End Try

    End Function

#End Region

#Region "Add User Path"

    ''' <summary>
    ''' Menu item offered in the context menu of column 3 cells; its Click opens a folder browser.
    ''' </summary>
    Private WithEvents AddUserPath As ToolStripMenuItem
    Private strip As ContextMenuStrip

    ''' <summary>
    ''' Hands the grid a fresh one-item menu for cells in column 3 and no menu elsewhere. Because
    ''' strip is reset to Nothing at the end, the Nothing test always passes and only the column
    ''' index decides.
    ''' </summary>
    Private Sub DataGridView1_CellContextMenuStripNeeded(ByVal sender As System.Object, _
                                                         ByVal e As System.Windows.Forms.DataGridViewCellContextMenuStripNeededEventArgs) _
                                                         Handles DataGridView1.CellContextMenuStripNeeded

        'AddUserPath Menu
        '------------------------------------------------
        If (strip Is Nothing And e.ColumnIndex = 3) Then

            strip = New ContextMenuStrip

            AddUserPath.Text = "Add User Path"
            strip.Items.Add(AddUserPath)

        End If

        ' The grid keeps its own reference to the menu, so the field can be cleared right after.
        e.ContextMenuStrip = strip
        strip = Nothing


    End Sub

    ''' <summary>
    ''' Writes the chosen folder into the current cell; cancelling leaves the cell as it was. The
    ''' dialog belongs to frmMain and is reused, so its options are set again on each call.
    ''' </summary>
    Private Sub AddUserPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddUserPath.Click

        frmMain.FolderBrowserDialog1.ShowNewFolderButton = False
        frmMain.FolderBrowserDialog1.Description = "Select a Folder for User Path"

        ' Show the FolderBrowserDialog. 
        Dim result As DialogResult = frmMain.FolderBrowserDialog1.ShowDialog()
        If (result = Windows.Forms.DialogResult.OK) Then

            ' A value set this way raises CellValueChanged, which enables the save item.
            DataGridView1.CurrentCell.Value = frmMain.FolderBrowserDialog1.SelectedPath

        End If

    End Sub

#End Region

#Region "DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick"

    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick

    End Sub

#End Region

#Region "Enable Save Button if any Value in Table is Changed"

    ''' <summary>
    ''' Any edit, added row or removed row enables the save item; SaveTableData still checks the
    ''' DataSet for real changes.
    ''' </summary>
    Private Sub DataGridView1_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged

        SaveDatabaseToolStripMenuItem.Enabled = True

    End Sub


    ''' <summary>
    ''' Binding a newly loaded table also adds rows, so this can run right after ViewTables.
    ''' </summary>
    Private Sub DataGridView1_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridView1.RowsAdded

        SaveDatabaseToolStripMenuItem.Enabled = True

    End Sub


    Private Sub DataGridView1_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles DataGridView1.RowsRemoved

        SaveDatabaseToolStripMenuItem.Enabled = True

    End Sub

#End Region

#Region "DataGridView Sub functions - Error Handlers; "

    ''' <summary>
    ''' Acts only on errors in column 2 while an editor is open: a non-numeric entry brings a
    ''' warning and the editor text is reset to the cell's stored value. Errors in other columns are
    ''' not acted on here.
    ''' </summary>
    Private Sub DataGridView1_DataError(ByVal sender As Object, _
                                        ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) _
                                        Handles DataGridView1.DataError

        If e.ColumnIndex = 2 AndAlso DataGridView1.EditingControl IsNot Nothing Then
            If Not IsNumeric(DataGridView1.EditingControl.Text) Then
                'Show msg incorrect value !
                MsgBox("No numeric value !", vbExclamation + vbOKOnly, "DAP 640")
                DataGridView1.EditingControl.Text = DataGridView1.CurrentCell.Value.ToString
            End If
        End If

    End Sub

    Private Sub DataGridView1_EditingControlShowing(ByVal sender As Object, _
                                                    ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) _
                                                    Handles DataGridView1.EditingControlShowing
    End Sub

    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, _
                                          ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
                                          Handles DataGridView1.CellEndEdit
    End Sub


#End Region

#Region "Menu Btns - Save btn (SaveDatabaseToolStripMenuItem), Search btn (SearchToolStripButton), Search Toolbar (SearchToolStripComboBox) "

    ''' <summary>
    ''' A failed login read, a non-SuperAdmin login on a "MemDB_LORBEZO" connection in slot 0, or an
    ''' empty grid each stop with a message; otherwise SaveTableData runs and its status is shown.
    ''' </summary>
    Private Sub SaveDatabaseToolStripMenuItem_Click(ByVal sender As Object, _
                                                    ByVal e As System.EventArgs) _
                                                    Handles SaveDatabaseToolStripMenuItem.Click

        Dim Ret As Object, LoginData As LoginData

        LoginData = Nothing
        Ret = GetRegistryLoginData(LoginData)
        If Ret <> "OK" Then
            MsgBox(Ret, vbExclamation + vbOKOnly, "DAP 640")
            Exit Sub
        End If

        'If not SuperAdmin mode and not an Access Database - Security
        If LoginData.SuperAdmin = "0" And InStr(DataBaseArray(0).ConnectionString, "MemDB_LORBEZO") <> 0 Then
            ' The check reads slot 0 of DataBaseArray, not the connection string passed to the
            ' last ViewTables call.
            MsgBox("Only possible to save Database of Access type !", vbExclamation + vbOKOnly, "DAP 640")
            Exit Sub
        End If

        If DataGridView1.RowCount = 0 Then
            MsgBox("Nothing to Save !", vbExclamation + vbOKOnly, "DAP 640")
            Exit Sub
        End If

        Application.UseWaitCursor = True

        Progress.Text = "Saving Table Data ..."
        Progress.Show()

        Try
            My.Application.DoEvents()

            'Save Table data.
            Ret = SaveTableData()

            If Ret <> "OK" Then
                MsgBox(Ret, vbExclamation + vbOKOnly, "DAP 640")
                Progress.Dispose()
                Application.UseWaitCursor = False
                Exit Sub
            End If

            MsgBox("Database Table saved !", vbExclamation + vbOKOnly, "DAP 640")

            Progress.Dispose()

            Application.UseWaitCursor = False

            My.Application.DoEvents()

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name + ".SaveDatabaseToolStripMenuItem_Click: " + ex.Message, True)
            MsgBox(ex.Message, vbExclamation + vbOKOnly, "DAP 640")
        End Try

    End Sub


    ''' <summary>
    ''' Searches only when the combo box has text; VB compares a String to Nothing as to "". The
    ''' search starts at the row shown in the binding navigator.
    ''' </summary>
    Private Sub SearchToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchToolStripButton.Click

        'Search Button selected
        '-------------------------------------------------

        Dim Ret As Object

        If Not SearchToolStripComboBox.Text = Nothing Then

            'Search DataGridview
            Ret = SearchDataGridView(BindingNavigatorPositionItem.Text)
            If Ret <> "OK" Then
                MsgBox(Ret, vbExclamation + vbOKOnly, "DAP 640")
                Exit Sub
            End If

        End If

    End Sub

    Private Sub SearchToolStripComboBox_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchToolStripComboBox.DropDown

        SearchToolStripComboBox.ForeColor = Drawing.Color.Black

    End Sub

#End Region

#Region "Private method to Search in Table Data - SearchDataGridView(CurrentPosition)"

    ''' <summary>
    ''' Scans DataGridView1 from CurrentPosition row by row, each row left to right, for cells whose
    ''' text contains the search text. Each hit moves the navigator position to that row and asks
    ''' whether to go on; Cancel ends the search and returns "OK". "Search item not found !" appears
    ''' only if the whole scan had no hit.
    ''' </summary>
    Private Function SearchDataGridView(ByVal CurrentPosition As String) As Object
        'No connection needed
        '------------------------------------------------------------------------

        SearchDataGridView = "OK"

        Dim res As MsgBoxResult, TestValue As String, SearchItemFound As Boolean
        Dim row As Integer, col As Integer

        SearchItemFound = False

        ' CurrentPosition is converted from text to Integer here. Example: the navigator shows
        ' "5", so scanning starts at row index 4.
        row = CurrentPosition
        ' The position shown is 1-based; row is the 0-based index of that row.
        If row > 0 Then row -= 1

        Application.UseWaitCursor = True

        My.Application.DoEvents()

        'Search Progress
        '------------------
        Progress.Text = "Searching ..."
        Progress.Show()

        Try

            'Search Row
            '-------------
            Do While row < DataGridView1.Rows.Count

                'Search Column
                '----------------
                col = 0
                Do While col < DataGridView1.Rows(row).Cells.Count

                    With DataGridView1.Rows(row).Cells(col)

                        'Don't treat a DBNull value as a String
                        If Not .Value Is DBNull.Value Or 0 Then

                            TestValue = CStr(.Value)
                            ' InStr gives the 1-based position of the search text or 0; any
                            ' nonzero position counts as a hit.
                            If InStr(TestValue, SearchToolStripComboBox.Text) Then

                                SearchItemFound = True
                                ' The position shown is 1-based, so it shows the row of this hit.
                                BindingNavigatorPositionItem.Text = (row + 1).ToString
                                BindingNavigatorPositionItem.Focus()
                                BindingNavigatorPositionItem.Select()

                                res = MsgBox("Search item found !" + vbCrLf + "Press OK button to continue searching.", vbOKCancel, "DAP 640")
                                If res = vbCancel Then
                                    Progress.Dispose()
                                    Application.UseWaitCursor = False
                                    My.Application.DoEvents()
                                    Exit Function
                                End If

                            End If

                        End If

                    End With
                    ' Advances col by one; only the increment matters, the Min result is not used.
                    System.Math.Min(System.Threading.Interlocked.Increment(col), col - 1)
                Loop
                ' Advances row by one in the same way, and col restarts at 0 for the next row.
                System.Math.Min(System.Threading.Interlocked.Increment(row), row - 1)
            Loop

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name + ".SearchDataGridView: " + ex.Message, True)
            ' An exception stops the scan and its message is returned; the not-found message below
            ' can still appear.
            SearchDataGridView = ex.Message
        End Try

        If Not SearchItemFound Then
            MsgBox("Search item not found !", vbExclamation + vbOKOnly, "DAP 640")
        End If

        Progress.Dispose()

        Application.UseWaitCursor = False

        My.Application.DoEvents()

    End Function

#End Region

#Region "Private method of Get Distance Protection Setting Groups - DistanceProtectionSettingGroups(SqlCommandText, Mode, DistancefunctionIndex)"

    ''' <summary>
    ''' Picks a VARDATA connection by login role, loads ObjSettings rows through ViewTables, reads
    ''' parameter names via GetObjOid and writes them into column 0 of the grid; returns "OK" or an
    ''' error text. DistanceFunction is the first index into the name array; Mode "ONE" writes that
    ''' function only, any other value writes functions 0 to 10 one after another.
    ''' </summary>
    Private Function DistanceProtectionSettingGroups(ByVal SqlCommandText As String, _
                                                     ByVal DistanceFunction As Integer, _
                                                     ByVal Mode As String)
        'As OdbcConnection
        '-------------------------------------------------------------------------------------
        Dim Ret As Object, DistanceProtectionObject(12, 500) As DistanceProtectionParameterName

        Dim HeaderLine() As String
        ReDim HeaderLine(12)

        Dim DataConnectionString As String

        Dim ArrayPos, i, j As Integer

        DataConnectionString = ""

        DistanceProtectionSettingGroups = "OK"

        Try

            ' Without a selected terminal the list is filled and the call ends with "No Object
            ' selected", so the user must pick one and retry.
            If TerminalListToolStripComboBox.SelectedItem = Nothing Then

                Ret = AddTerminalsToList()
                If Ret <> "OK" Then
                    DistanceProtectionSettingGroups = Ret
                    Exit Function
                End If

                'No Object selected !
                DistanceProtectionSettingGroups = "No Object selected"
                Exit Function
            End If

            'Get Login Data
            Dim LoginData As LoginData
            LoginData = Nothing
            Ret = GetRegistryLoginData(LoginData)
            If Ret <> "OK" Then
                DistanceProtectionSettingGroups = Ret
                Exit Function
            End If

            'SuperAdmin
            '-------------
            If LoginData.SuperAdmin = "1" Then

                ' SuperAdmin uses slot 10, other logins slot 1; the remote database is opened
                ' again when that slot has no connection string or the data source combo is not
                ' VARDATA, and the slot is read after that call.
                If DataBaseArray(10).ConnectionString = Nothing Or Not DataBaseSourceToolStripComboBox.Text = "VARDATA" Then
                    Ret = OpenRemoteRex6xxODBCDatabase()
                    If Ret <> "OK" Then
                        DistanceProtectionSettingGroups = Ret
                        Exit Function
                    End If
                End If
                DataConnectionString = DataBaseArray(10).ConnectionString

                'NOT SuperAdmin
                '-----------------
            Else
                If DataBaseArray(1).ConnectionString = Nothing Or Not DataBaseSourceToolStripComboBox.Text = "VARDATA" Then
                    Ret = OpenRemoteRex6xxODBCDatabase()
                    If Ret <> "OK" Then
                        DistanceProtectionSettingGroups = Ret
                        Exit Function
                    End If
                End If
                DataConnectionString = DataBaseArray(1).ConnectionString
            End If


            'Open VARDATA Database
            Ret = ViewTables("ObjSettings", DataConnectionString, SqlCommandText)
            If Ret <> "OK" Then
                DistanceProtectionSettingGroups = Ret
                Application.UseWaitCursor = False
                Exit Function
            End If


            'Create Object File with DistanceProtectionParameterNames
            Ret = GetObjOid(InstalledDir + "\Modules\Rex670_ParameterNames.txt", DistanceProtectionObject, HeaderLine)
            If Ret <> "OK" Then
                DistanceProtectionSettingGroups = Ret
                Application.UseWaitCursor = False
                Exit Function
            End If

            'Write to Datagridview1
            '-------------------------

            'Mode = ONE Write only selected Distance Function
            If Mode = "ONE" Then

                ' Row i of the loaded rows takes name i of the chosen function; these values
                ' replace the ObjOid shown in column 0 and enter the bound dataSet as edits.
                For i = 0 To DataGridView1.RowCount - 1
                    ' The grid's last row is the empty row for new entries: it holds no record.
                    If DataGridView1.Rows(i).IsNewRow Then Exit For
                    DataGridView1.Rows(i).Cells(0).Value = DistanceProtectionObject(DistanceFunction, i).RealParameterName
                Next

                'Mode = ALL write all Distance Function for Object in Table
            Else

                ' Stacks the functions: each one's rows start where the previous ended. Example:
                ' counts 5 and 3 put function 0 in rows 0 to 4 and function 1 in rows 5 to 7.
                ArrayPos = 0
                For j = 0 To 10
                    For i = 0 To DistanceProtectionObject(j, 0).Count - 1
                        DataGridView1.Rows(i + ArrayPos).Cells(0).Value = DistanceProtectionObject(j, i).RealParameterName
                    Next
                    ArrayPos = ArrayPos + DistanceProtectionObject(j, 0).Count
                Next
            End If

            ' The title shows the selected terminal and the HeadLine of function DistanceFunction
            ' in both modes.
            Me.Text = "Database Manager - Object Name: " + TerminalListToolStripComboBox.SelectedItem + " - Distance Protection Function: " + DistanceProtectionObject(DistanceFunction, 0).HeadLine

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name + ".DistanceProtectionSettingGroups: " + ex.Message, True)
            DistanceProtectionSettingGroups = ex.Message
        End Try

    End Function

#End Region

#Region "DistanceProtection Btns"

    ''' <summary>
    ''' Each zone item queries setting group 1 of one ObjOid ending in .1 to .4 and passes the same
    ''' number as DistanceFunction, so the ObjOid suffix and the name-array index must stay paired.
    ''' </summary>
    Private Sub DistanceZone1_1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DistanceZone1_1ToolStripMenuItem.Click

        Dim Ret As Object, SqlCommandText As String

        SqlCommandText = _
        "SELECT ObjOid, LineId, SettingGroup, SetValue FROM ObjSettings WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.1' AND SettingGroup = 1"

        Ret = DistanceProtectionSettingGroups(SqlCommandText, 1, "ONE")
        If Ret <> "OK" Then
            MsgBox(Ret, vbExclamation + vbOKOnly, "DAP 640")
            Exit Sub
        End If

    End Sub


    ''' <summary>
    ''' Zone 2: ObjOid suffix .2 with DistanceFunction 2.
    ''' </summary>
    Private Sub DistanceZone2_1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DistanceZone2_1ToolStripMenuItem.Click

        Dim Ret As Object, SqlCommandText As String

        SqlCommandText = _
        "SELECT ObjOid, LineId, SettingGroup, SetValue FROM ObjSettings WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.2' AND SettingGroup = 1"

        Ret = DistanceProtectionSettingGroups(SqlCommandText, 2, "ONE")
        If Ret <> "OK" Then
            MsgBox(Ret, vbExclamation + vbOKOnly, "DAP 640")
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Zone 3: ObjOid suffix .3 with DistanceFunction 3.
    ''' </summary>
    Private Sub DistanceZone3_1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DistanceZone3_1ToolStripMenuItem.Click

        Dim Ret As Object, SqlCommandText As String

        SqlCommandText = _
        "SELECT ObjOid, LineId, SettingGroup, SetValue FROM ObjSettings WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.3' AND SettingGroup = 1"

        Ret = DistanceProtectionSettingGroups(SqlCommandText, 3, "ONE")
        If Ret <> "OK" Then
            MsgBox(Ret, vbExclamation + vbOKOnly, "DAP 640")
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Zone 4: ObjOid suffix .4 with DistanceFunction 4.
    ''' </summary>
    Private Sub DistanceZone4_1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DistanceZone4_1ToolStripMenuItem.Click

        Dim Ret As Object, SqlCommandText As String

        SqlCommandText = _
        "SELECT ObjOid, LineId, SettingGroup, SetValue FROM ObjSettings WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.4' AND SettingGroup = 1"

        Ret = DistanceProtectionSettingGroups(SqlCommandText, 4, "ONE")
        If Ret <> "OK" Then
            MsgBox(Ret, vbExclamation + vbOKOnly, "DAP 640")
            Exit Sub
        End If

    End Sub

#End Region

End Class
