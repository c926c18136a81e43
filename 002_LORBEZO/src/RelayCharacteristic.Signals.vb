Option Explicit On
Imports System.IO

''' <summary>
''' A record's signals in the distance-protection window: the one-cycle DFT of the samples, the
''' impedances of the six fault loops, the fault location, the power system calculation and the
''' reads of the calculator's output (Data.out). Impedances are in p.u. of |Z1L| as the plots
''' take them; list cells hold "real, imaginary".
''' </summary>
Partial Public Class RelayCharacteristic
    Inherits System.Windows.Forms.Form

    ''' <summary>The fault loops in the order of the impedance columns: phase, phase (0 = earth).</summary>
    Private Shared ReadOnly LoopPhases(,) As Integer = {{1, 0}, {2, 0}, {3, 0}, {1, 2}, {2, 3}, {3, 1}}

    ''' <summary>Parses a text box with "." decimals.</summary>
    Private Shared Function Num(ByVal Text As String) As Double
        Return Double.Parse(Text.Trim, Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Shared Function Pair(ByVal Value As ComplexNumber, ByVal Pattern As String) As String
        Return Replace(Format(Value.Real, Pattern), ",", ".") & ", " & Replace(Format(Value.Imaginary, Pattern), ",", ".")
    End Function

#Region " DFT "
    ''' <summary>
    ''' One-cycle DFT (N = Samples N a cycle) of the seven channels UL1, UL2, UL3, IL1, IL2, IL3, IN
    ''' of StringSamples (primary V and A), for the windows ending at Prefault + k, k from 0 to the
    ''' last DFT sample. Fills ListView_VoltageCurrentDFT (kV, kA phasors, RMS), the loop
    ''' impedances with and without earth-current compensation (ListView_ImpedanceDFT_UIKNIN,
    ''' ListView_ImpedanceDFT_UI) and ListView_ImpedanceDFT (the one the diagram buttons choose),
    ''' and the sample list of the DFT window.
    ''' </summary>
    Private Function CreateDFTSamples(ByVal StringSamples(,) As Double, ByVal Prefault As Integer, ByVal CalcType As String, ByVal Mode As String) As Object
        Try
            Dim N As Integer = CInt(NumericUpDown_Samples_N.Value)
            Dim Last As Integer = CInt(NumericUpDown_LastSample_DFT.Maximum)
            Dim KN As ComplexNumber, ZBase As Single
            Dim Res As Object = CalculateComplexKN(TextBox_Z1L_R.Text, TextBox_Z1L_X.Text, TextBox_Z0L_R.Text, TextBox_Z0L_X.Text, KN, ZBase)
            If Res <> "OK" Then Return Res
            ListView_VoltageCurrentDFT.Items.Clear()
            ListView_ImpedanceDFT.Items.Clear()
            ListView_ImpedanceDFT_UIKNIN.Items.Clear()
            ListView_ImpedanceDFT_UI.Items.Clear()
            ListView_VoltageCurrentSamplesDFTTime.Items.Clear()
            Dim Compensated As Boolean = RadioButton_Diagram1.Checked Or RadioButton_Diagram3.Checked
            Dim Base As New ComplexNumber(ZBase, 0)
            For k As Integer = 0 To Last
                Dim EndSample As Integer = Prefault + k
                If EndSample - N + 1 < 0 Or EndSample > StringSamples.GetUpperBound(1) Then Continue For
                Dim Phasor(6) As ComplexNumber
                For c As Integer = 0 To 6
                    Phasor(c) = DFT(StringSamples, c, EndSample - N + 1, N)
                Next
                Dim Item As ListViewItem = ListView_VoltageCurrentDFT.Items.Add(k.ToString)
                For c As Integer = 0 To 6
                    Item.SubItems.Add(Pair(Phasor(c) / New ComplexNumber(1000, 0), IIf(c < 3, "0.0", "0.000")))
                Next
                Dim ItemKN As ListViewItem = ListView_ImpedanceDFT_UIKNIN.Items.Add(k.ToString)
                Dim ItemUI As ListViewItem = ListView_ImpedanceDFT_UI.Items.Add(k.ToString)
                Dim ItemZ As ListViewItem = ListView_ImpedanceDFT.Items.Add(k.ToString)
                For L As Integer = 0 To 5
                    Dim ZKN As ComplexNumber = LoopImpedance(Phasor, L, KN, True) / Base
                    Dim ZUI As ComplexNumber = LoopImpedance(Phasor, L, KN, False) / Base
                    ItemKN.SubItems.Add(Pair(ZKN, "0.000"))
                    ItemUI.SubItems.Add(Pair(ZUI, "0.000"))
                    ItemZ.SubItems.Add(Pair(IIf(Compensated, ZKN, ZUI), "0.000"))
                Next
                Dim TimeItem As ListViewItem = ListView_VoltageCurrentSamplesDFTTime.Items.Add(k.ToString)
                For c As Integer = 0 To 6
                    TimeItem.SubItems.Add(Replace(Format(StringSamples(c, EndSample) / 1000, IIf(c < 3, "0.0", "0.000")), ",", "."))
                Next
            Next
            If ListView_ImpedanceDFT.Items.Count = 0 Then Return "Too few samples for a DFT of " & N & " samples"
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".CreateDFTSamples: " & ex.Message, True)
            Return ex.Message
        End Try
        Return "OK"
    End Function

    ''' <summary>The fundamental phasor (RMS) of N samples of a channel from First on.</summary>
    Private Shared Function DFT(ByVal Samples(,) As Double, ByVal Channel As Integer, ByVal First As Integer, ByVal N As Integer) As ComplexNumber
        Dim Re As Double = 0, Im As Double = 0
        For n1 As Integer = 0 To N - 1
            Dim Angle As Double = 2 * Math.PI * n1 / N
            Re += Samples(Channel, First + n1) * Math.Cos(Angle)
            Im -= Samples(Channel, First + n1) * Math.Sin(Angle)
        Next
        Return New ComplexNumber(Re * Math.Sqrt(2) / N, Im * Math.Sqrt(2) / N)
    End Function

    ''' <summary>
    ''' A loop's impedance from the phasors UL1..UL3 (0-2), IL1..IL3 (3-5), IN (6): a phase-earth
    ''' loop U / (I + KN·IN) (U / I without compensation), a phase-phase loop ΔU / ΔI.
    ''' </summary>
    Private Shared Function LoopImpedance(ByVal P() As ComplexNumber, ByVal L As Integer, ByVal KN As ComplexNumber, ByVal Compensated As Boolean) As ComplexNumber
        Dim a As Integer = LoopPhases(L, 0) - 1, b As Integer = LoopPhases(L, 1) - 1
        If b < 0 Then
            If Compensated Then Return P(a) / (P(a + 3) + KN * P(6))
            Return P(a) / P(a + 3)
        End If
        Return (P(a) - P(b)) / (P(a + 3) - P(b + 3))
    End Function
#End Region

#Region " Record "
    ''' <summary>
    ''' Reads the record of HdrFile (.cfg beside it, or the .cff itself): its samples, their DFT,
    ''' and the RMS phasors and impedances one cycle after the fault (ListView_VoltageCurrentRMS,
    ''' ListView_ImpedanceRMS: row 0 with, row 1 without earth-current compensation).
    ''' </summary>
    Private Function ReadOperationData(ByVal HdrFile As String, ByVal CalcType As String, ByVal Mode As String) As Object
        Try
            Dim CfgFile As String = HdrFile
            If UCase(Path.GetExtension(HdrFile)) <> ".CFF" Then CfgFile = Path.ChangeExtension(HdrFile, ".cfg")
            If Not File.Exists(CfgFile) Then Return "File not found: " & CfgFile
            Dim Res As Object = ReadSamples(CfgFile, CalcType, Mode)
            If Res <> "OK" Then Return Res
            Dim N As Integer = CInt(NumericUpDown_Samples_N.Value)
            If ListView_VoltageCurrentDFT.Items.Count <= N Then Return "Too few samples after the fault in " & CfgFile
            ListView_VoltageCurrentRMS.Items.Clear()
            ListView_ImpedanceRMS.Items.Clear()
            Dim Row As ListViewItem = ListView_VoltageCurrentRMS.Items.Add("")
            For c As Integer = 1 To 7
                Row.SubItems.Add(ListView_VoltageCurrentDFT.Items(N).SubItems(c).Text)
            Next
            For Each List As ListView In New ListView() {ListView_ImpedanceDFT_UIKNIN, ListView_ImpedanceDFT_UI}
                Row = ListView_ImpedanceRMS.Items.Add("")
                For L As Integer = 1 To 6
                    Row.SubItems.Add(List.Items(N).SubItems(L).Text)
                Next
            Next
            CheckBox_PlotImpedanceValueRMS.Enabled = True
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".ReadOperationData: " & ex.Message, True)
            Return ex.Message
        End Try
        Return "OK"
    End Function

    ''' <summary>
    ''' The DFT samples that the check of operation looks at: the first and last DFT sample kept
    ''' within the samples read. Returns an error text when the record was not read.
    ''' </summary>
    Private Function SampleInterval(ByVal RelayName As String, ByVal HdrFile As String, ByVal CalcType As String, ByVal Mode As String) As Object
        Try
            Dim Count As Integer = ListView_ImpedanceDFT.Items.Count
            If Count = 0 Then Return "No DFT samples of " & Path.GetFileName(HdrFile) & vbNewLine & "Select first a file in Disturbance File List"
            If NumericUpDown_LastSample_DFT.Value > Count - 1 Then NumericUpDown_LastSample_DFT.Value = Math.Max(NumericUpDown_LastSample_DFT.Minimum, Count - 1)
            If NumericUpDown_FirstSampleDFT.Value > NumericUpDown_LastSample_DFT.Value Then NumericUpDown_FirstSampleDFT.Value = 0
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".SampleInterval: " & ex.Message, True)
            Return ex.Message
        End Try
        Return "OK"
    End Function

    ''' <summary>
    ''' Clamps the record's impedance channels (slots 8 to 23 of AnalogueChannelPhaseConfig) to
    ''' the min and max that the .cfg gives them, in the ASCII .dat beside CfgFile.
    ''' </summary>
    Private Function ImpedanceChannelLimit(ByVal CfgFile As String, ByVal Mode As String) As Object
        Try
            Dim Config As Object = ""
            Dim Res As Object = ReadFile(Path.GetDirectoryName(CfgFile) & "\ChannelConfig.txt", "=", "AnalogueChannelPhaseConfig", Config, "Txt")
            If Res <> "OK" Then Return Res
            Dim Slots() As String = Split(Trim(Config), ",")
            If Slots.Length < 23 Then Return "OK"
            Dim Cfg() As String = File.ReadAllLines(CfgFile)
            Dim Lo As New Dictionary(Of Integer, Double), Hi As New Dictionary(Of Integer, Double)
            For s As Integer = 7 To 22
                Dim Channel As Integer = CInt(Slots(s))
                Dim Fields() As String = Split(Cfg(1 + Channel), ",")
                Lo(Channel) = Num(Fields(8))
                Hi(Channel) = Num(Fields(9))
            Next
            Dim DatFile As String = Path.ChangeExtension(CfgFile, ".dat")
            Dim Lines() As String = File.ReadAllLines(DatFile)
            For i As Integer = 0 To Lines.Length - 1
                Dim Values() As String = Split(Lines(i), ",")
                For Each Channel As Integer In Lo.Keys
                    Dim V As Double = Num(Values(Channel + 1))
                    Values(Channel + 1) = Math.Min(Math.Max(V, Lo(Channel)), Hi(Channel)).ToString(Globalization.CultureInfo.InvariantCulture)
                Next
                Lines(i) = Join(Values, ",")
            Next
            File.WriteAllLines(DatFile, Lines)
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".ImpedanceChannelLimit: " & ex.Message, True)
            Return ex.Message
        End Try
        Return "OK"
    End Function
