' Event handlers for the relay characteristic form's plot options: impedance axis scales, zoom,
' sample ranges, scaling factors and diagram selection. Most handlers finish by calling Plot(""),
' which returns the string "OK" on success and otherwise a message that is shown in an exclamation
' dialog before the handler stops. Handlers with a Try block write any exception to ErrorLogFile,
' prefixed with the form name and handler name, and then show it in a message box. Several
' handlers read the shared First flag and return at once while it is True, and the zoom buttons
' share the ZoomFactor field and the two scroll bars.
Option Explicit On

Imports Microsoft.VisualBasic
Imports System.Math
Imports System.IO
Imports Microsoft.Win32

Partial Public Class RelayCharacteristic
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Keeps the mark value at or above the step value by comparing both selections as integers.
    ''' Returns at once while First is True.
    ''' </summary>
    Private Sub ComboBox_RFMark_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_RFMark.SelectedIndexChanged
        Try
            If First = True Then Exit Sub
            ' Example: step 5 and mark 2 gives 2 < 5, so the mark becomes 5. That assignment
            ' raises this event again, and the second pass finds 5 < 5 false and stops. CInt of an
            ' empty selection gives 0, and a non-numeric item throws InvalidCastException, which
            ' the Catch logs and reports.
            If CInt(ComboBox_RFMark.SelectedItem) < CInt(ComboBox_RFStep.SelectedItem) Then
                ComboBox_RFMark.SelectedItem = ComboBox_RFStep.SelectedItem
            End If
        Catch ex As Exception
            ' The log entry reads "<form name>.<handler name>: <message>", so a logged error can
            ' be traced back to its handler.
            WriteToLogFile(ErrorLogFile, Me.Name + ".ComboBox_RFMark_SelectedIndexChanged_1: " + ex.Message, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, "DAP 640")
        End Try
    End Sub


    ''' <summary>
    ''' Redraws the plot after a change to the R-axis scale. Superimpose is cleared first, so the
    ''' redraw shows a single plot.
    ''' </summary>
    Private Sub ComboBox_Rscale_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Rscale.SelectedIndexChanged
        Dim ResultStr As Object
        ResultStr = ""
        Try
            CheckBox_Superimpose.Checked = False
            ' With equal scale on, the X combo is set to the same item. That runs the X handler
            ' synchronously, and its mirror back to R selects the item that is already selected,
            ' so no further event fires. Plot therefore runs twice: once in the X handler and
            ' again here.
            If CheckBox_EqualScale.Checked = True Then
                ComboBox_Xscale.SelectedItem = ComboBox_Rscale.SelectedItem
            End If
            ResultStr = Plot("")
            ' ResultStr is an Object, so this "OK" comparison is late-bound. Any text other than
            ' "OK" is treated as an error message.
            If ResultStr <> "OK" Then
                MsgBox(ResultStr, MsgBoxStyle.Exclamation, "DAP 640")
                Exit Sub
            End If
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name + ".ComboBox_Rscale_SelectedIndexChanged: " + ex.Message, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, "DAP 640")
        End Try
    End Sub


    ''' <summary>
    ''' Mirror image of the R-scale handler. With equal scale on, setting the R combo runs that
    ''' handler once, and it also calls Plot.
    ''' </summary>
    Private Sub ComboBox_Xscale_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Xscale.SelectedIndexChanged
        Dim ResultStr As Object
        ResultStr = ""
        Try
            CheckBox_Superimpose.Checked = False
            If CheckBox_EqualScale.Checked = True Then
                ComboBox_Rscale.SelectedItem = ComboBox_Xscale.SelectedItem
            End If
            ResultStr = Plot("")
            If ResultStr <> "OK" Then
                MsgBox(ResultStr, MsgBoxStyle.Exclamation, "DAP 640")
                Exit Sub
            End If
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name + ".ComboBox_Xscale_SelectedIndexChanged: " + ex.Message, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, "DAP 640")
        End Try
    End Sub


    ''' <summary>
    ''' Doubles ZoomFactor up to a cap of 32 and moves the scroll bars to a fixed position for each
    ''' level. The plot is not redrawn here.
    ''' </summary>
    Private Sub Button_ZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_ZoomIn.Click
        ZoomFactor = 2 * ZoomFactor
        ' Example: 16 doubles to 32 and stays there, giving hScrollBar1 = 87. Pressing again gives
        ' 64, which is clamped back to 32.
        If ZoomFactor > 32 Then ZoomFactor = 32
        ' Only levels 1 and 2 set the vertical bar. From level 4 upward, the vertical bar keeps
        ' its last position. Every value assigned here must lie within the bar's Minimum..Maximum
        ' range, or the assignment throws.
        If ZoomFactor = 1 Then
            hScrollBar1.Value = 70
            vScrollBar1.Value = 35
        ElseIf ZoomFactor = 2 Then
            hScrollBar1.Value = 80
            vScrollBar1.Value = 65
        ElseIf ZoomFactor = 4 Then
            hScrollBar1.Value = 82
        ElseIf ZoomFactor = 8 Then
            hScrollBar1.Value = 84
        ElseIf ZoomFactor = 16 Then
            hScrollBar1.Value = 86
        ElseIf ZoomFactor = 32 Then
            hScrollBar1.Value = 87
        End If
    End Sub


    ''' <summary>
    ''' Halves ZoomFactor down to a floor of 1 and applies the same scroll positions as the zoom-in
    ''' button for each level.
    ''' </summary>
    Private Sub Button_ZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_ZoomOut.Click
        ' CInt rounds half to even, so 1 / 2 = 0.5 becomes 0, and the next line raises it back to
        ' 1. For powers of two from 2 to 32 the halving is exact, for example 8 gives 4 and
        ' hScrollBar1 = 82.
        ZoomFactor = CInt(ZoomFactor / 2)
        If ZoomFactor < 1 Then ZoomFactor = 1
        If ZoomFactor = 1 Then
            hScrollBar1.Value = 70
            vScrollBar1.Value = 35
        ElseIf ZoomFactor = 2 Then
            hScrollBar1.Value = 80
            vScrollBar1.Value = 65
        ElseIf ZoomFactor = 4 Then
            hScrollBar1.Value = 82
        ElseIf ZoomFactor = 8 Then
            hScrollBar1.Value = 84
        ElseIf ZoomFactor = 16 Then
            hScrollBar1.Value = 86
        ElseIf ZoomFactor = 32 Then
            hScrollBar1.Value = 87
        End If
    End Sub


    ''' <summary>
    ''' Redraws with the new voltage scaling factor. This handler has no Try block and no First
    ''' check, so an exception from Plot leaves the handler unhandled.
    ''' </summary>
    Private Sub NumericUpDown_SampleVoltageFactor_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown_SampleVoltageFactor.ValueChanged
        Dim ResultStr As Object
        ResultStr = Plot("")
        If ResultStr <> "OK" Then
            MsgBox(ResultStr, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub


    ''' <summary>
    ''' Same redraw as the voltage factor handler, triggered by the current scaling factor.
    ''' </summary>
    Private Sub NumericUpDown_SampleCurrentFactor_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown_SampleCurrentFactor.ValueChanged
        Dim ResultStr As Object
        ResultStr = Plot("")
        If ResultStr <> "OK" Then
            MsgBox(ResultStr, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub


    Private Sub NumericUpDown_Samples_Recorded_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown_Samples_Recorded.ValueChanged
    End Sub


    ''' <summary>
    ''' Redraws when the first DFT sample changes. The TerminalData instance created here is not
    ''' passed to Plot.
    ''' </summary>
    Private Sub NumericUpDown_FirstSampleDFT_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown_FirstSampleDFT.ValueChanged
        Dim TerminalData As PublicDeclarations.TerminalData
        TerminalData = New PublicDeclarations.TerminalData
        Dim ResultStr As Object
        ResultStr = Plot("")
        If ResultStr <> "OK" Then
            MsgBox(ResultStr, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub


    ''' <summary>
    ''' Redraws when the last DFT sample changes, in the same way as the first-sample handler.
    ''' </summary>
    Private Sub NumericUpDown_LastSample_DFT_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown_LastSample_DFT.ValueChanged
        Dim TerminalData As PublicDeclarations.TerminalData
        TerminalData = New PublicDeclarations.TerminalData
        Dim ResultStr As Object
        ResultStr = Plot("")
        If ResultStr <> "OK" Then
            MsgBox(ResultStr, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub


    ''' <summary>
    ''' Rereads the disturbance header and then redraws. Plot runs only after ReadOperationData has
    ''' returned "OK".
    ''' </summary>
    Private Sub NumericUpDown_Samples_M_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown_Samples_M.ValueChanged
        Dim ResultStr As Object
        Dim TerminalData As PublicDeclarations.TerminalData
        TerminalData = New PublicDeclarations.TerminalData
        Try
            If First = True Then Exit Sub
            Dim DisturbanceFileName As String
            Dim HDRPathFileName As String
            ' ChangeExtension swaps the focused list item's extension for ".hdr", for example
            ' "rec01.cfg" becomes "rec01.hdr". If nothing is focused, FocusedItem is Nothing, and
            ' the resulting NullReferenceException is caught and logged.
            DisturbanceFileName = Path.ChangeExtension(ListView_DisturbanceList.FocusedItem.Text, ".hdr")
            ' The path is built as InstalledDir\Project\<selected project>\<selected relay
            ' object>\<header file>, so both combos need a selection that matches the folder names
            ' on disk.
            HDRPathFileName = InstalledDir + "\Project\" + ComboBox_ProjectList.SelectedItem + "\" + ComboBox_RelayObjectList.SelectedItem + "\" + DisturbanceFileName
            ResultStr = ReadOperationData(HDRPathFileName, "Normal", "Manual")
            If ResultStr <> "OK" Then
                MsgBox(ResultStr, MsgBoxStyle.Exclamation, "DAP 640")
                Exit Sub
            End If
            ResultStr = Plot("")
            If ResultStr <> "OK" Then
                MsgBox(ResultStr, MsgBoxStyle.Exclamation, "DAP 640")
                Exit Sub
            End If
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name + ".NumericUpDown_Samples_M_ValueChanged: " + ex.Message, True)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "DAP 640")
        End Try
    End Sub


    ''' <summary>
    ''' Same reread-then-redraw sequence as the M handler, run when N changes.
    ''' </summary>
    Private Sub NumericUpDown_Samples_N_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown_Samples_N.ValueChanged
        Dim ResultStr As Object
        Dim TerminalData As PublicDeclarations.TerminalData
        TerminalData = New PublicDeclarations.TerminalData
        Try
            If First = True Then Exit Sub
            Dim DisturbanceFileName As String
            Dim HDRPathFileName As String
            DisturbanceFileName = Path.ChangeExtension(ListView_DisturbanceList.FocusedItem.Text, ".hdr")
            HDRPathFileName = InstalledDir + "\Project\" + ComboBox_ProjectList.SelectedItem + "\" + ComboBox_RelayObjectList.SelectedItem + "\" + DisturbanceFileName
            ResultStr = ReadOperationData(HDRPathFileName, "Normal", "Manual")
            If ResultStr <> "OK" Then
                MsgBox(ResultStr, MsgBoxStyle.Exclamation, "DAP 640")
                Exit Sub
            End If
            ResultStr = Plot("")
            If ResultStr <> "OK" Then
                MsgBox(ResultStr, MsgBoxStyle.Exclamation, "DAP 640")
                Exit Sub
            End If
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name + ".NumericUpDown_Samples_N_ValueChanged: " + ex.Message, True)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "DAP 640")
        End Try
    End Sub


    ''' <summary>
    ''' Redraws for the first DEB sample. No Handles clause is present, so this runs only when the
    ''' handler is attached elsewhere.
    ''' </summary>
    Private Sub NumericUpDown_FirstSampleDEB_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ResultStr As Object
        ResultStr = Plot("")
        If ResultStr <> "OK" Then
            MsgBox(ResultStr, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub


    ''' <summary>
    ''' Counterpart of the first DEB sample handler, for the last DEB sample.
    ''' </summary>
    Private Sub NumericUpDown_LastSample_DEB_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ResultStr As Object
        ResultStr = Plot("")
        If ResultStr <> "OK" Then
            MsgBox(ResultStr, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub


    ''' <summary>
    ''' Fills the DFT impedance list from the UIKNIN rows and then redraws.
    ''' </summary>
    Private Sub RadioButton_Diagram1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_Diagram1.CheckedChanged
        Dim ResultStr As Object
        Dim i As Integer
        Dim k As Integer
        Try
            ' CheckedChanged fires on the button being cleared as well as on the button being set.
            ' The Checked test lets only the newly selected diagram act, and the First test skips
            ' it while First is True.
            If (First = False And RadioButton_Diagram1.Checked = True) Then
                If ListView_ImpedanceDFT.Items.Count <> 0 Then
                    ' The loop runs over the source row count, so the target list needs at least
                    ' as many rows as the source, each with six sub-items. Otherwise the indexer
                    ' throws, and the Catch reports the error.
                    For i = 0 To ListView_ImpedanceDFT_UIKNIN.Items.Count - 1
                        ListView_ImpedanceDFT.Items(i).Text = ListView_ImpedanceDFT_UIKNIN.Items(i).Text
                        ' In a WinForms ListView, SubItems(0) is the item's own text, so k = 0
                        ' rewrites the label and k = 1 to 5 copy five more columns.
                        For k = 0 To 5
                            ListView_ImpedanceDFT.Items(i).SubItems(k).Text = ListView_ImpedanceDFT_UIKNIN.Items(i).SubItems(k).Text
                        Next
                    Next
                End If
                ResultStr = Plot("")
                If ResultStr <> "OK" Then
                    MsgBox(ResultStr, MsgBoxStyle.Exclamation, "DAP 640")
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name + ".RadioButton_Diagram1_CheckedChanged: " + ex.Message, True)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "DAP 640")
        End Try
    End Sub


    ''' <summary>
    ''' Same as diagram 1, except the rows come from the UI list rather than the UIKNIN list.
    ''' </summary>
    Private Sub RadioButton_Diagram2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_Diagram2.CheckedChanged
        Dim ResultStr As Object
        Dim i As Integer
        Dim k As Integer
        Try
            If (First = False And RadioButton_Diagram2.Checked = True) Then
                If ListView_ImpedanceDFT.Items.Count <> 0 Then
                    For i = 0 To ListView_ImpedanceDFT_UI.Items.Count - 1
                        ListView_ImpedanceDFT.Items(i).Text = ListView_ImpedanceDFT_UI.Items(i).Text
                        For k = 0 To 5
                            ListView_ImpedanceDFT.Items(i).SubItems(k).Text = ListView_ImpedanceDFT_UI.Items(i).SubItems(k).Text
                        Next
                    Next
                End If
                ResultStr = Plot("")
                If ResultStr <> "OK" Then
                    MsgBox(ResultStr, MsgBoxStyle.Exclamation, "DAP 640")
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name + ".RadioButton_Diagram2_CheckedChanged: " + ex.Message, True)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "DAP 640")
        End Try
    End Sub


    ''' <summary>
    ''' Uses the same UIKNIN source as diagram 1, so both diagrams load identical rows before Plot
    ''' runs.
    ''' </summary>
    Private Sub RadioButton_Diagram3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_Diagram3.CheckedChanged
        Dim ResultStr As Object
        Dim i As Integer
        Dim k As Integer
        Try
            If (First = False And RadioButton_Diagram3.Checked = True) Then
                If ListView_ImpedanceDFT.Items.Count <> 0 Then
                    For i = 0 To ListView_ImpedanceDFT_UIKNIN.Items.Count - 1
                        ListView_ImpedanceDFT.Items(i).Text = ListView_ImpedanceDFT_UIKNIN.Items(i).Text
                        For k = 0 To 5
                            ListView_ImpedanceDFT.Items(i).SubItems(k).Text = ListView_ImpedanceDFT_UIKNIN.Items(i).SubItems(k).Text
                        Next
                    Next
                End If
                ResultStr = Plot("")
                If ResultStr <> "OK" Then
                    MsgBox(ResultStr, MsgBoxStyle.Exclamation, "DAP 640")
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name + ".RadioButton_Diagram3_CheckedChanged: " + ex.Message, True)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "DAP 640")
        End Try
    End Sub


    ''' <summary>
    ''' Uses the same UI source as diagram 2, then redraws.
    ''' </summary>
    Private Sub RadioButton_Diagram4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_Diagram4.CheckedChanged
        Dim ResultStr As Object
        Dim i As Integer
        Dim k As Integer
        Try
            If (First = False And RadioButton_Diagram4.Checked = True) Then
                If ListView_ImpedanceDFT.Items.Count <> 0 Then
                    For i = 0 To ListView_ImpedanceDFT_UI.Items.Count - 1
                        ListView_ImpedanceDFT.Items(i).Text = ListView_ImpedanceDFT_UI.Items(i).Text
                        For k = 0 To 5
                            ListView_ImpedanceDFT.Items(i).SubItems(k).Text = ListView_ImpedanceDFT_UI.Items(i).SubItems(k).Text
                        Next
                    Next
                End If
                ResultStr = Plot("")
                If ResultStr <> "OK" Then
                    MsgBox(ResultStr, MsgBoxStyle.Exclamation, "DAP 640")
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name + ".RadioButton_Diagram4_CheckedChanged: " + ex.Message, True)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "DAP 640")
        End Try
    End Sub


    ''' <summary>
    ''' Redraws after any mouse click in the voltage/current list, so the plot follows the list's
    ''' current state. Exceptions from Plot are not caught here.
    ''' </summary>
    Private Sub ListView_VoltageCurrent_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ListView_VoltageCurrent.MouseClick
        Dim ResultStr As Object
        ResultStr = Plot("")
        If ResultStr <> "OK" Then
            MsgBox(ResultStr, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
    End Sub

End Class
