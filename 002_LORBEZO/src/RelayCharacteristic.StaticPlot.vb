' Runs the external DapCalc calculator and draws a distance zone's static characteristic for this
' form. StartDapCalc writes DapCalc.ini (input path and run code), has WriteDapCalcInputdata write
' the input file, then starts DapCalc.exe and waits for it to exit.
' CheckAnalyzedDisturbanceVoltageCurrentDFT does a "CheckOperation" run first, then reads
' RelayOperationDFT.txt into per-sample operation flags, shows them and looks for a run of
' operated samples. PlotStaticCharacteristic takes the selected zone's settings and
' PlotStaticCharacteristicZones draws them as a quadrilateral on the impedance plane. Each
' function returns "OK" or an error text and logs any exception.
Imports System.Math
Imports System.Drawing.Drawing2D
Partial Public Class RelayCharacteristic
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the DFT operation list and, for column LoopIndex, finds the first unbroken run of
    ''' SamplesInSequence samples in which all four phase flags are set. On success
    ''' SumOperationStatus is True and OperationSampleDFT is the run's first sample. If no run is
    ''' found the result is still "OK" with SumOperationStatus False, so callers must test the flag
    ''' and not only the result.
    ''' </summary>
    Private Function CheckAnalyzedDisturbanceVoltageCurrentDFT(ByVal LoopIndex As Short, ByVal SamplesInSequence As String, ByVal Mode As String, ByRef SumOperationStatus As Boolean, ByRef OperationSampleDFT As Short) As Object
        Dim FileNum As Integer = FreeFile()
        Dim RelayOperationFile As String = InstalledDir & "\DapCalc\" & "RelayOperationDFT.txt"
        Dim Values(10000) As String
        Dim Res As Object = "OK"
        Dim Index As Short
        Dim sLine As String
        Dim F1 As Short
        Dim Item As ListViewItem = Nothing
        Dim Value As Short = 0
        Dim LoopIndexS As Short
        Dim Status As Object
        Dim LineCount As Short = -1
        ' Indexed by line (sample), column 1 to 6 and phase 1 to 4. Index 0 of the last two
        ' dimensions is never filled, and a file with more than 10001 lines raises an exception
        ' that the Catch turns into the result.
        Dim PhaseOperation(,,) As Boolean = New Boolean(10000, 6, 4) {}
        Dim Phase(4) As String
        Dim PhaseLoopI As Short
        Dim PhaseLoopIndexLoopI As Short
        Dim PhaseOperationLoopI(,) As Boolean = New Boolean(6, 4) {}
        Dim Run As Boolean
        Dim d1 As Integer

        Try
            ' Call function which checks if the LORBEZO has reported operation.
            ListView_OperationStatusDFT.Items.Clear()
            ' The calculator must run before the file is read, so a failed run is passed back at
            ' once and nothing is read or listed.
            Status = StartDapCalc("CheckOperation")
            If Status <> "OK" Then
                Res = Status
                Return Res
            End If
            FileOpen(FileNum, RelayOperationFile, OpenMode.Input, OpenAccess.Default, OpenShare.Default, -1)
            ' LineCount starts at -1, so the first line becomes sample 0 and each later line the
            ' next sample.
            Do Until EOF(FileNum)
                ' Read one line of input data. Line is in comma delimited format.
                LineCount += 1
                sLine = LineInput(FileNum)
                ' Split the input data line into single values
                Values = Split(sLine, ",")
                ' The first field has three characters ahead of its value, so characters 4 to 8
                ' are kept and trimmed before CBool converts it as field 0.
                Values(0) = Mid(Values(0), 4, 5).Trim
                For F1 = 0 To 5 Step 1
                    d1 = 1
                    For d1 = 1 To 4 Step 1
                        ' Maps group F1 and phase d1 onto fields 0 to 23 of the line, four per
                        ' group: F1 = 2, d1 = 3 gives 4*2 - 1 + 3 = 10.
                        Index = (4 * F1) - 1 + d1
                        PhaseOperation(LineCount, F1 + 1, d1) = CBool(Values(Index))
                    Next d1
                Next F1
            Loop
            Dim LoopI(0) As Integer
            LoopI(0) = FileNum
            FileClose(LoopI)

            Phase(1) = "L"
            Phase(2) = "B"
            Phase(3) = "D"
            Phase(4) = "N"
            ' Starts False so that a caller sees no operation if the list loops finish without a
            ' match or an exception occurs.
            SumOperationStatus = False

            ' Lists every sample from 0 to the last-sample setting inclusive. Samples past the end
            ' of the file keep the array's default False and show as red "-".
            For LoopIndexS = CInt(0) To CInt(NumericUpDown_LastSample_DFT.Value) Step 1
                For PhaseLoopI = 1 To 4 Step 1
                    If PhaseLoopI = 1 Then
                        ' Each sample takes four rows, one per phase letter; only the first row
                        ' shows the sample number.
                        Item = ListView_OperationStatusDFT.Items.Add(LoopIndexS)
                    Else
                        Item = ListView_OperationStatusDFT.Items.Add(" ")
                    End If
                    ' Needed so that the per-subitem colour and font set below take effect instead
                    ' of the row's style.
                    Item.UseItemStyleForSubItems = False
                    For PhaseLoopIndexLoopI = 1 To 6 Step 1
                        If PhaseOperation(LoopIndexS, PhaseLoopIndexLoopI, PhaseLoopI) = True Then
                            Item.SubItems.Add(Phase(PhaseLoopI))
                            ' Subitem 0 is the row text, so index PhaseLoopIndexLoopI (1 to 6) is
                            ' the subitem just added and matches the column.
                            Item.SubItems(PhaseLoopIndexLoopI).ForeColor = Color.Green
                            Item.SubItems(PhaseLoopIndexLoopI).Tag = "+"
                            PhaseOperationLoopI(PhaseLoopIndexLoopI, PhaseLoopI) = True
                        Else
                            Item.SubItems.Add(Phase(PhaseLoopI))
                            Item.SubItems(PhaseLoopIndexLoopI).ForeColor = Color.Red
                            Item.SubItems(PhaseLoopIndexLoopI).Tag = "-"
                            PhaseOperationLoopI(PhaseLoopIndexLoopI, PhaseLoopI) = False
                        End If
                        Item.SubItems(PhaseLoopIndexLoopI).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
                    Next PhaseLoopIndexLoopI
                Next PhaseLoopI
            Next LoopIndexS

            ' Scans the same sample range, looking only at column LoopIndex.
            For LoopIndexS = 0 To CInt(NumericUpDown_LastSample_DFT.Value) Step 1
                Run = True
                For PhaseLoopI = 1 To 4 Step 1
                    ' A sample counts only if all four phase flags are set; one False ends the
                    ' check for that sample.
                    If PhaseOperation(LoopIndexS, LoopIndex, PhaseLoopI) = False Then
                        Run = False
                        Exit For
                    End If
                Next PhaseLoopI
                If Run = True Then
                    Value += 1
                Else
                    ' Any sample that is not fully operated resets the count, so only consecutive
                    ' samples add up.
                    Value = 0
                End If
                If Value = CInt(SamplesInSequence) Then
                    SumOperationStatus = True
                    ' The run ends at the current sample, so its start is counted back: with
                    ' SamplesInSequence "3" and samples 5, 6 and 7 operated, the count reaches 3
                    ' at sample 7 and 7 - 3 + 1 = 5 is returned.
                    OperationSampleDFT = (LoopIndexS - CInt(SamplesInSequence) + 1)
                    Return Res
                Else
                    SumOperationStatus = False
                End If
            Next

        Catch exp As Exception : WriteToLogFile(ErrorLogFile, Me.Name & ".CheckAnalyzedDisturbanceVoltageCurrentDFT: " & exp.Message, True) : Res = exp.Message
            ' The file may still be open when the exception is raised, so it is closed here as
            ' well.
            Dim LoopI(0) As Integer
            LoopI(0) = FileNum
            FileClose(LoopI)
        End Try

        Return Res
    End Function

    ''' <summary>
    ''' Takes the reach settings of the zone tab in front and hands them to
    ''' PlotStaticCharacteristicZones. Tabs without a zone characteristic return "OK" and draw
    ''' nothing; any other tab leaves the settings empty, and the numeric checks downstream then
    ''' return an error text.
    ''' </summary>
    Private Function PlotStaticCharacteristic(ByRef Axis As Graphics) As Object
        Dim StaticCharacteristicPen As New Pen(Color.Purple, 1)
        Dim Res As Object = "OK"
        Dim Res1 As Object
        Dim R1 As String = ""
        Dim X1 As String = ""
        Dim R0 As String = ""
        Dim X0 As String = ""
        Dim Impedance As String = ""
        Dim RFPE As String = ""
        Dim RFPP As String = ""
        Dim ArgNegRes As String = ""
        Dim ArgDir As String = ""

        Try
            ' The tab's caption picks which set of zone text boxes is read.
            If TabControl_RelaySettings.SelectedTab.Text = "Zone 1" Then
                R1 = TextBox_DistanceZone1R1.Text
                X1 = TextBox_DistanceZone1X1.Text
                R0 = TextBox_DistanceZone1R0.Text
                X0 = TextBox_DistanceZone1X0.Text
                RFPE = TextBox_DistanceZone1RFPE.Text
                RFPP = TextBox_DistanceZone1RFPP.Text
            ElseIf TabControl_RelaySettings.SelectedTab.Text = "Zone 2" Then
                R1 = TextBox_DistanceZone2R1.Text
                X1 = TextBox_DistanceZone2X1.Text
                R0 = TextBox_DistanceZone2R0.Text
                X0 = TextBox_DistanceZone2X0.Text
                RFPE = TextBox_DistanceZone2RFPE.Text
                RFPP = TextBox_DistanceZone2RFPP.Text
            ElseIf TabControl_RelaySettings.SelectedTab.Text = "Zone 3" Then
                R1 = TextBox_DistanceZone3R1.Text
                X1 = TextBox_DistanceZone3X1.Text
                R0 = TextBox_DistanceZone3R0.Text
                X0 = TextBox_DistanceZone3X0.Text
                RFPE = TextBox_DistanceZone3RFPE.Text
                RFPP = TextBox_DistanceZone3RFPP.Text
            ElseIf TabControl_RelaySettings.SelectedTab.Text = "Zone 4" Then
                R1 = TextBox_DistanceZone4R1.Text
                X1 = TextBox_DistanceZone4X1.Text
                R0 = TextBox_DistanceZone4R0.Text
                X0 = TextBox_DistanceZone4X0.Text
                RFPE = TextBox_DistanceZone4RFPE.Text
                RFPP = TextBox_DistanceZone4RFPP.Text
            ElseIf TabControl_RelaySettings.SelectedTab.Text = "Zone 5" Then
                R1 = TextBox_DistanceZone5R1.Text
                X1 = TextBox_DistanceZone5X1.Text
                R0 = TextBox_DistanceZone5R0.Text
                X0 = TextBox_DistanceZone5X0.Text
                RFPE = TextBox_DistanceZone5RFPE.Text
                RFPP = TextBox_DistanceZone5RFPP.Text
            ElseIf TabControl_RelaySettings.SelectedTab.Text = "Direction" Then
                Return Res
            ElseIf TabControl_RelaySettings.SelectedTab.Text = "Phase Selection" Then
                Return Res
            ElseIf TabControl_RelaySettings.SelectedTab.Text = "Load" Then
                Return Res
            ElseIf TabControl_RelaySettings.SelectedTab.Text = "Fault Locator" Then
                Return Res
            End If

            ' The two angle settings come from the Direction tab whatever zone is shown.
            ArgNegRes = TextBox_DirectionArgNegRes.Text
            ArgDir = TextBox_DirectionArgDir.Text

            ' Diagrams 1 and 3 draw the characteristic as phase impedance and diagrams 2 and 4 as
            ' loop impedance. With none checked the type stays empty, so an earth fault draws
            ' nothing.
            If RadioButton_Diagram1.Checked = True Or RadioButton_Diagram3.Checked = True Then
                Impedance = "Phase"
            ElseIf RadioButton_Diagram2.Checked = True Or RadioButton_Diagram4.Checked = True Then
                Impedance = "Loop"
            End If
            Res1 = PlotStaticCharacteristicZones(ComboBox_FaultType.SelectedItem, Impedance, R1, X1, R0, X0, RFPE, RFPP, ArgNegRes, ArgDir, Axis)
            If Res1 <> "OK" Then Res = Res1 : Return Res

        Catch exp As Exception : WriteToLogFile(ErrorLogFile, Me.Name & ".PlotStaticCharacteristic: " & exp.Message, True) : Res = exp.Message
        Finally
            StaticCharacteristicPen.Dispose()
        End Try

        Return Res
    End Function

    ''' <summary>
    ''' Draws the quadrilateral for the given fault type, scaled to the plot with dashed lines. Five
    ''' lines are drawn in order: right side from the resistive reach up to the top, top line, left
    ''' side back to the origin, directional line below the R axis, and a closing line up to the
    ''' resistive reach. Centre Y values are kept with screen sign while point Y values are negated
    ''' at draw time, so a positive reactance always plots upward.
    ''' </summary>
    Private Function PlotStaticCharacteristicZones(ByVal FaultType As String, ByVal ImpedanceType As String, ByVal R1 As String, ByVal X1 As String, ByVal R0 As String, ByVal X0 As String, ByVal RFPE As String, ByVal RFPP As String, ByVal ArgNegRes As String, ByVal ArgDir As String, ByRef Axis As Graphics) As Object
        Dim Res As Object = "OK"
        Dim Pen As New Pen(Color.Purple, 1)
        Dim Brush As New SolidBrush(Color.Black)
        Dim Font As New Font("Default", 7)
        Dim KN As ComplexNumber
        Dim Beta As Single
        Dim PointX, PointY As Single
        Dim CenterX, CenterY As Single
        Dim ScaleFactorX, ScaleFactorY As Single
        Dim KN_R As Single

        Try
            Pen.DashStyle = Drawing2D.DashStyle.Dash
            ' Pen width is divided by the page scale so the line stays one unit wide after the
            ' Graphics page scaling.
            Pen.Width = 1.0F / Axis.PageScale
            ' An empty zone 1 R1 is taken as settings not yet read, which shows a message and
            ' returns "OK" without drawing.
            If TextBox_DistanceZone1R1.Text = "" Then
                MsgBox("Read Settings from Relay first !", MsgBoxStyle.Exclamation, "DAP 640")
                Return Res
            End If

            Dim Res1 As Object
            ' The axis scale factors come back ByRef and are then divided by the Beta value from
            ' CalculateComplexKN, so the characteristic is drawn at the same scale as the rest of
            ' the plot.
            Res1 = GetScaleFactor(ScaleFactorX, ScaleFactorY)
            If Res1 <> "OK" Then Res = Res1 : Return Res

            ' Calculate K0 of Line
            Res1 = CalculateComplexKN(TextBox_Z1L_R.Text, TextBox_Z1L_X.Text, _
                                              TextBox_Z0L_R.Text, TextBox_Z0L_X.Text, _
                                              KN, Beta)
            If Res1 <> "OK" Then Res = Res1 : Return Res
            ' Only the real part of the earth factor is used, in the phase earth-fault
            ' compensation below.
            KN_R = CSng(KN.Real)

            ScaleFactorX /= Beta
            ScaleFactorY /= Beta

            ' Each setting is checked before any conversion so that a bad value gives a readable
            ' error instead of a CSng exception.
            If IsNumeric(R1) = False Then Res = "No numeric value of R1: " & R1 : Return Res
            If IsNumeric(X1) = False Then Res = "No numeric value of X1: " & X1 : Return Res
            If IsNumeric(R0) = False Then Res = "No numeric value of R0: " & R0 : Return Res
            If IsNumeric(X0) = False Then Res = "No numeric value of X0: " & X0 : Return Res
            If IsNumeric(RFPE) = False Then Res = "No numeric value of RFPE: " & RFPE : Return Res
            If IsNumeric(RFPP) = False Then Res = "No numeric value of RFPP: " & RFPP : Return Res
            If IsNumeric(ArgNegRes) = False Then Res = "No numeric value of ArgNegRes: " & ArgNegRes : Return Res
            If IsNumeric(ArgDir) = False Then Res = "No numeric value of ArgDir: " & ArgDir : Return Res

            ' When the decimal separator is a comma, points are changed to commas so CSng reads
            ' the values in the current format.
            If digitSeparator = "," Then
                R1 = Replace(R1, ".", ",")
                X1 = Replace(X1, ".", ",")
                R0 = Replace(R0, ".", ",")
                X0 = Replace(X0, ".", ",")
                RFPE = Replace(RFPE, ".", ",")
                RFPP = Replace(RFPP, ".", ",")
                ArgNegRes = Replace(ArgNegRes, ".", ",")
                ArgDir = Replace(ArgDir, ".", ",")
            End If

            ' Fault types other than the listed earth and phase faults draw nothing and return
            ' "OK".
            If FaultType = "L1N" Or FaultType = "L2N" Or FaultType = "L3N" Then ' Earth Fault

                If ImpedanceType = "Phase" Then

                    If CheckBox_KN_Compensation.Checked = True Then
                        ' With compensation the resistive reach is divided by (1 + KN real): RFPE
                        ' 12 and KN real 0.5 give 8.
                        CenterX = CSng(RFPE) / (1 + KN_R)
                    Else
                        CenterX = CSng(RFPE)
                    End If

                    CenterY = 0
                    PointX = CSng(R1) + CenterX
                    PointY = CSng(X1)
                    ' Right side: from the resistive reach on the R axis to R1 + reach, X1,
                    ' slanted by the line's own R1/X1 ratio.
                    Axis.DrawLine(Pen, CenterX * ScaleFactorX, CenterY * ScaleFactorY, PointX * ScaleFactorX, -PointY * ScaleFactorY)

                    If CheckBox_KN_Compensation.Checked = True Then
                        ' Left top corner: the X1 reach times tan(90 - ArgNegRes). With X1 10 and
                        ' ArgNegRes 45 the corner sits at R 10; with ArgNegRes 90 it is at R 0, so
                        ' the left side is vertical.
                        CenterX = CSng(X1) * Tan(PI * (90 - CSng(ArgNegRes)) / 180) / (1 + KN_R)
                    Else
                        CenterX = CSng(X1) * Tan(PI * (90 - CSng(ArgNegRes)) / 180)
                    End If
                    ' Kept with screen sign (negative), so the corner plots at reactance +X1 level
                    ' with the right top corner.
                    CenterY = -CSng(X1)
                    Axis.DrawLine(Pen, CenterX * ScaleFactorX, CenterY * ScaleFactorY, PointX * ScaleFactorX, -PointY * ScaleFactorY)

                    PointX = 0
                    PointY = 0
                    ' Left side from the top left corner back to the origin.
                    Axis.DrawLine(Pen, CenterX * ScaleFactorX, CenterY * ScaleFactorY, PointX * ScaleFactorX, -PointY * ScaleFactorY)

                    CenterX = 0
                    CenterY = 0
                    If CheckBox_KN_Compensation.Checked = True Then
                        PointX = CSng(RFPE) / (1 + KN_R)
                    Else
                        PointX = CSng(RFPE)
                    End If
                    ' tan(360 - ArgDir) is minus tan(ArgDir), so the point lies below the R axis:
                    ' reach 20 and ArgDir 15 give about -5.36, drawn 5.36 below the axis.
                    PointY = PointX * Tan(PI * (360 - CSng(ArgDir)) / 180)
                    Axis.DrawLine(Pen, CenterX * ScaleFactorX, CenterY * ScaleFactorY, PointX * ScaleFactorX, -PointY * ScaleFactorY)
                    If CheckBox_KN_Compensation.Checked = True Then
                        CenterX = CSng(RFPE) / (1 + KN_R)
                    Else
                        CenterX = CSng(RFPE)
                    End If
                    CenterY = 0
                    ' Closes the shape from the directional point up to the resistive reach on the
                    ' R axis.
                    Axis.DrawLine(Pen, CenterX * ScaleFactorX, CenterY * ScaleFactorY, PointX * ScaleFactorX, -PointY * ScaleFactorY)

                ElseIf ImpedanceType = "Loop" Then

                    CenterX = CSng(RFPE)
                    CenterY = 0
                    ' Loop reach is the weighted mean (2*Z1 + Z0)/3 plus the fault resistance: R1
                    ' 1 and R0 4 give 2 + RFPE. KN compensation is not applied in this branch.
                    PointX = (2 * CSng(R1) + CSng(R0)) / 3 + CSng(RFPE)
                    PointY = (2 * CSng(X1) + CSng(X0)) / 3
                    Axis.DrawLine(Pen, CenterX * ScaleFactorX, CenterY * ScaleFactorY, PointX * ScaleFactorX, -PointY * ScaleFactorY)

                    ' Uses the loop reactance just computed for the top line instead of X1.
                    CenterX = PointY * Tan(PI * (90 - CSng(ArgNegRes)) / 180)
                    CenterY = -PointY
                    Axis.DrawLine(Pen, CenterX * ScaleFactorX, CenterY * ScaleFactorY, PointX * ScaleFactorX, -PointY * ScaleFactorY)

                    PointX = 0
                    PointY = 0
                    Axis.DrawLine(Pen, CenterX * ScaleFactorX, CenterY * ScaleFactorY, PointX * ScaleFactorX, -PointY * ScaleFactorY)

                    CenterX = 0
                    CenterY = 0
                    PointX = CSng(RFPE)
                    PointY = PointX * Tan(PI * (360 - CSng(ArgDir)) / 180)
                    Axis.DrawLine(Pen, CenterX * ScaleFactorX, CenterY * ScaleFactorY, PointX * ScaleFactorX, -PointY * ScaleFactorY)
                    CenterX = CSng(RFPE)
                    CenterY = 0
                    Axis.DrawLine(Pen, CenterX * ScaleFactorX, CenterY * ScaleFactorY, PointX * ScaleFactorX, -PointY * ScaleFactorY)

                End If

            ElseIf FaultType = "L1L2" Or FaultType = "L2L3" Or FaultType = "L3L1" Or FaultType = "L1L2L3" Then ' Phase Fault

                ' Phase faults use the same five-line shape with RFPP and R1/X1, with no KN
                ' compensation and for either impedance type.
                CenterX = CSng(RFPP)
                CenterY = 0
                PointX = CSng(R1) + CSng(RFPP)
                PointY = CSng(X1)
                Axis.DrawLine(Pen, CenterX * ScaleFactorX, CenterY * ScaleFactorY, PointX * ScaleFactorX, -PointY * ScaleFactorY)

                CenterX = CSng(X1) * Tan(PI * (90 - CSng(ArgNegRes)) / 180)
                CenterY = -CSng(X1)
                Axis.DrawLine(Pen, CenterX * ScaleFactorX, CenterY * ScaleFactorY, PointX * ScaleFactorX, -PointY * ScaleFactorY)

                PointX = 0
                PointY = 0
                Axis.DrawLine(Pen, CenterX * ScaleFactorX, CenterY * ScaleFactorY, PointX * ScaleFactorX, -PointY * ScaleFactorY)

                CenterX = 0
                CenterY = 0
                PointX = CSng(RFPP)
                PointY = PointX * Tan(PI * (360 - CSng(ArgDir)) / 180)
                Axis.DrawLine(Pen, CenterX * ScaleFactorX, CenterY * ScaleFactorY, PointX * ScaleFactorX, -PointY * ScaleFactorY)
                CenterX = CSng(RFPP)
                CenterY = 0
                Axis.DrawLine(Pen, CenterX * ScaleFactorX, CenterY * ScaleFactorY, PointX * ScaleFactorX, -PointY * ScaleFactorY)

            End If

        Catch exp As Exception : WriteToLogFile(ErrorLogFile, Me.Name & ".PlotStaticCharacteristicZones: " & exp.Message, True) : Res = exp.Message
        Finally
            Pen.Dispose()
            Brush.Dispose()
            Font.Dispose()
        End Try

        Return Res
    End Function


    ''' <summary>
    ''' Prepares and runs one DapCalc calculation and blocks until DapCalc.exe exits. The run name
    ''' is turned into a code written to DapCalc.ini together with the input file path. With
    ''' superimpose on, each run gets its own numbered input and output file, and CountSuperImpose,
    ''' shared between calls, keeps the numbering.
    ''' </summary>
    Public Function StartDapCalc(ByVal RunType As String) As Object
        Dim FileNum As Integer = FreeFile()
        Dim RunFileLocation As String = ""
        Dim Res As Object = "OK"
        Dim Res1 As Object
        Dim DapCalc As Process

        Try
            ' Line settings are required; this returns before the progress window is shown, so
            ' nothing has to be closed.
            If TextBox_Z1L_X.Text = "" Or TextBox_Z1L_X.Text = "." Then
                Res = "No Setting Data !" & vbNewLine & _
                    "Select a file in Disturbance File List first."
                Return Res
            End If

            Progress.Text = "Calculating Power System Data ..."
            Progress.Show()
            ' Later files are opened by name relative to the DapCalc directory, so it is made the
            ' working directory first.
            Res1 = frmMain.SetCWD(InstalledDir & "\DapCalc")
            If Res1 <> "OK" Then Res = Res1 : Progress.Dispose() : Return Res

            ' Run names become codes "1" to "4"; any other name is written to the ini file
            ' unchanged.
            If RunType = "Normal" Then
                RunType = "1"
            ElseIf RunType = "CheckOperation" Then
                RunType = "2"
            ElseIf RunType = "CalcFaultLocRMS" Then
                RunType = "3"
            ElseIf RunType = "CalcFaultLocDFT" Then
                RunType = "4"
            End If

            If CheckBox_Superimpose.Checked = True Then
                If My.Computer.FileSystem.DirectoryExists(InstalledDir & "\DapCalc\SuperImpose") = False Then
                    My.Computer.FileSystem.CreateDirectory(InstalledDir & "\DapCalc\SuperImpose")
                End If
                ' Each superimposed run adds one to the shared counter so earlier numbered files
                ' stay in place.
                CountSuperImpose += 1
                RunFileLocation = InstalledDir & "\DapCalc\SuperImpose\Data" & CountSuperImpose & ".dpc"
            Else
                ' A normal run resets the counter, so the next superimposed series starts again at
                ' Data1.
                CountSuperImpose = 0
                RunFileLocation = InstalledDir & "\DapCalc\" & "Data.in"
            End If

            ' The ini file holds three lines: input file path, run code and an empty line.
            FileOpen(FileNum, InstalledDir & "\DapCalc\" & "DapCalc.ini", OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)
            PrintLine(FileNum, RunFileLocation)
            PrintLine(FileNum, RunType)
            PrintLine(FileNum, "")

            Dim LoopI(0) As Integer
            LoopI(0) = FileNum
            FileClose(LoopI)

            ' Writes the calculation input to the path just named in the ini file, so both must
            ' agree.
            Res1 = WriteDapCalcInputdata(RunFileLocation, "Save")
            If Res1 <> "OK" Then Res = Res1 : Progress.Dispose() : Return Res

            DapCalc = New Process
            DapCalc = Diagnostics.Process.Start(InstalledDir & "\DapCalc\DapCalc.exe", "")
            ' Polls every 500 ms until DapCalc.exe exits; the calling thread is blocked for the
            ' whole run.
            While DapCalc.HasExited = False
                Sleep(500)
            End While

            ' Only a normal run enables the plot and superimpose options.
            If RunType = "1" Then
                CheckBox_PlotFaultImpedance.Enabled = True
                CheckBox_PlotCalculatedCharacteristic.Enabled = True
                CheckBox_PlotStaticCharacteristic.Enabled = True
                CheckBox_Superimpose.Enabled = True
            End If

            ' Copies this run's output next to its input, using the same number, and overwrites
            ' any older copy.
            If CheckBox_Superimpose.Checked = True AndAlso My.Computer.FileSystem.FileExists(InstalledDir & "\DapCalc\Data.out") Then
                My.Computer.FileSystem.CopyFile(InstalledDir & "\DapCalc\Data.out", InstalledDir & "\DapCalc\SuperImpose\Data" & CountSuperImpose & ".out", True)
            End If

        Catch exp As Exception : WriteToLogFile(ErrorLogFile, Me.Name & ".StartDapCalc: " & exp.Message, True) : Res = exp.Message
            ' The ini file may still be open if the exception came while writing it, so it is
            ' closed here.
            Dim LoopI(0) As Integer
            LoopI(0) = FileNum
            FileClose(LoopI)
            Progress.Dispose()
        End Try

        ' Reached on success and after the Catch, so the progress window is disposed on both
        ' paths.
        Progress.Dispose()
        Return Res
    End Function

End Class