#End Region

#Region " Fault location "
    ''' <summary>
    ''' Locates the fault from the compensated impedance of the fault loop (reactance method):
    ''' LF = X / X1L in per cent of the line, RF = R - LF·R1L in ohm (phase-earth loops per phase,
    ''' phase-phase loops half the loop resistance). "CalcFaultLocRMS" takes the RMS impedance,
    ''' "CalcFaultLocDFT" each DFT sample, into ListView_CalculatedFaultLocationDFT.
    ''' </summary>
    Private Function CalculateFaultLocation(ByVal RelayName As String, ByVal HdrFile As String, ByRef FaultLocation As String, ByRef FaultResistance As String, ByVal CalcType As String, ByVal Mode As String) As Object
        Try
            Dim FaultLoop As Integer = ComboBox_FaultLoop.SelectedIndex + 1
            If FaultLoop < 1 Then FaultLoop = 1
            Dim ZBase As Double = Math.Sqrt(Num(TextBox_Z1L_R.Text) ^ 2 + Num(TextBox_Z1L_X.Text) ^ 2)
            Dim R1L As Double = Num(TextBox_Z1L_R.Text) / ZBase, X1L As Double = Num(TextBox_Z1L_X.Text) / ZBase
            If CalcType = "CalcFaultLocDFT" Then
                ListView_CalculatedFaultLocationDFT.Items.Clear()
                For Each Item As ListViewItem In ListView_ImpedanceDFT_UIKNIN.Items
                    Dim LF As String = "", RF As String = ""
                    LocateFault(Item.SubItems(FaultLoop).Text, FaultLoop, R1L, X1L, ZBase, LF, RF)
                    Dim Row As ListViewItem = ListView_CalculatedFaultLocationDFT.Items.Add(Item.Text)
                    Row.SubItems.Add(LF)
                    Row.SubItems.Add(RF)
                Next
                Dim N As Integer = CInt(NumericUpDown_Samples_N.Value)
                If ListView_CalculatedFaultLocationDFT.Items.Count > N Then
                    FaultLocation = ListView_CalculatedFaultLocationDFT.Items(N).SubItems(1).Text
                    FaultResistance = ListView_CalculatedFaultLocationDFT.Items(N).SubItems(2).Text
                End If
            Else
                If ListView_ImpedanceRMS.Items.Count = 0 Then Return "No RMS impedance: read the disturbance file first"
                LocateFault(ListView_ImpedanceRMS.Items(0).SubItems(FaultLoop).Text, FaultLoop, R1L, X1L, ZBase, FaultLocation, FaultResistance)
            End If
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".CalculateFaultLocation: " & ex.Message, True)
            Return ex.Message
        End Try
        Return "OK"
    End Function

    Private Shared Sub LocateFault(ByVal Impedance As String, ByVal FaultLoop As Integer, ByVal R1L As Double, ByVal X1L As Double, ByVal ZBase As Double, ByRef LF As String, ByRef RF As String)
        Dim RX() As String = Split(Impedance, ",")
        Dim Share As Double = Num(RX(1)) / X1L
        Dim Resistance As Double = (Num(RX(0)) - Share * R1L) * ZBase
        If FaultLoop > 3 Then Resistance /= 2
        LF = Replace(Format(Share * 100, "0.0"), ",", ".")
        RF = Replace(Format(Resistance, "0.00"), ",", ".")
    End Sub
