' Stand-in for DapCalc.exe, the outside power-system calculator that LORBEZO's distance-protection
' window starts (RelayCharacteristic.StartDapCalc), which can't be had here. Installed by
' stubs/install.d/60-dapcalc.sh as InstalledDir\DapCalc\DapCalc.exe.
'
' It runs in the working folder the window sets (InstalledDir\DapCalc), reads DapCalc.ini there
' (line 1: the input file the window wrote with WriteDapCalcInputdata, line 2: the run code) and
' writes its results into that folder. Everything is computed from the input file in a plain way:
' a line between two sources (EA, EB, S; Z1A/Z0A, Z1L/Z0L, Z1B/Z0B) with a fault of type FTYP at
' LF % of the line (LF= max min step; below 0 behind A, above 100 beyond B) through RF ohm
' (RF= max step), solved with symmetrical components (parallel and external lines are not modelled).
' Voltages in kV, currents in kA, impedances in ohm; "x, y" cells are the real and imaginary parts.
'
' Run code 1 (Normal), 3 and 4 (fault location RMS/DFT) write Data.out, tab-separated sections:
'   [Impedance]       Relay (A|B), LF, RF, diagram 1 "R, X", diagram 2 "R, X", a row per fault
'   [VoltageCurrent]  Relay, LF, RF, UL1, UL2, UL3, IL1, IL2, IL3, IN ("re, im"), a row per fault
'   [Load]            EA, EB, load angle (deg), UA, UB, S, P, Q, IL, ZLA, ZLB (p.u. of |Z1L|)
' Relay A's rows come first, then B's; in each, LF runs from max down to min and RF from 0 up.
' Diagram 1/2 are the window's: earth faults U/(I+KN*IN) and U/I of the faulted phase, other
' faults the loops L1L2 and L2L3; relay B measures towards A.
' Run code 1 also writes DapCalcImp.plt (for diagrams 1, 2 at A and 1, 2 at B: all R values, then
' all X values, a line per LF with a value per RF) and DapCalcChar.plt (the quadrilateral of the
' zone in "Zone=" built from R1, X1, R0, X0, RN/RP, ARGD, ARGN: first line the counts of blinder
' points and of reactance/direction points, then for reactance A, blinder A, direction A and the
' same for B: the LF values, the RF values, the diagram 1 "R,X" pairs, the diagram 2 pairs).
' Run code 2 (check of operation) takes the fault points in the order above, relay A, loop PHS,
' and writes a line per point to RelayOperationRMS.txt: for zones 1-5 and the phase selection (6)
' four flags, L (reactance), B (blinder), D (direction) and N (ARGN boundary), True where the loop
' impedance lies on the inner side. RelayOperationDFT.txt holds a line per DFT sample (0 to 95,
' the window's sample numbers) of the last fault point, the one the window reads from the RMS
' file: the one-cycle DFT (20 samples a cycle) of the voltages and currents that go from the load
' state of [Load] into that fault at sample 0, so the first cycle moves from the load impedance
' to the fault's; its flags as above, after "DFT".
Module DapCalc

    ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    ReadOnly Alpha As Complex = Complex.FromPolarCoordinates(1, 2 * Math.PI / 3)
    ' key of the input file (text before "=") -> the blank-separated values after it
    ReadOnly Values As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase)
    Dim Z1A, Z0A, Z1L, Z0L, Z1B, Z0B, KN, SourceA, SourceB, ILoad As Complex
    Dim FaultPhase As Integer, FaultKind As String

    Function Main() As Integer
        Try
            Dim Ini = File.ReadAllLines("DapCalc.ini")
            ReadInput(WinPath(Ini(0).Trim))
            Dim RunCode = Ini(1).Trim
            Select Case RunCode
                Case "1"
                    WriteDataOut()
                    WriteImpedancePlt()
                    WriteCharacteristicPlt()
                Case "2"
                    WriteOperation()
                Case "3", "4"
                    WriteDataOut()
                Case Else
                    Console.Error.WriteLine("DapCalc: unknown run code " & RunCode)
                    Return 1
            End Select
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine("DapCalc: " & ex.Message)
            Return 1
        End Try
    End Function

    Function WinPath(ByVal Name As String) As String
        If Path.DirectorySeparatorChar = "/"c Then Return Name.Replace("\"c, "/"c)
        Return Name
    End Function

    Sub ReadInput(ByVal FileName As String)
        For Each Line In File.ReadAllLines(FileName)
            Dim i = Line.IndexOf("="c)
            If i <= 0 Then Continue For
            Dim Key = Line.Substring(0, i).Trim
            If Not Values.ContainsKey(Key) Then Values(Key) = Line.Substring(i + 1).Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
        Next
        Z1A = Cplx("Z1A") : Z0A = Cplx("Z0A") : Z1L = Cplx("Z1L") : Z0L = Cplx("Z0L") : Z1B = Cplx("Z1B") : Z0B = Cplx("Z0B")
        KN = Divide(Z0L - Z1L, 3 * Z1L)
        ' Load flow: EA leads EB by the angle that carries S over the whole impedance.
        Dim EA = Num("EABS", 0), EB = Num("EABS", 1), S = Num("EABS", 2)
        Dim SinDelta = If(EA * EB = 0, 0, Math.Min(1, S * (Z1A + Z1L + Z1B).Magnitude / (EA * EB)))
        SourceA = EA / Math.Sqrt(3)
        SourceB = Complex.FromPolarCoordinates(EB / Math.Sqrt(3), -Math.Asin(SinDelta))
        ILoad = Divide(SourceA - SourceB, Z1A + Z1L + Z1B)
        ' FTYP names phases R, S, T; the fault is solved with FaultPhase as its reference phase.
        Dim Types = New String() {"RN", "SN", "TN", "ST", "TR", "RS", "STN", "TRN", "RSN", "RST"}
        Dim i2 = Array.IndexOf(Types, Text("FTYP", 0).ToUpperInvariant)
        If i2 < 0 Then i2 = 0
        FaultPhase = i2 Mod 3
        FaultKind = New String() {"E", "P", "PE", "3"}(i2 \ 3)
    End Sub

    Function Text(ByVal Key As String, ByVal Index As Integer) As String
        Dim v As String() = Nothing
        If Values.TryGetValue(Key, v) AndAlso Index < v.Length Then Return v(Index)
        Return ""
    End Function

    Function Num(ByVal Key As String, ByVal Index As Integer) As Double
        Dim d As Double
        Double.TryParse(Text(Key, Index), NumberStyles.Float, Inv, d)
        Return d
    End Function

    Function Cplx(ByVal Key As String) As Complex
        Return New Complex(Num(Key, 0), Num(Key, 1))
    End Function

    Function Divide(ByVal a As Complex, ByVal b As Complex) As Complex
        If b = Complex.Zero Then Return Complex.Zero
        Return a / b
    End Function

    Function F(ByVal x As Double) As String
        Return x.ToString("0.000", Inv)
    End Function

    Function Pair(ByVal z As Complex) As String
        Return F(z.Real) & ", " & F(z.Imaginary)
    End Function

    ' ---- the fault grid ----

    Function Locations() As List(Of Double)
        Dim LFMax = Num("LF", 0), LFMin = Num("LF", 1), LFStep = Num("LF", 2)
        Dim List As New List(Of Double)
        For ik As Double = 0 To (LFMax - LFMin) / LFStep
            List.Add(LFMax - ik * LFStep)
        Next
        Return List
    End Function

    Function Resistances() As List(Of Double)
        Dim RFMax = Num("RF", 0), RFStep = Num("RF", 1)
        Dim List As New List(Of Double)
        For pr As Integer = 0 To RFMax / RFStep
            List.Add(pr * RFStep)
        Next
        Return List
    End Function

    ''' <summary>Phase voltages and currents a relay measures; currents flow from its bus into the line.</summary>
    Class Measure
        Public U(2) As Complex
        Public I(2) As Complex
        Function Residual() As Complex
            Return I(0) + I(1) + I(2)
        End Function
    End Class

    ''' <summary>The fault at LF % through RF ohm: (0) what relay A measures, (1) relay B.</summary>
    Function Fault(ByVal LF As Double, ByVal RF As Double) As Measure()
        Dim m = LF / 100
        Dim ZA1 = Z1A + m * Z1L, ZB1 = Z1B + (1 - m) * Z1L, ZA0 = Z0A + m * Z0L, ZB0 = Z0B + (1 - m) * Z0L
        Dim Z1 = Divide(ZA1 * ZB1, ZA1 + ZB1), Z0 = Divide(ZA0 * ZB0, ZA0 + ZB0)
        ' positive-sequence quantities seen from the reference phase
        Dim Turn = Complex.Pow(Alpha, -FaultPhase)
        Dim SourceAR = SourceA * Turn, SourceBR = SourceB * Turn, ILR = ILoad * Turn
        Dim Vf = SourceAR - ILR * ZA1
        Dim I1, I2, I0 As Complex
        Select Case FaultKind
            Case "E"
                I1 = Divide(Vf, 2 * Z1 + Z0 + 3 * RF) : I2 = I1 : I0 = I1
            Case "P"
                I1 = Divide(Vf, 2 * Z1 + RF) : I2 = -I1
            Case "PE"
                Dim Zg = Z0 + 3 * RF
                I1 = Divide(Vf, Z1 + Divide(Z1 * Zg, Z1 + Zg))
                I2 = -I1 * Divide(Zg, Z1 + Zg)
                I0 = -I1 * Divide(Z1, Z1 + Zg)
            Case Else
                I1 = Divide(Vf, Z1 + RF)
        End Select
        Dim kA1 = Divide(ZB1, ZA1 + ZB1), kA0 = Divide(ZB0, ZA0 + ZB0)
        Dim A = Phases(SourceAR - Z1A * (ILR + I1 * kA1), -Z1A * I2 * kA1, -Z0A * I0 * kA0, ILR + I1 * kA1, I2 * kA1, I0 * kA0)
        Dim B = Phases(SourceBR - Z1B * (-ILR + I1 * (1 - kA1)), -Z1B * I2 * (1 - kA1), -Z0B * I0 * (1 - kA0), -ILR + I1 * (1 - kA1), I2 * (1 - kA1), I0 * (1 - kA0))
        Return New Measure() {A, B}
    End Function

    ''' <summary>Phase values from sequence values of the reference phase.</summary>
    Function Phases(ByVal U1 As Complex, ByVal U2 As Complex, ByVal U0 As Complex, ByVal I1 As Complex, ByVal I2 As Complex, ByVal I0 As Complex) As Measure
        Dim M As New Measure
        For k = 0 To 2
            Dim p = (FaultPhase + k) Mod 3
            Dim a1 = Complex.Pow(Alpha, -k), a2 = Complex.Pow(Alpha, k)
            M.U(p) = U0 + a1 * U1 + a2 * U2
            M.I(p) = I0 + a1 * I1 + a2 * I2
        Next
        Return M
    End Function

    ''' <summary>Loop impedance: 1-3 the earth loops L1N-L3N (U/(I+KN*IN)), 4-6 L1L2, L2L3, L3L1.</summary>
    Function LoopImpedance(ByVal M As Measure, ByVal LoopNo As Integer) As Complex
        If LoopNo >= 1 And LoopNo <= 3 Then Return Divide(M.U(LoopNo - 1), M.I(LoopNo - 1) + KN * M.Residual)
        Dim i = (LoopNo - 4 + 3) Mod 3, j = (i + 1) Mod 3
        Return Divide(M.U(i) - M.U(j), M.I(i) - M.I(j))
    End Function

    Function Diagram(ByVal M As Measure, ByVal Number As Integer) As Complex
        If FaultKind = "E" Then
            If Number = 1 Then Return LoopImpedance(M, FaultPhase + 1)
            Return Divide(M.U(FaultPhase), M.I(FaultPhase))
        End If
        Return LoopImpedance(M, If(Number = 1, 4, 5))
    End Function

    ' ---- run code 1, 3, 4 ----

    Sub WriteDataOut()
        Dim LFs = Locations(), RFs = Resistances()
        Dim Imp As New List(Of String), VC As New List(Of String)
        For Relay = 0 To 1
            For Each LF In LFs
                For Each RF In RFs
                    Dim M = Fault(LF, RF)(Relay)
                    Dim Head = If(Relay = 0, "A", "B") & vbTab & LF.ToString("0.###", Inv) & vbTab & RF.ToString("0.###", Inv)
                    Imp.Add(Head & vbTab & Pair(Diagram(M, 1)) & vbTab & Pair(Diagram(M, 2)))
                    VC.Add(Head & vbTab & String.Join(vbTab, Array.ConvertAll(New Complex() {M.U(0), M.U(1), M.U(2), M.I(0), M.I(1), M.I(2), M.Residual}, AddressOf Pair)))
                Next
            Next
        Next
        Dim UA = SourceA - Z1A * ILoad, UB = SourceB + Z1B * ILoad
        Dim SA = 3 * UA * Complex.Conjugate(ILoad)
        Dim Load = String.Join(vbTab, F(Num("EABS", 0)), F(Num("EABS", 1)), F(-SourceB.Phase * 180 / Math.PI), Pair(UA), Pair(UB),
                               F(SA.Magnitude), F(SA.Real), F(SA.Imaginary), Pair(ILoad),
                               Pair(Divide(UA, ILoad) / Z1L.Magnitude), Pair(Divide(UB, -ILoad) / Z1L.Magnitude))
        Using w As New StreamWriter("Data.out")
            w.WriteLine("[Impedance]")
            For Each l In Imp : w.WriteLine(l) : Next
            w.WriteLine("[VoltageCurrent]")
            For Each l In VC : w.WriteLine(l) : Next
            w.WriteLine("[Load]")
            w.WriteLine(Load)
        End Using
    End Sub

    Sub WriteImpedancePlt()
        Dim LFs = Locations(), RFs = Resistances()
        Using w As New StreamWriter("DapCalcImp.plt")
            For Diag = 0 To 3
                For Part = 0 To 1
                    For Each LF In LFs
                        Dim Row As New List(Of String)
                        For Each RF In RFs
                            Dim z = Diagram(Fault(LF, RF)(Diag \ 2), Diag Mod 2 + 1)
                            Row.Add(F(If(Part = 0, z.Real, z.Imaginary)))
                        Next
                        w.WriteLine(String.Join(",", Row))
                    Next
                Next
            Next
        End Using
    End Sub

    ' ---- the zone quadrilateral ----

    Function Zone() As Integer
        Dim z As Integer
        If Integer.TryParse(Text("Zone", 0), z) AndAlso z >= 1 AndAlso z <= 6 Then Return z
        Return 1
    End Function

    ''' <summary>Corners (RF,0), (R1+RF,X1), (X1 tan(90-ARGN),X1), (0,0), (RF,-RF tan ARGD); Loop: reach (2Z1+Z0)/3.</summary>
    Function Corners(ByVal ZoneNo As Integer, ByVal Earth As Boolean, ByVal LoopReach As Boolean) As Complex()
        Dim c = ZoneNo - 1
        Dim R1 = Num("R1", c), X1 = Num("X1", c)
        Dim RF = If(Earth, Num("RN", c), Num("RP", c))
        If LoopReach Then
            R1 = (2 * R1 + Num("R0", c)) / 3 : X1 = (2 * X1 + Num("X0", c)) / 3
        ElseIf Earth Then
            RF /= 1 + KN.Real
        End If
        Dim ArgN = Num("ARGN", 0) * Math.PI / 180, ArgD = Num("ARGD", 0) * Math.PI / 180
        Return New Complex() {New Complex(RF, 0), New Complex(R1 + RF, X1), New Complex(X1 * Math.Tan(Math.PI / 2 - ArgN), X1),
                              Complex.Zero, New Complex(RF, -RF * Math.Tan(ArgD))}
    End Function

    ''' <summary>Flags L, B, D, N of a zone for impedance z, as the quadrilateral of Corners bounds it.</summary>
    Function Flags(ByVal z As Complex, ByVal ZoneNo As Integer, ByVal Earth As Boolean) As Boolean()
        Dim P = Corners(ZoneNo, Earth, False)
        Dim R = z.Real, X = z.Imaginary, X1 = P(1).Imaginary, RF = P(0).Real, R1 = P(1).Real - RF
        Dim ArgN = Num("ARGN", 0) * Math.PI / 180, ArgD = Num("ARGD", 0) * Math.PI / 180
        Return New Boolean() {X <= X1,
                              R <= RF + If(X > 0 And X1 <> 0, R1 * X / X1, 0),
                              X >= -R * Math.Tan(ArgD),
                              X * Math.Cos(ArgN) - R * Math.Sin(ArgN) <= 0}
    End Function

    Function Edge(ByVal Points As Complex(), ByVal Steps As Integer) As List(Of Complex)
        Dim List As New List(Of Complex) From {Points(0)}
        For e = 0 To Points.Length - 2
            For s = 1 To Steps
                List.Add(Points(e) + (Points(e + 1) - Points(e)) * (s / Steps))
            Next
        Next
        Return List
    End Function

    Sub WriteCharacteristicPlt()
        Dim z = Zone(), Earth = FaultKind = "E"
        Dim P1 = Corners(z, Earth, False), P2 = Corners(z, Earth, Earth)
        ' reactance line, blinder, direction line: the same stretches of both quadrilaterals
        Dim Lines As New List(Of List(Of Complex)()) From {
            New List(Of Complex)() {Edge({P1(2), P1(1)}, 10), Edge({P2(2), P2(1)}, 10)},
            New List(Of Complex)() {Edge({P1(1), P1(0), P1(4)}, 5), Edge({P2(1), P2(0), P2(4)}, 5)},
            New List(Of Complex)() {Edge({P1(3), P1(4)}, 10), Edge({P2(3), P2(4)}, 10)}}
        Using w As New StreamWriter("DapCalcChar.plt")
            w.WriteLine(Lines(1)(0).Count & "," & Lines(0)(0).Count)
            For Relay = 0 To 1
                For Each L In Lines
                    ' the fault that lands on each point: m of the line's reactance, the rest is RF
                    Dim LF As New List(Of String), RF As New List(Of String)
                    For Each p In L(0)
                        Dim m = If(Z1L.Imaginary = 0, 0, p.Imaginary / Z1L.Imaginary)
                        LF.Add(F(If(Relay = 0, 100 * m, 100 - 100 * m)))
                        RF.Add(F((p.Real - m * Z1L.Real) * If(Earth, 1 + KN.Real, 1)))
                    Next
                    w.WriteLine(String.Join(",", LF))
                    w.WriteLine(String.Join(",", RF))
                    For Each Part In L
                        w.WriteLine(String.Join(",", Part.ConvertAll(Function(q) F(q.Real) & "," & F(q.Imaginary))))
                    Next
                Next
            Next
        End Using
    End Sub

    ' ---- run code 2 ----

    Const SamplesPerCycle As Integer = 20, DftSamples As Integer = 96

    Sub WriteOperation()
        Dim LoopNo = CInt(Num("PHS", 0))
        If LoopNo < 1 Or LoopNo > 6 Then LoopNo = FaultPhase + 1
        Dim Last As Measure = Nothing
        Using Rms As New StreamWriter("RelayOperationRMS.txt"), Dft As New StreamWriter("RelayOperationDFT.txt")
            For Each LF In Locations()
                For Each RF In Resistances()
                    Last = Fault(LF, RF)(0)
                    Rms.WriteLine(OperationFlags(LoopImpedance(Last, LoopNo), LoopNo))
                Next
            Next
            Dim Turn = Complex.Pow(Alpha, -FaultPhase)
            Dim Load = Phases((SourceA - Z1A * ILoad) * Turn, 0, 0, ILoad * Turn, 0, 0)
            For k = 0 To DftSamples - 1
                Dft.WriteLine("DFT" & OperationFlags(LoopImpedance(DftWindow(Load, Last, k), LoopNo), LoopNo))
            Next
        End Using
    End Sub

    Function OperationFlags(ByVal z As Complex, ByVal LoopNo As Integer) As String
        Dim Line As New List(Of String)
        For ZoneNo = 1 To 6
            For Each b In Flags(z, ZoneNo, LoopNo <= 3)
                Line.Add(If(b, "True", "False"))
            Next
        Next
        Return String.Join(",", Line)
    End Function

    ''' <summary>The one-cycle DFT ending at sample K of the fault (0 its first) of samples of Pre before it and Post from it on.</summary>
    Function DftWindow(ByVal Pre As Measure, ByVal Post As Measure, ByVal K As Integer) As Measure
        Dim M As New Measure
        For n = K - SamplesPerCycle + 1 To K
            Dim S = If(n < 0, Pre, Post)
            Dim W = Complex.FromPolarCoordinates(1, 2 * Math.PI * n / SamplesPerCycle)
            For p = 0 To 2
                ' the sample sqrt(2) Re(X W) of each phasor X, times the kernel sqrt(2)/N conj(W)
                M.U(p) += 2 / SamplesPerCycle * (S.U(p) * W).Real * Complex.Conjugate(W)
                M.I(p) += 2 / SamplesPerCycle * (S.I(p) * W).Real * Complex.Conjugate(W)
            Next
        Next
        Return M
    End Function

End Module
