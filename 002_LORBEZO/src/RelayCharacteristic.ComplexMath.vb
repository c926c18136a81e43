' Implements the relay characteristic form's complex arithmetic and its plotting of line and
' source impedance on the R-X diagram. ComplexCalculations and CalculateComplexKN turn text
' resistance and reactance values into numbers, following the form's digitSeparator setting, and
' hand results back through ByRef parameters. PlotLineImpedance reads selected rows of
' ListView_Impedance into an ordered chain of points and draws it on the caller's Graphics, scaled
' by the R and X scale combo boxes. Each returns "OK" on success or a message otherwise, with
' exceptions also written to ErrorLogFile, so callers check the returned string rather than catch.
Imports System.Drawing.Drawing2D

Partial Public Class RelayCharacteristic
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parses R1+jX1 and R2+jX2 from text and applies ArithOp, writing the real and imaginary parts
    ''' of the result into R and X. The same call also fills KN from the reactances only and CABS
    ''' with the magnitude of the first number, whatever the operator. An ArithOp other than the
    ''' four handled leaves R and X as the caller passed them.
    ''' </summary>
    Private Function ComplexCalculations(ByVal ArithOp As String, ByVal R1_Txt As String, ByVal X1_Txt As String, ByVal R2_Txt As String, ByVal X2_Txt As String, ByRef R As Single, ByRef X As Single, ByRef CABS As Single, ByRef KN As Single) As Object
        '##################################################################
        'Purpose: The function provides return of complex numbers
        'result R+jX from input complex numbers R1+jX1 and R2+jX2.
        'Each of the complex numbers depend on specified argument
        'operator (+ - * /) i.e. the function can be used for arithmetic
        'calculations with complex values.
        'Modify: 31-08-2012
        '##################################################################
        ComplexCalculations = "OK"
        Dim R1 As Single
        Dim R2 As Single
        Dim X1 As Single
        Dim X2 As Single
        Dim comma_Txt As String
        Try
            'conversion if comma instead decimal points
            If digitSeparator = "," Then
                ' With a comma separator the dots are swapped for commas before CSng, which parses
                ' by the current culture; text that still does not parse throws into the Catch
                ' before any ByRef output is assigned.
                comma_Txt = Replace(R1_Txt, ".", ",")
                R1 = CSng(comma_Txt)
                comma_Txt = Replace(X1_Txt, ".", ",")
                X1 = CSng(comma_Txt)
                comma_Txt = Replace(R2_Txt, ".", ",")
                R2 = CSng(comma_Txt)
                comma_Txt = Replace(X2_Txt, ".", ",")
                X2 = CSng(comma_Txt)
            Else
                ' Val always reads a dot as the decimal point and stops at the first character it
                ' cannot use, so this branch never throws on bad text: "abc" gives 0 and "1,5"
                ' gives 1.
                R1 = CSng(Val(R1_Txt))
                X1 = CSng(Val(X1_Txt))
                R2 = CSng(Val(R2_Txt))
                X2 = CSng(Val(X2_Txt))
            End If

            If ArithOp = "+" Then
                R = R1 + R2
                X = X1 + X2
            ElseIf ArithOp = "-" Then
                R = R1 - R2
                X = X1 - X2
            ElseIf ArithOp = "*" Then
                ' Product by (a+jb)(c+jd) = (ac-bd) + j(ad+bc); for example (3+j4)*(1+j2) gives R
                ' = 3-8 = -5 and X = 6+4 = 10.
                R = (R1 * R2) - (X1 * X2)
                X = (R1 * X2) + (R2 * X1)
            ElseIf ArithOp = "/" Then
                ' Quotient multiplies by the conjugate of the divisor and divides by its squared
                ' magnitude; (3+j4)/(1+j2) gives R = (3+8)/5 = 2.2 and X = (4-6)/5 = -0.4. A zero
                ' divisor gives Single infinity or NaN rather than an exception, so "OK" is still
                ' returned.
                R = ((R1 * R2) + (X1 * X2)) / ((R2 * R2) + (X2 * X2))
                X = ((R2 * X1) - (R1 * X2)) / ((R2 * R2) + (X2 * X2))
            End If
            ' KN uses only the reactances, (X2-X1)/(3*X1); with X1 = 10 and X2 = 40 it is 30/30 =
            ' 1. X1 = 0 gives infinity or NaN here as well.
            KN = (X2 - X1) / (3 * X1)
            ' CABS is the magnitude of the first number only, e.g. 3+j4 gives 5; the Double from
            ' Math.Sqrt is narrowed into the Single.
            CABS = Math.Sqrt(((R1 * R1) + (X1 * X1)))
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".ComplexCalculations: " & ex.Message, True)
            ComplexCalculations = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Computes the ground-fault compensation factor KN = (Z0 - Z1) / (3*Z1) as a ComplexNumber
    ''' from the R1, X1 pair and the R0, X0 pair, and returns the magnitude of Z1 in CABS. For Z1 =
    ''' 1+j3 and Z0 = 3+j9 the difference is 2+j6 and the divisor 3+j9, so KN = 2/3 with no
    ''' imaginary part and CABS = sqrt(10), about 3.16.
    ''' </summary>
    Private Function CalculateComplexKN(ByVal R1 As String, ByVal X1 As String, ByVal R0 As String, ByVal X0 As String, ByRef KN As ComplexNumber, ByRef CABS As Single) As Object
        '##################################################################
        'Purpose: The function provides return of Ground fault compensation factor KN
        'Modify: 06-09-2012
        '##################################################################
        CalculateComplexKN = "OK"
        ' A zero Z1 would make the divisor zero, so it is refused with a message and KN and CABS
        ' are left unchanged. This check converts with CSng outside the Try, so text that does not
        ' parse throws to the caller instead of being logged.
        If CSng(R1) = 0 And CSng(X1) = 0 Then
            CalculateComplexKN = "R1 and X1 Zero when calculation of KN - check setting data."
        Else
            Dim comma_Txt As String
            Try
                'conversion if comma instead decimal points
                If digitSeparator = "," Then
                    ' The parameters are Strings, so each CDbl result is turned back into text on
                    ' assignment and converted again where used below. Without a comma separator
                    ' the text goes on unchanged.
                    comma_Txt = Replace(R1, ".", ",")
                    R1 = CDbl(comma_Txt)
                    comma_Txt = Replace(X1, ".", ",")
                    X1 = CDbl(comma_Txt)
                    comma_Txt = Replace(R0, ".", ",")
                    R0 = CDbl(comma_Txt)
                    comma_Txt = Replace(X0, ".", ",")
                    X0 = CDbl(comma_Txt)
                End If

                Dim ZL As ComplexNumber = New ComplexNumber(R1, X1)
                Dim ZNE As ComplexNumber = New ComplexNumber(R0, X0)
                Dim three As ComplexNumber = New ComplexNumber(3, 0)
                ' The subtraction, multiplication and division are ComplexNumber's own operators;
                ' three is a purely real 3 so that 3*Z1 stays complex.
                KN = (ZNE - ZL) / (three * ZL)
                ' CABS is the magnitude of Z1 alone, with the R1 and X1 text converted to numbers
                ' for the arithmetic.
                CABS = Math.Sqrt(((R1 * R1) + (X1 * X1)))
            Catch ex As Exception
                WriteToLogFile(ErrorLogFile, Me.Name & ".CalculateComplexKN: " & ex.Message, True)
                CalculateComplexKN = ex.Message
            End Try
        End If

    End Function

    ''' <summary>
    ''' Draws the chain of impedance points from ListView_Impedance onto the R-X plot held by Axis.
    ''' Diagrams 1 and 2 take rows marked "A", 3 and 4 rows marked "B", in each case only rows whose
    ''' SubItems(2) is "0"; 1 and 3 read the point from SubItems(3), 2 and 4 from SubItems(4).
    ''' Consecutive points are joined in list order, and the first point, the start of the line
    ''' section and the last point are labelled. With no diagram button checked nothing is drawn.
    ''' </summary>
    Private Function PlotLineImpedance(ByRef Axis As System.Drawing.Graphics) As Object
        '##################################################################
        'Purpose: Plotting of line impedance in distance plot
        '################################################################
        Dim Pen As New Pen(Color.Green, 1)
        Dim num As Short
        Dim line As Integer
        Dim ImpedanceLinePen As New Pen(Color.Green, 1)
        Dim brush As New SolidBrush(Color.Green)
        Dim font As New Font("Arial", 7, FontStyle.Regular)
        Dim Rtemp(3) As String
        Dim Node1(1) As String
        Dim Node2(1) As String

        Dim Ra_Txt As String = ""
        Dim Xa_Txt As String = ""
        Dim Rb_Txt As String = ""
        Dim Xb_Txt As String = ""
        ' level holds one "R;X;Kind" entry per selected row in list order, Kind being "Line" or
        ' "Source"; the first Nothing entry marks the end of the chain.
        Dim level(500) As String
        ' LineStart is the level index of the first "Line" point, where the line label is drawn.
        Dim LineStart As Short
        Dim ImpedanceLine As String = ""
        Dim stringFormat As StringFormat = Nothing
        Dim stringFormat1 As StringFormat = Nothing
        Dim stringFormat2 As StringFormat = Nothing
        PlotLineImpedance = "OK"
        Try
            ' Pen widths are set to 1/PageScale so strokes come out one unit wide after the
            ' Graphics page scale multiplies them.
            Pen.Width = 1 / Axis.PageScale
            ImpedanceLinePen.Width = 1 / Axis.PageScale
            ImpedanceLinePen.DashStyle = DashStyle.Dot

            stringFormat = New StringFormat(StringFormatFlags.NoClip)
            stringFormat1 = New StringFormat(stringFormat)
            stringFormat2 = New StringFormat(stringFormat)
            stringFormat.LineAlignment = StringAlignment.Center
            stringFormat.Alignment = StringAlignment.Center
            stringFormat1.LineAlignment = StringAlignment.Near
            stringFormat1.Alignment = StringAlignment.Near
            ' stringFormat2, right- and bottom-aligned, is the format used for every label, so
            ' each label sits above and to the left of the point it names.
            stringFormat2.LineAlignment = StringAlignment.Far
            stringFormat2.Alignment = StringAlignment.Far

            Dim ScaleR As Single
            Dim ScaleX As Single
            Dim temp_Txt As String
            ' ScaleR and ScaleX are drawing units per ohm: half the plot group box width divided
            ' by the selected scale value, so the chosen value spans half the box width. A width
            ' of 400 with a scale of 20 gives 10 units per ohm. Both axes use the width.
            If digitSeparator = "," Then
                Temp_Txt = Replace(ComboBox_Rscale.SelectedItem, ".", ",")
                ScaleR = CSng(GroupBox_Plot.Width / 2 / CSng(Temp_Txt))
                Temp_Txt = Replace(ComboBox_Xscale.SelectedItem, ".", ",")
                ScaleX = CSng(GroupBox_Plot.Width / 2 / CSng(Temp_Txt))
            Else
                ScaleR = CSng(GroupBox_Plot.Width / 2 / CSng(ComboBox_Rscale.SelectedItem))
                ScaleX = CSng(GroupBox_Plot.Width / 2 / CSng(ComboBox_Xscale.SelectedItem))
            End If
            ' An empty list returns "OK" without drawing; leaving through Exit Function still runs
            ' the Finally that disposes the drawing objects.
            If ListView_Impedance.Items.Count = 0 Then Exit Function
            If RadioButton_Diagram1.Checked Then
                'Read the list of impdance for Line and Source - read value in terms of R1 and X1

                Dim StartList As Boolean = True
                ' num starts at -1 so the first matching row is stored at level(0).
                num = -1
                For line = 0 To ListView_Impedance.Items.Count - 1
                    If ListView_Impedance.Items.Item(line).Text = "A" And ListView_Impedance.Items.Item(line).SubItems(2).Text = "0" Then
                        num = num + 1
                        ' A row whose SubItems(1) value lies from 0 to 100 inclusive is a line
                        ' point; any other value marks a source point. StartList makes LineStart
                        ' record only the first line point.
                        If CSng(ListView_Impedance.Items.Item(line).SubItems(1).Text) <= 100 And CSng(ListView_Impedance.Items.Item(line).SubItems(1).Text) >= 0 Then
                            ImpedanceLine = "Line"

                            If StartList Then
                                LineStart = num
                                StartList = False
                            End If
                        Else
                            ImpedanceLine = "Source"
                        End If
                        ' The point text is "R,X"; only the first two comma-separated parts are
                        ' kept, and text with fewer than two parts throws into the Catch.
                        Rtemp = Split(ListView_Impedance.Items.Item(line).SubItems(3).Text, ",")
                        level(num) = Rtemp(0) & ";" & Rtemp(1) & ";" & ImpedanceLine

                    End If
                Next

                ' Each pass joins level(num) to level(num+1). Node2 is not indexed until the end
                ' test has passed; when the next entry is Nothing the loop exits with num pointing
                ' at the last point.
                For num = 0 To level.Length - 1
                    Node1 = Split(level(num), ";")
                    Node2 = Split(level(num + 1), ";")
                    If level(num + 1) = Nothing Then Exit For

                    ' In comma mode any dots in the stored values are turned into commas for the
                    ' CSng conversions below; otherwise the text is used as read.
                    If digitSeparator = "," Then
                        Ra_Txt = Replace(Node1(0), ".", ",")
                        Xa_Txt = Replace(Node1(1), ".", ",")
                        Rb_Txt = Replace(Node2(0), ".", ",")
                        Xb_Txt = Replace(Node2(1), ".", ",")
                    Else
                        Ra_Txt = Node1(0)
                        Xa_Txt = Node1(1)
                        Rb_Txt = Node2(0)
                        Xb_Txt = Node2(1)
                    End If

                    ' A segment is solid only when both ends are line points; any segment touching
                    ' a source point is dotted. Reactance is negated because y grows downward in
                    ' Graphics, so positive X is drawn upward.
                    If Node1(2) = "Line" And Node2(2) = "Line" Then
                        Axis.DrawLine(Pen, CSng(Ra_Txt) * ScaleR, -CSng(Xa_Txt) * ScaleX, CSng(Rb_Txt) * ScaleR, -CSng(Xb_Txt) * ScaleX)
                    Else
                        Axis.DrawLine(ImpedanceLinePen, CSng(Ra_Txt) * ScaleR, -CSng(Xa_Txt) * ScaleX, CSng(Rb_Txt) * ScaleR, -CSng(Xb_Txt) * ScaleX)
                    End If
                    ' The first point gets its label only when the selected LFMax exceeds 100,
                    ' while the line-start label needs only 100 or more.
                    If num = 0 And CSng(ComboBox_LFMax.SelectedItem) > 100 Then
                        Axis.DrawString("Z1B", font, brush, CSng(Ra_Txt) * ScaleR, -CSng(Xa_Txt) * ScaleX, stringFormat2)
                    End If
                    If num = LineStart And CSng(ComboBox_LFMax.SelectedItem) >= 100 Then
                        Axis.DrawString("Z1L", font, brush, CSng(Ra_Txt) * ScaleR, -CSng(Xa_Txt) * ScaleX, stringFormat2)

                    End If
                Next
                ' After the loop Rb_Txt and Xb_Txt hold the last point, which gets the "Z1A"
                ' label. num is 0 when one point or none was collected: no segment was drawn and
                ' "OK" is returned without labels.
                If num > 0 Then
                    Axis.DrawString("Z1A", font, brush, CSng(Rb_Txt) * ScaleR, -CSng(Xb_Txt) * ScaleX, stringFormat2)
                Else
                    Exit Function
                End If
            ElseIf RadioButton_Diagram2.Checked Then
                'Read the list of impdance for Line and Source - read value in terms of R1-RL and X1-XL
                Dim StartList As Boolean = True
                ' Diagram 2 repeats diagram 1 on the "A" rows but reads each point from
                ' SubItems(4) and labels the line start "Z1L+ZN".
                num = -1
                For line = 0 To ListView_Impedance.Items.Count - 1
                    If ListView_Impedance.Items.Item(line).Text = "A" And ListView_Impedance.Items.Item(line).SubItems(2).Text = "0" Then
                        num = num + 1
                        If CSng(ListView_Impedance.Items.Item(line).SubItems(1).Text) <= 100 And CSng(ListView_Impedance.Items.Item(line).SubItems(1).Text) >= 0 Then
                            ImpedanceLine = "Line"
                            If StartList Then
                                LineStart = num
                                StartList = False
                            End If
                        Else
                            ImpedanceLine = "Source"
                        End If
                        Rtemp = Split(ListView_Impedance.Items.Item(line).SubItems(4).Text, ",")
                        level(num) = Rtemp(0) & ";" & Rtemp(1) & ";" & ImpedanceLine
                    End If
                Next

                For num = 0 To level.Length - 1
                    Node1 = Split(level(num), ";")
                    Node2 = Split(level(num + 1), ";")
                    If level(num + 1) = Nothing Then Exit For

                    If digitSeparator = "," Then
                        Ra_Txt = Replace(Node1(0), ".", ",")
                        Xa_Txt = Replace(Node1(1), ".", ",")
                        Rb_Txt = Replace(Node2(0), ".", ",")
                        Xb_Txt = Replace(Node2(1), ".", ",")
                    Else
                        Ra_Txt = Node1(0)
                        Xa_Txt = Node1(1)
                        Rb_Txt = Node2(0)
                        Xb_Txt = Node2(1)
                    End If

                    If Node1(2) = "Line" And Node2(2) = "Line" Then
                        Axis.DrawLine(Pen, CSng(Ra_Txt) * ScaleR, -CSng(Xa_Txt) * ScaleX, CSng(Rb_Txt) * ScaleR, -CSng(Xb_Txt) * ScaleX)
                    Else
                        Axis.DrawLine(ImpedanceLinePen, CSng(Ra_Txt) * ScaleR, -CSng(Xa_Txt) * ScaleX, CSng(Rb_Txt) * ScaleR, -CSng(Xb_Txt) * ScaleX)

                    End If
                    If num = 0 And CSng(ComboBox_LFMax.SelectedItem) > 100 Then
                        Axis.DrawString("Z1B", font, brush, CSng(Ra_Txt) * ScaleR, -CSng(Xa_Txt) * ScaleX, stringFormat2)
                    End If
                    If num = LineStart And CSng(ComboBox_LFMax.SelectedItem) >= 100 Then
                        Axis.DrawString("Z1L+ZN", font, brush, CSng(Ra_Txt) * ScaleR, -CSng(Xa_Txt) * ScaleX, stringFormat2)
                    End If

                Next
                If num > 0 Then
                    Axis.DrawString("Z1A", font, brush, CSng(Rb_Txt) * ScaleR, -CSng(Xb_Txt) * ScaleX, stringFormat2)
                Else
                    Exit Function
                End If
            ElseIf RadioButton_Diagram3.Checked Then
                'Read the list of impdance for Line and Source - read value in terms of R1 and X1
                Dim StartList As Boolean = True
                num = -1
                For line = 0 To ListView_Impedance.Items.Count - 1
                    ' Diagram 3 takes the "B" rows with SubItems(3); the end labels are swapped,
                    ' so the first point is "Z1A" and the last "Z1B".
                    If ListView_Impedance.Items.Item(line).Text = "B" And ListView_Impedance.Items.Item(line).SubItems(2).Text = "0" Then
                        num = num + 1
                        If CSng(ListView_Impedance.Items.Item(line).SubItems(1).Text) <= 100 And CSng(ListView_Impedance.Items.Item(line).SubItems(1).Text) >= 0 Then
                            ImpedanceLine = "Line"
                            If StartList Then
                                LineStart = num
                                StartList = False
                            End If
                        Else
                            ImpedanceLine = "Source"
                        End If
                        Rtemp = Split(ListView_Impedance.Items.Item(line).SubItems(3).Text, ",")
                        level(num) = Rtemp(0) & ";" & Rtemp(1) & ";" & ImpedanceLine
                    End If
                Next
                For num = 0 To level.Length - 1
                    Node1 = Split(level(num), ";")
                    Node2 = Split(level(num + 1), ";")
                    If level(num + 1) = Nothing Then Exit For
                    If digitSeparator = "," Then
                        Ra_Txt = Replace(Node1(0), ".", ",")
                        Xa_Txt = Replace(Node1(1), ".", ",")
                        Rb_Txt = Replace(Node2(0), ".", ",")
                        Xb_Txt = Replace(Node2(1), ".", ",")
                    Else
                        Ra_Txt = Node1(0)
                        Xa_Txt = Node1(1)
                        Rb_Txt = Node2(0)
                        Xb_Txt = Node2(1)
                    End If
                    If Node1(2) = "Line" And Node2(2) = "Line" Then
                        Axis.DrawLine(Pen, CSng(Ra_Txt) * ScaleR, -CSng(Xa_Txt) * ScaleX, CSng(Rb_Txt) * ScaleR, -CSng(Xb_Txt) * ScaleX)
                    Else
                        Axis.DrawLine(ImpedanceLinePen, CSng(Ra_Txt) * ScaleR, -CSng(Xa_Txt) * ScaleX, CSng(Rb_Txt) * ScaleR, -CSng(Xb_Txt) * ScaleX)
                    End If
                    If num = 0 And CSng(ComboBox_LFMax.SelectedItem) > 100 Then
                        Axis.DrawString("Z1A", font, brush, CSng(Ra_Txt) * ScaleR, -CSng(Xa_Txt) * ScaleX, stringFormat2)
                    End If
                    If num = LineStart And CSng(ComboBox_LFMax.SelectedItem) >= 100 Then
                        Axis.DrawString("Z1L", font, brush, CSng(Ra_Txt) * ScaleR, -CSng(Xa_Txt) * ScaleX, stringFormat2)
                    End If
                Next
                If num > 0 Then
                    Axis.DrawString("Z1B", font, brush, CSng(Rb_Txt) * ScaleR, -CSng(Xb_Txt) * ScaleX, stringFormat2)
                Else
                    Exit Function
                End If
            ElseIf RadioButton_Diagram4.Checked Then
                Dim StartList As Boolean = True
                num = -1
                For line = 0 To ListView_Impedance.Items.Count - 1
                    ' Diagram 4 takes the "B" rows with SubItems(4), combining diagram 3's swapped
                    ' end labels with the "Z1L+ZN" line label.
                    If ListView_Impedance.Items.Item(line).Text = "B" And ListView_Impedance.Items.Item(line).SubItems(2).Text = "0" Then
                        num = num + 1
                        If CSng(ListView_Impedance.Items.Item(line).SubItems(1).Text) <= 100 And CSng(ListView_Impedance.Items.Item(line).SubItems(1).Text) >= 0 Then
                            ImpedanceLine = "Line"
                            If StartList Then
                                LineStart = num
                                StartList = False
                            End If
                        Else
                            ImpedanceLine = "Source"
                        End If
                        Rtemp = Split(ListView_Impedance.Items.Item(line).SubItems(4).Text, ",")
                        level(num) = Rtemp(0) & ";" & Rtemp(1) & ";" & ImpedanceLine

                    End If
                Next
                For num = 0 To level.Length - 1
                    Node1 = Split(level(num), ";")
                    Node2 = Split(level(num + 1), ";")
                    If level(num + 1) = Nothing Then Exit For

                    If digitSeparator = "," Then
                        Ra_Txt = Replace(Node1(0), ".", ",")
                        Xa_Txt = Replace(Node1(1), ".", ",")
                        Rb_Txt = Replace(Node2(0), ".", ",")
                        Xb_Txt = Replace(Node2(1), ".", ",")
                    Else
                        Ra_Txt = Node1(0)
                        Xa_Txt = Node1(1)
                        Rb_Txt = Node2(0)
                        Xb_Txt = Node2(1)
                    End If

                    If Node1(2) = "Line" And Node2(2) = "Line" Then
                        Axis.DrawLine(Pen, CSng(Ra_Txt) * ScaleR, -CSng(Xa_Txt) * ScaleX, CSng(Rb_Txt) * ScaleR, -CSng(Xb_Txt) * ScaleX)
                    Else
                        Axis.DrawLine(ImpedanceLinePen, CSng(Ra_Txt) * ScaleR, -CSng(Xa_Txt) * ScaleX, CSng(Rb_Txt) * ScaleR, -CSng(Xb_Txt) * ScaleX)
                    End If
                    If num = 0 And CSng(ComboBox_LFMax.SelectedItem) > 100 Then
                        Axis.DrawString("Z1A", font, brush, CSng(Ra_Txt) * ScaleR, -CSng(Xa_Txt) * ScaleX, stringFormat2)
                    End If
                    If num = LineStart And CSng(ComboBox_LFMax.SelectedItem) >= 100 Then
                        Axis.DrawString("Z1L+ZN", font, brush, CSng(Ra_Txt) * ScaleR, -CSng(Xa_Txt) * ScaleX, stringFormat2)

                    End If
                Next
                If num > 0 Then
                    Axis.DrawString("Z1B", font, brush, CSng(Rb_Txt) * ScaleR, -CSng(Xb_Txt) * ScaleX, stringFormat2)
                End If
            End If
        Catch ex As Exception
            ' A failure in parsing, splitting or drawing stops the plot partway; segments already
            ' drawn stay on the Graphics, and the message is logged and returned.
            WriteToLogFile(ErrorLogFile, Me.Name & ".PlotLineImpedance: " & ex.Message, True)
            PlotLineImpedance = ex.Message
        Finally
            ' Disposal runs on every exit path, including the early returns; the format checks
            ' cover a failure before the formats were created.
            Pen.Dispose()
            ImpedanceLinePen.Dispose()
            brush.Dispose()
            font.Dispose()
            If stringFormat IsNot Nothing Then stringFormat.Dispose()
            If stringFormat1 IsNot Nothing Then stringFormat1.Dispose()
            If stringFormat2 IsNot Nothing Then stringFormat2.Dispose()
        End Try
    End Function
End Class
