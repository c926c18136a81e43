' Menu handlers that each pick one protection element and one setting group (1 to 4), build a
' fixed SELECT over ObjSettings for that pair, and hand the query to
' DistanceProtectionSettingGroups together with an integer for the element and the literal "ONE".
' The integer follows one scheme throughout: distance zones pass their zone number 1 to 6, the
' directional element 7, automatic SOTF 8, phase selection 9, pole slip 10 and power swing
' detection 0. The handlers act only on the returned value: "OK" ends the handler quietly, and any
' other value is shown in a warning box titled "DAP 640". Each handler uses only its own local
' variables, so no state is shared between them.
Imports System.Data.Odbc
Imports System
Imports System.Security
Imports System.Security.AccessControl
Partial Public Class DataBaseODBC
    Inherits System.Windows.Forms.Form
  
#Region "Menu Open : Protection Settings"
#Region "SE 95"

#Region "Distance Zone 5"

    ''' <summary>
    ''' Runs when the Distance Zone 5 item for setting group 1 is clicked. The "_1" at the end of
    ''' the menu item name is the setting group, and every handler here follows that pattern.
    ''' </summary>
    Private Sub DistanceZone5_1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DistanceZone5_1ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        ' Rows are matched on ObjOid and SettingGroup only. LineId is not filtered, so every
        ' LineId row stored for this object in group 1 is returned. Every handler selects the same
        ' four columns.
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                   & "FROM ObjSettings WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.5' AND SettingGroup = 1"
        ' The second argument 5 matches the ".5" suffix of the ObjOid above. Each zone handler
        ' keeps these two values in step, so a new zone entry needs both changed together.
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 5, "ONE")
        ' AnsBox is declared As Object, so this comparison against "OK" is late-bound. Whatever
        ' non-"OK" value comes back is passed straight to MsgBox as the message text.
        If AnsBox <> "OK" Then
            ' The caption "DAP 640" and the exclamation icon are identical in every handler, so a
            ' failure looks the same whichever element was chosen.
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Zone 6 for group 1 follows the zone 5 steps, with ".6" in the ObjOid and 6 as the element
    ''' number.
    ''' </summary>
    Private Sub DistanceZone6_1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DistanceZone6_1ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                   & "FROM ObjSettings WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.6' AND SettingGroup = 1"
        ' Example: clicking this item sends WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.6' AND
        ' SettingGroup = 1 together with (6, "ONE") to DistanceProtectionSettingGroups.
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 6, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub
#End Region

#Region "Phase Selection"

    ''' <summary>
    ''' Phase selection for group 1. This element is a single object ending in ".1", unlike the zone
    ''' objects, whose suffix carries the zone number.
    ''' </summary>
    Private Sub PhaseSelection_1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PhaseSelection_1ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                   & "FROM ObjSettings WHERE ObjOid = 'App1.PHSELNLOGIC_SE95_B.1' AND SettingGroup = 1"
        ' Phase selection always passes 9. Only the SettingGroup value in the query changes
        ' between the phase selection handlers.
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 9, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub
#End Region

#Region "Direction Element 1"

    ''' <summary>
    ''' Directional element for group 1. It reads object 'App1.DIRELEM_SE95_A.1' and uses element
    ''' number 7.
    ''' </summary>
    Private Sub DirectionalImpedance_1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DirectionalImpedance_1ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object

        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                  & "FROM ObjSettings WHERE ObjOid = 'App1.DIRELEM_SE95_A.1' AND SettingGroup = 1"
        ' The "_1" in the handler name matches SettingGroup = 1 in the query, not the ".1" suffix
        ' of the ObjOid, which stays ".1" for every group.
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 7, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub
#End Region

#Region "Automatic SOTF"

    ''' <summary>
    ''' Automatic SOTF for group 1. The ObjOid ends in "_B.1" rather than "_A", so it has to be
    ''' copied exactly when this pattern is reused.
    ''' </summary>
    Private Sub AutomaticSOTF_1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutomaticSOTF_1ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                  & "FROM ObjSettings WHERE ObjOid = 'App1.AUTSWITCHONTOFLTLOG_B.1' AND SettingGroup = 1"
        ' Element number 8 is used for automatic SOTF in every group.
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 8, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub
#End Region