#End Region

#Region " Power system calculation "
    ''' <summary>Runs the calculator on the window's data and shows what it calculated.</summary>
    Private Function PowerSystemCalculation() As Object
        Try
            Dim Res As Object = StartDapCalc("Normal")
            If Res <> "OK" Then Return Res
            Res = ViewCalculatedData()
            If Res <> "OK" Then Return Res
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".PowerSystemCalculation: " & ex.Message, True)
            Return ex.Message
        End Try
        Return "OK"
    End Function

    ''' <summary>
    ''' Fills a list from the calculator's Data.out (DapCalc folder): its sections "[Impedance]",
    ''' "[VoltageCurrent]" and "[Load]" hold tab-separated rows whose cells go into the columns of
    ''' ListView_Impedance, ListView_VoltageCurrent and ListView_Load in order. "RMSfaultImpedance"
    ''' sets the power system's EA, EB and S from the record of HdrFile (its first cycle).
    ''' </summary>
    Private Function ReadCalculatedData(ByVal DataType As String, ByVal HdrFile As String) As Object
        Try
            If DataType = "RMSfaultImpedance" Then Return PrefaultPower(HdrFile)
            Dim FileName As String = InstalledDir & "\DapCalc\Data.out"
            If Not File.Exists(FileName) Then Return "File not found: " & FileName
            Dim List As ListView = ListView_Impedance
            If DataType = "VoltageCurrent" Then List = ListView_VoltageCurrent
            If DataType = "Load" Then List = ListView_Load
            List.Items.Clear()
            Dim InSection As Boolean = False
            For Each Line As String In File.ReadAllLines(FileName)
                If Line.StartsWith("[") Then
                    InSection = (Line.Trim = "[" & DataType & "]")
                ElseIf InSection And Line.Trim <> "" Then
                    Dim Cells() As String = Split(Line, vbTab)
                    Dim Item As ListViewItem = List.Items.Add(Cells(0))
                    For c As Integer = 1 To Cells.Length - 1
                        Item.SubItems.Add(Cells(c))
                    Next
                End If
            Next
            If List.Items.Count = 0 Then Return "No " & DataType & " data in " & FileName
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".ReadCalculatedData: " & ex.Message, True)
            Return ex.Message
        End Try
        Return "OK"
    End Function

    ''' <summary>EA, EB (kV, phase-phase) and S (MVA) from the first cycle of the record.</summary>
    Private Function PrefaultPower(ByVal HdrFile As String) As Object
        If ListView_VoltageCurrentSamplesTime.Items.Count = 0 Then Return "No samples of " & HdrFile
        Dim N As Integer = CInt(NumericUpDown_Samples_N.Value)
        If ListView_VoltageCurrentSamplesTime.Items.Count < N Then Return "Too few samples in " & HdrFile
        Dim U As Double = 0, I As Double = 0
        For s As Integer = 0 To N - 1
            U += Num(ListView_VoltageCurrentSamplesTime.Items(s).SubItems(1).Text) ^ 2
            I += Num(ListView_VoltageCurrentSamplesTime.Items(s).SubItems(4).Text) ^ 2
        Next
        U = Math.Sqrt(U / N) * Math.Sqrt(3)
        I = Math.Sqrt(I / N)
        TextBox_EA.Text = Replace(Format(U, "0.0"), ",", ".")
        TextBox_EB.Text = TextBox_EA.Text
        TextBox_S.Text = Replace(Format(U * I * Math.Sqrt(3), "0.0"), ",", ".")
        Return "OK"
    End Function
#End Region

End Class
