' Writes a relay test-object text file from the impedance, angle and fault-resistance settings
' typed into this form's text boxes. CreateRioFileManual first gets a primary-to-secondary ratio
' and a residual compensation factor from helper methods, and stops with their message if either
' does not return OK. It then parses the text boxes, dividing primary reaches and resistances by
' the ratio to get secondary values. Finally it writes four zone shapes: zones 1 and 2, each for
' the LN and LL fault loops. The result is the string OK or an error message.
Partial Public Class RelayCharacteristic
    Inherits Form

#Region "Create XRIO File Manually"
    ''' <summary>
    ''' Returns "OK" when the file is written, or else the message from a failed helper or an
    ''' exception. RioFile is opened in output mode, so any existing file at that path is replaced.
    ''' </summary>
    Public Function CreateRioFileManual(ByVal HdrFile As String, ByVal RioFile As String, ByVal RelayName As String) As Object
        Dim ComplexKN As ComplexNumber
        Dim KN As Single

        Dim strString As String = ""
        ' The file number is reserved before anything else, so the Catch block can close that same
        ' number whichever step failed.
        Dim intFreeFile As Short = FreeFile()
        Dim strCTStart(3) As String
        Dim strCTEnd(3) As String
        Dim strVTStart(3) As String
        Dim strVTEnd(3) As String
        Dim strQuote As String = """"
        Dim objResult As Object
        Dim strTemp As String = ""
        Dim strFaultType As String = ""
        Dim strNumeric As String
        Dim strZone1 As String = ""
        Dim strZone1RF As String = ""
        Dim dblZone1 As Double = 0
        Dim dblZ1X1 As Double = 0
        Dim strZone2 As String = ""
        Dim strZone2RF As String = ""
        Dim dblZone2 As Double = 0
        Dim dblZ2X1 As Double = 0
        Dim dblZone1RFPE As Double = 0
        Dim dblZone2RFPE As Double = 0
        Dim dblZone1RFPP As Double = 0
        Dim dblZone2RFPP As Double = 0
        Dim strDirArg As String = ""
        Dim dblDirArg As Double = 0
        Dim strNegRes As String = ""
        Dim dblNegRes As Double = 0

        ' Stays OK unless a helper or an exception replaces it. GoTo ErrorExit skips all parsing
        ' and writing.
        Dim rslt As Object = "OK"
        Try
            ' CDbl follows the current culture. The separator found here decides whether the
            ' dot-formatted text boxes must be switched to commas before they are parsed.
            strNumeric = System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator

            'Get CT & VT values to convert primary values to secondary ohms
            Dim dblPrimSecRatio As Double = (strCTEnd(1) / strCTStart(1) / (strVTEnd(1) / strVTStart(1)))
            ' The ratio passed here is the divisor for every reach and fault resistance below. For
            ' example, a primary reach of 10 with a ratio of 2 is written as 5.
            objResult = CalculatePrimSecRatio(HdrFile, dblPrimSecRatio)
            ' Any result other than OK is returned unchanged, and no output file is opened.
            If objResult <> "OK" Then
                rslt = objResult
                GoTo ErrorExit
            End If

            'Calculation of characteristic arguments for a Mho relay only
            If strNumeric = "," Then
                ' Commas are swapped in only for parsing and swapped back right after, so the
                ' boxes show dots again. If CDbl throws between the two swaps, the boxes are left
                ' holding commas.
                TextBox_Z1L_X.Text = Replace(TextBox_Z1L_X.Text, ".", ",")
                TextBox_Z1L_R.Text = Replace(TextBox_Z1L_R.Text, ".", ",")
            End If
            ' Line angle in degrees, from the positive-sequence X and R. X=4 and R=4 give atan(1),
            ' which is 45. With R=0 and X>0, the double division gives infinity and the angle
            ' becomes 90. R=0 with X=0 gives NaN. This one angle is reused for the resistive edge
            ' of all four zones.
            Dim Z1LineAsPosArg As Double = Math.Atan(CDbl(TextBox_Z1L_X.Text) / CDbl(TextBox_Z1L_R.Text)) * 180 / Math.PI
            If strNumeric = "," Then
                TextBox_Z1L_X.Text = Replace(TextBox_Z1L_X.Text, ",", ".")
                TextBox_Z1L_R.Text = Replace(TextBox_Z1L_R.Text, ",", ".")
            End If

            'Get KN
            objResult = CalculateComplexKN(TextBox_Z1L_R.Text, TextBox_Z1L_X.Text, TextBox_Z0L_R.Text, TextBox_Z0L_X.Text, ComplexKN, KN)
            ' Same rule as the ratio step: a non-OK result ends the method before any zone values
            ' are parsed or written.
            If objResult <> "OK" Then
                rslt = objResult
                GoTo ErrorExit
            End If
            Dim sngKN_Real As Double = ComplexKN.Real

            'Convert values
            strFaultType = ComboBox_FaultType.SelectedItem

            ' The same dot-to-comma swap, covering every box that the block below parses.
            If strNumeric = "," Then
                TextBox_DistanceZone1X1.Text = Replace(TextBox_DistanceZone1X1.Text, ".", ",")
                TextBox_DistanceZone1R1.Text = Replace(TextBox_DistanceZone1R1.Text, ".", ",")
                TextBox_DistanceZone2X1.Text = Replace(TextBox_DistanceZone2X1.Text, ".", ",")
                TextBox_DistanceZone2R1.Text = Replace(TextBox_DistanceZone2R1.Text, ".", ",")
                TextBox_DirectionArgNegRes.Text = Replace(TextBox_DirectionArgNegRes.Text, ".", ",")
                TextBox_DirectionArgDir.Text = Replace(TextBox_DirectionArgDir.Text, ".", ",")
                TextBox_DistanceZone1RFPE.Text = Replace(TextBox_DistanceZone1RFPE.Text, ".", ",")
                TextBox_DistanceZone2RFPE.Text = Replace(TextBox_DistanceZone2RFPE.Text, ".", ",")
                TextBox_DistanceZone1RFPP.Text = Replace(TextBox_DistanceZone1RFPP.Text, ".", ",")
                TextBox_DistanceZone2RFPP.Text = Replace(TextBox_DistanceZone2RFPP.Text, ".", ",")
            End If

            'Zones
            strZone1 = TextBox_DistanceZone1X1.Text
            ' Reaches are divided by the ratio to give secondary ohms. Zone 2 uses the same ratio.
            dblZone1 = CDbl(strZone1) / dblPrimSecRatio
            strZone2 = TextBox_DistanceZone2X1.Text
            dblZone2 = CDbl(strZone2) / dblPrimSecRatio
            'Arguements
            strNegRes = TextBox_DirectionArgNegRes.Text
            ' The entered angle is shifted by 180. For example, 135 becomes -45 and 90 becomes
            ' -90.
            dblNegRes = CDbl(strNegRes) - 180
            strDirArg = TextBox_DirectionArgDir.Text
            ' The directional angle is negated, so an entry of 30 is written as -30.
            dblDirArg = -CDbl(strDirArg)
            'Zone 1 RF Phase-Earth
            strZone1RF = TextBox_DistanceZone1RFPE.Text
            ' Phase-earth and phase-phase fault resistances are scaled by the same ratio. This
            ' keeps each zone's resistive edge in the same secondary units as its reach.
            dblZone1RFPE = CDbl(strZone1RF) / dblPrimSecRatio
            'Zone 2 RF Phase-Earth
            strZone2RF = TextBox_DistanceZone2RFPE.Text
            dblZone2RFPE = CDbl(strZone2RF) / dblPrimSecRatio
            'Zone 1 RF Phase-Phase
            strZone1RF = TextBox_DistanceZone1RFPP.Text
            dblZone1RFPP = CDbl(strZone1RF) / dblPrimSecRatio
            'Zone 2 RF Phase-Phase
            strZone2RF = TextBox_DistanceZone2RFPP.Text
            dblZone2RFPP = CDbl(strZone2RF) / dblPrimSecRatio

            ' Restores the dot form in every box that was switched above, leaving the form's text
            ' as it was before parsing.
            If strNumeric = "," Then
                TextBox_DistanceZone1X1.Text = Replace(TextBox_DistanceZone1X1.Text, ",", ".")
                TextBox_DistanceZone1R1.Text = Replace(TextBox_DistanceZone1R1.Text, ",", ".")
                TextBox_DistanceZone2X1.Text = Replace(TextBox_DistanceZone2X1.Text, ",", ".")
                TextBox_DistanceZone2R1.Text = Replace(TextBox_DistanceZone2R1.Text, ",", ".")
                TextBox_DirectionArgNegRes.Text = Replace(TextBox_DirectionArgNegRes.Text, ",", ".")
                TextBox_DirectionArgDir.Text = Replace(TextBox_DirectionArgDir.Text, ",", ".")
                TextBox_DistanceZone1RFPE.Text = Replace(TextBox_DistanceZone1RFPE.Text, ",", ".")
                TextBox_DistanceZone2RFPE.Text = Replace(TextBox_DistanceZone2RFPE.Text, ",", ".")
                TextBox_DistanceZone1RFPP.Text = Replace(TextBox_DistanceZone1RFPP.Text, ",", ".")
                TextBox_DistanceZone2RFPP.Text = Replace(TextBox_DistanceZone2RFPP.Text, ",", ".")
            End If

            'Open the output file
            FileOpen(intFreeFile, RioFile, OpenMode.Output)

            ' The output is a nested BEGIN/END block structure. TAB(n) moves to column n, so each
            ' nesting level shows as deeper indentation.
            PrintLine(intFreeFile, "BEGIN TESTOBJECT")
            PrintLine(intFreeFile, TAB(1), "BEGIN DEVICE")
            ' RelayName is written as it stands, so a name containing a line break would split the
            ' NAME entry.
            PrintLine(intFreeFile, TAB(2), "NAME    " + RelayName)
            PrintLine(intFreeFile, TAB(1), "END DEVICE")
            PrintLine(intFreeFile, TAB(1), "BEGIN DISTANCE")
            PrintLine(intFreeFile, TAB(2), "ACTIVE    YES")

            ' Each zone block gives an index, a label, a fault-loop type and a shape of four LINE
            ' entries. Each LINE holds two numbers followed by an angle.
            PrintLine(intFreeFile, TAB(2), "BEGIN ZONE")
            PrintLine(intFreeFile, TAB(3), "INDEX    1")
            PrintLine(intFreeFile, TAB(3), "LABEL    ZONE1PE")
            PrintLine(intFreeFile, TAB(3), "ACTIVE    YES")
            PrintLine(intFreeFile, TAB(3), "FAULTLOOP    LN")
            PrintLine(intFreeFile, TAB(3), "BEGIN SHAPE")
            ' Reach edge: the secondary zone 1 reach with angle 180. Values use the invariant
            ' culture, so the file always has dots whatever the system separator.
            PrintLine(intFreeFile, TAB(4), "LINE    0, " + dblZone1.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", 180")
            ' The next two lines pass through 0, 0 at the shifted negative-resistance angle and at
            ' the negated directional angle. These two lines are identical in all four zones.
            PrintLine(intFreeFile, TAB(4), "LINE    0, 0,  " + dblNegRes.ToString(System.Globalization.CultureInfo.InvariantCulture))
            PrintLine(intFreeFile, TAB(4), "LINE    0, 0,  " + dblDirArg.ToString(System.Globalization.CultureInfo.InvariantCulture))
            ' Resistive edge for zone 1 phase-earth, placed at the line angle computed from the Z1
            ' line values.
            PrintLine(intFreeFile, TAB(4), "LINE    " + dblZone1RFPE.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", 0, " + Z1LineAsPosArg.ToString(System.Globalization.CultureInfo.InvariantCulture))
            PrintLine(intFreeFile, TAB(3), "END SHAPE")
            PrintLine(intFreeFile, TAB(2), "END ZONE")

            ' Zone 2 phase-earth repeats zone 1's shape, but with the zone 2 reach and the zone 2
            ' phase-earth resistance.
            PrintLine(intFreeFile, TAB(2), "BEGIN ZONE")
            PrintLine(intFreeFile, TAB(3), "INDEX    2")
            PrintLine(intFreeFile, TAB(3), "LABEL    ZONE2PE")
            PrintLine(intFreeFile, TAB(3), "ACTIVE    YES")
            PrintLine(intFreeFile, TAB(3), "FAULTLOOP    LN")
            PrintLine(intFreeFile, TAB(3), "BEGIN SHAPE")
            PrintLine(intFreeFile, TAB(4), "LINE    0, " + dblZone2.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", 180")
            PrintLine(intFreeFile, TAB(4), "LINE    0, 0,  " + dblNegRes.ToString(System.Globalization.CultureInfo.InvariantCulture))
            PrintLine(intFreeFile, TAB(4), "LINE    0, 0,  " + dblDirArg.ToString(System.Globalization.CultureInfo.InvariantCulture))
            PrintLine(intFreeFile, TAB(4), "LINE    " + dblZone2RFPE.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", 0, " + Z1LineAsPosArg.ToString(System.Globalization.CultureInfo.InvariantCulture))
            PrintLine(intFreeFile, TAB(3), "END SHAPE")
            PrintLine(intFreeFile, TAB(2), "END ZONE")

            ' Zone 1 phase-phase (LL loop) shares zone 1's reach but uses the phase-phase fault
            ' resistance.
            PrintLine(intFreeFile, TAB(2), "BEGIN ZONE")
            PrintLine(intFreeFile, TAB(3), "INDEX    3")
            PrintLine(intFreeFile, TAB(3), "LABEL    ZONE1PP")
            PrintLine(intFreeFile, TAB(3), "ACTIVE    YES")
            PrintLine(intFreeFile, TAB(3), "FAULTLOOP    LL")
            PrintLine(intFreeFile, TAB(3), "BEGIN SHAPE")
            PrintLine(intFreeFile, TAB(4), "LINE    0, " + dblZone1.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", 180")
            PrintLine(intFreeFile, TAB(4), "LINE    0, 0,  " + dblNegRes.ToString(System.Globalization.CultureInfo.InvariantCulture))
            PrintLine(intFreeFile, TAB(4), "LINE     0, 0,  " + dblDirArg.ToString(System.Globalization.CultureInfo.InvariantCulture))
            PrintLine(intFreeFile, TAB(4), "LINE    " + dblZone1RFPP.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", 0, " + Z1LineAsPosArg.ToString(System.Globalization.CultureInfo.InvariantCulture))
            PrintLine(intFreeFile, TAB(3), "END SHAPE")
            PrintLine(intFreeFile, TAB(2), "END ZONE")

            ' Zone 2 phase-phase combines the zone 2 reach with the zone 2 phase-phase resistance.
            ' Its resistive edge, like the other three zones', uses Z1LineAsPosArg.
            PrintLine(intFreeFile, TAB(2), "BEGIN ZONE")
            PrintLine(intFreeFile, TAB(3), "INDEX    4")
            PrintLine(intFreeFile, TAB(3), "LABEL    ZONE2PP")
            PrintLine(intFreeFile, TAB(3), "ACTIVE    YES")
            PrintLine(intFreeFile, TAB(3), "FAULTLOOP    LL")
            PrintLine(intFreeFile, TAB(3), "BEGIN SHAPE")
            PrintLine(intFreeFile, TAB(4), "LINE    0, " + dblZone2.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", 180")
            PrintLine(intFreeFile, TAB(4), "LINE    0, 0,  " + dblNegRes.ToString(System.Globalization.CultureInfo.InvariantCulture))
            PrintLine(intFreeFile, TAB(4), "LINE    0, 0,  " + dblDirArg.ToString(System.Globalization.CultureInfo.InvariantCulture))
            PrintLine(intFreeFile, TAB(4), "LINE    " + dblZone2RFPP.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", 0, " + Z1LineAsPosArg.ToString(System.Globalization.CultureInfo.InvariantCulture))
            PrintLine(intFreeFile, TAB(3), "END SHAPE")
            PrintLine(intFreeFile, TAB(2), "END ZONE")

            PrintLine(intFreeFile, TAB(1), "END DISTANCE")
            PrintLine(intFreeFile, TAB(1), "END TESTOBJECT")

            ' Closing here flushes the file. If an exception interrupts writing, the Catch path
            ' closes the same number.
            FileClose(intFreeFile)

        Catch pEx As Exception
            ' Exceptions from parsing or from file access are logged, and their message becomes
            ' the return value. An empty or non-numeric box that makes CDbl fail is one such case.
            WriteToLogFile(ErrorLogFile, Me.Name + ".ReadXrioSettingNames: " + pEx.Message, True)
            rslt = pEx.Message
            FileClose(intFreeFile)
        End Try
ErrorExit:
        ' Reached both after normal completion and from the GoTo jumps. Returns OK or the first
        ' error recorded.
        Return rslt
    End Function
#End Region
End Class
