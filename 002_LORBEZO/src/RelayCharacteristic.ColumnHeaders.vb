' Sets up the column headers of the form's result lists, prints a console check of complex-number
' arithmetic, and converts between a percentage of line length and line impedance values. Each of
' the three functions returns "OK" or the text of the exception it caught, typed as Object. The
' percentage conversion reads the four line impedance text boxes and the form's digitSeparator,
' and hands its results back through ByRef string parameters. Option Strict Off is what allows
' Single results to be stored in those String parameters and a String to be returned as Object
' without explicit casts.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.ServiceProcess

Partial Public Class RelayCharacteristic
    Inherits System.Windows.Forms.Form

#Region " CreateColumnHeaders "
    ''' <summary>
    ''' Each list is filled with columns only while it has none, so calling this again leaves
    ''' existing headers untouched and adds no duplicates. The lists are handled one after another
    ''' inside a single Try, so an exception stops every list after the one that failed.
    ''' </summary>
    Private Function CreateColumnHeaders() As Object
        Dim Columns(100) As String
        Dim Add2Lv As ListViewItem = Nothing
        CreateColumnHeaders = "OK"
        Try
            ' View is switched to Details before columns are added, because a ListView shows
            ' column headers only in Details view.
            If ListView_DisturbanceList.Columns.Count = 0 Then
                ListView_DisturbanceList.View = View.Details
                ListView_DisturbanceList.Columns.Add("File Name", 125, HorizontalAlignment.Left)
                ListView_DisturbanceList.Columns.Add("LF (Hdr) %", 65, HorizontalAlignment.Left)
                ListView_DisturbanceList.Columns.Add("LF (Calc) %", 65, HorizontalAlignment.Left)
                ListView_DisturbanceList.Columns.Add("RF ohm", 50, HorizontalAlignment.Left)
                ListView_DisturbanceList.Columns.Add("Operation", 150, HorizontalAlignment.Left)
            End If
            If ListView_VoltageCurrentRMS.Columns.Count = 0 Then
                ListView_VoltageCurrentRMS.View = View.Details
                ' Column 0 is one pixel wide with a blank header, so an item's own Text is
                ' practically hidden. The visible values sit in subitems 1 to 7, under the three
                ' phase voltages, the three phase currents and IN.
                ListView_VoltageCurrentRMS.Columns.Add(" ", 1, HorizontalAlignment.Left)
                ListView_VoltageCurrentRMS.Columns.Add("UL1 (kV)", 110, HorizontalAlignment.Left)
                ListView_VoltageCurrentRMS.Columns.Add("UL2 (kV)", 110, HorizontalAlignment.Left)
                ListView_VoltageCurrentRMS.Columns.Add("UL3 (kV)", 110, HorizontalAlignment.Left)
                ListView_VoltageCurrentRMS.Columns.Add("IL1 (A)", 110, HorizontalAlignment.Left)
                ListView_VoltageCurrentRMS.Columns.Add("IL2 (A)", 110, HorizontalAlignment.Left)
                ListView_VoltageCurrentRMS.Columns.Add("IL3 (A)", 110, HorizontalAlignment.Left)
                ListView_VoltageCurrentRMS.Columns.Add("IN (A)", 110, HorizontalAlignment.Left)
            End If
            If ListView_ImpedanceRMS.Columns.Count = 0 Then
                ListView_ImpedanceRMS.View = View.Details
                ' Uses the same hidden first column as the voltage and current list, followed by
                ' six loop columns: three phase-to-neutral and three phase-to-phase.
                ListView_ImpedanceRMS.Columns.Add("", 1, HorizontalAlignment.Left)
                ListView_ImpedanceRMS.Columns.Add("L1N", 100, HorizontalAlignment.Left)
                ListView_ImpedanceRMS.Columns.Add("L2N", 100, HorizontalAlignment.Left)
                ListView_ImpedanceRMS.Columns.Add("L3N", 100, HorizontalAlignment.Left)
                ListView_ImpedanceRMS.Columns.Add("L1L2", 100, HorizontalAlignment.Left)
                ListView_ImpedanceRMS.Columns.Add("L2L3", 100, HorizontalAlignment.Left)
                ListView_ImpedanceRMS.Columns.Add("L3L1", 100, HorizontalAlignment.Left)
            End If
            If ListView_OperationStatusRMS.Columns.Count = 0 Then
                ListView_OperationStatusRMS.View = View.Details
                ' Same hidden first column and six loops as the impedance list, but with narrow
                ' 40-pixel columns.
                ListView_OperationStatusRMS.Columns.Add("", 1, HorizontalAlignment.Left)
                ListView_OperationStatusRMS.Columns.Add("L1N", 40, HorizontalAlignment.Left)
                ListView_OperationStatusRMS.Columns.Add("L2N", 40, HorizontalAlignment.Left)
                ListView_OperationStatusRMS.Columns.Add("L3N", 40, HorizontalAlignment.Left)
                ListView_OperationStatusRMS.Columns.Add("L1L2", 40, HorizontalAlignment.Left)
                ListView_OperationStatusRMS.Columns.Add("L2L3", 40, HorizontalAlignment.Left)
                ListView_OperationStatusRMS.Columns.Add("L3L1", 40, HorizontalAlignment.Left)
            End If
            If ListView_TripSignals.Columns.Count = 0 Then
                ListView_TripSignals.View = View.Details
                ' Four visible columns: the signal number, its name, a time wide enough for a full
                ' timestamp at 140 pixels, and a status.
                ListView_TripSignals.Columns.Add("Number", 50, HorizontalAlignment.Left)
                ListView_TripSignals.Columns.Add("Name", 110, HorizontalAlignment.Left)
                ListView_TripSignals.Columns.Add("Time", 140, HorizontalAlignment.Left)
                ListView_TripSignals.Columns.Add("Status", 50, HorizontalAlignment.Left)
            End If
            If ListView_VoltageCurrentSamplesTime.Columns.Count = 0 Then
                ListView_VoltageCurrentSamplesTime.View = View.Details
                ' The sample lists show a visible Time column, unlike the hidden first column of
                ' the RMS lists. Currents are headed in kA here, whereas the RMS list above heads
                ' them in A.
                ListView_VoltageCurrentSamplesTime.Columns.Add("Time", 40, HorizontalAlignment.Left)
                ListView_VoltageCurrentSamplesTime.Columns.Add("UL1 (kV)", 80, HorizontalAlignment.Left)
                ListView_VoltageCurrentSamplesTime.Columns.Add("UL2 (kV)", 80, HorizontalAlignment.Left)
                ListView_VoltageCurrentSamplesTime.Columns.Add("UL3 (kV)", 80, HorizontalAlignment.Left)
                ListView_VoltageCurrentSamplesTime.Columns.Add("IL1 (kA)", 90, HorizontalAlignment.Left)
                ListView_VoltageCurrentSamplesTime.Columns.Add("IL2 (kA)", 90, HorizontalAlignment.Left)
                ListView_VoltageCurrentSamplesTime.Columns.Add("IL3 (kA)", 90, HorizontalAlignment.Left)
                ListView_VoltageCurrentSamplesTime.Columns.Add("IN (kA)", 90, HorizontalAlignment.Left)
            End If
            If ListView_VoltageCurrentSamplesDFTTime.Columns.Count = 0 Then
                ListView_VoltageCurrentSamplesDFTTime.View = View.Details
                ListView_VoltageCurrentSamplesDFTTime.Columns.Add("Time", 40, HorizontalAlignment.Left)
                ListView_VoltageCurrentSamplesDFTTime.Columns.Add("UL1 (kV)", 80, HorizontalAlignment.Left)
                ListView_VoltageCurrentSamplesDFTTime.Columns.Add("UL2 (kV)", 80, HorizontalAlignment.Left)
                ListView_VoltageCurrentSamplesDFTTime.Columns.Add("UL3 (kV)", 80, HorizontalAlignment.Left)
                ListView_VoltageCurrentSamplesDFTTime.Columns.Add("IL1 (kA)", 90, HorizontalAlignment.Left)
                ListView_VoltageCurrentSamplesDFTTime.Columns.Add("IL2 (kA)", 90, HorizontalAlignment.Left)
                ListView_VoltageCurrentSamplesDFTTime.Columns.Add("IL3 (kA)", 90, HorizontalAlignment.Left)
                ListView_VoltageCurrentSamplesDFTTime.Columns.Add("IN (kA)", 90, HorizontalAlignment.Left)
            End If
            If ListView_VoltageCurrentDFT.Columns.Count = 0 Then
                ListView_VoltageCurrentDFT.View = View.Details
                ' The DFT lists start with a visible Sample column 50 pixels wide.
                ListView_VoltageCurrentDFT.Columns.Add("Sample", 50, HorizontalAlignment.Left)
                ListView_VoltageCurrentDFT.Columns.Add("UL1 (kV)", 80, HorizontalAlignment.Left)
                ListView_VoltageCurrentDFT.Columns.Add("UL2 (kV)", 80, HorizontalAlignment.Left)
                ListView_VoltageCurrentDFT.Columns.Add("UL3 (kV)", 80, HorizontalAlignment.Left)
                ListView_VoltageCurrentDFT.Columns.Add("IL1 (kA)", 90, HorizontalAlignment.Left)
                ListView_VoltageCurrentDFT.Columns.Add("IL2 (kA)", 90, HorizontalAlignment.Left)
                ListView_VoltageCurrentDFT.Columns.Add("IL3 (kA)", 90, HorizontalAlignment.Left)
                ListView_VoltageCurrentDFT.Columns.Add("IN (kA)", 90, HorizontalAlignment.Left)
            End If
            If ListView_ImpedanceDFT.Columns.Count = 0 Then
                ListView_ImpedanceDFT.View = View.Details
                ListView_ImpedanceDFT.Columns.Add("Sample", 50, HorizontalAlignment.Left)
                ListView_ImpedanceDFT.Columns.Add("L1N", 90, HorizontalAlignment.Left)
                ListView_ImpedanceDFT.Columns.Add("L2N", 90, HorizontalAlignment.Left)
                ListView_ImpedanceDFT.Columns.Add("L3N", 90, HorizontalAlignment.Left)
                ListView_ImpedanceDFT.Columns.Add("L1L2", 90, HorizontalAlignment.Left)
                ListView_ImpedanceDFT.Columns.Add("L2L3", 90, HorizontalAlignment.Left)
                ListView_ImpedanceDFT.Columns.Add("L3L1", 90, HorizontalAlignment.Left)
            End If
            If ListView_ImpedanceDFT_UIKNIN.Columns.Count = 0 Then
                ListView_ImpedanceDFT_UIKNIN.View = View.Details
                ListView_ImpedanceDFT_UIKNIN.Columns.Add("Sample", 50, HorizontalAlignment.Left)
                ListView_ImpedanceDFT_UIKNIN.Columns.Add("L1N", 90, HorizontalAlignment.Left)
                ListView_ImpedanceDFT_UIKNIN.Columns.Add("L2N", 90, HorizontalAlignment.Left)
                ListView_ImpedanceDFT_UIKNIN.Columns.Add("L3N", 90, HorizontalAlignment.Left)
                ListView_ImpedanceDFT_UIKNIN.Columns.Add("L1L2", 90, HorizontalAlignment.Left)
                ListView_ImpedanceDFT_UIKNIN.Columns.Add("L2L3", 90, HorizontalAlignment.Left)
                ListView_ImpedanceDFT_UIKNIN.Columns.Add("L3L1", 90, HorizontalAlignment.Left)
            End If
            If ListView_ImpedanceDFT_UI.Columns.Count = 0 Then
                ListView_ImpedanceDFT_UI.View = View.Details
                ListView_ImpedanceDFT_UI.Columns.Add("Sample", 50, HorizontalAlignment.Left)
                ListView_ImpedanceDFT_UI.Columns.Add("L1N", 90, HorizontalAlignment.Left)
                ListView_ImpedanceDFT_UI.Columns.Add("L2N", 90, HorizontalAlignment.Left)
                ListView_ImpedanceDFT_UI.Columns.Add("L3N", 90, HorizontalAlignment.Left)
                ListView_ImpedanceDFT_UI.Columns.Add("L1L2", 90, HorizontalAlignment.Left)
                ListView_ImpedanceDFT_UI.Columns.Add("L2L3", 90, HorizontalAlignment.Left)
                ListView_ImpedanceDFT_UI.Columns.Add("L3L1", 90, HorizontalAlignment.Left)
            End If
            ' Only three columns: the sample, the fault location as a percentage, and the fault
            ' resistance in ohm.
            If ListView_CalculatedFaultLocationDFT.Columns.Count = 0 Then
                ListView_CalculatedFaultLocationDFT.View = View.Details
                ListView_CalculatedFaultLocationDFT.Columns.Add("Sample", 50, HorizontalAlignment.Left)
                ListView_CalculatedFaultLocationDFT.Columns.Add("LF (%)", 50, HorizontalAlignment.Left)
                ListView_CalculatedFaultLocationDFT.Columns.Add("RF (ohm)", 60, HorizontalAlignment.Left)
            End If
            If ListView_OperationStatusDFT.Columns.Count = 0 Then
                ListView_OperationStatusDFT.View = View.Details
                ListView_OperationStatusDFT.Columns.Add("Sample", 50, HorizontalAlignment.Left)
                ListView_OperationStatusDFT.Columns.Add("L1N", 40, HorizontalAlignment.Left)
                ListView_OperationStatusDFT.Columns.Add("L2N", 40, HorizontalAlignment.Left)
                ListView_OperationStatusDFT.Columns.Add("L3N", 40, HorizontalAlignment.Left)
                ListView_OperationStatusDFT.Columns.Add("L1L2", 40, HorizontalAlignment.Left)
                ListView_OperationStatusDFT.Columns.Add("L2L3", 40, HorizontalAlignment.Left)
                ListView_OperationStatusDFT.Columns.Add("L3L1", 40, HorizontalAlignment.Left)
            End If

            ' Nine columns: the sample, the six loop impedances, then Z1 and Z2.
            If ListView_ImpedanceDEB.Columns.Count = 0 Then
                ListView_ImpedanceDEB.View = View.Details
                ListView_ImpedanceDEB.Columns.Add("Sample", 50, HorizontalAlignment.Left)
                ListView_ImpedanceDEB.Columns.Add("ZL1N", 40, HorizontalAlignment.Left)
                ListView_ImpedanceDEB.Columns.Add("ZL2N", 40, HorizontalAlignment.Left)
                ListView_ImpedanceDEB.Columns.Add("ZL3N", 40, HorizontalAlignment.Left)
                ListView_ImpedanceDEB.Columns.Add("ZL1L2", 45, HorizontalAlignment.Left)
                ListView_ImpedanceDEB.Columns.Add("ZL2L3", 45, HorizontalAlignment.Left)
                ListView_ImpedanceDEB.Columns.Add("ZL3L1", 45, HorizontalAlignment.Left)
                ListView_ImpedanceDEB.Columns.Add("Z1", 40, HorizontalAlignment.Left)
                ListView_ImpedanceDEB.Columns.Add("Z2", 40, HorizontalAlignment.Left)
            End If
            ' Each loop gets an R column followed by an X column. With the Sample column first
            ' this makes 17 columns: 1 plus 8 R/X pairs for the six loops and for 1 and 2.
            If ListView_SamplesDEB.Columns.Count = 0 Then
                ListView_SamplesDEB.View = View.Details
                ListView_SamplesDEB.Columns.Add("Sample", 50, HorizontalAlignment.Left)
                ListView_SamplesDEB.Columns.Add("RL1N", 50, HorizontalAlignment.Left)
                ListView_SamplesDEB.Columns.Add("XL1N", 50, HorizontalAlignment.Left)
                ListView_SamplesDEB.Columns.Add("RL2N", 50, HorizontalAlignment.Left)
                ListView_SamplesDEB.Columns.Add("XL2N", 50, HorizontalAlignment.Left)
                ListView_SamplesDEB.Columns.Add("RL3N", 50, HorizontalAlignment.Left)
                ListView_SamplesDEB.Columns.Add("XL3N", 50, HorizontalAlignment.Left)
                ListView_SamplesDEB.Columns.Add("RL1L2", 50, HorizontalAlignment.Left)
                ListView_SamplesDEB.Columns.Add("XL1L2", 50, HorizontalAlignment.Left)
                ListView_SamplesDEB.Columns.Add("RL2L3", 50, HorizontalAlignment.Left)
                ListView_SamplesDEB.Columns.Add("XL2L3", 50, HorizontalAlignment.Left)
                ListView_SamplesDEB.Columns.Add("RL3L1", 50, HorizontalAlignment.Left)
                ListView_SamplesDEB.Columns.Add("XL3L1", 50, HorizontalAlignment.Left)
                ListView_SamplesDEB.Columns.Add("R1", 50, HorizontalAlignment.Left)
                ListView_SamplesDEB.Columns.Add("X1", 50, HorizontalAlignment.Left)
                ListView_SamplesDEB.Columns.Add("R2", 50, HorizontalAlignment.Left)
                ListView_SamplesDEB.Columns.Add("X2", 50, HorizontalAlignment.Left)
            End If
            ' Sits outside every Count guard, so check boxes are turned off on every call, even
            ' when the columns already existed.
            ListView_ImpedanceDEB.CheckBoxes = False
        Catch ex As Exception
            ' The error is logged with the form name prefixed, and the same message becomes the
            ' return value so the caller can tell it apart from "OK".
            WriteToLogFile(ErrorLogFile, Me.Name + ".CreateColumnHeaders: " + ex.Message, True)
            CreateColumnHeaders = ex.Message
        End Try
    End Function
#End Region

#Region " ComplexTest "
    ''' <summary>
    ''' Has no Try block, so an exception from a ComplexNumber operation reaches the caller;
    ''' otherwise the result is always "OK". All output goes to the console only.
    ''' </summary>
    Private Function ComplexTest() As Object
        Dim a As ComplexNumber
        Dim b As ComplexNumber
        Dim c As ComplexNumber
        Dim d As ComplexNumber
        Dim e As ComplexNumber
        ComplexTest = "OK"
        Dim ComplexTestBuilder As New System.Text.StringBuilder

        Dim FaultDistance As New ComplexNumber(92.0, 101.0)
        Dim Zr As New ComplexNumber(1.81, -0.75)
        Dim Zf As New ComplexNumber(0.36, -0.87)
        Dim FaultRatio As ComplexNumber = FaultDistance / (Zr + Zf)

        ' By ordinary complex arithmetic, with a = 3 + 4i and b = 5 - 2i, the printed results
        ' should be: a + b = 8 + 2i, a - b = -2 + 6i, a * b = 23 + 14i, and a / b = (7 + 26i) /
        ' 29, about 0.241 + 0.897i.
        a = New ComplexNumber(3, 4)
        b = New ComplexNumber(5, -2)
        e = a + b
        ComplexTestBuilder.AppendLine("Complex Numbers")
        ComplexTestBuilder.AppendLine("a = " & a.ToString())
        ComplexTestBuilder.AppendLine("b = " & b.ToString())
        e = a + b
        ComplexTestBuilder.AppendLine("a + b = " & e.ToString())
        e = a - b
        ComplexTestBuilder.AppendLine("a - b = " & e.ToString())
        e = a * b
        ComplexTestBuilder.AppendLine("a * b = " & e.ToString())
        e = a / b
        ComplexTestBuilder.AppendLine("a / b = " & e.ToString())
        ' a is replaced by a + b, so after this line a holds 8 + 2i; any line that needs the
        ' original a must come before it.
        a += b
        ComplexTestBuilder.AppendLine("a += b ... a = " & a.ToString())
        Console.WriteLine(ComplexTestBuilder.ToString())
    End Function
#End Region

#Region " ZLperCent "
    ''' <summary>
    ''' Mode "Calculate" scales each of the four impedance text boxes by the percentage and writes
    ''' the results into R1, X1, R0 and X0. Any other Mode works the other way, deriving the
    ''' percentage from X1 against TextBox_Z1L_X. Inputs and outputs travel as point-separated
    ''' strings through the ByRef parameters.
    ''' </summary>
    Private Function ZLperCent(ByRef R1 As String, ByRef X1 As String, ByRef R0 As String, ByRef X0 As String, ByRef ZLperCentValue As String, ByVal Mode As String) As Object
        ZLperCent = "OK"
        Try
            ' Nothing runs when X1 is empty or only a point, in either mode, so the string
            ' conversions are never given those values and "OK" is returned unchanged. In
            ' Calculate mode X1 is overwritten, yet it still gates the whole calculation.
            If X1 <> "." And X1 <> "" Then
                If Mode = "Calculate" Then
                    ' A blank or non-numeric percentage leaves all four outputs as they were.
                    If ZLperCentValue <> "" And IsNumeric(ZLperCentValue) Then
                        ' When digitSeparator is a comma, points are turned into commas before
                        ' CSng parses the text, because CSng reads numbers by the current culture.
                        If digitSeparator = "," Then
                            TextBox_Z1L_R.Text = Replace(TextBox_Z1L_R.Text, ".", ",")
                            TextBox_Z1L_X.Text = Replace(TextBox_Z1L_X.Text, ".", ",")
                            TextBox_Z0L_R.Text = Replace(TextBox_Z0L_R.Text, ".", ",")
                            TextBox_Z0L_X.Text = Replace(TextBox_Z0L_X.Text, ".", ",")
                            ZLperCentValue = Replace(ZLperCentValue, ".", ",")
                        End If
                        ' Each output is the percentage of the matching text box value. For
                        ' example, a percentage of 50 and TextBox_Z1L_R holding 0.12 give 0.5 *
                        ' 0.12 = 0.06 for R1.
                        R1 = CSng(ZLperCentValue) / 100 * CSng(TextBox_Z1L_R.Text)
                        X1 = CSng(ZLperCentValue) / 100 * CSng(TextBox_Z1L_X.Text)
                        R0 = CSng(ZLperCentValue) / 100 * CSng(TextBox_Z0L_R.Text)
                        X0 = CSng(ZLperCentValue) / 100 * CSng(TextBox_Z0L_X.Text)
                        ' "#0.00" rounds to two decimals and keeps at least one digit before the
                        ' separator, so 0.06 stays "0.06" and 3.456 becomes "3.46".
                        R1 = Format(CSng(R1), "#0.00")
                        X1 = Format(CSng(X1), "#0.00")
                        R0 = Format(CSng(R0), "#0.00")
                        X0 = Format(CSng(X0), "#0.00")
                        ' Converts the text boxes, the percentage and all four results back to
                        ' points, so callers and the screen see point-separated text whichever
                        ' separator was used for parsing.
                        If digitSeparator = "," Then
                            TextBox_Z1L_R.Text = Replace(TextBox_Z1L_R.Text, ",", ".")
                            TextBox_Z1L_X.Text = Replace(TextBox_Z1L_X.Text, ",", ".")
                            TextBox_Z0L_R.Text = Replace(TextBox_Z0L_R.Text, ",", ".")
                            TextBox_Z0L_X.Text = Replace(TextBox_Z0L_X.Text, ",", ".")
                            ZLperCentValue = Replace(ZLperCentValue, ",", ".")
                            R1 = Replace(R1, ",", ".")
                            X1 = Replace(X1, ",", ".")
                            R0 = Replace(R0, ",", ".")
                            X0 = Replace(X0, ",", ".")
                        End If
                    End If
                Else
                    ' Only the reactance is used here. The percentage is X1 / TextBox_Z1L_X * 100,
                    ' so X1 = "0.2" with a text box of "0.4" gives 50, which is formatted as
                    ' "50.0". R1, R0 and X0 are not touched.
                    If X1 <> "" And TextBox_Z1L_X.Text <> "" Then
                        If digitSeparator = "," Then
                            TextBox_Z1L_X.Text = Replace(TextBox_Z1L_X.Text, ".", ",")
                            X1 = Replace(X1, ".", ",")
                        End If
                        ' X1 is converted with CDbl and the text box with CSng. The quotient is
                        ' narrowed to Single before it is multiplied by 100 and turned into text.
                        ZLperCentValue = CStr(CSng(CDbl(X1) / CSng(TextBox_Z1L_X.Text)) * 100)
                        ZLperCentValue = Format(CSng(ZLperCentValue), "#0.0")
                        ' Restores points in the text box, in X1 and in the new percentage,
                        ' matching the Calculate branch.
                        If digitSeparator = "," Then
                            TextBox_Z1L_X.Text = Replace(TextBox_Z1L_X.Text, ",", ".")
                            X1 = Replace(X1, ",", ".")
                            ZLperCentValue = Replace(ZLperCentValue, ",", ".")
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' The swaps back to points happen only after the conversions succeed, so if a
            ' conversion throws, any text box already switched to commas keeps its commas when the
            ' message is returned.
            WriteToLogFile(ErrorLogFile, Me.Name + ".ZLperCent: " + ex.Message, True)
            ZLperCent = ex.Message
        End Try
    End Function
#End Region

End Class
