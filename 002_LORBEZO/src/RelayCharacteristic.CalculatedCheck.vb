' Builds the relay's impedance characteristic as a table of straight segments, tests each computed
' impedance point against it, and reads back an externally calculated operation result. The
' characteristic check gathers segments from ListView_Characteristic and ListView_Impedance into
' an 8-row string table, then calls CreatePartLines once per boundary to find where each point's R
' or X meets that boundary. The four comparisons per point land in a shared Operation array, whose
' column 0 is their logical AND. The RMS check runs StartDapCalc("CheckOperation"), loads the
' flags it writes to RelayOperationRMS.txt into Operation, colours them green or red in
' ListView_OperationStatusRMS, and reduces one row to SumOperationStatus.
Partial Public Class RelayCharacteristic
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns "OK" or an error message, and fills Operation(x, 0..4) for every subitem column x of
    ''' ListView_ImpedanceRMS, so Operation must allow at least that many rows and five columns.
    ''' Segment table rows: 0/1 reactive and resistive for A, 2/3 the same for B, 4/5 impedance
    ''' chains for A and B, 6/7 direction for A and B. Each entry is "R1;X1;R2;X2", the layout
    ''' CreatePartLines parses.
    ''' </summary>
    Private Function CheckAnalyzedDisturbanceCalculatedCharacteristic(ByVal Station As String, ByVal ImpedanceType As String, ByVal FaultType As String, ByRef Operation As Boolean(,)) As Object
        Dim LineArgumentAnalyzedImpedance(1) As String
        Dim LineArgumentAnalyzedImpedanceLoopTest(1) As String
        Dim ImpedanceArgument(1) As String
        Dim ArgumentArrayAnalyzedImpedance(3) As String
        Dim ArgumentArrayLineDFeeder(3) As String
        Dim ArgumentArrayAnalyzedImpedanceLoop(3) As String
        Dim ArgumentArrayAnalyzedImpedanceLoopTest(3) As String
        Dim ArgumentArrayAnalyzedImpedanceTest(3) As String
        Dim Line(7, 501) As String
        Dim LineImpedance(4, 501) As String
        Dim StartCharacteristicIndex As Short
        Dim LoopIndex As Short
        Dim ReactiveAItem As Integer
        Dim ReactiveBItem As Integer
        Dim CharacteristicItem As Integer
        Dim ImpedanceItem As Integer
        Dim ImpedanceAPoint As Integer
        Dim ImpedanceBPoint As Integer
        Dim DirectionItem As Integer
        Dim PointAX1 As Single
        Dim PointAR1 As Single
        Dim PointBX1 As Single
        Dim PointBR1 As Single
        Dim x As Integer
        Dim ErrorCode As Object = "OK"
        Dim result As Object
        Dim SCurrentPhase As Short
        Dim LineIndex As Short
        Dim ReactiveIndexA As Short
        Dim ResistiveIndexA As Short
        Dim ReactiveIndexB As Short
        Dim ResistiveIndexB As Short
        Dim ColumnCount As Short
        Dim ColumnIndex As Integer
        Dim ArgumentArray() As String
        Dim SelectedListView As System.Windows.Forms.ListView
        Dim Line1X1 As Single
        Dim Line1X2 As Single
        Dim Line1R1 As Single
        Dim Line1R2 As Single
        Dim Flag As Boolean
        Try
            ' Picks the subitem column with the coordinates: 3 for phase impedance, 4 for loop or
            ' any fault other than L1N. In the remaining case SCurrentPhase keeps its default 0,
            ' so subitem 0 (the row label) is read.
            If ImpedanceType = "Phase" Then
                SCurrentPhase = 3
            ElseIf ImpedanceType = "Loop" Or FaultType <> "L1N" Then
                SCurrentPhase = 4
            End If
            ' Only the Reactive A row whose subitem 2 reads exactly "0.0" as text seeds slot 0. If
            ' several rows match, the last one wins.
            For ReactiveAItem = 0 To ListView_Characteristic.Items.Count - 1
                If ListView_Characteristic.Items(ReactiveAItem).Text = "Reactive A" And ListView_Characteristic.Items(ReactiveAItem).SubItems(2).Text = "0.0" Then
                    LineArgumentAnalyzedImpedance = Split(ListView_Characteristic.Items.Item(ReactiveAItem).SubItems(SCurrentPhase).Text, ",")
                    ' The seed runs horizontally from R = 0 to the row's R at the row's X. For a
                    ' cell "4.5, 2.0" it stores "0;2.0;4.5;2.0".
                    Line(0, 0) = "0;" & LineArgumentAnalyzedImpedance(1).Trim & ";" & LineArgumentAnalyzedImpedance(0).Trim & ";" & LineArgumentAnalyzedImpedance(1).Trim
                End If
            Next ReactiveAItem
            ' Same seeding for Reactive B into row 2, slot 0.
            For ReactiveBItem = 0 To ListView_Characteristic.Items.Count - 1
                If ListView_Characteristic.Items(ReactiveBItem).Text = "Reactive B" And ListView_Characteristic.Items(ReactiveBItem).SubItems(2).Text = "0.0" Then
                    LineArgumentAnalyzedImpedance = Split(ListView_Characteristic.Items.Item(ReactiveBItem).SubItems(SCurrentPhase).Text, ",")
                    Line(2, 0) = "0;" & LineArgumentAnalyzedImpedance(1).Trim & ";" & LineArgumentAnalyzedImpedance(0).Trim & ";" & LineArgumentAnalyzedImpedance(1).Trim
                End If
            Next ReactiveBItem
            ' ReactiveIndexA starts at 0, so reactive segments fill from slot 1 and keep the
            ' seeded slot 0. ResistiveIndexA starts at -1, so resistive segments fill from slot 0.
            ReactiveIndexA = 0
            ResistiveIndexA = -1
            ' Consecutive non-blank rows form a polyline. Each labelled row is joined to the
            ' following row's point as one segment. A blank row ends the group and resets both
            ' counters, so a later group overwrites the same slots.
            For CharacteristicItem = 0 To ListView_Characteristic.Items.Count - 1
                If ListView_Characteristic.Items(CharacteristicItem).Text <> "" Then
                    ' The look-ahead at CharacteristicItem + 1 needs a row after any matching row.
                    ' Otherwise the exception is caught below and its message is returned.
                    If ListView_Characteristic.Items(CharacteristicItem).Text = "Reactive A" And ListView_Characteristic.Items(CharacteristicItem + 1).Text <> "" Then
                        ReactiveIndexA = ReactiveIndexA + 1
                        LineArgumentAnalyzedImpedance = Split(ListView_Characteristic.Items.Item(CharacteristicItem).SubItems(SCurrentPhase).Text, ",")
                        LineArgumentAnalyzedImpedanceLoopTest = Split(ListView_Characteristic.Items.Item(CharacteristicItem + 1).SubItems(SCurrentPhase).Text, ",")
                        Line(0, ReactiveIndexA) = LineArgumentAnalyzedImpedance(0).Trim & ";" & LineArgumentAnalyzedImpedance(1).Trim & ";" & LineArgumentAnalyzedImpedanceLoopTest(0).Trim & ";" & LineArgumentAnalyzedImpedanceLoopTest(1).Trim
                    End If
                    If ListView_Characteristic.Items(CharacteristicItem).Text = "Resistive A" And ListView_Characteristic.Items(CharacteristicItem + 1).Text <> "" Then
                        ResistiveIndexA = ResistiveIndexA + 1
                        LineArgumentAnalyzedImpedance = Split(ListView_Characteristic.Items.Item(CharacteristicItem).SubItems(SCurrentPhase).Text, ",")
                        LineArgumentAnalyzedImpedanceLoopTest = Split(ListView_Characteristic.Items.Item(CharacteristicItem + 1).SubItems(SCurrentPhase).Text, ",")
                        Line(1, ResistiveIndexA) = LineArgumentAnalyzedImpedance(0).Trim & ";" & LineArgumentAnalyzedImpedance(1).Trim & ";" & LineArgumentAnalyzedImpedanceLoopTest(0).Trim & ";" & LineArgumentAnalyzedImpedanceLoopTest(1).Trim
                    End If

                    If ListView_Characteristic.Items(CharacteristicItem).Text = "Reactive B" And ListView_Characteristic.Items(CharacteristicItem + 1).Text <> "" Then
                        ' Reactive B shares the ReactiveIndexA counter with Reactive A but writes
                        ' to row 2. Resistive B below shares ResistiveIndexA but writes to row 3.
                        ReactiveIndexA = ReactiveIndexA + 1
                        LineArgumentAnalyzedImpedance = Split(ListView_Characteristic.Items.Item(CharacteristicItem).SubItems(SCurrentPhase).Text, ",")
                        LineArgumentAnalyzedImpedanceLoopTest = Split(ListView_Characteristic.Items.Item(CharacteristicItem + 1).SubItems(SCurrentPhase).Text, ",")
                        Line(2, ReactiveIndexA) = LineArgumentAnalyzedImpedance(0).Trim & ";" & LineArgumentAnalyzedImpedance(1).Trim & ";" & LineArgumentAnalyzedImpedanceLoopTest(0).Trim & ";" & LineArgumentAnalyzedImpedanceLoopTest(1).Trim
                    End If
                    If ListView_Characteristic.Items(CharacteristicItem).Text = "Resistive B" And ListView_Characteristic.Items(CharacteristicItem + 1).Text <> "" Then
                        ResistiveIndexA = ResistiveIndexA + 1
                        LineArgumentAnalyzedImpedance = Split(ListView_Characteristic.Items.Item(CharacteristicItem).SubItems(SCurrentPhase).Text, ",")
                        LineArgumentAnalyzedImpedanceLoopTest = Split(ListView_Characteristic.Items.Item(CharacteristicItem + 1).SubItems(SCurrentPhase).Text, ",")
                        Line(3, ResistiveIndexA) = LineArgumentAnalyzedImpedance(0).Trim & ";" & LineArgumentAnalyzedImpedance(1).Trim & ";" & LineArgumentAnalyzedImpedanceLoopTest(0).Trim & ";" & LineArgumentAnalyzedImpedanceLoopTest(1).Trim
                    End If
                Else
                    ' Resets to the same start values as before the loop, keeping slot 0 of the
                    ' reactive rows for the seed.
                    ReactiveIndexA = 0
                    ResistiveIndexA = -1
                End If
            Next
            ' Points, not segments, are gathered here. A rows go to LineImpedance row 0 and B rows
            ' to row 1, each as "R;X", starting at index 0.
            ReactiveIndexB = -1
            ResistiveIndexB = -1
            For ImpedanceItem = 0 To ListView_Impedance.Items.Count - 1
                ' Unlike the "0.0" text test above, subitem 2 is compared numerically through CDbl
                ' here, which parses with the current culture.
                If ListView_Impedance.Items(ImpedanceItem).Text = "A" And CDbl(ListView_Impedance.Items(ImpedanceItem).SubItems(2).Text) = 0.0 Then
                    ReactiveIndexB = ReactiveIndexB + 1
                    ImpedanceArgument = Split(ListView_Impedance.Items.Item(ImpedanceItem).SubItems(SCurrentPhase).Text, ",")
                    LineImpedance(0, ReactiveIndexB) = ImpedanceArgument(0).Trim & ";" & ImpedanceArgument(1).Trim
                End If
                If ListView_Impedance.Items(ImpedanceItem).Text = "B" And CDbl(ListView_Impedance.Items(ImpedanceItem).SubItems(2).Text) = 0.0 Then
                    ResistiveIndexB = ResistiveIndexB + 1

                    ImpedanceArgument = Split(ListView_Impedance.Items.Item(ImpedanceItem).SubItems(SCurrentPhase).Text, ",")
                    LineImpedance(1, ResistiveIndexB) = ImpedanceArgument(0).Trim & ";" & ImpedanceArgument(1).Trim
                End If
            Next
            ' Joins each point to the next into "R1;X1;R2;X2" segments in row 4. The chain stops
            ' at the first point with no successor, so n points give n − 1 segments.
            For ImpedanceAPoint = 0 To LineImpedance.Length - 1
                If LineImpedance(0, ImpedanceAPoint + 1) = Nothing Then
                    Exit For
                Else
                    Line(4, ImpedanceAPoint) = LineImpedance(0, ImpedanceAPoint) & ";" & LineImpedance(0, ImpedanceAPoint + 1)
                End If
            Next
            ' Same chaining for the B points into row 5.
            For ImpedanceBPoint = 0 To LineImpedance.Length - 1
                If LineImpedance(1, ImpedanceBPoint + 1) = Nothing Then
                    Exit For
                Else
                    Line(5, ImpedanceBPoint) = LineImpedance(1, ImpedanceBPoint) & ";" & LineImpedance(1, ImpedanceBPoint + 1)
                End If
            Next
            ' Direction segments use the same pairing of consecutive rows, starting at slot 0. A
            ' blank row restarts the count.
            ResistiveIndexA = -1
            For DirectionItem = 0 To ListView_Characteristic.Items.Count - 1
                If ListView_Characteristic.Items(DirectionItem).Text <> "" Then
                    If ListView_Characteristic.Items(DirectionItem).Text = "Direction A" And ListView_Characteristic.Items(DirectionItem + 1).Text <> "" Then
                        ResistiveIndexA = ResistiveIndexA + 1
                        LineArgumentAnalyzedImpedance = Split(ListView_Characteristic.Items.Item(DirectionItem).SubItems(SCurrentPhase).Text, ",")
                        LineArgumentAnalyzedImpedanceLoopTest = Split(ListView_Characteristic.Items.Item(DirectionItem + 1).SubItems(SCurrentPhase).Text, ",")
                        Line(6, ResistiveIndexA) = LineArgumentAnalyzedImpedance(0).Trim & ";" & LineArgumentAnalyzedImpedance(1).Trim & ";" & LineArgumentAnalyzedImpedanceLoopTest(0).Trim & ";" & LineArgumentAnalyzedImpedanceLoopTest(1).Trim
                    End If
                    If ListView_Characteristic.Items(DirectionItem).Text = "Direction B" And ListView_Characteristic.Items(DirectionItem + 1).Text <> "" Then
                        ResistiveIndexA = ResistiveIndexA + 1
                        LineArgumentAnalyzedImpedance = Split(ListView_Characteristic.Items.Item(DirectionItem).SubItems(SCurrentPhase).Text, ",")
                        LineArgumentAnalyzedImpedanceLoopTest = Split(ListView_Characteristic.Items.Item(DirectionItem + 1).SubItems(SCurrentPhase).Text, ",")
                        Line(7, ResistiveIndexA) = LineArgumentAnalyzedImpedance(0).Trim & ";" & LineArgumentAnalyzedImpedance(1).Trim & ";" & LineArgumentAnalyzedImpedanceLoopTest(0).Trim & ";" & LineArgumentAnalyzedImpedanceLoopTest(1).Trim
                    End If
                Else
                    ResistiveIndexA = -1
                End If
            Next
            ' The outer loop runs twice. On pass 1 the counts stay 0, so nothing is evaluated.
            ' Only pass 2 binds ListView_ImpedanceRMS and runs the checks.
            ColumnCount = 0
            LineIndex = 0
            LoopIndex = 2
            SelectedListView = Nothing
            For ResistiveIndexA = 1 To LoopIndex
                If LoopIndex = 2 Then
                    If ResistiveIndexA <> 1 Then
                        If ResistiveIndexA = 2 Then
                            ColumnCount = CShort(ListView_ImpedanceRMS.Items.Count)
                            ' The subitem count of item 0 sets how many columns x are read from
                            ' every item. x starts at 1 because subitem 0 is the label.
                            LineIndex = CShort(ListView_ImpedanceRMS.Items(0).SubItems.Count)
                            SelectedListView = ListView_ImpedanceRMS
                        End If
                    End If
                End If
                For x = 1 To LineIndex - 1
                    ' Operation is indexed by x only, so for each column x the flags left after
                    ' the loop are those of the last item.
                    For ColumnIndex = 0 To ColumnCount - 1
                        PointAR1 = 0.0!
                        PointAX1 = 0.0!

                        PointBR1 = 0.0!
                        PointBX1 = 0.0!

                        Line1R1 = 0.0!
                        Line1R2 = 0.0!
                        Line1X1 = 0.0!
                        Line1X2 = 0.0!

                        ArgumentArray = New String(1) {}

                        SelectedListView.Items(ColumnIndex).UseItemStyleForSubItems = False
                        ' Each cell holds "R, X". Element 0 is the resistance ZR and element 1 the
                        ' reactance ZX.
                        ArgumentArrayAnalyzedImpedanceLoop = Split(SelectedListView.Items(ColumnIndex).SubItems(x).Text, ",")
                        ' Converts decimal points to commas so that CSng parses them under a
                        ' comma-decimal culture.
                        If digitSeparator = "," Then
                            ArgumentArrayAnalyzedImpedanceLoop(0) = Replace(ArgumentArrayAnalyzedImpedanceLoop(0), ".", ",")
                            ArgumentArrayAnalyzedImpedanceLoop(1) = Replace(ArgumentArrayAnalyzedImpedanceLoop(1), ".", ",")
                            ArgumentArray(0) = Replace(ArgumentArray(0), ".", ",")
                            ArgumentArray(1) = Replace(ArgumentArray(1), ".", ",")
                        End If
                        ' For each test, Station selects the segment row: A uses rows 0, 6, 1, 4
                        ' and B uses rows 2, 7, 3, 5. Any other Station keeps the previous index.
                        If Station = "A" Then
                            StartCharacteristicIndex = 0
                        ElseIf Station = "B" Then
                            StartCharacteristicIndex = 2
                        End If

                        ' Reactive boundary: Line1R1 receives the R where the boundary reaches the
                        ' point's X, and Line1R2 the boundary's X at the point's R.
                        result = Me.CreatePartLines(Station, StartCharacteristicIndex, Line, ArgumentArrayAnalyzedImpedanceLoop, "Distance", Line1R1, Line1R2, Flag)
                        If result <> "OK" Then
                            ErrorCode = result
                            Return ErrorCode
                        End If


                        If Station = "A" Then
                            StartCharacteristicIndex = 6
                        ElseIf Station = "B" Then
                            StartCharacteristicIndex = 7
                        End If
                        ' Direction boundary: Line1X1 receives its R at the point's X, and Line1X2
                        ' its X at the point's R.
                        result = Me.CreatePartLines(Station, StartCharacteristicIndex, Line, ArgumentArrayAnalyzedImpedanceLoop, "Distance", Line1X1, Line1X2, Flag)
                        If result <> "OK" Then
                            ErrorCode = result
                            Return ErrorCode
                        End If

                        If Station = "A" Then
                            StartCharacteristicIndex = 1
                        ElseIf Station = "B" Then
                            StartCharacteristicIndex = 3
                        End If
                        ' Resistive blinder: PointAX1 receives the blinder's R at the point's X,
                        ' and Flag reports whether any segment spans that X.
                        result = Me.CreatePartLines(Station, StartCharacteristicIndex, Line, ArgumentArrayAnalyzedImpedanceLoop, "Blinder", PointAX1, PointAR1, Flag)
                        If result <> "OK" Then
                            ErrorCode = result
                            Return ErrorCode
                        End If


                        ' When no blinder segment spans the point's X, the R limit falls back to
                        ' the R found on the reactive line (A) or the direction line (B).
                        If Flag = False And Station = "A" Then
                            PointAX1 = Line1R1

                        ElseIf Flag = False And Station = "B" Then
                            PointAX1 = Line1X1
                        End If

                        If Station = "A" Then
                            StartCharacteristicIndex = 4
                        ElseIf Station = "B" Then
                            StartCharacteristicIndex = 5
                        End If
                        ' The impedance chain gives PointBX1, its R at the point's X. This is the
                        ' left limit tested below.
                        result = Me.CreatePartLines(Station, StartCharacteristicIndex, Line, ArgumentArrayAnalyzedImpedanceLoop, "Blinder", PointBX1, PointBR1, Flag)
                        If result <> "OK" Then
                            ErrorCode = result
                            Return ErrorCode
                        End If

                        ' Test 1: the point lies below the reactive line at its R. For example, ZX
                        ' = 3 against Line1R2 = 5 sets True.
                        If CSng(ArgumentArrayAnalyzedImpedanceLoop(1)) < Line1R2 Then
                            Operation(x, 1) = True
                        Else
                            Operation(x, 1) = False
                        End If

                        ' Test 2: the point lies left of the resistive limit at its X.
                        If CSng(ArgumentArrayAnalyzedImpedanceLoop(0)) < PointAX1 Then
                            Operation(x, 2) = True
                        Else
                            Operation(x, 2) = False
                        End If

                        ' Test 3: the point lies above the direction line at its R.
                        If CSng(ArgumentArrayAnalyzedImpedanceLoop(1)) > Line1X2 Then
                            Operation(x, 3) = True
                        Else
                            Operation(x, 3) = False
                        End If

                        ' Test 4: the point lies right of the impedance chain at its X.
                        If CSng(ArgumentArrayAnalyzedImpedanceLoop(0)) > PointBX1 Then
                            Operation(x, 4) = True
                        Else
                            Operation(x, 4) = False
                        End If

                        ' Column 0 is True only when the point is inside all four boundaries.
                        If Operation(x, 1) = True And Operation(x, 2) = True And Operation(x, 3) = True And Operation(x, 4) = True Then
                            Operation(x, 0) = True
                        Else
                            Operation(x, 0) = False
                        End If
                    Next
                Next
            Next
        Catch ex As Exception

            ' Any parse or index failure is logged and its message becomes the return value. Flags
            ' already written stay in Operation.
            WriteToLogFile(ErrorLogFile, Me.Name & ".CheckAnalyzedDisturbanceCalculatedCharacteristic: " & ex.Message, True)
            ErrorCode = ex.Message
        End Try
        Return ErrorCode
    End Function
    ''' <summary>
    ''' Scans row LineIndex of the segment table for the point (ZR, ZX). R returns the segment's R
    ''' where it reaches ZX, and X returns its X at ZR. When several segments qualify, the last one
    ''' wins. Found is set only by X matches for "Distance" and only by R matches for "Blinder".
    ''' </summary>
    Private Function CreatePartLines(ByVal Station As String, ByVal LineIndex As Short, ByVal Line(,) As String, ByVal ArgumentArrayAnalyzedImpedance() As String, ByVal CharacteristicType As String, ByRef R As Single, ByRef X As Single, ByRef Found As Boolean) As Object
        Dim ArgumentArray(3) As String
        Dim PointIndex As Integer
        Dim X1 As Single
        Dim X2 As Single
        Dim R1 As Single
        Dim R2 As Single
        Dim ZR As Single
        Dim ZX As Single
        Dim X_At_R As Single
        Dim LineSlope As Single
        Dim LineStart As Single

        Dim ErrorCode As Object = "OK"
        Try
            ' Outputs are cleared first, so a point no segment spans yields 0 for R, or for X
            ' outside the Distance fallback.
            R = 0.0!
            X = 0.0!
            Found = False

            ' The array is passed by reference value, so this replacement also changes the
            ' caller's ArgumentArrayAnalyzedImpedanceLoop.
            If digitSeparator = "," Then
                ArgumentArrayAnalyzedImpedance(0) = Replace(ArgumentArrayAnalyzedImpedance(0), ".", ",")
                ArgumentArrayAnalyzedImpedance(1) = Replace(ArgumentArrayAnalyzedImpedance(1), ".", ",")
            End If

            ZR = CSng(ArgumentArrayAnalyzedImpedance(0))
            ZX = CSng(ArgumentArrayAnalyzedImpedance(1))

            ' An empty slot marks the end of the row. Slots filled in order from 0 make the scan
            ' stop at the last segment.
            For PointIndex = 0 To 500
                ArgumentArray = Split(Line(LineIndex, PointIndex), ";")
                If ArgumentArray(0) = Nothing Then
                    ' A Distance boundary that no segment spans at ZR takes the first segment's
                    ' X1. For A and B rows 0 and 2, that is the horizontal seed level.
                    If Not Found And CharacteristicType = "Distance" Then
                        X = LineStart
                        Found = True
                    End If
                    Exit For
                End If
                If digitSeparator = "," Then
                    ArgumentArray(0) = Replace(ArgumentArray(0), ".", ",")
                    ArgumentArray(1) = Replace(ArgumentArray(1), ".", ",")
                    ArgumentArray(2) = Replace(ArgumentArray(2), ".", ",")
                    ArgumentArray(3) = Replace(ArgumentArray(3), ".", ",")
                End If
                ' Fields follow the "R1;X1;R2;X2" order set when the table was built.
                R1 = CSng(ArgumentArray(0))
                X1 = CSng(ArgumentArray(1))
                R2 = CSng(ArgumentArray(2))
                X2 = CSng(ArgumentArray(3))

                If PointIndex = 0 Then
                    LineStart = X1
                End If

                ' Vertical segments get slope 100 instead of dividing by zero. For 3;10;3;0 the
                ' intercept is 10 − 300 = −290, and ZX = 5 gives R = 295/100 = 2.95, close to the
                ' true 3.
                If R1 - R2 <> 0 Then
                    LineSlope = (X1 - X2) / (R1 - R2)

                Else
                    LineSlope = 100.0!
                End If
                ' X_At_R is the X-axis intercept of the segment's line, X = slope·R + intercept.
                ' For 2;10;4;0 the slope is −5 and the intercept 20.
                X_At_R = X1 - LineSlope * R1
                ' The R test assumes R1 ≤ R2. With 2;10;4;0 and ZR = 3, X = −15 + 20 = 5.
                If ZR >= R1 And ZR <= R2 Then
                    X = LineSlope * ZR + X_At_R
                    If CharacteristicType = "Distance" Then
                        Found = True
                    End If
                End If

                ' The X test assumes X1 ≥ X2, so segments must run downward. With 2;10;4;0 and ZX
                ' = 5, R = (5 − 20)/−5 = 3. A horizontal segment gives slope 0 here.
                If ZX <= X1 And ZX >= X2 Then
                    R = (ZX - X_At_R) / LineSlope
                    If CharacteristicType = "Blinder" Then
                        Found = True
                    End If

                End If
            Next
        Catch ex As Exception
            ' Returns the exception message, leaving R, X and Found as far as the scan had set
            ' them.
            WriteToLogFile(ErrorLogFile, Me.Name & ".CreatePartLines: " & ex.Message, True)
            ErrorCode = ex.Message
        End Try
        Return ErrorCode
    End Function

    ''' <summary>
    ''' Returns "OK" or an error message. SumOperationStatus tells whether all four flags of row
    ''' LoopIndex are True. Operation must allow indices up to (6, 4).
    ''' </summary>
    Private Function CheckAnalyzedDisturbanceVoltageCurrentRMS(ByVal LoopIndex As Short, ByRef Operation As Boolean(,), ByRef SumOperationStatus As Boolean) As Object
        Dim FileNumber As Integer = FreeFile()
        Dim PartLine As String
        Dim FileName As String = InstalledDir & "\DapCalc\RelayOperationRMS.txt"
        Dim ElementsArray(60) As String
        Dim Index As Short = 0
        Dim FileIndex As Short = -1
        Dim OperationTest As Object
        Dim Zones(4) As String
        Dim ZoneIndex As Integer
        Dim ColumnIndex As Integer
        Dim RowIndex As Integer
        Dim Operation1Index As Integer
        Dim LineIndex As Integer
        Dim ErrorCode As Object = "OK"
        Try
            ListView_OperationStatusRMS.Items.Clear()
            ' StartDapCalc is expected to write the result file read below. A non-OK result is
            ' returned before the file is opened.
            OperationTest = Me.StartDapCalc("CheckOperation")
            If OperationTest <> "OK" Then
                ErrorCode = OperationTest
                Return ErrorCode
            End If
            FileOpen(FileNumber, FileName, OpenMode.Input)
            ' Every line is parsed, but each one overwrites the same flags, so the last line's
            ' values remain.
            Do While Not EOF(FileNumber)
                PartLine = LineInput(FileNumber)
                ElementsArray = Split(PartLine, ",")
                For ZoneIndex = 0 To 5
                    For ColumnIndex = 1 To 4
                        ' Maps zone z (0..5) and column c (1..4) to field 4z − 1 + c, covering
                        ' fields 0..23. For example, z = 2 and c = 3 read field 10 into
                        ' Operation(3, 3). A line with fewer than 24 fields throws.
                        Index = 4 * ZoneIndex - 1 + ColumnIndex
                        Operation(ZoneIndex + 1, ColumnIndex) = CBool(ElementsArray(Index))
                    Next
                Next
            Loop

            FileClose(FileNumber)
            ' Zones(0) stays unused, so the labels line up with flag columns 1 to 4.
            Zones(1) = "L"
            Zones(2) = "B"
            Zones(3) = "D"
            Zones(4) = "N"
            ' Displays one row per flag column and one subitem per zone, 1 to 6. Subitem 0 is the
            ' " " item text, so subitem index Operation1Index matches the zone.
            For RowIndex = 1 To 4
                Dim listItem As ListViewItem = ListView_OperationStatusRMS.Items.Add(" ")
                ' Turning off item styling lets each subitem keep its own colour and font.
                listItem.UseItemStyleForSubItems = False
                For Operation1Index = 1 To 6
                    If Operation(Operation1Index, RowIndex) = True Then
                        listItem.SubItems.Add(Zones(RowIndex))
                        listItem.SubItems(Operation1Index).ForeColor = System.Drawing.Color.Green
                    Else
                        listItem.SubItems.Add(Zones(RowIndex))
                        listItem.SubItems(Operation1Index).ForeColor = System.Drawing.Color.Red
                    End If
                    listItem.SubItems(Operation1Index).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
                Next
            Next
            ' Starts True and returns on the first False among columns 1 to 4 of row LoopIndex.
            ' Column 0 is not consulted.
            SumOperationStatus = True

            For LineIndex = 1 To 4
                If Operation(LoopIndex, LineIndex) = False Then
                    SumOperationStatus = False
                    Return ErrorCode
                End If
            Next

        Catch ex As Exception
            ' The file is also closed here, because the normal close is skipped when reading
            ' throws.
            WriteToLogFile(ErrorLogFile, Me.Name & ".CheckAnalyzedDisturbanceVoltageCurrentRMS: " & ex.Message, True)
            ErrorCode = ex.Message
            FileClose(FileNumber)
        End Try
        Return ErrorCode
    End Function

End Class