#Region "Pole Slip 1"

    ''' <summary>
    ''' Pole slip for group 1. Its ObjOid begins with "App2", while every other object queried here
    ''' begins with "App1".
    ''' </summary>
    Private Sub PoleSlip_1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PoleSlip_1ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                  & "FROM ObjSettings WHERE ObjOid = 'App2.POLESLIP_B.1' AND SettingGroup = 1"
        ' Element number 10 is the highest value passed by any handler, and pole slip uses it for
        ' each group.
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 10, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub
#End Region

#Region "Power Swing Detection"

    ''' <summary>
    ''' Power swing detection for group 1, the only element sent with number 0.
    ''' </summary>
    Private Sub PowerSwingDetection_1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PowerSwingDetection_1ToolStripMenuItem.Click

        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                  & "FROM ObjSettings WHERE ObjOid = 'App1.POWERSWINGDET_SE95_A.1' AND SettingGroup = 1"
        ' 0 lies below the zone range 1 to 6. It is passed on unchanged, and its handling is left
        ' entirely to DistanceProtectionSettingGroups.
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 0, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub
#End Region

#Region "Distance Zone 1"
    ''' <summary>
    ''' Distance zone 1 for setting group 2. The "_2" in the menu item name is the group, and the
    ''' ".1" ObjOid suffix is the zone.
    ''' </summary>
    Private Sub DistanceZone1_2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DistanceZone1_2ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        ' Worked example of the pattern: zone 1 in group 2 gives WHERE ObjOid =
        ' 'App1.DISTANCE_SE95Z1_A.1' AND SettingGroup = 2, and the call below passes 1.
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                   & "FROM ObjSettings WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.1' AND SettingGroup = 2"
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 1, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub
#End Region

#Region "Distance Zone 2"

    ''' <summary>
    ''' Zone 2 for group 2 uses ObjOid suffix ".2" and element number 2.
    ''' </summary>
    Private Sub DistanceZone2_2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DistanceZone2_2ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                   & "FROM ObjSettings WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.2' AND SettingGroup = 2"
        ' The zone number appears twice: in the SQL text and as this argument. Changing only one
        ' of them would make the query and the number disagree.
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 2, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub
#End Region

