' Menu handlers on a partial Windows Forms class that look up distance protection settings in an
' ObjSettings table, one protection object per handler, for setting groups 4, 5 and 6. Each
' handler builds a fixed SELECT for one ObjOid and one group. It pairs that query with an index
' tied to the object and passes both to DistanceProtectionSettingGroups in "ONE" mode. Any result
' other than "OK" appears in a warning box titled DAP 640. One more handler resets the form's
' combo boxes and grid, then loads a user table through ViewTables. Another requests nine objects
' of group 1 in a single query in "ALL" mode.
Imports System
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports System.Drawing.Drawing2D
Partial Public Class DataBaseODBC
    Inherits System.Windows.Forms.Form

#Region "Distance Protection setttings "
    ''' <summary>
    ''' Shows the directional impedance settings of group 4. The same handler shape repeats for
    ''' every object and group below, and only the ObjOid, the SettingGroup number and the index
    ''' change.
    ''' </summary>
    Private Sub DirectionalImpedance_4ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DirectionalImpedance_4ToolStripMenuItem.Click
        Dim qu As String
        Dim OP As Object
        ' Each protection object keeps the same index in every group. Power swing is 0, the six
        ' zone objects are 1 to 6, directional is 7, SOTF is 8, phase selection is 9 and pole slip
        ' is 10. A new handler must reuse the index of its object rather than pick a new one.
        Dim index As Int32 = 7
        ' The query returns ObjOid, LineId, SettingGroup and SetValue for exactly one object in
        ' one group. The ObjOid is a quoted text literal and the group is an unquoted number, so a
        ' copied handler only needs these two values edited.
        qu = "SELECT ObjOid, LineId, SettingGroup, SetValue " & _
        "FROM ObjSettings " & _
        "WHERE ObjOid = 'App1.DIRELEM_SE95_A.1' AND " & _
        "SettingGroup = 4"
        ' "ONE" marks a single-object request, as opposed to the "ALL" request in the combined
        ' handler further down. The query, index and mode are the only data passed, and nothing
        ' from the form is read here.
        OP = DistanceProtectionSettingGroups(qu, index, "ONE")
        ' The call returns an Object, and "OK" signals success. Any other value is treated as a
        ' message for the user, so a non-string result other than "OK" would also land in the
        ' message box.
        If OP <> "OK" Then
            MsgBox(OP, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DAP 640")
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Switch-on-to-fault settings for group 4, keyed by the AUTSWITCHONTOFLTLOG_B.1 object.
    ''' </summary>
    Private Sub AutomaticSOTF_4ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AutomaticSOTF_4ToolStripMenuItem.Click
        Dim qu As String
        Dim OP As Object
        ' Index 8 is the SOTF slot and is used by the group 5 and group 6 SOTF handlers as well.
        Dim index As Int32 = 8
        qu = "SELECT ObjOid, LineId, SettingGroup, SetValue " & _
        "FROM ObjSettings " & _
        "WHERE ObjOid = 'App1.AUTSWITCHONTOFLTLOG_B.1' AND " & _
        "SettingGroup = 4"
        OP = DistanceProtectionSettingGroups(qu, index, "ONE")
        If OP <> "OK" Then
            MsgBox(OP, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DAP 640")
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Pole slip is the only object here under the App2 prefix, so its ObjOid must keep that prefix
    ''' when the handler is copied for another group.
    ''' </summary>
    Private Sub PoleSlip_4ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PoleSlip_4ToolStripMenuItem.Click
        Dim qu As String
        Dim OP As Object
        Dim index As Int32 = 10
        qu = "SELECT ObjOid, LineId, SettingGroup, SetValue " & _
        "FROM ObjSettings " & _
        "WHERE ObjOid = 'App2.POLESLIP_B.1' AND " & _
        "SettingGroup = 4"
        OP = DistanceProtectionSettingGroups(qu, index, "ONE")
        If OP <> "OK" Then
            MsgBox(OP, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DAP 640")
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Power swing detection takes index 0, the lowest slot, even though it is the last of the
    ''' group 4 handlers.
    ''' </summary>
    Private Sub PowerSwingDetection_4ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PowerSwingDetection_4ToolStripMenuItem.Click
        Dim qu As String
        Dim OP As Object
        Dim index As Int32 = 0
        qu = "SELECT ObjOid, LineId, SettingGroup, SetValue " & _
        "FROM ObjSettings " & _
        "WHERE ObjOid = 'App1.POWERSWINGDET_SE95_A.1' AND " & _
        "SettingGroup = 4"
        OP = DistanceProtectionSettingGroups(qu, index, "ONE")
        If OP <> "OK" Then
            MsgBox(OP, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DAP 640")
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' From here the handlers cover setting group 5, which includes all six zone objects plus the
    ''' five other functions. The zone objects share one base name and differ only in their trailing
    ''' ordinal.
    ''' </summary>
    Private Sub DistanceZone1_5ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DistanceZone1_5ToolStripMenuItem.Click
        Dim qu As String
        Dim OP As Object
        ' For a zone the index equals the ObjOid's trailing ordinal. For example,
        ' DISTANCE_SE95Z1_A.1 uses 1 and DISTANCE_SE95Z1_A.6 uses 6, so zone n reads object .n
        ' with index n.
        Dim index As Int32 = 1
        qu = "SELECT ObjOid, LineId, SettingGroup, SetValue " & _
        "FROM ObjSettings " & _
        "WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.1' AND " & _
        "SettingGroup = 5"
        OP = DistanceProtectionSettingGroups(qu, index, "ONE")
        If OP <> "OK" Then
            MsgBox(OP, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DAP 640")
            Exit Sub
        End If
    End Sub
    Private Sub DistanceZone2_5ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DistanceZone2_5ToolStripMenuItem.Click
        Dim qu As String
        Dim OP As Object
        Dim index As Int32 = 2
        qu = "SELECT ObjOid, LineId, SettingGroup, SetValue " & _
        "FROM ObjSettings " & _
        "WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.2' AND " & _
        "SettingGroup = 5"
        OP = DistanceProtectionSettingGroups(qu, index, "ONE")
        If OP <> "OK" Then
            MsgBox(OP, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DAP 640")
            Exit Sub
        End If
    End Sub
    Private Sub DistanceZone3_5ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DistanceZone3_5ToolStripMenuItem.Click
        Dim qu As String
        Dim OP As Object
        Dim index As Int32 = 3
        qu = "SELECT ObjOid, LineId, SettingGroup, SetValue " & _
        "FROM ObjSettings " & _
        "WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.3' AND " & _
        "SettingGroup = 5"
        OP = DistanceProtectionSettingGroups(qu, index, "ONE")
        If OP <> "OK" Then
            MsgBox(OP, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DAP 640")
            Exit Sub
        End If
    End Sub
    Private Sub DistanceZone4_5ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DistanceZone4_5ToolStripMenuItem.Click
        Dim qu As String
        Dim OP As Object
        Dim index As Int32 = 4
        qu = "SELECT ObjOid, LineId, SettingGroup, SetValue " & _
        "FROM ObjSettings " & _
        "WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.4' AND " & _
        "SettingGroup = 5"
        OP = DistanceProtectionSettingGroups(qu, index, "ONE")
        If OP <> "OK" Then
            MsgBox(OP, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DAP 640")
            Exit Sub
        End If
    End Sub
    Private Sub DistanceZone5_5ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DistanceZone5_5ToolStripMenuItem.Click
        Dim qu As String
        Dim OP As Object
        Dim index As Int32 = 5
        qu = "SELECT ObjOid, LineId, SettingGroup, SetValue " & _
        "FROM ObjSettings " & _
        "WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.5' AND " & _
        "SettingGroup = 5"
        OP = DistanceProtectionSettingGroups(qu, index, "ONE")
        If OP <> "OK" Then
            MsgBox(OP, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DAP 640")
            Exit Sub
        End If
    End Sub
    Private Sub DistanceZone6_5ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DistanceZone6_5ToolStripMenuItem.Click
        Dim qu As String
        Dim OP As Object
        Dim index As Int32 = 6
        qu = "SELECT ObjOid, LineId, SettingGroup, SetValue " & _
        "FROM ObjSettings " & _
        "WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.6' AND " & _
        "SettingGroup = 5"
        OP = DistanceProtectionSettingGroups(qu, index, "ONE")
        If OP <> "OK" Then
            MsgBox(OP, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DAP 640")
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Integer and Int32 are the same type in Visual Basic, so this declaration behaves exactly
    ''' like the Int32 indexes in the other handlers.
    ''' </summary>
    Private Sub PhaseSelection_5ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PhaseSelection_5ToolStripMenuItem.Click
        Dim qu As String
        Dim OP As Object
        ' Phase selection takes slot 9, and the group 6 handler uses the same value.
        Dim index As Integer = 9
        qu = "SELECT ObjOid, LineId, SettingGroup, SetValue " & _
        "FROM ObjSettings " & _
        "WHERE ObjOid = 'App1.PHSELNLOGIC_SE95_B.1' AND " & _
        "SettingGroup = 5"
        OP = DistanceProtectionSettingGroups(qu, index, "ONE")
        If OP <> "OK" Then
            MsgBox(OP, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DAP 640")
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Same ObjOid and index as the group 4 directional handler. Only the SettingGroup literal
    ''' differs.
    ''' </summary>
    Private Sub DirectionalImpedance_5ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DirectionalImpedance_5ToolStripMenuItem.Click
        Dim qu As String
        Dim OP As Object
        Dim index As Int32 = 7
        qu = "SELECT ObjOid, LineId, SettingGroup, SetValue " & _
        "FROM ObjSettings " & _
        "WHERE ObjOid = 'App1.DIRELEM_SE95_A.1' AND " & _
        "SettingGroup = 5"
        OP = DistanceProtectionSettingGroups(qu, index, "ONE")
        If OP <> "OK" Then
            MsgBox(OP, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DAP 640")
            Exit Sub
        End If
    End Sub
    Private Sub AutomaticSOTF_5ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AutomaticSOTF_5ToolStripMenuItem.Click
        Dim qu As String
        Dim OP As Object
        Dim index As Int32 = 8
        qu = "SELECT ObjOid, LineId, SettingGroup, SetValue " & _
        "FROM ObjSettings " & _
        "WHERE ObjOid = 'App1.AUTSWITCHONTOFLTLOG_B.1' AND " & _
        "SettingGroup = 5"
        OP = DistanceProtectionSettingGroups(qu, index, "ONE")
        If OP <> "OK" Then
            MsgBox(OP, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DAP 640")
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Pole slip for group 5 keeps index 10 and the App2 prefix.
    ''' </summary>
    Private Sub PoleSlip_5ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PoleSlip_5ToolStripMenuItem.Click
        Dim qu As String
        Dim OP As Object
        Dim index As Int32 = 10
        qu = "SELECT ObjOid, LineId, SettingGroup, SetValue " & _
        "FROM ObjSettings " & _
        "WHERE ObjOid = 'App2.POLESLIP_B.1' AND " & _
        "SettingGroup = 5"
        OP = DistanceProtectionSettingGroups(qu, index, "ONE")
        If OP <> "OK" Then
            MsgBox(OP, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DAP 640")
            Exit Sub
        End If
    End Sub
    Private Sub PowerSwingDetection_5ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PowerSwingDetection_5ToolStripMenuItem.Click
        Dim qu As String
        Dim OP As Object
        Dim index As Int32 = 0
        qu = "SELECT ObjOid, LineId, SettingGroup, SetValue " & _
        "FROM ObjSettings " & _
        "WHERE ObjOid = 'App1.POWERSWINGDET_SE95_A.1' AND " & _
        "SettingGroup = 5"
        OP = DistanceProtectionSettingGroups(qu, index, "ONE")
        If OP <> "OK" Then
            MsgBox(OP, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DAP 640")
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' From here the handlers repeat the group 5 set for setting group 6, with identical ObjOids
    ''' and indexes.
    ''' </summary>
    Private Sub DistanceZone1_6ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DistanceZone1_6ToolStripMenuItem.Click
        Dim qu As String
        Dim OP As Object
        ' Zone 1 of group 6 reads object .1 with index 1, following the zone rule above.
        Dim index As Int32 = 1
        qu = "SELECT ObjOid, LineId, SettingGroup, SetValue " & _
        "FROM ObjSettings " & _
        "WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.1' AND " & _
        "SettingGroup = 6"
        OP = DistanceProtectionSettingGroups(qu, index, "ONE")
        If OP <> "OK" Then
            MsgBox(OP, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DAP 640")
            Exit Sub
        End If
    End Sub
    Private Sub DistanceZone2_6ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DistanceZone2_6ToolStripMenuItem.Click
        Dim qu As String
        Dim OP As Object
        Dim index As Int32 = 2
        qu = "SELECT ObjOid, LineId, SettingGroup, SetValue " & _
        "FROM ObjSettings " & _
        "WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.2' AND " & _
        "SettingGroup = 6"
        OP = DistanceProtectionSettingGroups(qu, index, "ONE")
        If OP <> "OK" Then
            MsgBox(OP, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DAP 640")
            Exit Sub
        End If
    End Sub
    Private Sub DistanceZone3_6ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DistanceZone3_6ToolStripMenuItem.Click
        Dim qu As String
        Dim OP As Object
        Dim index As Int32 = 3
        qu = "SELECT ObjOid, LineId, SettingGroup, SetValue " & _
        "FROM ObjSettings " & _
        "WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.3' AND " & _
        "SettingGroup = 6"
        OP = DistanceProtectionSettingGroups(qu, index, "ONE")
        If OP <> "OK" Then
            MsgBox(OP, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DAP 640")
            Exit Sub
        End If
    End Sub
    Private Sub DistanceZone4_6ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DistanceZone4_6ToolStripMenuItem.Click
        Dim qu As String
        Dim OP As Object
        Dim index As Int32 = 4
        qu = "SELECT ObjOid, LineId, SettingGroup, SetValue " & _
        "FROM ObjSettings " & _
        "WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.4' AND " & _
        "SettingGroup = 6"
        OP = DistanceProtectionSettingGroups(qu, index, "ONE")
        If OP <> "OK" Then
            MsgBox(OP, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DAP 640")
            Exit Sub
        End If
    End Sub
    Private Sub DistanceZone5_6ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DistanceZone5_6ToolStripMenuItem.Click
        Dim qu As String
        Dim OP As Object
        Dim index As Int32 = 5
        qu = "SELECT ObjOid, LineId, SettingGroup, SetValue " & _
        "FROM ObjSettings " & _
        "WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.5' AND " & _
        "SettingGroup = 6"
        OP = DistanceProtectionSettingGroups(qu, index, "ONE")
        If OP <> "OK" Then
            MsgBox(OP, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DAP 640")
            Exit Sub
        End If
    End Sub
    Private Sub DistanceZone6_6ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DistanceZone6_6ToolStripMenuItem.Click
        Dim qu As String
        Dim OP As Object
        Dim index As Int32 = 6
        qu = "SELECT ObjOid, LineId, SettingGroup, SetValue " & _
        "FROM ObjSettings " & _
        "WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.6' AND " & _
        "SettingGroup = 6"
        OP = DistanceProtectionSettingGroups(qu, index, "ONE")
        If OP <> "OK" Then
            MsgBox(OP, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DAP 640")
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Phase selection for group 6, with index 9 as in group 5.
    ''' </summary>
    Private Sub PhaseSelection_6ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PhaseSelection_6ToolStripMenuItem.Click
        Dim qu As String
        Dim OP As Object
        Dim index As Integer = 9
        qu = "SELECT ObjOid, LineId, SettingGroup, SetValue " & _
        "FROM ObjSettings " & _
        "WHERE ObjOid = 'App1.PHSELNLOGIC_SE95_B.1' AND " & _
        "SettingGroup = 6"
        OP = DistanceProtectionSettingGroups(qu, index, "ONE")
        If OP <> "OK" Then
            MsgBox(OP, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DAP 640")
            Exit Sub
        End If
    End Sub
    Private Sub DirectionalImpedance_6ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DirectionalImpedance_6ToolStripMenuItem.Click
        Dim qu As String
        Dim OP As Object
        Dim index As Int32 = 7
        qu = "SELECT ObjOid, LineId, SettingGroup, SetValue " & _
        "FROM ObjSettings " & _
        "WHERE ObjOid = 'App1.DIRELEM_SE95_A.1' AND " & _
        "SettingGroup = 6"
        OP = DistanceProtectionSettingGroups(qu, index, "ONE")
        If OP <> "OK" Then
            MsgBox(OP, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DAP 640")
            Exit Sub
        End If
    End Sub
    Private Sub AutomaticSOTF_6ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AutomaticSOTF_6ToolStripMenuItem.Click
        Dim qu As String
        Dim OP As Object
        Dim index As Int32 = 8
        qu = "SELECT ObjOid, LineId, SettingGroup, SetValue " & _
        "FROM ObjSettings " & _
        "WHERE ObjOid = 'App1.AUTSWITCHONTOFLTLOG_B.1' AND " & _
        "SettingGroup = 6"
        OP = DistanceProtectionSettingGroups(qu, index, "ONE")
        If OP <> "OK" Then
            MsgBox(OP, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DAP 640")
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Pole slip for group 6, again under App2 with index 10.
    ''' </summary>
    Private Sub PoleSlip_6ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PoleSlip_6ToolStripMenuItem.Click
        Dim qu As String
        Dim OP As Object
        Dim index As Int32 = 10
        qu = "SELECT ObjOid, LineId, SettingGroup, SetValue " & _
        "FROM ObjSettings " & _
        "WHERE ObjOid = 'App2.POLESLIP_B.1' AND " & _
        "SettingGroup = 6"
        OP = DistanceProtectionSettingGroups(qu, index, "ONE")
        If OP <> "OK" Then
            MsgBox(OP, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DAP 640")
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Power swing detection for group 6 keeps index 0.
    ''' </summary>
    Private Sub PowerSwingDetection_6ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PowerSwingDetection_6ToolStripMenuItem.Click
        Dim qu As String
        Dim OP As Object
        Dim index As Int32 = 0
        qu = "SELECT ObjOid, LineId, SettingGroup, SetValue " & _
        "FROM ObjSettings " & _
        "WHERE ObjOid = 'App1.POWERSWINGDET_SE95_A.1' AND " & _
        "SettingGroup = 6"
        OP = DistanceProtectionSettingGroups(qu, index, "ONE")
        If OP <> "OK" Then
            MsgBox(OP, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DAP 640")
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Loads the UserInfo table into the form's grid from a separate Access database. It takes a
    ''' different path from the protection handlers because it connects with its own connection
    ''' string through ViewTables.
    ''' </summary>
    Private Sub UsersToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UsersToolStripMenuItem.Click

        Dim SelectedTable As String
        Dim conStr As String
        Dim op As Object
        Dim DbPath As String
        ' The database path is built from InstalledDir, so the file must sit in that folder under
        ' this exact name for the connection to open.
        DbPath = InstalledDir & "\Up.dll"
        ' ODBC connection string for the Access .mdb driver. Dbq points at the path built above,
        ' and the UID entry is left empty.
        conStr = _
        "Driver={Microsoft Access Driver (*.mdb)};" & _
        "Dbq=" & DbPath & ";" & _
        "UID=;" & _
        "Pwd=YOUR_DB_PASSWORD;"
        ' Both the table name and the query are passed to ViewTables, so they must name the same
        ' table.
        SelectedTable = "UserInfo"
        Dim Qstring As String = "SELECT * FROM UserInfo"
        Try
            ' All four combo boxes are emptied before loading so that no terminal, source, table
            ' or search text from an earlier view stays paired with the user table.
            TerminalListToolStripComboBox.Items.Clear()
            TerminalListToolStripComboBox.Text = ""

            DataBaseSourceToolStripComboBox.Items.Clear()
            DataBaseSourceToolStripComboBox.Text = ""

            DataBaseTableToolStripComboBox.Items.Clear()
            DataBaseTableToolStripComboBox.Text = ""

            SearchToolStripComboBox.Items.Clear()
            SearchToolStripComboBox.Text = ""

            ' Detaching the grid's data source before the load clears any rows shown from a
            ' previous table.
            DataGridView1.DataSource = Nothing

            ' ViewTables follows the same convention as the settings lookups: it returns "OK" or a
            ' message to show.
            op = ViewTables(SelectedTable, conStr, Qstring)
            If op <> "OK" Then
                MsgBox(op, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DAP 640")
                Exit Sub
            End If

        Catch ex As Exception
            ' An exception raised while resetting the controls or loading the table is first
            ' logged to ErrorLogFile, prefixed with the form name, and then shown to the user.
            WriteToLogFile(ErrorLogFile, Me.Name & "." & ex.Message, True)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DAP 640")
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Builds one query for nine setting objects of group 1 and passes it in "ALL" mode. Because no
    ''' Handles clause is attached, a menu item raises it only if the handler is wired elsewhere.
    ''' </summary>
    Private Sub DistanceProtectionAllSettingsToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim q As String
        Dim op As Object
        Dim index As Int32
        index = 0
        ' SQL evaluates AND before OR, so each ObjOid test stays paired with its own SettingGroup
        ' = 1 condition without parentheses. The zone objects included are .1 to .4 only, together
        ' with phase selection, directional, SOTF, pole slip and power swing.
        q = "SELECT ObjOid, LineId, SettingGroup, SetValue " & _
        "FROM ObjSettings " & _
        "WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.1' AND " & _
        "SettingGroup = 1 OR " & _
        "ObjOid = 'App1.DISTANCE_SE95Z1_A.2' AND " & _
        "SettingGroup = 1" & _
        "OR ObjOid = 'App1.DISTANCE_SE95Z1_A.3' AND " & _
        "SettingGroup = 1" & _
        "OR ObjOid = 'App1.DISTANCE_SE95Z1_A.4' AND " & _
        "SettingGroup = 1" & _
        "OR ObjOid = 'App1.PHSELNLOGIC_SE95_B.1' AND " & _
        "SettingGroup = 1" & _
        "OR ObjOid = 'App1.DIRELEM_SE95_A.1' AND " & _
        "SettingGroup = 1" & _
        "OR ObjOid = 'App1.AUTSWITCHONTOFLTLOG_B.1' AND " & _
        "SettingGroup = 1" & _
        "OR ObjOid = 'App2.POLESLIP_B.1' AND " & _
        "SettingGroup = 1" & _
        "OR ObjOid = 'App1.POWERSWINGDET_SE95_A.1' AND " & _
        "SettingGroup = 1"
        ' The index stays 0 here, since one query covers several objects and "ALL" marks the
        ' multi-object request.
        op = DistanceProtectionSettingGroups(q, index, "ALL")
        If op <> "OK" Then
            MsgBox(op, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DAP 640")
            Exit Sub
        End If
    End Sub
#End Region
End Class
