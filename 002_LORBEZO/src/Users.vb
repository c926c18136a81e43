''' <summary>
''' Lets a user view and edit the UserInfo table of an Access database through ODBC, shown in
''' DataGridView1 through BindingSource1, and save the edits back. ViewTables loads the table into
''' UserDataSet through the shared DataAdapter, and SaveTableData later pushes the DataSet's changes
''' back through that same adapter, so ViewTables must run first. The Save menu checks every row's
''' fields and folder before it saves. Grid and list events keep the form sized to its rows and
''' columns through ResizeDataGridView, and handle how Mono's grid treats new rows. Helpers return
''' "OK" or an error text instead of throwing, and callers show any other text in a message box.
''' </summary>
Public Class Users

    Dim DataBaseArray(100) As PublicDeclarations.DataBase_ODBC
    ''' <summary>
    ''' Shared by ViewTables, which sets its select command and table mapping, and SaveTableData,
    ''' whose command builder derives the update commands from that select command.
    ''' </summary>
    Dim DataAdapter As New System.Data.Odbc.OdbcDataAdapter
    ''' <summary>
    ''' Filled by ViewTables; SaveTableData and DefaultUserDirectory read it, so it is Nothing until
    ''' a load has run.
    ''' </summary>
    Dim UserDataSet As DataSet
    Dim UserDataTable As DataTable

    Private Sub Users_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim Answer As Object
        ' ViewTables returns "OK" or an error text; on failure the grid stays empty and is neither
        ' sorted nor resized.
        Answer = ViewTables()
        If Answer <> "OK" Then
            MsgBox(Answer, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If

        ' Sorts by column 0, the user name, in ascending order.
        DataGridView1.Sort(DataGridView1.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
        ' Mono's DataGridView raises no RowsAdded for the rows of its data source.
        ResizeDataGridView()

    End Sub
    Private WithEvents AddUserPath As New ToolStripMenuItem
    Private Sub AddUserPath_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddUserPath.Click

        'UP.dll path
        Dim DaRegistryKey As String = _
              "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO"
        ' The ProjectPath registry value is the dialog's starting folder; if the value is missing,
        ' Nothing is returned and the dialog opens at its default.
        Dim UserPath As String = My.Computer.Registry.GetValue(DaRegistryKey, _
                           "ProjectPath", Nothing)

        frmMain.FolderBrowserDialog1.ShowNewFolderButton() = False
        frmMain.FolderBrowserDialog1.Description = "Select a Folder"
        frmMain.FolderBrowserDialog1.SelectedPath = UserPath

        If frmMain.FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' FolderRowIndex is the row whose column 3 was last right-clicked; while it is still
            ' -1 no cell is written.
            If FolderRowIndex >= 0 Then DataGridView1.Rows(FolderRowIndex).Cells(3).Value = frmMain.FolderBrowserDialog1.SelectedPath
            ResizeDataGridView()

        End If

    End Sub

    Private strip As ContextMenuStrip
    Private FolderRowIndex As Integer = -1
    ''' <summary>
    ''' Each time column 3 asks for a menu, a new strip holding the single AddUserPath item is
    ''' built, and that row is remembered. Other columns get Nothing, so they show no menu.
    ''' </summary>
    Private Sub DataGridView1_CellContextMenuStripNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellContextMenuStripNeededEventArgs) Handles DataGridView1.CellContextMenuStripNeeded

        ' If the ContextMenuStrip hasn't been created yet, create it.
        If strip Is Nothing And e.ColumnIndex = 3 Then
            strip = New ContextMenuStrip()
            FolderRowIndex = e.RowIndex

            ' Create a new menu entry.
            AddUserPath.Text = "Add User Folder"

            ' Add the menu entry to the ContextMenuStrip.
            strip.Items.Add(AddUserPath)
        End If

        ' Assign the ContextMenuStrip to the event arguments.
        e.ContextMenuStrip = strip
        ' Clearing the field means the next request for column 3 builds a new strip and records
        ' its row again, so FolderRowIndex follows the latest right-click.
        strip = Nothing

    End Sub

    Private Sub DataGridView1_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged

        ' CELL VALIDATION
        For Each row As DataGridViewRow In DataGridView1.Rows
            If Not row.IsNewRow Then
                row.Cells(3).Selected = False
                ' A DBNull cell gives "" from ToString, so an empty folder counts as missing.
                If My.Computer.FileSystem.DirectoryExists(row.Cells(3).Value.ToString) = False Then
                    row.Cells(3).Selected = True
                    Exit Sub
                End If
            End If
        Next
        ResizeDataGridView()

    End Sub

    Private Sub DataGridView1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView1.MouseDown

        ' A click into the grid's new row adds the row through the BindingSource, as the
        ' BindingNavigator does: Mono's DataGridView adds it several times over, and raises no RowsAdded.
        If DataGridView1.HitTest(e.X, e.Y).RowIndex = DataGridView1.NewRowIndex Then
            BindingSource1.AddNew()
            ResizeDataGridView()
        End If

    End Sub

    Private Sub BindingSource1_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles BindingSource1.ListChanged

        ' Mono's DataGridView shows a committed new row a second time, as a blank row past the list's end.
        If e.ListChangedType = System.ComponentModel.ListChangedType.ItemAdded AndAlso DataGridView1.Rows.Count > BindingSource1.Count + 1 Then
            DataGridView1.Rows.RemoveAt(BindingSource1.Count)
        End If

    End Sub

    Private Sub DataGridView1_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridView1.RowsAdded

        ResizeDataGridView()

    End Sub

    Private Sub DataGridView1_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles DataGridView1.RowsRemoved

        ResizeDataGridView()

    End Sub

    Private Sub DataGridView1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
        Try
            'Conversion error
            If e.ColumnIndex = 2 AndAlso DataGridView1.EditingControl IsNot Nothing AndAlso DataGridView1.EditingControl.Text <> "" Then
                If Not IsNumeric(DataGridView1.EditingControl.Text) Then
                    MsgBox("No numeric value !", MsgBoxStyle.Exclamation, "DAP 640")
                    DataGridView1.EditingControl.Text = DataGridView1.CurrentCell.Value.ToString()
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "DAP 640")

        End Try
    End Sub

    Private Sub SaveDatabaseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveDatabaseToolStripMenuItem.Click

        Try

            Dim StationData As New PublicDeclarations.StationData

            Dim Answer As Object
            Answer = PublicDeclarations.GetRegistryStationData(StationData)
            If Answer <> "OK" Then
                MsgBox(Answer, MsgBoxStyle.Exclamation, "DAP 640")
                Exit Sub
            End If

            ' Edits are committed before validation, so a value still being typed is checked and
            ' saved.
            Me.Validate()
            ' Mono's ContainerControl.Validate does nothing: the grid's edit is committed here.
            DataGridView1.EndEdit()
            BindingSource1.EndEdit()

            'TABLE STRUCTURE AND DATA
            If DataGridView1.RowCount = 0 Then
                MsgBox("Nothing to Save !", MsgBoxStyle.Exclamation, "DAP 640")
                Exit Sub
            End If

            ' CELL VALIDATION
            For Each row As DataGridViewRow In DataGridView1.Rows
                If Not row.IsNewRow Then
                    Dim i As Integer
                    For i = 0 To DataGridView1.Columns.Count - 1
                        row.Cells(i).Selected = False
                        ' Any empty cell stops the save and is selected. An empty folder in column
                        ' 3 is first replaced with InstalledDir\Project, but the user must still
                        ' press Save again.
                        If row.Cells(i).Value.ToString() = "" Then
                            If i = 3 Then
                                row.Cells(3).Value = PublicDeclarations.InstalledDir & "\Project"
                                MsgBox("Empty items could not be saved !" & vbNewLine & _
                                    "Default directory will be used", MsgBoxStyle.Exclamation, "DAP 640")
                            Else
                                MsgBox("Empty items could not be saved !", MsgBoxStyle.Exclamation, "DAP 640")
                            End If
                            row.Cells(i).Selected = True
                            Exit Sub
                        End If
                    Next

                End If
            Next

            ' CELL VALIDATION
            For Each row As DataGridViewRow In DataGridView1.Rows
                If Not row.IsNewRow Then
                    row.Cells(3).Selected = False
                    Dim ReturnedPath As String = ""
                    'REMOTE USER PATH is the remote UP.dll
                    If StationData.RunningMode = "3" Then
                        Answer = frmMain.RemoteFunctionsClient("RemoteCheckPath", row.Cells(3).Value, ReturnedPath)
                        If ReturnedPath <> "Checking Path completed" Then
                            MsgBox("Invalid directory !" & vbNewLine & _
                                     "Default directory will be used", MsgBoxStyle.Exclamation, "DAP 640")
                            row.Cells(3).Selected = True
                            row.Cells(3).Value = ReturnedPath & "\Project"
                        End If
                    Else
                        ' In local mode, a missing folder is replaced with InstalledDir\Project
                        ' and the save stops, so the user can see the change before saving again.
                        If My.Computer.FileSystem.DirectoryExists(row.Cells(3).Value.ToString) = False Then
                            MsgBox("Invalid directory !" & vbNewLine & _
                                     "Default directory will be used", MsgBoxStyle.Exclamation, "DAP 640")
                            row.Cells(3).Selected = True
                            row.Cells(3).Value = PublicDeclarations.InstalledDir & "\Project"
                            Exit Sub
                        End If
                    End If
                End If
            Next

            Application.UseWaitCursor = True
            Progress.Text = "Saving Table Data ..."
            Progress.Show()
            ' Lets the progress form paint before SaveTableData blocks the UI thread.
            My.Application.DoEvents()

            Answer = SaveTableData()
            ' SaveTableData also returns a non-"OK" text when nothing changed, so that case shows
            ' a message and sets DialogResult to Cancel.
            If Answer <> "OK" Then
                MsgBox(Answer, MsgBoxStyle.Exclamation, "DAP 640")
                Progress.Dispose()
                Application.UseWaitCursor = False
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Exit Sub
            End If

            MsgBox("Database Table saved !", MsgBoxStyle.Exclamation, "DAP 640")
            Me.DialogResult = Windows.Forms.DialogResult.OK

            Progress.Dispose()
            Application.UseWaitCursor = False
            My.Application.DoEvents()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "DAP 640")
            Progress.Dispose()
            Exit Sub

        End Try

    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Returns "OK" or the exception message. The registry station data picks the database file:
    ''' Tmp\Up.dll under InstalledDir in running mode "3", otherwise Up.dll under InstalledDir.
    ''' </summary>
    Private Function ViewTables() As Object

        Dim path As String = ""
        Dim Answer As Object
        Dim TerminalData As New PublicDeclarations.TerminalData
        Dim CentralFtpServerData As New PublicDeclarations.CentralFtpServerData
        Dim SpaComData As New PublicDeclarations.SpaComData
        Dim TcpComData As New PublicDeclarations.TcpComData

        Dim CFSAnswer As Object = "OK"
        Dim STACNumber As Integer
        Dim TerminalNumber As Integer
        Dim StationData As New PublicDeclarations.StationData

        'Users
        Try

            Answer = PublicDeclarations.GetRegistryStationData(StationData)
            If Answer <> "OK" Then
                ViewTables = Answer
                Exit Function
            End If

            'User PATH
            If StationData.RunningMode = "3" Then
                path = PublicDeclarations.InstalledDir & "\Tmp\Up.dll"
                Me.Text = "Add or edit User Data for Remote Login to " & StationData.StationNameRemote
            Else
                path = PublicDeclarations.InstalledDir & "\Up.dll"
                Me.Text = "Add or edit User Data for Local Login"
            End If

            Dim DatabaseName As String = "UserInfo"
            Dim StrConn As String = _
                    "Driver={Microsoft Access Driver (*.mdb)};" & _
                    "Dbq=" & path & ";UID=;Pwd=<password>;"
            Dim strSQL As String = _
                    "SELECT * FROM UserInfo"

            Application.UseWaitCursor = True
            My.Application.DoEvents()

            ' The grid is unbound before the refill so it does not show the old binding while the
            ' new data loads.
            DataGridView1.DataSource = Nothing
            DataAdapter.Dispose()

            Using connection As New System.Data.Odbc.OdbcConnection(StrConn)
                My.Application.DoEvents()
                ' Maps the adapter's default "Table" name to "UserInfo", so Fill creates a table
                ' named UserInfo, which DataMember below refers to.
                DataAdapter.TableMappings.Add("Table", DatabaseName)
                connection.Open()

                Dim Command As New Odbc.OdbcCommand(strSQL, connection)
                Command.CommandType = CommandType.Text
                DataAdapter.SelectCommand = Command

                UserDataSet = New DataSet(DatabaseName)

                DataAdapter.Fill(UserDataSet)

                BindingSource1.DataSource = UserDataSet
                BindingSource1.DataMember = DatabaseName
                DataGridView1.DataSource = BindingSource1


                ' Headers are set by position and assume the table's first four columns are user,
                ' password, authorization and folder, the same indexes the validation code uses.
                DataGridView1.Columns(0).HeaderText = "User"
                DataGridView1.Columns(1).HeaderText = "Password"
                DataGridView1.Columns(2).HeaderText = "Authorization"
                DataGridView1.Columns(3).HeaderText = "Folder"

                connection.Close()
            End Using

            'DON'T DELETE Table Mappings "DatabaseName"
            DataAdapter.SelectCommand.Connection.ConnectionString = StrConn

        Catch ex As Exception
            CFSAnswer = ex.Message
            Application.UseWaitCursor = False
        End Try

        Application.UseWaitCursor = False
        My.Application.DoEvents()
        ViewTables = CFSAnswer

    End Function

    ''' <summary>
    ''' Returns "OK" or an error text. When the DataSet has no changes, it returns a text other than
    ''' "OK", so callers treat that case as not saved.
    ''' </summary>
    Private Function SaveTableData() As Object

        Dim CFSAnswer As Object = "OK"

        Try

            Me.Validate()

            ' If no changes were made, don't actually do do anything -- just return to the form.
            If UserDataSet.HasChanges = False Then
                CFSAnswer = "Nothing changed in the Table !"
                Exit Try
            End If

            'Making update ok !
            Dim builder As New System.Data.Odbc.OdbcCommandBuilder(DataAdapter)
            builder.DataAdapter = DataAdapter
            DataAdapter.Update(UserDataSet)

        Catch ex As Exception
            ' An ODBC message carrying the general error state HY000 is reported to the user as an
            ' empty-field failure.
            If ex.Message.Contains("HY000") Then
                CFSAnswer = "Empty items could not be saved !"
            Else
                CFSAnswer = ex.Message
            End If
            Application.UseWaitCursor = False
        End Try

        SaveTableData = CFSAnswer

    End Function

    ''' <summary>
    ''' Fits the form to the grid's content. The width is the sum of the column widths plus 67. The
    ''' height is the sum of the row heights plus 100, capped at 500. For example, columns of 100,
    ''' 120, 90 and 200 give a width of 577, and 10 rows of 22 give a height of 320.
    ''' </summary>
    Private Function ResizeDataGridView() As Object

        Dim col As Short
        Dim row As Short
        Dim totalWidth As Short = 0
        Dim totalHeight As Short = 0

        Dim CFSAnswer As Object = "OK"

        Try

            ' Columns and rows are sized to their content first, so the widths and heights summed
            ' below match what is shown.
            DataGridView1.AutoResizeColumns()
            DataGridView1.AutoResizeRows()

            For i As Integer = 0 To DataGridView1.Columns.Count - 1
                col = DataGridView1.Columns(i).Width
                totalWidth = totalWidth + col
            Next

            Me.Width = totalWidth + 67

            'Limit dimension to 500 height
            'DataGridView cell height is not consistent !
            For j As Integer = 0 To DataGridView1.Rows.Count - 1
                row = DataGridView1.Rows(j).Height
                totalHeight = totalHeight + row
            Next

            ' Heights of 500 or more fix the form at 500, and the grid shows the rest of the rows
            ' by scrolling.
            If totalHeight < 500 Then
                Me.Height = totalHeight + 100
            Else
                Me.Height = 500
            End If

        Catch ex As Exception
            CFSAnswer = ex.Message
            Application.UseWaitCursor = False
        End Try

        ResizeDataGridView = CFSAnswer

    End Function

    Private Sub DataGridView1_EditModeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.EditModeChanged

        Dim CFSAnswer As String = ""

    End Sub


    ''' <summary>
    ''' Reloads the table, makes sure a "DefaultUser" row exists, points its folder and every other
    ''' row's folder at InstalledDir\Project, then saves. It returns "OK" or an error text,
    ''' including the "nothing changed" text when every folder was already the default.
    ''' </summary>
    Public Function DefaultUserDirectory() As Object

        Dim DaRegistryKey As String = _
              "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO"
        Dim NewDefaultPath As String = PublicDeclarations.InstalledDir & "\Project"

        Dim CFSAnswer As Object = "OK"

        Try

            'Open the table
            Dim Answer As Object
            Answer = ViewTables()
            If Answer <> "OK" Then
                MsgBox(Answer, MsgBoxStyle.Exclamation, "DAP 640")
                CFSAnswer = Answer
                Exit Try
            End If

            'Change path if User exists
            'If path changed this MUST BE SAVED!
            Dim found As Boolean = False
            For Each row As DataGridViewRow In DataGridView1.Rows
                If row.Cells(0).Value = "DefaultUser" Then
                    found = True
                    Exit For
                End If
            Next

            If found Then
                For Each row As DataGridViewRow In DataGridView1.Rows
                    If row.Cells(0).Value = "DefaultUser" Then
                        row.Cells(3).Selected = True
                        row.Cells(3).Value = NewDefaultPath
                        Exit For
                    End If
                Next
            Else
                ' The new DefaultUser row gets a random GUID as its password, authorization 1 and
                ' the default folder. It is added to the DataTable directly, so the grid picks it
                ' up through the binding.
                Dim newRow As DataRow = UserDataSet.Tables(0).NewRow()
                With newRow
                    .Item(0) = "DefaultUser"
                    .Item(1) = Guid.NewGuid().ToString()
                    .Item(2) = 1
                    .Item(3) = NewDefaultPath
                End With
                UserDataSet.Tables(0).Rows.Add(newRow)
            End If

            'Change path if other users exists
            For Each row As DataGridViewRow In DataGridView1.Rows
                row.Cells(3).Selected = True
                row.Cells(3).Value = NewDefaultPath
            Next

            Answer = SaveTableData()
            If Answer <> "OK" Then
                CFSAnswer = Answer
            End If

        Catch ex As Exception
            CFSAnswer = ex.Message
            Application.UseWaitCursor = False
        End Try

        DefaultUserDirectory = CFSAnswer

    End Function

End Class