#Region "Distance Zone 3"

    ''' <summary>
    ''' Zone 3 for group 2 uses ObjOid suffix ".3" and element number 3.
    ''' </summary>
    Private Sub DistanceZone3_2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DistanceZone3_2ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                   & "FROM ObjSettings WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.3' AND SettingGroup = 2"
        ' As in the other handlers, an "OK" result ends the handler with nothing shown to the
        ' user.
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 3, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub

#End Region

#Region "Distance Zone 4"

    ''' <summary>
    ''' Zone 4 for group 2 uses ObjOid suffix ".4" and element number 4.
    ''' </summary>
    Private Sub DistanceZone4_2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DistanceZone4_2ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                   & "FROM ObjSettings WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.4' AND SettingGroup = 2"
        ' The third argument is the literal "ONE" here and in every other handler; only the query
        ' and the element number vary.
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 4, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Zone 5 for group 2. It has the same ObjOid as the group 1 zone 5 handler and differs only in
    ''' SettingGroup = 2.
    ''' </summary>
    Private Sub DistanceZone5_2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DistanceZone5_2ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                   & "FROM ObjSettings WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.5' AND SettingGroup = 2"
        ' Element number 5, as for zone 5 in every group.
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 5, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub
#Region "Distance Zone 6"

    ''' <summary>
    ''' Zone 6 for group 2 uses ObjOid suffix ".6" and element number 6.
    ''' </summary>
    Private Sub DistanceZone6_2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DistanceZone6_2ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                   & "FROM ObjSettings WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.6' AND SettingGroup = 2"
        ' Example: this call receives the query for 'App1.DISTANCE_SE95Z1_A.6' in group 2 and the
        ' pair (6, "ONE").
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 6, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub
#End Region

#Region "Phase Selection Element 2"

    ''' <summary>
    ''' Phase selection for group 2 queries the same object, 'App1.PHSELNLOGIC_SE95_B.1', as the
    ''' group 1 handler.
    ''' </summary>
    Private Sub PhaseSelection_2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PhaseSelection_2ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                   & "FROM ObjSettings WHERE ObjOid = 'App1.PHSELNLOGIC_SE95_B.1' AND SettingGroup = 2"
        ' The element number 9 is the same as in the group 1 phase selection handler, so only the
        ' SQL distinguishes the two calls.
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 9, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub
#End Region

#Region "Directional element 2"

    ''' <summary>
    ''' Directional element for group 2. The object and the element number 7 are unchanged from
    ''' group 1.
    ''' </summary>
    Private Sub DirectionalImpedance_2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DirectionalImpedance_2ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                   & "FROM ObjSettings WHERE ObjOid = 'App1.DIRELEM_SE95_A.1' AND SettingGroup = 2"
        ' A non-"OK" return is displayed as is, so the user sees whatever text
        ' DistanceProtectionSettingGroups produced.
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 7, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub
#End Region

#Region "Automatic SOTF 2"

    ''' <summary>
    ''' Automatic SOTF for group 2 reads 'App1.AUTSWITCHONTOFLTLOG_B.1' with SettingGroup = 2.
    ''' </summary>
    Private Sub AutomaticSOTF_2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutomaticSOTF_2ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                  & "FROM ObjSettings WHERE ObjOid = 'App1.AUTSWITCHONTOFLTLOG_B.1' AND SettingGroup = 2"
        ' Element number 8 identifies automatic SOTF for group 2, as for the other groups.
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 8, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub
#End Region

#Region "Pole Slip 2"
    ''' <summary>
    ''' Pole slip for group 2. The object keeps its "App2" prefix here too.
    ''' </summary>
    Private Sub PoleSlip_2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PoleSlip_2ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                  & "FROM ObjSettings WHERE ObjOid = 'App2.POLESLIP_B.1' AND SettingGroup = 2"
        ' Element number 10, paired with SettingGroup = 2 in the query above.
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 10, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub
#End Region

#Region "Power Swing Detection 2"
    ''' <summary>
    ''' Power swing detection for group 2 uses the same object as group 1 with SettingGroup = 2.
    ''' </summary>
    Private Sub PowerSwingDetection_2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PowerSwingDetection_2ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                  & "FROM ObjSettings WHERE ObjOid = 'App1.POWERSWINGDET_SE95_A.1' AND SettingGroup = 2"
        ' Element number 0 again. Only the SettingGroup literal in the SQL separates this call
        ' from the group 1 call.
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 0, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub
#End Region

#Region "Distance Zone 1 Setting 3"

    ''' <summary>
    ''' Distance zone 1 for setting group 3. The zone entries for groups 2, 3 and 4 differ only in
    ''' the SettingGroup literal.
    ''' </summary>
    Private Sub DistanceZone1_3ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DistanceZone1_3ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        ' Worked example: zone 1 in group 3 gives ObjOid 'App1.DISTANCE_SE95Z1_A.1' with
        ' SettingGroup = 3, and the call below passes 1.
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                   & "FROM ObjSettings WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.1' AND SettingGroup = 3"
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 1, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub

#End Region

#Region "Distance Zone 2 Setting 3"

    ''' <summary>
    ''' Zone 2 for group 3 uses ObjOid suffix ".2" and element number 2.
    ''' </summary>
    Private Sub DistanceZone2_3ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DistanceZone2_3ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                   & "FROM ObjSettings WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.2' AND SettingGroup = 3"
        ' The number 2 must stay equal to the ".2" suffix in the query, as in every zone handler.
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 2, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub

#End Region

#Region "Distance Zone 3 Setting 3"

    ''' <summary>
    ''' Zone 3 for group 3 uses ObjOid suffix ".3" and element number 3.
    ''' </summary>
    Private Sub DistanceZone3_3ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DistanceZone3_3ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                   & "FROM ObjSettings WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.3' AND SettingGroup = 3"
        ' If the call returns anything but "OK", the message is shown and the handler ends; no
        ' other work follows.
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 3, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub

