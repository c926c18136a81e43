Option Explicit On
Imports System.IO

''' <summary>
''' The analysis controls of the distance-protection window: the calculation button, the check of
''' operation and fault location boxes, the fault and range lists, the DFT operation list and the
''' result tabs.
''' </summary>
Partial Public Class RelayCharacteristic
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The plot runs only when the calculation answers "OK". The message box then shows the error
    ''' text from whichever step failed.
    ''' </summary>
    Private Sub Button_Calculation_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Calculation.Click
        Dim Answer As Object = PowerSystemCalculation()
        If Answer = "OK" Then Answer = Plot("")
        If Answer <> "OK" Then MsgBox(Answer, MsgBoxStyle.Exclamation, "DAP 640")
    End Sub

    ''' <summary>Only one of the two checks runs; checking one starts it for the focused record.</summary>
    Private Sub CheckBox_CheckOperation_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox_CheckOperationRMS.CheckedChanged, CheckBox_CheckOperationDFT.CheckedChanged
        Dim Box As CheckBox = sender
        If Not Box.Checked Then Exit Sub
        ' Clearing the other box raises its own CheckedChanged, which leaves at the Checked test
        ' above. This keeps at most one of the two checks ticked, and only this box's run goes on.
        If Box Is CheckBox_CheckOperationRMS Then CheckBox_CheckOperationDFT.Checked = False Else CheckBox_CheckOperationRMS.Checked = False
        If ListView_DisturbanceList.FocusedItem Is Nothing Then
            MsgBox("No Disturbance file selected", MsgBoxStyle.Exclamation, "DAP 640")
            ' Unticking re-enters this handler, which stops at the Checked test, so nothing runs
            ' without a focused record.
            Box.Checked = False
            Exit Sub
        End If
        ' If the run fails, the box stays ticked and only the message is shown.
        Dim Answer As Object = CheckOperationInit()
        If Answer <> "OK" Then MsgBox(Answer, MsgBoxStyle.Exclamation, "DAP 640")
    End Sub

    ''' <summary>Locates the fault of the read record; the RMS result goes into the record's row.</summary>
    Private Sub CheckBox_CalculateFaultLocation_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox_CalculateFaultLocationRMS.CheckedChanged, CheckBox_CalculateFaultLocationDFT.CheckedChanged
        Dim Box As CheckBox = sender
        If Not Box.Checked Then Exit Sub
        Dim LF As String = "", RF As String = ""
        ' The box that raised the event picks the calculation type. This handler does not untick
        ' the other fault-location box.
        Dim CalcType As String = IIf(Box Is CheckBox_CalculateFaultLocationRMS, "CalcFaultLocRMS", "CalcFaultLocDFT")
        Dim Answer As Object = CalculateFaultLocation(ComboBox_RelayObjectList.Text, "", LF, RF, CalcType, "Manual")
        If Answer <> "OK" Then
            MsgBox(Answer, MsgBoxStyle.Exclamation, "DAP 640")
            Box.Checked = False
            Exit Sub
        End If
        ' For either box, the focused row is padded with empty subitems so that indices 2 and 3
        ' exist. For example, a row with two subitems gets three more before LF and RF are
        ' written.
        If ListView_DisturbanceList.FocusedItem IsNot Nothing Then
            While ListView_DisturbanceList.FocusedItem.SubItems.Count < 5
                ListView_DisturbanceList.FocusedItem.SubItems.Add("")
            End While
            ListView_DisturbanceList.FocusedItem.SubItems(2).Text = LF
            ListView_DisturbanceList.FocusedItem.SubItems(3).Text = RF
        End If
    End Sub

    ''' <summary>The loop to plot and to check; kept in the registry for the calculator as InitiateObjects does.</summary>
    Private Sub ComboBox_FaultLoop_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox_FaultLoop.SelectedIndexChanged
        ' While First is set, nothing is stored or plotted.
        If First Then Exit Sub
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO\DapCalc", "FaultLoop", ComboBox_FaultLoop.SelectedItem)
        ' PlotLoop is one-based, so index 2 gives loop 3, and column 3's header becomes the label
        ' text. The label changes only when the list has more columns than PlotLoop, so column 0
        ' is never used.
        PlotLoop = ComboBox_FaultLoop.SelectedIndex + 1
        If ListView_ImpedanceRMS.Columns.Count > PlotLoop Then Label_FaultImpedanceLoopRMS.Text = ListView_ImpedanceRMS.Columns(CInt(PlotLoop)).Text
        If ListView_ImpedanceDFT.Columns.Count > PlotLoop Then Label_FaultImpedanceLoopDFT.Text = ListView_ImpedanceDFT.Columns(CInt(PlotLoop)).Text
        Dim Answer As Object = Plot("")
        If Answer <> "OK" Then MsgBox(Answer, MsgBoxStyle.Exclamation, "DAP 640")
    End Sub

    Private Sub ComboBox_FaultType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox_FaultType.SelectedIndexChanged
        ' A fault type change stores the selection and redraws with RedrawStatic, without
        ' replotting.
        If First Then Exit Sub
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO\DapCalc", "FaultType", ComboBox_FaultType.SelectedItem)
        RedrawStatic()
    End Sub

    ''' <summary>Keeps the location range ordered: the minimum never above the maximum.</summary>
    Private Sub ComboBox_LF_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox_LFMax.SelectedIndexChanged, ComboBox_LFMin.SelectedIndexChanged, ComboBox_LFStep.SelectedIndexChanged
        ' Changing the step box runs the same check, but the step itself is never compared. If Min
        ' 5 is chosen against Max 3, Max becomes 5. If Max 3 is chosen against Min 5, Min becomes
        ' 3. Setting the other box re-enters this handler, which then finds the two equal and
        ' stops.
        If First Or ComboBox_LFMax.SelectedItem Is Nothing Or ComboBox_LFMin.SelectedItem Is Nothing Then Exit Sub
        If CInt(ComboBox_LFMin.SelectedItem) > CInt(ComboBox_LFMax.SelectedItem) Then
            If sender Is ComboBox_LFMin Then ComboBox_LFMax.SelectedItem = ComboBox_LFMin.SelectedItem Else ComboBox_LFMin.SelectedItem = ComboBox_LFMax.SelectedItem
        End If
    End Sub

    ''' <summary>Keeps the resistance step within the maximum, and the mark at least one step.</summary>
    Private Sub ComboBox_RF_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox_RFMax.SelectedIndexChanged, ComboBox_RFStep.SelectedIndexChanged
        If First Or ComboBox_RFMax.SelectedItem Is Nothing Or ComboBox_RFStep.SelectedItem Is Nothing Then Exit Sub
        If CInt(ComboBox_RFStep.SelectedItem) > CInt(ComboBox_RFMax.SelectedItem) Then
            ' For example, step 10 chosen against maximum 5 raises the maximum to 10. Choosing
            ' maximum 5 against step 10 lowers the step to 5.
            If sender Is ComboBox_RFStep Then ComboBox_RFMax.SelectedItem = ComboBox_RFStep.SelectedItem Else ComboBox_RFStep.SelectedItem = ComboBox_RFMax.SelectedItem
        End If
        ' This also runs when the change above re-enters the handler, so the mark update can
        ' happen twice for one selection.
        ComboBox_RFMark_SelectedIndexChanged_1(sender, e)
    End Sub

    ''' <summary>Shows the DFT sample of the clicked row (four rows a sample) on the plot.</summary>
    Private Sub ListView_OperationStatusDFT_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ListView_OperationStatusDFT.MouseClick
        If ListView_OperationStatusDFT.FocusedItem Is Nothing Then Exit Sub
        ' Integer division maps rows 0 to 3 to sample 0 and row 9 to sample 2.
        Dim Sample As Integer = ListView_OperationStatusDFT.FocusedItem.Index \ 4
        ' The sample must be below Items.Count - 1. With 10 impedance rows, samples 0 to 8 are
        ' shown and row 9 is never selected from here.
        If Sample >= ListView_ImpedanceDFT.Items.Count - 1 Then Exit Sub
        Label_ViewSample.Text = Sample.ToString
        ' Exactly the sample's row ends up selected, and every other row is deselected.
        For Each Item As ListViewItem In ListView_ImpedanceDFT.Items
            Item.Selected = (Item.Index = Sample)
        Next
        ' The flag is set before Plot("Selected") is called.
        PlotSelectedImpedanceSample = True
        Dim Answer As Object = Plot("Selected")
        If Answer <> "OK" Then MsgBox(Answer, MsgBoxStyle.Exclamation, "DAP 640")
    End Sub

    Private Sub TabControl_CalculatedData_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TabControl_CalculatedData.SelectedIndexChanged
        ' Switching result tabs replots with the same "OK" check, except while First is set.
        If First Then Exit Sub
        Dim Answer As Object = Plot("")
        If Answer <> "OK" Then MsgBox(Answer, MsgBoxStyle.Exclamation, "DAP 640")
    End Sub

End Class
