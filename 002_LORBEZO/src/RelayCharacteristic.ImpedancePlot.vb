' Draws impedance-plane plots for the form onto a given Graphics surface. PlotImpedanceCurves
' reads a grid of R and X values from DapCalcImp.plt, scales them with GetScaleFactor and draws
' one polyline per load step, with marks and labels at resistance steps.
' PlotCalculatedCharacteristic_old reads DapCalcChar.plt the same way and draws characteristic
' segments. Both functions return "OK" or an error message instead of throwing, and they log
' exceptions. The net to draw comes from four radio buttons, and the Y coordinate is negated so
' that reactance grows upward on screen.
Partial Public Class RelayCharacteristic
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns "OK" or a message text. Values are read in a fixed order, so the LF and RF combo box
    ''' settings must match the layout that DapCalcImp.plt was written with.
    ''' </summary>
    Private Function PlotImpedanceCurves(ByRef Axis As System.Drawing.Graphics) As Object

        Dim retObject As Object
        Dim factorR, factorX As Single
        Dim EnableDraw, MeasurementType As Integer
        Dim pr As Integer
        Dim LF As Integer
        Dim errmessage As String
        ' Upper bounds are inclusive. The dimensions are net (0 to 4), component (0 = R, 1 = X),
        ' load step (up to 101) and resistance step (up to 500). Larger combo box ranges raise an
        ' exception, which the Catch below turns into the returned message.
        Dim impedance(4, 2, 101, 500) As Single
        Dim filenum As Integer

        ' FreeFile returns a file number that is not in use, and FileOpen below claims it. Every
        ' exit path after the open closes it again.
        filenum = FreeFile()

        ' Load calculated for Net 1 impedance data from file DapCalcImp.plt (local file):
        Dim ImpedanceCurvesPen = New System.Drawing.Pen(MyImpedanceDialog.Color, 1)
        errmessage = ""

        retObject = "OK"

        Try
            ' Dividing by PageScale keeps the stroke a constant thickness on screen. For example,
            ' PageScale 4 gives a width of 0.25 page units.
            ImpedanceCurvesPen.Width = 1 / Axis.PageScale
            If My.Computer.FileSystem.FileExists(InstalledDir & "\DapCalc\DapCalcImp.plt") Then
                ' Open file with impedance data:
                FileOpen(filenum, InstalledDir & "\DapCalc\DapCalcImp.plt", OpenMode.Input)
            Else
                ' File not found error:
                retObject = "File not found: " & InstalledDir & "\DapCalc\DapCalcImp.plt"
                GoTo FunctionExit
            End If
            Dim SolidBrush4 = New System.Drawing.SolidBrush(Color.Black)
            Dim Font4 As New System.Drawing.Font("Default", 7)

            ' The caption is placed 140 screen units left of the origin after page scaling, at
            ' height -X0.
            Axis.DrawString("Primary ohm in p.u. of Z1L", Font4, SolidBrush4, CSng(-140 / Axis.PageScale), -X0)
            SolidBrush4.Dispose()
            Font4.Dispose()
            ' Get scaling factor:
            Dim glRet = GetScaleFactor(factorR, factorX)
            If glRet <> "OK" Then
                ' Exit in case of error.
                retObject = glRet
                FileClose(filenum)
                GoTo FunctionExit
            End If

            ' Read all measurement data and calculate second windings impedance data:

            For MeasurementType = 0 To 3   'Net=1, Net=2, Net=3, Net=4
                For EnableDraw = 0 To 1
                    ' Values are read net by net, with the whole R block for a net before its X
                    ' block. Within a block they go row by row over load steps, and each row holds
                    ' RFMax/RFStep + 1 resistance points. For example, LF 0 to 100 in steps of 10
                    ' with RF 50 in steps of 5 gives 11 rows of 11 values, and 4 × 2 × 121 values
                    ' in all.
                    For ik As Double = 0 To (CInt(ComboBox_LFMax.SelectedItem) - CInt(ComboBox_LFMin.SelectedItem)) / CInt(ComboBox_LFStep.SelectedItem)
                        For pr = 0 To CInt(ComboBox_RFMax.SelectedItem) / CInt(ComboBox_RFStep.SelectedItem)
                            ' A file shorter than the expected grid ends the function with an "End
                            ' of file" message, and nothing is plotted.
                            If Not EOF(filenum) Then
                                Input(filenum, impedance(MeasurementType, EnableDraw, ik, pr))
                                ' When the locale uses a comma separator, the value goes through a
                                ' string, swaps "." for "," and is converted back before scaling.
                                If digitSeparator = "," Then impedance(MeasurementType, EnableDraw, ik, pr) = Replace(impedance(MeasurementType, EnableDraw, ik, pr), ".", ",")
                                If EnableDraw = 0 Then
                                    impedance(MeasurementType, EnableDraw, ik, pr) *= factorR
                                ElseIf EnableDraw = 1 Then
                                    impedance(MeasurementType, EnableDraw, ik, pr) *= factorX
                                End If
                            Else
                                retObject = "End of file " & InstalledDir & "\DapCalc\DapCalcImp.plt"
                                FileClose(filenum)
                                GoTo FunctionExit
                            End If
                        Next
                    Next
                Next
            Next

            ' If no radio button is checked, MeasurementType keeps the value 4 left by the
            ' finished read loop.
            If RadioButton_Diagram1.Checked = True Then
                MeasurementType = 0
            ElseIf RadioButton_Diagram2.Checked = True Then
                MeasurementType = 1
            ElseIf RadioButton_Diagram3.Checked = True Then
                MeasurementType = 2
            ElseIf RadioButton_Diagram4.Checked = True Then
                MeasurementType = 3
            End If

            Dim SolidBrush2 = New System.Drawing.SolidBrush(Color.Green)

            Dim ImpFont As New System.Drawing.Font("Arial", 7, System.Drawing.FontStyle.Regular)
            Dim ImpBrush = New System.Drawing.SolidBrush(MyImpedanceDialog.Color)
            Dim ResFont As New System.Drawing.Font("Arial", 6, System.Drawing.FontStyle.Regular)
            Dim ResBrush = New System.Drawing.SolidBrush(MyImpedanceDialog.Color)
            Dim MarkFont As New System.Drawing.Font("Arial", 6, System.Drawing.FontStyle.Regular)


            Dim DrawFormatRowsCentered = New System.Drawing.StringFormat(System.Drawing.StringFormatFlags.NoClip)
            ' DrawFormat copies the NoClip flag from DrawFormatRowsCentered. It then gets Near
            ' alignment, so labels start at the point, while the "+" marks stay centred on it.
            Dim DrawFormat = New System.Drawing.StringFormat(DrawFormatRowsCentered)

            DrawFormatRowsCentered.LineAlignment = StringAlignment.Center
            DrawFormatRowsCentered.Alignment = StringAlignment.Center
            DrawFormat.LineAlignment = StringAlignment.Near
            DrawFormat.Alignment = StringAlignment.Near

            Dim ImpCount As Integer = 0
            Dim LFMax As Integer = CInt(ComboBox_LFMax.SelectedItem)
            Dim LFMin As Integer = CInt(ComboBox_LFMin.SelectedItem)
            Dim LFStep As Integer = CInt(ComboBox_LFStep.SelectedItem)

            ' LF walks down from LFMax by LFStep per row, so row ik is labelled LFMax - ik ×
            ' LFStep. For example, LFMax 100 and LFStep 10 give 100, 90, 80 and so on.
            For ik As Double = 0 To (LFMax - LFMin) / LFStep
                ImpCount = 0
                If ik = 0 Then
                    LF = LFMax
                Else
                    LF -= LFStep
                End If
                ' The loop stops one short of the last point because each segment joins point pr
                ' to point pr + 1.
                For pr = 0 To CInt(ComboBox_RFMax.SelectedItem) / CInt(ComboBox_RFStep.SelectedItem) - 1

                    'Draw impedance lines:
                    Axis.DrawLine(ImpedanceCurvesPen, impedance(MeasurementType, 0, ik, pr), -impedance(MeasurementType, 1, ik, pr), impedance(MeasurementType, 0, ik, pr + 1), -impedance(MeasurementType, 1, ik, pr + 1))

                    ' ImpCount is the next resistance index to mark, and it advances by
                    ' RFMark/RFStep. For example, RFStep 5 and RFMark 20 mark pr 0, 4 and 8 with
                    ' labels 0, 20 and 40. The first point shows the load percentage instead, but
                    ' only for LF between 0 and 100.
                    If pr = ImpCount Then
                        If pr = 0 Then
                            Axis.DrawString("+", MarkFont, ResBrush, impedance(MeasurementType, 0, ik, pr), -impedance(MeasurementType, 1, ik, pr), DrawFormatRowsCentered)
                            If LF >= 0 And LF <= 100 Then
                                Axis.DrawString(LF & "%", ImpFont, SolidBrush2, impedance(MeasurementType, 0, ik, pr), -impedance(MeasurementType, 1, ik, pr), DrawFormat)
                            End If
                        Else
                            Axis.DrawString("+", MarkFont, ResBrush, impedance(MeasurementType, 0, ik, pr), -impedance(MeasurementType, 1, ik, pr), DrawFormatRowsCentered)
                            Axis.DrawString(CStr(ImpCount * CInt(ComboBox_RFStep.SelectedItem)), ResFont, ImpBrush, impedance(MeasurementType, 0, ik, pr), -impedance(MeasurementType, 1, ik, pr), DrawFormat)
                        End If
                        ImpCount += CInt(ComboBox_RFMark.SelectedItem) / CInt(ComboBox_RFStep.SelectedItem)
                    End If
                    ' The final point is never reached as pr, so it gets its own mark here. Its
                    ' label is (pr + 1) × RFStep, for example 10 × 5 = 50.
                    If pr = (CInt(ComboBox_RFMax.SelectedItem) / CInt(ComboBox_RFStep.SelectedItem)) - 1 Then
                        Axis.DrawString("+", MarkFont, ResBrush, impedance(MeasurementType, 0, ik, pr + 1), -impedance(MeasurementType, 1, ik, pr + 1), DrawFormatRowsCentered)
                        Axis.DrawString(CStr((pr + 1) * CInt(ComboBox_RFStep.SelectedItem)), ResFont, ImpBrush, impedance(MeasurementType, 0, ik, pr + 1), -impedance(MeasurementType, 1, ik, pr + 1), DrawFormat)
                    End If
                Next
            Next
            SolidBrush2.Dispose()
            ImpFont.Dispose()
            ImpBrush.Dispose()
            ResFont.Dispose()
            ResBrush.Dispose()
            MarkFont.Dispose()
            DrawFormatRowsCentered.Dispose()
            DrawFormat.Dispose()
            FileClose(filenum)
        Catch ex As Exception
            ' The exception text is logged with the method name and also returned to the caller.
            WriteToLogFile(ErrorLogFile, Me.Name & ".PlotImpedanceCurves: " & ex.Message, True)
            retObject = ex.Message
            FileClose(filenum)
        End Try

