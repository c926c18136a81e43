' Event handlers for the relay characteristic form turn user actions into a redraw through Plot:
' checkbox toggles, column clicks in the sample lists, harmonic changes and the sample-count menu
' entries. They share three pieces of form state: PlotLoop holds the clicked column index, and the
' flags PlotSelectedVoltageCurrentSample and PlotSelectedImpedanceSample are set together with the
' "Selected" argument passed to Plot. Each helper returns the text "OK" on success or a message
' otherwise, which the handler shows in a message box before stopping. Some handlers call
' SetDefaultScale before Plot. The harmonics handler first reloads operation data from the
' downloaded disturbance header.
Imports System.IO

Partial Public Class RelayCharacteristic
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checking this box makes it exclusive with the voltage/current and fault-location plots.
    ''' Setting another box to False only raises that box's CheckedChanged when it was checked, so
    ''' if the fault-location box was on, its handler below also runs and resets the scale and
    ''' redraws.
    ''' </summary>
    Private Sub CheckBox_PlotImpedanceSamplesDFT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_PlotImpedanceSamplesDFT.CheckedChanged
        If CheckBox_PlotImpedanceSamplesDFT.Checked = True Then
            CheckBox_PlotVoltageCurrentSamplesDFT.Checked = False
            CheckBox_PlotCalculatedFaultLocationDFT.Checked = False

            If PlotLoop = 7.0 Then PlotLoop = 1 'avoid no value case conflict between fault locaiton and impedance
            ' CInt turns PlotLoop into a column index, and the label takes that column's header
            ' text. For example, PlotLoop 3 shows the header of column 3. The index must exist in
            ' ListView_ImpedanceDFT, or the Columns lookup fails.
            Label_FaultImpedanceLoopDFT.Text = ListView_ImpedanceDFT.Columns(CInt(PlotLoop)).Text
        End If

        ' This runs whether the box was checked or unchecked, so clearing the box also redraws.
        ' Response is an Object holding the helper's returned text, and it is compared with "OK"
        ' by value.
        Dim Response As Object = Plot("")
        If Response <> "OK" Then
            MsgBox(Response, MsgBoxStyle.Exclamation, "DAP 640")
        End If
    End Sub
    ''' <summary>
    ''' Checking the fault-location box clears six other plot options. Each cleared box that was
    ''' checked raises its own CheckedChanged. Clearing the impedance-samples box therefore triggers
    ''' that handler's Plot call before this handler reaches its own SetDefaultScale and Plot.
    ''' </summary>
    Private Sub CheckBox_PlotCalculatedFaultLocation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_PlotCalculatedFaultLocationDFT.CheckedChanged
        If CheckBox_PlotCalculatedFaultLocationDFT.Checked = True Then
            CheckBox_PlotVoltageCurrentSamplesDFT.Checked = False
            CheckBox_PlotImpedanceSamplesDFT.Checked = False
            CheckBox_PlotFaultImpedance.Checked = False
            CheckBox_PlotCalculatedCharacteristic.Checked = False
            CheckBox_PlotStaticCharacteristic.Checked = False
            CheckBox_PlotImpedanceSamplesDEB.Checked = False
        End If

        ' The scale is reset before drawing. If the reset fails, the message is shown and Plot is
        ' not called, so the old drawing stays.
        Dim Response As Object = SetDefaultScale()
        If Response <> "OK" Then
            MsgBox(Response, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If

        Response = Plot("")
        If Response <> "OK" Then
            MsgBox(Response, MsgBoxStyle.Exclamation, "DAP 640")
        End If
    End Sub
    ''' <summary>
    ''' Clicking a column in the time-based sample list clears both selection flags, so the next
    ''' Plot gets no selected-sample mode. PlotLoop receives the clicked column index as text, so
    ''' clicking the third column stores "2".
    ''' </summary>
    Private Sub ListView_VoltageCurrentSamples_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView_VoltageCurrentSamplesTime.ColumnClick
        PlotSelectedVoltageCurrentSample = False
        PlotSelectedImpedanceSample = False
        PlotLoop = e.Column.ToString

        ' The default scale is recomputed for the new column before drawing. A failure here skips
        ' the redraw.
        Dim Response As Object = SetDefaultScale()
        If Response <> "OK" Then
            MsgBox(Response, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If

        Response = Plot("")
        If Response <> "OK" Then
            MsgBox(Response, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' This handler follows the same steps as the time-list handler above, for the DFT time list:
    ''' it clears the flags, stores the clicked column index in PlotLoop, resets the scale and
    ''' redraws.
    ''' </summary>
    Private Sub ListView_VoltageCurrentSamplesDFTTime_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView_VoltageCurrentSamplesDFTTime.ColumnClick
        PlotSelectedVoltageCurrentSample = False
        PlotSelectedImpedanceSample = False
        PlotLoop = e.Column.ToString

        Dim Response As Object = SetDefaultScale()
        If Response <> "OK" Then
            MsgBox(Response, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If

        Response = Plot("")
        If Response <> "OK" Then
            MsgBox(Response, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' When the harmonic number changes, the disturbance record is read again and redrawn.
    ''' GetTmlData gets the terminal data, which supplies the download folder, and ReadOperationData
    ''' reloads the header before Plot.
    ''' </summary>
    Private Sub NumericUpDown_Harmonics_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown_Harmonics.ValueChanged
        ' This object is passed to GetTmlData for the item selected in ComboBox_RelayObjectList.
        ' Its DownloadPath is used below to find the disturbance file.
        Dim TerminalData As New TerminalData

        Try
            ' While First is True the handler returns before any lookup or file access, so value
            ' changes made in that state cause no reload.
            If First = True Then Exit Sub

            Dim Response As Object = GetTmlData(ComboBox_RelayObjectList.SelectedItem, TerminalData)
            If Response <> "OK" Then
                MsgBox(Response, MsgBoxStyle.Exclamation, "DAP 640")
                Exit Sub
            End If

            ' The focused row's text gets its extension replaced, so "rec01.cfg" becomes
            ' "rec01.hdr". If no row is focused, FocusedItem is Nothing, and the resulting
            ' exception is caught below.
            Dim DisturbanceFile As String = Path.ChangeExtension(ListView_DisturbanceList.FocusedItem.Text, ".hdr")
            ' The full path is the download folder, a backslash and the header file name. Any
            ' result other than "OK" stops the handler before Plot.
            Response = ReadOperationData(TerminalData.DownloadPath & "\" & DisturbanceFile, "Normal", "Manual")
            If Response <> "OK" Then
                MsgBox(Response, MsgBoxStyle.Exclamation, "DAP 640")
                Exit Sub
            End If

            Response = Plot("")
            If Response <> "OK" Then
                MsgBox(Response, MsgBoxStyle.Exclamation, "DAP 640")
                Exit Sub
            End If
        Catch Ex As Exception
            ' Exceptions are logged with the form name and handler name as a prefix, then shown to
            ' the user. They do not propagate out of the event.
            WriteToLogFile(ErrorLogFile, Me.Name & ".NumericUpDown_Harmonics_ValueChanged: " & Ex.Message, True)
            MsgBox(Ex.Message, MsgBoxStyle.Exclamation, "DAP 640")
        End Try
    End Sub
    ''' <summary>
    ''' This menu entry plots the first few samples. Both DFT lists first have rows 0 to 59
    ''' deselected, then the leading rows selected, so both lists hold the same row selection. If
    ''' either list has fewer rows than an index used here, the indexer throws and the Catch logs
    ''' it.
    ''' </summary>
    Private Sub Samples5ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Samples5ToolStripMenuItem.Click
        Try
            For SampleLoop As Integer = 0 To 59
                ListView_VoltageCurrentDFT.Items(SampleLoop).Selected = False
                ListView_ImpedanceDFT.Items(SampleLoop).Selected = False
            Next

            ' The upper bound is inclusive, so rows 0 through 5 end up selected, six rows in each
            ' list.
            For SampleLoop As Integer = 0 To 5
                ListView_VoltageCurrentDFT.Items(SampleLoop).Selected = True
                ListView_ImpedanceDFT.Items(SampleLoop).Selected = True
            Next

            ' Both flags are set before Plot("Selected"), and they stay True until a column click
            ' clears them.
            PlotSelectedVoltageCurrentSample = True
            PlotSelectedImpedanceSample = True

            Dim Response As Object = Plot("Selected")
            If Response <> "OK" Then
                MsgBox(Response, MsgBoxStyle.Exclamation, "DAP 640")
                Exit Sub
            End If
        Catch Ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".Samples5ToolStripMenuItem_Click: " & Ex.Message, True)
            MsgBox(Ex.Message, MsgBoxStyle.Exclamation, "DAP 640")
        End Try
    End Sub
    ''' <summary>
    ''' This entry uses the same clear-then-select pattern with an inclusive bound of 10, so rows 0
    ''' through 10 (eleven rows) end up selected in both lists.
    ''' </summary>
    Private Sub Samples10ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Samples10ToolStripMenuItem.Click
        Try
            For SampleLoop As Integer = 0 To 59
                ListView_VoltageCurrentDFT.Items(SampleLoop).Selected = False
                ListView_ImpedanceDFT.Items(SampleLoop).Selected = False
            Next

            For SampleLoop As Integer = 0 To 10
                ListView_VoltageCurrentDFT.Items(SampleLoop).Selected = True
                ListView_ImpedanceDFT.Items(SampleLoop).Selected = True
            Next

            PlotSelectedVoltageCurrentSample = True
            PlotSelectedImpedanceSample = True

            Dim Response As Object = Plot("Selected")
            If Response <> "OK" Then
                MsgBox(Response, MsgBoxStyle.Exclamation, "DAP 640")
                Exit Sub
            End If
        Catch Ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".Samples10ToolStripMenuItem_Click: " & Ex.Message, True)
            MsgBox(Ex.Message, MsgBoxStyle.Exclamation, "DAP 640")
        End Try
    End Sub
    ''' <summary>
    ''' This entry uses the same pattern with a bound of 15, so rows 0 through 15 (sixteen rows) end
    ''' up selected before plotting.
    ''' </summary>
    Private Sub Samples15ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Samples15ToolStripMenuItem.Click
        Try
            For SampleLoop As Integer = 0 To 59
                ListView_VoltageCurrentDFT.Items(SampleLoop).Selected = False
                ListView_ImpedanceDFT.Items(SampleLoop).Selected = False
            Next

            For SampleLoop As Integer = 0 To 15
                ListView_VoltageCurrentDFT.Items(SampleLoop).Selected = True
                ListView_ImpedanceDFT.Items(SampleLoop).Selected = True
            Next

            PlotSelectedVoltageCurrentSample = True
            PlotSelectedImpedanceSample = True

            Dim Response As Object = Plot("Selected")
            If Response <> "OK" Then
                MsgBox(Response, MsgBoxStyle.Exclamation, "DAP 640")
                Exit Sub
            End If
        Catch Ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".Samples15ToolStripMenuItem_Click: " & Ex.Message, True)
            MsgBox(Ex.Message, MsgBoxStyle.Exclamation, "DAP 640")
        End Try
    End Sub
    ''' <summary>
    ''' This entry uses the same pattern with a bound of 20, so twenty-one rows are selected in each
    ''' DFT list.
    ''' </summary>
    Private Sub SamplesTool20StripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SamplesTool20StripMenuItem.Click
        Try
            For SampleLoop As Integer = 0 To 59
                ListView_VoltageCurrentDFT.Items(SampleLoop).Selected = False
                ListView_ImpedanceDFT.Items(SampleLoop).Selected = False
            Next

            For SampleLoop As Integer = 0 To 20
                ListView_VoltageCurrentDFT.Items(SampleLoop).Selected = True
                ListView_ImpedanceDFT.Items(SampleLoop).Selected = True
            Next

            PlotSelectedVoltageCurrentSample = True
            PlotSelectedImpedanceSample = True

            Dim Response As Object = Plot("Selected")
            If Response <> "OK" Then
                MsgBox(Response, MsgBoxStyle.Exclamation, "DAP 640")
                Exit Sub
            End If
        Catch Ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".SamplesTool20StripMenuItem_Click: " & Ex.Message, True)
            MsgBox(Ex.Message, MsgBoxStyle.Exclamation, "DAP 640")
        End Try
    End Sub
    ''' <summary>
    ''' This entry uses the same pattern with a bound of 25, so rows 0 through 25 (twenty-six rows)
    ''' are selected in both lists.
    ''' </summary>
    Private Sub SamplesTool25StripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SamplesTool25StripMenuItem.Click
        Try
            For SampleLoop As Integer = 0 To 59
                ListView_VoltageCurrentDFT.Items(SampleLoop).Selected = False
                ListView_ImpedanceDFT.Items(SampleLoop).Selected = False
            Next

            For SampleLoop As Integer = 0 To 25
                ListView_VoltageCurrentDFT.Items(SampleLoop).Selected = True
                ListView_ImpedanceDFT.Items(SampleLoop).Selected = True
            Next

            PlotSelectedVoltageCurrentSample = True
            PlotSelectedImpedanceSample = True

            Dim Response As Object = Plot("Selected")
            If Response <> "OK" Then
                MsgBox(Response, MsgBoxStyle.Exclamation, "DAP 640")
                Exit Sub
            End If
        Catch Ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".SamplesTool25StripMenuItem_Click: " & Ex.Message, True)
            MsgBox(Ex.Message, MsgBoxStyle.Exclamation, "DAP 640")
        End Try
    End Sub
    ''' <summary>
    ''' This entry uses the same pattern with a bound of 30, so thirty-one rows are selected before
    ''' Plot("Selected").
    ''' </summary>
    Private Sub SamplesTool30StripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SamplesTool30StripMenuItem.Click
        Try
            For SampleLoop As Integer = 0 To 59
                ListView_VoltageCurrentDFT.Items(SampleLoop).Selected = False
                ListView_ImpedanceDFT.Items(SampleLoop).Selected = False
            Next

            For SampleLoop As Integer = 0 To 30
                ListView_VoltageCurrentDFT.Items(SampleLoop).Selected = True
                ListView_ImpedanceDFT.Items(SampleLoop).Selected = True
            Next

            PlotSelectedVoltageCurrentSample = True
            PlotSelectedImpedanceSample = True

            Dim Response As Object = Plot("Selected")
            If Response <> "OK" Then
                MsgBox(Response, MsgBoxStyle.Exclamation, "DAP 640")
                Exit Sub
            End If
        Catch Ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".SamplesTool30StripMenuItem_Click: " & Ex.Message, True)
            MsgBox(Ex.Message, MsgBoxStyle.Exclamation, "DAP 640")
        End Try
    End Sub
    ''' <summary>
    ''' This entry uses the same pattern with a bound of 35, so rows 0 through 35 end up selected in
    ''' both lists.
    ''' </summary>
    Private Sub SamplesTool35StripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SamplesTool35StripMenuItem.Click
        Try
            For SampleLoop As Integer = 0 To 59
                ListView_VoltageCurrentDFT.Items(SampleLoop).Selected = False
                ListView_ImpedanceDFT.Items(SampleLoop).Selected = False
            Next

            For SampleLoop As Integer = 0 To 35
                ListView_VoltageCurrentDFT.Items(SampleLoop).Selected = True
                ListView_ImpedanceDFT.Items(SampleLoop).Selected = True
            Next

            PlotSelectedVoltageCurrentSample = True
            PlotSelectedImpedanceSample = True

            Dim Response As Object = Plot("Selected")
            If Response <> "OK" Then
                MsgBox(Response, MsgBoxStyle.Exclamation, "DAP 640")
                Exit Sub
            End If
        Catch Ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".SamplesTool35StripMenuItem_Click: " & Ex.Message, True)
            MsgBox(Ex.Message, MsgBoxStyle.Exclamation, "DAP 640")
        End Try
    End Sub
    ''' <summary>
    ''' This entry uses the same pattern with a bound of 40, so forty-one rows are selected in each
    ''' DFT list.
    ''' </summary>
    Private Sub SamplesTool40StripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SamplesTool40StripMenuItem.Click
        Try
            For SampleLoop As Integer = 0 To 59
                ListView_VoltageCurrentDFT.Items(SampleLoop).Selected = False
                ListView_ImpedanceDFT.Items(SampleLoop).Selected = False
            Next

            For SampleLoop As Integer = 0 To 40
                ListView_VoltageCurrentDFT.Items(SampleLoop).Selected = True
                ListView_ImpedanceDFT.Items(SampleLoop).Selected = True
            Next

            PlotSelectedVoltageCurrentSample = True
            PlotSelectedImpedanceSample = True

            Dim Response As Object = Plot("Selected")
            If Response <> "OK" Then
                MsgBox(Response, MsgBoxStyle.Exclamation, "DAP 640")
                Exit Sub
            End If
        Catch Ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".SamplesTool40StripMenuItem_Click: " & Ex.Message, True)
            MsgBox(Ex.Message, MsgBoxStyle.Exclamation, "DAP 640")
        End Try
    End Sub
    ''' <summary>
    ''' This entry uses the same pattern with a bound of 45, so rows 0 through 45 end up selected
    ''' before plotting.
    ''' </summary>
    Private Sub SamplesTool45StripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SamplesTool45StripMenuItem.Click
        Try
            For SampleLoop As Integer = 0 To 59
                ListView_VoltageCurrentDFT.Items(SampleLoop).Selected = False
                ListView_ImpedanceDFT.Items(SampleLoop).Selected = False
            Next

            For SampleLoop As Integer = 0 To 45
                ListView_VoltageCurrentDFT.Items(SampleLoop).Selected = True
                ListView_ImpedanceDFT.Items(SampleLoop).Selected = True
            Next

            PlotSelectedVoltageCurrentSample = True
            PlotSelectedImpedanceSample = True

            Dim Response As Object = Plot("Selected")
            If Response <> "OK" Then
                MsgBox(Response, MsgBoxStyle.Exclamation, "DAP 640")
                Exit Sub
            End If
        Catch Ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".SamplesTool45StripMenuItem_Click: " & Ex.Message, True)
            MsgBox(Ex.Message, MsgBoxStyle.Exclamation, "DAP 640")
        End Try
    End Sub
    ''' <summary>
    ''' This entry uses the same pattern with a bound of 50, so fifty-one rows are selected in both
    ''' lists.
    ''' </summary>
    Private Sub SamplesTool50StripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SamplesTool50StripMenuItem.Click
        Try
            For SampleLoop As Integer = 0 To 59
                ListView_VoltageCurrentDFT.Items(SampleLoop).Selected = False
                ListView_ImpedanceDFT.Items(SampleLoop).Selected = False
            Next

            For SampleLoop As Integer = 0 To 50
                ListView_VoltageCurrentDFT.Items(SampleLoop).Selected = True
                ListView_ImpedanceDFT.Items(SampleLoop).Selected = True
            Next

            PlotSelectedVoltageCurrentSample = True
            PlotSelectedImpedanceSample = True

            Dim Response As Object = Plot("Selected")
            If Response <> "OK" Then
                MsgBox(Response, MsgBoxStyle.Exclamation, "DAP 640")
                Exit Sub
            End If
        Catch Ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".SamplesTool50StripMenuItem_Click: " & Ex.Message, True)
            MsgBox(Ex.Message, MsgBoxStyle.Exclamation, "DAP 640")
        End Try
    End Sub
    ''' <summary>
    ''' This entry uses the same pattern with a bound of 55, so rows 0 through 55 end up selected
    ''' before Plot("Selected").
    ''' </summary>
    Private Sub SamplesTool55StripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SamplesTool55StripMenuItem.Click
        Try
            For SampleLoop As Integer = 0 To 59
                ListView_VoltageCurrentDFT.Items(SampleLoop).Selected = False
                ListView_ImpedanceDFT.Items(SampleLoop).Selected = False
            Next

            For SampleLoop As Integer = 0 To 55
                ListView_VoltageCurrentDFT.Items(SampleLoop).Selected = True
                ListView_ImpedanceDFT.Items(SampleLoop).Selected = True
            Next

            PlotSelectedVoltageCurrentSample = True
            PlotSelectedImpedanceSample = True

            Dim Response As Object = Plot("Selected")
            If Response <> "OK" Then
                MsgBox(Response, MsgBoxStyle.Exclamation, "DAP 640")
                Exit Sub
            End If
        Catch Ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".SamplesTool55StripMenuItem_Click: " & Ex.Message, True)
            MsgBox(Ex.Message, MsgBoxStyle.Exclamation, "DAP 640")
        End Try
    End Sub
    ''' <summary>
    ''' This entry uses the same clear-then-select pattern with an upper bound of 60 for the
    ''' selection loop.
    ''' </summary>
    Private Sub SamplesTool60StripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SamplesTool60StripMenuItem.Click
        Try
            For SampleLoop As Integer = 0 To 59
                ListView_VoltageCurrentDFT.Items(SampleLoop).Selected = False
                ListView_ImpedanceDFT.Items(SampleLoop).Selected = False
            Next

            For SampleLoop As Integer = 0 To 60
                ListView_VoltageCurrentDFT.Items(SampleLoop).Selected = True
                ListView_ImpedanceDFT.Items(SampleLoop).Selected = True
            Next

            PlotSelectedVoltageCurrentSample = True
            PlotSelectedImpedanceSample = True

            Dim Response As Object = Plot("Selected")
            If Response <> "OK" Then
                MsgBox(Response, MsgBoxStyle.Exclamation, "DAP 640")
                Exit Sub
            End If
        Catch Ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".SamplesTool60StripMenuItem_Click: " & Ex.Message, True)
            MsgBox(Ex.Message, MsgBoxStyle.Exclamation, "DAP 640")
        End Try
    End Sub
    ''' <summary>
    ''' This plots whatever rows the user has already selected, without changing the selection.
    ''' There is no Try block, so an exception from Plot is not caught in this handler.
    ''' </summary>
    Private Sub PlotSelectedSampleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlotSelectedSampleToolStripMenuItem.Click
        PlotSelectedVoltageCurrentSample = True
        PlotSelectedImpedanceSample = True

        Dim Response As Object = Plot("Selected")
        If Response <> "OK" Then
            MsgBox(Response, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' A column click in the DFT voltage/current list switches back to whole-column plotting and
    ''' stores the column index. Unlike the time lists, it does not call SetDefaultScale, so the
    ''' current scale is kept.
    ''' </summary>
    Private Sub ListView_VoltageCurrentDFT_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView_VoltageCurrentDFT.ColumnClick
        PlotSelectedVoltageCurrentSample = False
        PlotSelectedImpedanceSample = False
        PlotLoop = e.Column.ToString

        Dim Response As Object = Plot("")
        If Response <> "OK" Then
            MsgBox(Response, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' A column click in the impedance list does the same as the voltage/current list, and also
    ''' updates the loop label. The label uses the clicked index, which is always a valid column of
    ''' this list.
    ''' </summary>
    Private Sub ListView_ImpedanceDFT_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView_ImpedanceDFT.ColumnClick
        PlotSelectedVoltageCurrentSample = False
        PlotSelectedImpedanceSample = False
        PlotLoop = e.Column.ToString
        ' The label is set before Plot, so it shows the new column even when drawing returns an
        ' error.
        Label_FaultImpedanceLoopDFT.Text = ListView_ImpedanceDFT.Columns(CInt(PlotLoop)).Text

        Dim Response As Object = Plot("")
        If Response <> "OK" Then
            MsgBox(Response, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub
End Class
