' Draws the form's measurement tables onto a caller-supplied Graphics surface as lines and labels.
' The tables are voltage and current phasors, the RMS fault impedance, time curves of samples and
' DFT values, impedance trajectories from DFT and DEB rows, and a calculated fault-location curve.
' Each part is switched on by its own check box and reads ListView cell text, usually "x, y"
' pairs, converted according to the shared digitSeparator. The shared PlotLoop value picks which
' column is plotted, and PlotSelected flags limit drawing to selected rows. Every point is scaled
' by the factors from GetScaleFactor, and y is negated before drawing. The result string is "OK"
' or an error message; exceptions are logged.
Imports System.ServiceProcess
Imports Microsoft.Win32
Imports System.Timers
Partial Public Class RelayCharacteristic
    Inherits System.Windows.Forms.Form
#Region "Methods"
    ''' <summary>
    ''' Draws every enabled part onto Axis in a fixed order: phasors, RMS impedance, sample curves,
    ''' DFT curves, impedance DFT, impedance samples DFT, DEB samples, then fault location. An empty
    ''' required table or a missing focused row ends the whole call with "OK", so later parts are
    ''' not drawn either. A failed scale lookup returns its text unchanged. Any exception, such as
    ''' unparsable cell text or a cell without a comma, is logged and its message becomes the
    ''' result.
    ''' </summary>
    Public Function PlotPolarCoordinates(ByVal Mode As String, ByRef Axis As Graphics)
        ' plot actual voltage, current and impedance values, samples and DFT results
        Dim PenLineGreen As New System.Drawing.Pen(Color.Blue, 1)
        Dim PenDashedBlue As System.Drawing.Pen
        Dim SolidBrushGreen As SolidBrush
        Dim SolidBrushDimGray As SolidBrush
        Dim SolidBrushLine As SolidBrush
        Dim SolidBrushRed As SolidBrush
        Dim Font_Impedance As Font
        Dim PenLineYellow As System.Drawing.Pen
        Dim FormatCenter As StringFormat
        Dim FormatNear As StringFormat
        Dim FormatFar As StringFormat
        Dim PenLineGrey As System.Drawing.Pen
        Dim BrushRed As SolidBrush
        Dim PartX As Single
        Dim Xstart As Single
        Dim Xend As Single
        Dim PenLineRed As New System.Drawing.Pen(Color.Red, 1)
        PenLineYellow = New System.Drawing.Pen(Color.DarkOrange, 1)
        Dim PenDashedRed As System.Drawing.Pen
        Dim errs
        Dim BrushViolet As SolidBrush
        Dim FontLabel As Font
        Dim PartText As String
        Dim BrushGreen As SolidBrush
        Dim PenLineViolet As New System.Drawing.Pen(Color.Violet, 1)
        PenLineGrey = New System.Drawing.Pen(Color.Green, 1)
        PenDashedRed = New System.Drawing.Pen(Color.Red, 1)
        PenDashedRed.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        PenDashedBlue = New System.Drawing.Pen(Color.Blue, 1)
        PenDashedBlue.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        ' Split returns a new array each time, so this initial size of two elements has no effect
        ' on the parsing below.
        Dim Parts(1) As String
        ' FormatNear and FormatFar are built as copies of FormatCenter while it holds only the
        ' NoClip flag, so all three share that flag and then get their own alignments.
        FormatCenter = New StringFormat(StringFormatFlags.NoClip)
        FormatNear = New StringFormat(FormatCenter)
        FormatFar = New StringFormat(FormatCenter)
        ' When text is drawn at a point, Center puts its middle on the point, Near starts it at
        ' the point and runs right and down, and Far ends it at the point so it sits up and to the
        ' left.
        FormatCenter.LineAlignment = StringAlignment.Center
        FormatCenter.Alignment = StringAlignment.Center
        FormatNear.LineAlignment = StringAlignment.Near
        FormatNear.Alignment = StringAlignment.Near
        FormatFar.LineAlignment = StringAlignment.Far
        FormatFar.Alignment = StringAlignment.Far
        BrushGreen = New SolidBrush(Color.Blue)
        BrushRed = New SolidBrush(Color.Red)
        BrushViolet = New SolidBrush(Color.Violet)
        FontLabel = New Font("Arial", 7, FontStyle.Regular)
        SolidBrushRed = New SolidBrush(Color.Red)
        SolidBrushGreen = New SolidBrush(Color.Blue)
        SolidBrushLine = New SolidBrush(Color.Green)
        SolidBrushDimGray = New SolidBrush(Color.Brown)
        Font_Impedance = New Font("Arial", 7, FontStyle.Regular)
        ' The result is set to "OK" before the Try. Each early Exit Function below therefore
        ' reports success even though nothing further was drawn.
        PlotPolarCoordinates = "OK"
        Dim ScaleX As Single
        Dim ScaleR As Single
        Dim PartY As Single
        Dim Ystart As Single
        Dim Yend As Single
        Dim FirstSample As Integer
        Dim LastSample As Integer
        Dim SampleCurrentFactor As Integer
        Dim SCurrent As Integer
        Dim SampleVoltageFactor As Integer
        Dim TimeStart As Single
        Dim TimeEnd As Single
        Dim SV As Single
        Dim SC As Single
        Dim fault As Boolean
        Dim df As Integer
        Dim vi As Integer
        Dim ErrorMessage As String
        Dim Pd2 As Integer
        Dim Pd1 As Integer
        Dim FirstSample_DEB As Integer
        Dim LastSample_DEB As Integer
        Dim LStr As String
        Dim LStr1 As String

        Try
            ' Dividing by PageScale cancels the page scaling of pen widths, so these five lines
            ' stay about one page unit wide at any zoom. For example, with PageScale 4 the width
            ' is 0.25 world units.
            PenLineGreen.Width = 1 / Axis.PageScale
            PenLineRed.Width = 1 / Axis.PageScale
            PenLineYellow.Width = 1 / Axis.PageScale
            PenLineViolet.Width = 1 / Axis.PageScale
            PenLineGrey.Width = 1 / Axis.PageScale

            ' Every drawn coordinate is multiplied by these scale factors. Any result other than
            ' "OK" is returned unchanged before anything is drawn.
            errs = GetScaleFactor(ScaleR, ScaleX)
            If errs <> "OK" Then
                PlotPolarCoordinates = errs
                Exit Function
            End If
            '*********************************************************
            '*********************************************************
            '*********************************************************
            ' begin plot of voltage and current vectors
            If CheckBox_PlotVoltage.Checked = True Or CheckBox_PlotCurrent.Checked = True Then
                If ListView_VoltageCurrent.Items.Count = 0 Then
                    Exit Function
                Else
                    fault = False
                    ' Every item is checked and none is left out early. fault only records whether
                    ' some row has focus, because FocusedItem is read below and would otherwise be
                    ' Nothing.
                    For df = 0 To ListView_VoltageCurrent.Items.Count - 1
                        If ListView_VoltageCurrent.Items(df).Focused = True Then
                            fault = True
                        End If
                    Next
                    If fault = False Then
                        Exit Function
                    End If
                End If
                ' Subitems 3 to 5 are drawn as UL1 to UL3, and subitems 6 to 9 as IL1 to IL3 and
                ' IN. Each cell holds two components: the first becomes x and the second y.
                For vi = 3 To 9
                    ' With a comma decimal separator the cell still uses "." for decimals and ","
                    ' between the parts. For example, "1.5, -2.0" splits into "1.5" and " -2.0",
                    ' each becomes "1,5" and "-2,0", and implicit conversion gives 1.5 and -2.
                    If digitSeparator = "," Then
                        Parts = Split(ListView_VoltageCurrent.FocusedItem.SubItems(vi).Text, ",")
                        PartText = Replace(Parts(0), ".", ",")
                        ' Assigning the trimmed string to a Single converts it with the current
                        ' culture. This is why the dot had to become a comma first.
                        PartX = PartText.Trim
                        PartText = Replace(Parts(1), ".", ",")
                        PartY = PartText.Trim

                    Else
                        ' Here the culture decimal mark is assumed to be a dot, so the parts
                        ' convert without replacement. A cell without a comma leaves Parts(1) out
                        ' of range and ends in the Catch.
                        Parts = Split(ListView_VoltageCurrent.FocusedItem.SubItems(vi).Text, ",")
                        PartX = Parts(0).Trim
                        PartY = Parts(1).Trim

                    End If

                    If vi < 6 Then
                    End If
                    ' Each phasor is a line from the origin to (x * ScaleR, -y * ScaleX), with its
                    ' name ending at the tip through FormatFar. The minus sign makes positive y
                    ' run up the page under GDI+'s downward y axis.
                    If vi = 3 And CheckBox_PlotVoltage.Checked = True Then
                        Axis.DrawString("UL1", FontLabel, BrushGreen, PartX * ScaleR, -PartY * ScaleX, FormatFar)
                        Axis.DrawLine(PenLineGreen, 0, 0, PartX * ScaleR, -PartY * ScaleX)
                    ElseIf vi = 4 And CheckBox_PlotVoltage.Checked = True Then
                        Axis.DrawString("UL2", FontLabel, BrushGreen, PartX * ScaleR, -PartY * ScaleX, FormatFar)
                        Axis.DrawLine(PenLineGreen, 0, 0, PartX * ScaleR, -PartY * ScaleX)
                    ElseIf vi = 5 And CheckBox_PlotVoltage.Checked = True Then
                        Axis.DrawString("UL3", FontLabel, BrushGreen, PartX * ScaleR, -PartY * ScaleX, FormatFar)
                        Axis.DrawLine(PenLineGreen, 0, 0, PartX * ScaleR, -PartY * ScaleX)

                    ElseIf vi = 6 And CheckBox_PlotCurrent.Checked = True Then
                        Axis.DrawString("IL1", FontLabel, BrushRed, PartX * ScaleR, -PartY * ScaleX, FormatFar)
                        Axis.DrawLine(PenLineRed, 0, 0, PartX * ScaleR, -PartY * ScaleX)
                    ElseIf vi = 7 And CheckBox_PlotCurrent.Checked = True Then
                        Axis.DrawString("IL2", FontLabel, BrushRed, PartX * ScaleR, -PartY * ScaleX, FormatFar)
                        Axis.DrawLine(PenLineRed, 0, 0, PartX * ScaleR, -PartY * ScaleX)
                    ElseIf vi = 8 And CheckBox_PlotCurrent.Checked = True Then
                        Axis.DrawString("IL3", FontLabel, BrushRed, PartX * ScaleR, -PartY * ScaleX, FormatFar)
                        Axis.DrawLine(PenLineRed, 0, 0, PartX * ScaleR, -PartY * ScaleX)
                    ElseIf vi = 9 And CheckBox_PlotCurrent.Checked = True Then
                        Axis.DrawString("IN", FontLabel, BrushRed, PartX * ScaleR, -PartY * ScaleX, FormatFar)
                        Axis.DrawLine(PenLineRed, 0, 0, PartX * ScaleR, -PartY * ScaleX)
                    End If
                Next
            End If
            ' end plot of voltage and current vectors

            '*********************************************************
            '*********************************************************
            '*********************************************************
            ' begin plot of impedance

            If CheckBox_PlotImpedanceValueRMS.Checked = True Then
                If ListView_ImpedanceRMS.Items.Count = 0 Then
                    Exit Function
                Else
                    ' SubItems(CInt(PlotLoop)) is read below, so PlotLoop must be a valid column of the
                    ' first row. Otherwise the function ends here with "OK".
                    If PlotLoop >= ListView_ImpedanceRMS.Items(0).SubItems.Count Then
                        Exit Function
                    End If
                End If

                ErrorMessage = ""
                ' ErrorMessage is used here only as a switch between the phase row and the loop
                ' row and is never returned. Diagram 1 or 3 selects row 0. Diagram 2 or 4, or no
                ' checked diagram button, selects row 1, which must then exist.
                If RadioButton_Diagram1.Checked = True Or RadioButton_Diagram3.Checked = True Then
                    ErrorMessage = "Phase"
                ElseIf RadioButton_Diagram2.Checked = True Or RadioButton_Diagram4.Checked = True Then
                    ErrorMessage = "Loop"
                End If
                If ErrorMessage = "Phase" Then
                    ' Setting Focused moves the list's FocusedItem, which the next lines read.
                    ' Plotting therefore also changes the focus shown in ListView_ImpedanceRMS.
                    ListView_ImpedanceRMS.Items(0).Focused = True
                Else
                    ListView_ImpedanceRMS.Items(1).Focused = True
                End If
                If digitSeparator = "," Then
                    ' The cell in column PlotLoop of the chosen row holds the impedance as an "R,
                    ' X" style pair, parsed the same way as the phasor cells.
                    Parts = Split(ListView_ImpedanceRMS.FocusedItem.SubItems(CInt(PlotLoop)).Text, ",")

                    PartText = Replace(Parts(0), ".", ",")
                    PartX = PartText.Trim

                    PartText = Replace(Parts(1), ".", ",")
                    PartY = PartText.Trim
                Else

                    Parts = Split(ListView_ImpedanceRMS.FocusedItem.SubItems(CInt(PlotLoop)).Text, ",")
                    PartX = Parts(0).Trim
                    PartY = Parts(1).Trim
                End If
                ' The impedance is drawn as a violet line from the origin, labelled with the
                ' current text of Label_FaultImpedanceLoopRMS at its tip.
                Axis.DrawString(Label_FaultImpedanceLoopRMS.Text, FontLabel, BrushViolet, PartX * ScaleR, -PartY * ScaleX, FormatFar)
                Axis.DrawLine(PenLineViolet, 0, 0, PartX * ScaleR, -PartY * ScaleX)
            End If

            ' end plot of impedance

            '*********************************************************

            '*********************************************************
            '*********************************************************
            ' begin plot of voltage, current and impedance samples and DFT in time space
            ' verify there is something to plot on page
            If PlotLoop = 0 Then
                Exit Function
            End If

            SV = 0
            SC = 0
            TimeStart = 0
            TimeEnd = 0

            ' A zero factor is replaced by 1 so the curves are not flattened onto the time axis.
            ' Value is a Decimal assigned to an Integer, so fractions are rounded, for example 2.5
            ' to 2 under VB's round-half-to-even rule.
            If NumericUpDown_SampleVoltageFactor.Value = 0 Then
                SampleVoltageFactor = 1
            Else
                SampleVoltageFactor = NumericUpDown_SampleVoltageFactor.Value
            End If
            If NumericUpDown_SampleCurrentFactor.Value = 0 Then
                SampleCurrentFactor = 1
            Else
                SampleCurrentFactor = NumericUpDown_SampleCurrentFactor.Value
            End If
            ' Columns 1 to 3 are treated as voltages and scaled by the voltage factor, and column
            ' 4 and above as currents and scaled by the current factor. The choice stays fixed for
            ' the whole call.
            If CInt(PlotLoop) < 4 Then
                SCurrent = SampleVoltageFactor
            Else
                SCurrent = SampleCurrentFactor
            End If
            ' begin plot of voltage, current and impedance samples in time space
            If CheckBox_PlotVoltageCurrentSamplesTime.Checked = True Then
                ' An empty sample table ends the whole function, so the DFT, impedance and
                ' fault-location parts below are not drawn either.
                If ListView_VoltageCurrentSamplesTime.Items.Count = 0 Then
                    Exit Function
                Else
                    ' Each pass draws one segment from row vi to row vi + 1, so the loop stops at
                    ' the second-to-last row. A table with one row draws nothing.
                    For vi = 0 To ListView_VoltageCurrentSamplesTime.Items.Count - 2
                        ' And binds tighter than Or, so this reads as (selected And
                        ' PlotSelectedVoltageCurrentSample) Or Not
                        ' PlotSelectedVoltageCurrentSample. All segments are drawn when the flag
                        ' is off, and only segments whose starting row is selected are drawn when
                        ' it is on.
                        If ListView_VoltageCurrentSamplesTime.Items(vi).Selected = True And PlotSelectedVoltageCurrentSample = True Or PlotSelectedVoltageCurrentSample = False Then
                            ' The time text converts directly to Single under the current culture,
                            ' without the dot replacement used for the values.
                            TimeStart = ListView_VoltageCurrentSamplesTime.Items(vi).Text
                            TimeEnd = ListView_VoltageCurrentSamplesTime.Items(vi + 1).Text

                            If digitSeparator = "," Then
                                ' For example, with text "1.5" and SCurrent 10 the point lies 15
                                ' units up, at y = -15 * ScaleX.
                                SV = CSng(Replace(ListView_VoltageCurrentSamplesTime.Items(vi).SubItems(CInt(PlotLoop)).Text, ".", ",")) * SCurrent
                                SC = CSng(Replace(ListView_VoltageCurrentSamplesTime.Items(vi + 1).SubItems(CInt(PlotLoop)).Text, ".", ",")) * SCurrent

                            Else
                                SV = CSng(ListView_VoltageCurrentSamplesTime.Items(vi).SubItems(CInt(PlotLoop)).Text) * SCurrent
                                SC = CSng(ListView_VoltageCurrentSamplesTime.Items(vi + 1).SubItems(CInt(PlotLoop)).Text) * SCurrent

                            End If
                            ' Voltage columns get the blue solid pen and current columns the red
                            ' solid pen. When points are shown, a "+" marks each segment start and
                            ' the row's time text starts at that point.
                            If CInt(PlotLoop) < 4 Then
                                Axis.DrawLine(PenLineGreen, TimeStart * ScaleR, -SV * ScaleX, TimeEnd * ScaleR, -SC * ScaleX)
                                If CheckBox_ViewPoints.Checked = True Then
                                    Axis.DrawString("+", Font_Impedance, SolidBrushGreen, TimeStart * ScaleR, -SV * ScaleX, FormatCenter)
                                    Axis.DrawString(ListView_VoltageCurrentSamplesTime.Items(vi).Text, Font_Impedance, SolidBrushGreen, TimeStart * ScaleR, -SV * ScaleX, FormatNear)
                                End If
                            Else
                                Axis.DrawLine(PenLineRed, TimeStart * ScaleR, -SV * ScaleX, TimeEnd * ScaleR, -SC * ScaleX)
                                If CheckBox_ViewPoints.Checked = True Then
                                    Axis.DrawString("+", Font_Impedance, SolidBrushRed, TimeStart * ScaleR, -SV * ScaleX, FormatCenter)
                                    Axis.DrawString(ListView_VoltageCurrentSamplesTime.Items(vi).Text, Font_Impedance, SolidBrushRed, TimeStart * ScaleR, -SV * ScaleX, FormatNear)
                                End If

                            End If

                            'end plot of voltage and current
                            'begin plot of both U and I
                            If CheckBox_PlotBothUI.Checked = True Then

                                ' The counterpart column of the other quantity is found by
                                ' shifting three columns. PlotLoop 1 to 3 map to 4 to 6, 4 to 6
                                ' map to 1 to 3, and 7 maps to 1. For example, PlotLoop 2 pairs
                                ' with column 5.
                                If CInt(PlotLoop) < 4 Then
                                    Pd2 = PlotLoop + 3
                                ElseIf CInt(PlotLoop) < 7 Then
                                    Pd2 = PlotLoop - 3
                                ElseIf CInt(PlotLoop) = 7 Then
                                    Pd2 = 1
                                End If
                                ' The counterpart is drawn with the other group's factor and
                                ' colour. A voltage main curve gets a red current counterpart
                                ' scaled by SampleCurrentFactor, and a current main curve gets a
                                ' blue voltage counterpart scaled by SampleVoltageFactor. SV and
                                ' SC are overwritten, which is fine because the main segment is
                                ' already drawn.
                                If CInt(PlotLoop) < 4 Then
                                    If digitSeparator = "," Then
                                        SV = CSng(Replace(ListView_VoltageCurrentSamplesTime.Items(vi).SubItems(Pd2).Text, ".", ",")) * SampleCurrentFactor
                                        SC = CSng(Replace(ListView_VoltageCurrentSamplesTime.Items(vi + 1).SubItems(Pd2).Text, ".", ",")) * SampleCurrentFactor

                                    Else
                                        SV = CSng(ListView_VoltageCurrentSamplesTime.Items(vi).SubItems(Pd2).Text) * SampleCurrentFactor
                                        SC = CSng(ListView_VoltageCurrentSamplesTime.Items(vi + 1).SubItems(Pd2).Text) * SampleCurrentFactor

                                    End If

                                    Axis.DrawLine(PenLineRed, TimeStart * ScaleR, -SV * ScaleX, TimeEnd * ScaleR, -SC * ScaleX)
                                    If CheckBox_ViewPoints.Checked = True Then
                                        Axis.DrawString("+", Font_Impedance, SolidBrushRed, TimeStart * ScaleR, -SV * ScaleX, FormatCenter)
                                        Axis.DrawString(ListView_VoltageCurrentSamplesTime.Items(vi).Text, Font_Impedance, SolidBrushRed, TimeStart * ScaleR, -SV * ScaleX, FormatNear)
                                    End If
                                Else
                                    If digitSeparator = "," Then
                                        SV = CSng(Replace(ListView_VoltageCurrentSamplesTime.Items(vi).SubItems(Pd2).Text, ".", ",")) * SampleVoltageFactor
                                        SC = CSng(Replace(ListView_VoltageCurrentSamplesTime.Items(vi + 1).SubItems(Pd2).Text, ".", ",")) * SampleVoltageFactor

                                    Else
                                        SV = CSng(ListView_VoltageCurrentSamplesTime.Items(vi).SubItems(Pd2).Text) * SampleVoltageFactor
                                        SC = CSng(ListView_VoltageCurrentSamplesTime.Items(vi + 1).SubItems(Pd2).Text) * SampleVoltageFactor

                                    End If

                                    Axis.DrawLine(PenLineGreen, TimeStart * ScaleR, -SV * ScaleX, TimeEnd * ScaleR, -SC * ScaleX)
                                    If CheckBox_ViewPoints.Checked = True Then
                                        Axis.DrawString("+", Font_Impedance, SolidBrushGreen, TimeStart * ScaleR, -SV * ScaleX, FormatCenter)
                                        Axis.DrawString(ListView_VoltageCurrentSamplesTime.Items(vi).Text, Font_Impedance, SolidBrushGreen, TimeStart * ScaleR, -SV * ScaleX, FormatNear)
                                    End If

                                End If

                            End If

                            ' end plot of both U and I

                        End If
                    Next

                End If
            End If
            'end plot of voltage and current samples in time space

            '*********************************************************

            '*********************************************************
            '*********************************************************
            ' begin plot of voltage, current and impedance DFT in time space
            If CheckBox_PlotVoltageCurrentSamplesDFTTime.Checked = True Then
                ' No emptiness check is needed here: with zero or one rows the loop bound is below
                ' 0 and no segment is drawn. Every segment is drawn, since this table has no
                ' selection filter.
                For vi = 0 To ListView_VoltageCurrentSamplesDFTTime.Items.Count - 2
                    TimeStart = ListView_VoltageCurrentSamplesDFTTime.Items(vi).Text
                    TimeEnd = ListView_VoltageCurrentSamplesDFTTime.Items(vi + 1).Text

                    If digitSeparator = "," Then
                        SV = CSng(Replace(ListView_VoltageCurrentSamplesDFTTime.Items(vi).SubItems(CInt(PlotLoop)).Text, ".", ",")) * SCurrent
                        SC = CSng(Replace(ListView_VoltageCurrentSamplesDFTTime.Items(vi + 1).SubItems(CInt(PlotLoop)).Text, ".", ",")) * SCurrent

                    Else
                        SV = CSng(ListView_VoltageCurrentSamplesDFTTime.Items(vi).SubItems(CInt(PlotLoop)).Text) * SCurrent
                        SC = CSng(ListView_VoltageCurrentSamplesDFTTime.Items(vi + 1).SubItems(CInt(PlotLoop)).Text) * SCurrent

                    End If

                    ' DFT curves use the same colour rule as the sample curves but with dashed
                    ' pens, so the two can be told apart when both are on. Their point labels
                    ' follow CheckBox_ViewPointsDFT instead.
                    If CInt(PlotLoop) < 4 Then
                        Axis.DrawLine(PenDashedBlue, TimeStart * ScaleR, -SV * ScaleX, TimeEnd * ScaleR, -SC * ScaleX)
                        If CheckBox_ViewPointsDFT.Checked = True Then
                            Axis.DrawString("+", Font_Impedance, SolidBrushGreen, TimeStart * ScaleR, -SV * ScaleX, FormatCenter)
                            Axis.DrawString(ListView_VoltageCurrentSamplesDFTTime.Items(vi).Text, Font_Impedance, SolidBrushGreen, TimeStart * ScaleR, -SV * ScaleX, FormatNear)
                        End If
                    Else
                        Axis.DrawLine(PenDashedRed, TimeStart * ScaleR, -SV * ScaleX, TimeEnd * ScaleR, -SC * ScaleX)
                        If CheckBox_ViewPointsDFT.Checked = True Then
                            Axis.DrawString("+", Font_Impedance, SolidBrushRed, TimeStart * ScaleR, -SV * ScaleX, FormatCenter)
                            Axis.DrawString(ListView_VoltageCurrentSamplesDFTTime.Items(vi).Text, Font_Impedance, SolidBrushRed, TimeStart * ScaleR, -SV * ScaleX, FormatNear)
                        End If

                    End If

                    'end plot of voltage and current DFT
                    'begin plot of both U and I
                    If CheckBox_PlotBothUIDFT.Checked = True Then

                        ' The counterpart mapping and factor swap are the same as for the sample
                        ' curves above.
                        If CInt(PlotLoop) < 4 Then
                            Pd1 = PlotLoop + 3
                        ElseIf CInt(PlotLoop) < 7 Then
                            Pd1 = PlotLoop - 3
                        ElseIf CInt(PlotLoop) = 7 Then
                            Pd1 = 1
                        End If
                        If CInt(PlotLoop) < 4 Then
                            If digitSeparator = "," Then
                                SV = CSng(Replace(ListView_VoltageCurrentSamplesDFTTime.Items(vi).SubItems(Pd1).Text, ".", ",")) * SampleCurrentFactor
                                SC = CSng(Replace(ListView_VoltageCurrentSamplesDFTTime.Items(vi + 1).SubItems(Pd1).Text, ".", ",")) * SampleCurrentFactor
                            Else
                                SV = CSng(ListView_VoltageCurrentSamplesDFTTime.Items(vi).SubItems(Pd1).Text) * SampleCurrentFactor
                                SC = CSng(ListView_VoltageCurrentSamplesDFTTime.Items(vi + 1).SubItems(Pd1).Text) * SampleCurrentFactor
                            End If

                            Axis.DrawLine(PenDashedRed, TimeStart * ScaleR, -SV * ScaleX, TimeEnd * ScaleR, -SC * ScaleX)
                            If CheckBox_ViewPointsDFT.Checked = True Then
                                Axis.DrawString("+", Font_Impedance, SolidBrushRed, TimeStart * ScaleR, -SV * ScaleX, FormatCenter)
                                Axis.DrawString(ListView_VoltageCurrentSamplesDFTTime.Items(vi).Text, Font_Impedance, SolidBrushRed, TimeStart * ScaleR, -SV * ScaleX, FormatNear)
                            End If
                        Else
                            If digitSeparator = "," Then
                                SV = CSng(Replace(ListView_VoltageCurrentSamplesDFTTime.Items(vi).SubItems(Pd1).Text, ".", ",")) * SampleVoltageFactor
                                SC = CSng(Replace(ListView_VoltageCurrentSamplesDFTTime.Items(vi + 1).SubItems(Pd1).Text, ".", ",")) * SampleVoltageFactor
                            Else
                                SV = CSng(ListView_VoltageCurrentSamplesDFTTime.Items(vi).SubItems(Pd1).Text) * SampleVoltageFactor
                                SC = CSng(ListView_VoltageCurrentSamplesDFTTime.Items(vi + 1).SubItems(Pd1).Text) * SampleVoltageFactor
                            End If

                            Axis.DrawLine(PenDashedBlue, TimeStart * ScaleR, -SV * ScaleX, TimeEnd * ScaleR, -SC * ScaleX)
                            If CheckBox_ViewPointsDFT.Checked = True Then
                                Axis.DrawString("+", Font_Impedance, SolidBrushGreen, TimeStart * ScaleR, -SV * ScaleX, FormatCenter)
                                Axis.DrawString(ListView_VoltageCurrentSamplesDFTTime.Items(vi).Text, Font_Impedance, SolidBrushGreen, TimeStart * ScaleR, -SV * ScaleX, FormatNear)
                            End If
                        End If

                    End If

                    ' end plot of both U and I

                Next
            End If
            'end plot of voltage and current DFT in time space

            '*********************************************************

            '*********************************************************
            '*********************************************************
            ' begin plot of impedance DFT 
            If CheckBox_PlotVoltageCurrentSamplesDFT.Checked = True Then
                ' Each row's PlotLoop cell is treated as an "x, y" pair, and consecutive rows are
                ' joined into a trajectory in the plane instead of plotted against time.
                For vi = 0 To ListView_VoltageCurrentDFT.Items.Count - 2
                    ' This uses the same precedence as the sample filter, but the switch is
                    ' PlotSelectedImpedanceSample.
                    If ListView_VoltageCurrentDFT.Items(vi).Selected = True And PlotSelectedImpedanceSample = True Or PlotSelectedImpedanceSample = False Then

                        If digitSeparator = "," Then
                            Parts = Split(ListView_VoltageCurrentDFT.Items(vi).SubItems(CInt(PlotLoop)).Text, ",")
                            PartText = Replace(Parts(0), ".", ",")
                            ' Both coordinates are scaled as they are parsed. Only the sign of y
                            ' is flipped at drawing time.
                            Xstart = CSng(PartText.Trim) * ScaleR
                            PartText = Replace(Parts(1), ".", ",")
                            Ystart = CSng(PartText.Trim) * ScaleX

                            Parts = Split(ListView_VoltageCurrentDFT.Items(vi + 1).SubItems(CInt(PlotLoop)).Text, ",")
                            PartText = Replace(Parts(0), ".", ",")
                            Xend = CSng(PartText.Trim) * ScaleR
                            PartText = Replace(Parts(1), ".", ",")
                            Yend = CSng(PartText.Trim) * ScaleX
                        Else
                            Parts = Split(ListView_VoltageCurrentDFT.Items(vi).SubItems(CInt(PlotLoop)).Text, ",")
                            Xstart = CSng(Parts(0).Trim) * ScaleR
                            Ystart = CSng(Parts(1).Trim) * ScaleX

                            Parts = Split(ListView_VoltageCurrentDFT.Items(vi + 1).SubItems(CInt(PlotLoop)).Text, ",")
                            Xend = CSng(Parts(0).Trim) * ScaleR
                            Yend = CSng(Parts(1).Trim) * ScaleX

                        End If
                        ' Voltage columns are drawn blue and current columns red. Each start point
                        ' gets a "+" and its row text ends at the point.
                        If CInt(PlotLoop) < 4 Then
                            Axis.DrawLine(PenLineGreen, Xstart, -Ystart, Xend, -Yend)
                            Axis.DrawString("+", Font_Impedance, SolidBrushGreen, Xstart, -Ystart, FormatCenter)
                            Axis.DrawString(ListView_VoltageCurrentDFT.Items(vi).Text, Font_Impedance, SolidBrushGreen, Xstart, -Ystart, FormatFar)

                        Else
                            Axis.DrawLine(PenLineRed, Xstart, -Ystart, Xend, -Yend)
                            Axis.DrawString("+", Font_Impedance, SolidBrushRed, Xstart, -Ystart, FormatCenter)
                            Axis.DrawString(ListView_VoltageCurrentDFT.Items(vi).Text, Font_Impedance, SolidBrushRed, Xstart, -Ystart, FormatFar)

                        End If
                    End If
                Next

            End If
            'end plot of voltage and current DFT
            FirstSample = NumericUpDown_FirstSampleDFT.Value
            LastSample = NumericUpDown_LastSample_DFT.Value
            ' begin plot of impedance samples DFT 
            If CheckBox_PlotImpedanceSamplesDFT.Checked = True Then
                ' The loop joins row vi to vi + 1 from FirstSample up to LastSample. For example,
                ' 2 and 5 draw segments 2-3, 3-4 and 4-5, so row LastSample must exist. A
                ' LastSample at or below FirstSample draws nothing.
                For vi = FirstSample To LastSample - 1
                    If ListView_ImpedanceDFT.Items(vi).Selected = True And PlotSelectedImpedanceSample = True Or PlotSelectedImpedanceSample = False Then

                        If digitSeparator = "," Then
                            Parts = Split(ListView_ImpedanceDFT.Items(vi).SubItems(CInt(PlotLoop)).Text, ",")
                            PartText = Replace(Parts(0), ".", ",")
                            Xstart = CSng(PartText.Trim) * ScaleR
                            PartText = Replace(Parts(1), ".", ",")
                            Ystart = CSng(PartText.Trim) * ScaleX

                            Parts = Split(ListView_ImpedanceDFT.Items(vi + 1).SubItems(CInt(PlotLoop)).Text, ",")
                            PartText = Replace(Parts(0), ".", ",")
                            Xend = CSng(PartText.Trim) * ScaleR
                            PartText = Replace(Parts(1), ".", ",")
                            Yend = CSng(PartText.Trim) * ScaleX
                        Else
                            Parts = Split(ListView_ImpedanceDFT.Items(vi).SubItems(CInt(PlotLoop)).Text, ",")
                            Xstart = CSng(Parts(0).Trim) * ScaleR
                            Ystart = CSng(Parts(1).Trim) * ScaleX

                            Parts = Split(ListView_ImpedanceDFT.Items(vi + 1).SubItems(CInt(PlotLoop)).Text, ",")
                            Xend = CSng(Parts(0).Trim) * ScaleR
                            Yend = CSng(Parts(1).Trim) * ScaleX

                        End If

                        Axis.DrawLine(PenLineYellow, Xstart, -Ystart, Xend, -Yend)
                        Axis.DrawString("+", Font_Impedance, SolidBrushGreen, Xstart, -Ystart, FormatCenter)
                        Axis.DrawString(ListView_ImpedanceDFT.Items(vi).Text, Font_Impedance, SolidBrushGreen, Xstart, -Ystart, FormatFar)
                        ' The loop only labels segment starts, so the last segment's end point
                        ' gets its "+" here. It is labelled with the number LastSample, not the
                        ' row text.
                        If vi = LastSample - 1 Then
                            Axis.DrawString("+", Font_Impedance, SolidBrushGreen, Xend, -Yend, FormatCenter)
                            Axis.DrawString(CStr(LastSample), Font_Impedance, SolidBrushGreen, Xend, -Yend, FormatFar)
                        End If
                    End If
                Next

            End If
            'end plot of impedance samples DFT

            FirstSample_DEB = NumericUpDown_FirstSampleDEB.Value
            LastSample_DEB = NumericUpDown_LastSample_DEB.Value
            ' begin plot of impedance samples DEB 
            If CheckBox_PlotImpedanceSamplesDEB.Checked = True Then
                ' DEB rows use the same range rule as the DFT samples, with their own two bounds
                ' and a dark orange to green colour change.
                For vi = FirstSample_DEB To LastSample_DEB - 1
                    If ListView_ImpedanceDEB.Items(vi).Selected = True And PlotSelectedImpedanceSample = True Or PlotSelectedImpedanceSample = False Then

                        ' With a comma separator, x and y come from two separate cells, columns 1
                        ' and 2. Otherwise both come from the single cell at column PlotLoop_deb,
                        ' split on its comma. PlotLoop does not apply to this table.
                        If digitSeparator = "," Then
                            LStr = ListView_ImpedanceDEB.Items(vi).SubItems(1).Text
                            PartText = Replace(LStr, ".", ",")
                            Xstart = CSng(PartText.Trim) * ScaleR
                            LStr1 = ListView_ImpedanceDEB.Items(vi).SubItems(2).Text
                            PartText = Replace(LStr1, ".", ",")
                            Ystart = CSng(PartText.Trim) * ScaleX

                            LStr = ListView_ImpedanceDEB.Items(vi + 1).SubItems(1).Text
                            PartText = Replace(LStr, ".", ",")
                            Xend = CSng(PartText.Trim) * ScaleR
                            LStr1 = ListView_ImpedanceDEB.Items(vi + 1).SubItems(2).Text
                            PartText = Replace(LStr1, ".", ",")
                            Yend = CSng(PartText.Trim) * ScaleX
                        Else

                            Parts = Split(ListView_ImpedanceDEB.Items(vi).SubItems(PlotLoop_deb).Text, ",")
                            Xstart = CSng(Parts(0).Trim) * ScaleR
                            Ystart = CSng(Parts(1).Trim) * ScaleX

                            Parts = Split(ListView_ImpedanceDEB.Items(vi + 1).SubItems(PlotLoop_deb).Text, ",")
                            Xend = CSng(Parts(0).Trim) * ScaleR
                            Yend = CSng(Parts(1).Trim) * ScaleX

                        End If
                        ' DEB trajectories are drawn with the green pen and labelled in brown. As
                        ' with the DFT samples, the end of the last segment is labelled with
                        ' LastSample_DEB.
                        Axis.DrawLine(PenLineGrey, Xstart, -Ystart, Xend, -Yend)
                        Axis.DrawString("+", Font_Impedance, SolidBrushDimGray, Xstart, -Ystart, FormatCenter)
                        Axis.DrawString(ListView_ImpedanceDEB.Items(vi).Text, Font_Impedance, SolidBrushDimGray, Xstart, -Ystart, FormatFar)
                        If vi = LastSample_DEB - 1 Then
                            Axis.DrawString("+", Font_Impedance, SolidBrushDimGray, Xend, -Yend, FormatCenter)
                            Axis.DrawString(CStr(LastSample_DEB), Font_Impedance, SolidBrushDimGray, Xend, -Yend, FormatFar)
                        End If
                    End If
                Next

            End If
            ' end plot of impedance samples DEB 

            '*********************************************************
            '*********************************************************
            ' begin plot of calculated fault location DFT
            If CheckBox_PlotCalculatedFaultLocationDFT.Checked = True Then
                ' This plots the value in column 1 of each row against the time in the item text.
                ' Unlike the sample curves it applies no sample factor, only ScaleR and ScaleX.
                For vi = 0 To ListView_CalculatedFaultLocationDFT.Items.Count - 2

                    TimeStart = ListView_CalculatedFaultLocationDFT.Items(vi).Text
                    TimeEnd = ListView_CalculatedFaultLocationDFT.Items(vi + 1).Text

                    If digitSeparator = "," Then
                        ' Assigning the string to the Single variable converts it implicitly. The
                        ' dot replacement makes "0.25" read as 0.25 under a comma culture.
                        SV = Replace(ListView_CalculatedFaultLocationDFT.Items(vi).SubItems(1).Text, ".", ",")
                        SC = Replace(ListView_CalculatedFaultLocationDFT.Items(vi + 1).SubItems(1).Text, ".", ",")


                    Else
                        SV = ListView_CalculatedFaultLocationDFT.Items(vi).SubItems(1).Text
                        SC = ListView_CalculatedFaultLocationDFT.Items(vi + 1).SubItems(1).Text

                    End If

                    Axis.DrawLine(PenLineGreen, TimeStart * ScaleR, -SV * ScaleX, TimeEnd * ScaleR, -SC * ScaleX)
                    ' To keep the curve readable, only every fifth row starting at row 5 is
                    ' labelled: rows 5, 10, 15 and so on. The "+" is blue and the value text red.
                    If vi Mod 5 = 0 And vi >= 5 Then
                        Axis.DrawString("+", Font_Impedance, SolidBrushGreen, TimeStart * ScaleR, -SV * ScaleX, FormatCenter)
                        Axis.DrawString(ListView_CalculatedFaultLocationDFT.Items(vi).SubItems(1).Text, Font_Impedance, SolidBrushRed, TimeStart * ScaleR, -SV * ScaleX, FormatNear)
                    End If
                    ' On the final segment the end point, the table's last row, also gets a label.
                    ' With 12 rows the loop runs 0 to 10, labels rows 5 and 10 inside it, and
                    ' labels row 11 here.
                    If vi = ListView_CalculatedFaultLocationDFT.Items.Count - 2 Then
                        Axis.DrawString("+", Font_Impedance, SolidBrushGreen, TimeEnd * ScaleR, -SC * ScaleX, FormatCenter)
                        Axis.DrawString(ListView_CalculatedFaultLocationDFT.Items(vi + 1).SubItems(1).Text, Font_Impedance, SolidBrushRed, TimeEnd * ScaleR, -SC * ScaleX, FormatNear)
                    End If
                Next
            End If

        Catch ex As Exception
            ' The log entry is prefixed with the form name and method name, and the exception
            ' message is returned instead of "OK".
            WriteToLogFile(ErrorLogFile, Me.Name & ".PlotPolarCoordinates: " & ex.Message, True)
            PlotPolarCoordinates = ex.Message
        Finally
            ' All pens, brushes, fonts and formats are created before the Try, so each one exists
            ' here and is released once. The Finally also runs on every Exit Function path.
            PenLineGreen.Dispose()
            PenLineRed.Dispose()
            PenLineYellow.Dispose()
            PenLineViolet.Dispose()
            PenLineGrey.Dispose()
            PenDashedRed.Dispose()
            PenDashedBlue.Dispose()
            BrushGreen.Dispose()
            BrushRed.Dispose()
            BrushViolet.Dispose()
            SolidBrushRed.Dispose()
            SolidBrushGreen.Dispose()
            SolidBrushLine.Dispose()
            SolidBrushDimGray.Dispose()
            FontLabel.Dispose()
            Font_Impedance.Dispose()
            FormatCenter.Dispose()
            FormatNear.Dispose()
            FormatFar.Dispose()
        End Try
    End Function
#End Region


End Class