' Early exits jump here, so the pen is disposed on every path. The fonts, brushes and formats
' created inside Try are disposed only when drawing completes normally.
FunctionExit:
        ImpedanceCurvesPen.Dispose()
        Return retObject

    End Function

    ' Load calculated characteristic from file DapCalcChar.plt (local file).
    Private Function PlotCalculatedCharacteristic_old(ByRef Axis As System.Drawing.Graphics) As Object

        ' Returns "OK" or a message text. It reads a header, then a fixed block of 288 scaled
        ' values, and draws two curves for the selected net.
        Dim filenum As Integer = FreeFile()
        Dim i As Integer
        Dim nbar As Short
        Dim EnableDraw As Integer
        Dim Res As Integer
        Dim txt As String
        Dim NN As String
        Dim ind As Integer
        Dim factorR As Single
        Dim factorX As Single
        Dim retObject As Object

        Dim NoImpedance = New System.Drawing.Pen(System.Drawing.Color.Red, 1)
        Dim CalcCharPen = New System.Drawing.Pen(System.Drawing.Color.Blue, 1)

        txt = ""
        NN = ""
        retObject = "OK"

        Try
            CalcCharPen.Width = 1 / Axis.PageScale

            If My.Computer.FileSystem.FileExists(InstalledDir & "\DapCalc\DapCalcChar.plt") Then
                ' Open file with characteristic data:
                FileOpen(filenum, InstalledDir & "\DapCalc\DapCalcChar.plt", OpenMode.Input)
            Else
                ' File not found error:
                retObject = "File not found: " & InstalledDir & "\DapCalc\DapCalcChar.plt"
                GoTo FunctionExit
            End If

            ' The header holds six name entries followed by six point counts. Both must be
            ' consumed before the data values begin.
            Dim dna(6) As String
            For i = 0 To 5
                Input(filenum, dna(i))
            Next
            Dim nptsar(6) As String
            For i = 0 To 5
                Input(filenum, nptsar(i))
            Next
            Dim calcdata(4, 3, 2, 500) As Single

            ' Get scaling factor:
            Dim glRet = GetScaleFactor(factorR, factorX)
            If glRet <> "OK" Then
                ' Exit in case of error.
                retObject = glRet
                FileClose(filenum)
                GoTo FunctionExit
            End If

            ' The read covers 4 nets × 3 curves × R and X × 12 points, which is 288 values, scaled
            ' like the impedance grid.
            For Res = 0 To 3
                For ind = 0 To 2
                    For EnableDraw = 0 To 1
                        For i = 0 To 11
                            Input(filenum, calcdata(Res, ind, EnableDraw, i))
                            If digitSeparator = "," Then calcdata(Res, ind, EnableDraw, i) = Replace(calcdata(Res, ind, EnableDraw, i), ".", ",")
                            If EnableDraw = 0 Then
                                calcdata(Res, ind, EnableDraw, i) *= factorR
                            ElseIf EnableDraw = 1 Then
                                calcdata(Res, ind, EnableDraw, i) *= factorX
                            End If
                        Next
                    Next
                Next
            Next
            FileClose(filenum)
            If RadioButton_Diagram1.Checked = True Then
                Res = 0
            ElseIf RadioButton_Diagram2.Checked = True Then
                Res = 1
            ElseIf RadioButton_Diagram3.Checked = True Then
                Res = 2
            ElseIf RadioButton_Diagram4.Checked = True Then
                Res = 3
            End If
            Dim tminmax As Integer
            ' Only curves 0 and 1 are drawn. Their point counts come from header entries 0 and 1
            ' for nets 0 and 1, and from entries 3 and 4 for nets 2 and 3.
            For ind = 0 To 1
                If Res <= 1 Then
                    tminmax = ind
                Else
                    tminmax = ind + 3
                End If
                ' nbar is the count minus 2, so segment i joins points i and i + 1. For example, a
                ' count of 12 gives segments 0 to 10, and the last one ends at point 11.
                nbar = CInt(nptsar(tminmax)) - 2

                For i = 0 To nbar
                    ' A next point whose R or X is exactly zero is treated as the end of the
                    ' curve, so drawing stops before that point.
                    If calcdata(Res, ind, 0, i + 1) = 0 Or calcdata(Res, ind, 1, i + 1) = 0 Then
                        Exit For
                    End If
                    'Draw calculated characteristic:
                    Axis.DrawLine(CalcCharPen, calcdata(Res, ind, 0, i), -calcdata(Res, ind, 1, i), calcdata(Res, ind, 0, i + 1), -calcdata(Res, ind, 1, i + 1))
                Next
            Next ' ind
        Catch ex As Exception
            ' The log entry carries the form name and the exception text. The same text is
            ' returned to the caller.
            WriteToLogFile(ErrorLogFile, Me.Name & "." & ex.Message, True)
            retObject = ex.Message
            FileClose(filenum)
        End Try

FunctionExit:
        Return retObject

    End Function

End Class