#End Region

#Region "Distance Zone 4 Setting 3"

    ''' <summary>
    ''' Zone 4 for group 3 uses ObjOid suffix ".4" and element number 4.
    ''' </summary>
    Private Sub DistanceZone4_3ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DistanceZone4_3ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                   & "FROM ObjSettings WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.4' AND SettingGroup = 3"
        ' Element number 4 is paired with SettingGroup = 3 in the query above.
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 4, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub

#End Region

#Region "Distance Zone 5 Setting 3"

    ''' <summary>
    ''' Zone 5 for group 3 uses ObjOid suffix ".5" and element number 5.
    ''' </summary>
    Private Sub DistanceZone5_3ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DistanceZone5_3ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                   & "FROM ObjSettings WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.5' AND SettingGroup = 3"
        ' Example: zone 5 in group 3 sends 'App1.DISTANCE_SE95Z1_A.5' with SettingGroup = 3 and
        ' the pair (5, "ONE").
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 5, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub

#End Region

#Region "Distance Zone 6 Setting 3"

    ''' <summary>
    ''' Zone 6 for group 3 uses ObjOid suffix ".6" and element number 6.
    ''' </summary>
    Private Sub DistanceZone6_3ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DistanceZone6_3ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                   & "FROM ObjSettings WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.6' AND SettingGroup = 3"
        ' Element number 6 is the highest zone number used.
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 6, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub

#End Region

#Region "Phase Selection 3"

    ''' <summary>
    ''' Phase selection for group 3 queries object 'App1.PHSELNLOGIC_SE95_B.1' with SettingGroup =
    ''' 3.
    ''' </summary>
    Private Sub PhaseSelection_3ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PhaseSelection_3ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                   & "FROM ObjSettings WHERE ObjOid = 'App1.PHSELNLOGIC_SE95_B.1' AND SettingGroup = 3"
        ' Element number 9 is the same for all four phase selection handlers.
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 9, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub

#End Region

#Region "Directional Impedance 3"

    ''' <summary>
    ''' Directional element for group 3 queries object 'App1.DIRELEM_SE95_A.1' with SettingGroup =
    ''' 3.
    ''' </summary>
    Private Sub DirectionalImpedance_3ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DirectionalImpedance_3ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object

        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                  & "FROM ObjSettings WHERE ObjOid = 'App1.DIRELEM_SE95_A.1' AND SettingGroup = 3"
        ' Element number 7 is passed, with the group carried only by the SQL text.
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 7, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub
#End Region

#Region "Automatic Sotf 3"
    ''' <summary>
    ''' Automatic SOTF for group 3 queries its "_B.1" object with SettingGroup = 3.
    ''' </summary>
    Private Sub AutomaticSOTF_3ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutomaticSOTF_3ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                  & "FROM ObjSettings WHERE ObjOid = 'App1.AUTSWITCHONTOFLTLOG_B.1' AND SettingGroup = 3"
        ' Element number 8 is passed, as in the SOTF handlers for the other groups.
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 8, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub
#End Region

#Region "Pole Slip 3"

    ''' <summary>
    ''' Pole slip for group 3 queries object 'App2.POLESLIP_B.1', keeping the "App2" prefix.
    ''' </summary>
    Private Sub PoleSlip_3ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PoleSlip_3ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                  & "FROM ObjSettings WHERE ObjOid = 'App2.POLESLIP_B.1' AND SettingGroup = 3"
        ' Element number 10 is passed with the group 3 query.
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 10, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub

#End Region

#Region "Power Swing Detection 3"
    ''' <summary>
    ''' Power swing detection for group 3 queries object 'App1.POWERSWINGDET_SE95_A.1' with
    ''' SettingGroup = 3.
    ''' </summary>
    Private Sub PowerSwingDetection_3ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PowerSwingDetection_3ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                  & "FROM ObjSettings WHERE ObjOid = 'App1.POWERSWINGDET_SE95_A.1' AND SettingGroup = 3"
        ' Element number 0 is passed with the group 3 query.
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 0, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub
#End Region

#Region "Distance Zone 1 Setting 4"

    ''' <summary>
    ''' Distance zone 1 for setting group 4. SettingGroup = 4 is the highest group queried by any
    ''' handler.
    ''' </summary>
    Private Sub DistanceZone1_4ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DistanceZone1_4ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        ' Worked example: zone 1 in group 4 gives ObjOid 'App1.DISTANCE_SE95Z1_A.1' with
        ' SettingGroup = 4, and the call below passes 1.
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                   & "FROM ObjSettings WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.1' AND SettingGroup = 4"
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 1, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub

#End Region

#Region "Distance Zone 2 Setting 4"

    ''' <summary>
    ''' Zone 2 for group 4 uses ObjOid suffix ".2" and element number 2.
    ''' </summary>
    Private Sub DistanceZone2_4ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DistanceZone2_4ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                   & "FROM ObjSettings WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.2' AND SettingGroup = 4"
        ' Element number 2 is paired with SettingGroup = 4.
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 2, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub

#End Region

#Region "Distance Zone 3 Setting 4"

    ''' <summary>
    ''' Zone 3 for group 4 uses ObjOid suffix ".3" and element number 3.
    ''' </summary>
    Private Sub DistanceZone3_4ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DistanceZone3_4ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                   & "FROM ObjSettings WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.3' AND SettingGroup = 4"
        ' Element number 3 is paired with SettingGroup = 4.
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 3, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub

#End Region

#Region "Distance Zone 4 Setting 4"

    ''' <summary>
    ''' Zone 4 for group 4 uses ObjOid suffix ".4" and element number 4.
    ''' </summary>
    Private Sub DistanceZone4_4ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DistanceZone4_4ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                   & "FROM ObjSettings WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.4' AND SettingGroup = 4"
        ' Element number 4 is paired with SettingGroup = 4.
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 4, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub

#End Region

#Region "Distance Zone 5 Setting 4"

    ''' <summary>
    ''' Zone 5 for group 4 uses ObjOid suffix ".5" and element number 5.
    ''' </summary>
    Private Sub DistanceZone5_4ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DistanceZone5_4ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                   & "FROM ObjSettings WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.5' AND SettingGroup = 4"
        ' Element number 5 is paired with SettingGroup = 4.
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 5, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub

#End Region

#Region "Distance Zone 6 Setting 4"

    ''' <summary>
    ''' Zone 6 for group 4 uses ObjOid suffix ".6" and element number 6.
    ''' </summary>
    Private Sub DistanceZone6_4ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DistanceZone6_4ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                   & "FROM ObjSettings WHERE ObjOid = 'App1.DISTANCE_SE95Z1_A.6' AND SettingGroup = 4"
        ' Element number 6 is paired with SettingGroup = 4.
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 6, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub

#End Region
#End Region
#Region "Phase Selection 4"

    ''' <summary>
    ''' Phase selection for group 4 queries object 'App1.PHSELNLOGIC_SE95_B.1' with SettingGroup = 4
    ''' and passes element number 9.
    ''' </summary>
    Private Sub PhaseSelection_4ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PhaseSelection_4ToolStripMenuItem.Click
        Dim Sel_StrSQL As String
        Dim AnsBox As Object
        Sel_StrSQL = "SELECT ObjOid, LineId, SettingGroup, SetValue " _
                   & "FROM ObjSettings WHERE ObjOid = 'App1.PHSELNLOGIC_SE95_B.1' AND SettingGroup = 4"
        ' Like every handler here, any result other than "OK" goes to the user unchanged in the
        ' "DAP 640" warning box.
        AnsBox = DistanceProtectionSettingGroups(Sel_StrSQL, 9, "ONE")
        If AnsBox <> "OK" Then
            MsgBox(AnsBox, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub

#End Region

#End Region

End Class
