' Moves relay setting values between a string array, the form's text boxes and a settings header
' file. ReadRelaySettingDataHdr picks a parameter-name list from marker strings in the file, fills
' the array by index and sets Status. FillTextBoxes shows that array in the form and derives the
' zone A and B zero-sequence values from the line data. FillArgumentArrayValues copies the boxes
' back into the same indexes. Each function returns "OK" or an error message string; exceptions
' are logged and their message is returned instead of being thrown.
Option Explicit On
Imports System.IO
Imports System.Math
Imports System.Xml
Imports System.Xml.XPath

Partial Public Class RelayCharacteristic
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the array into the form by fixed index, so the caller's array needs at least 50
    ''' entries (0 to 49); a shorter one raises an index error, which is caught and returned as the
    ''' message. It may then read base voltage and current from HdrFile. ParameterNameType is not
    ''' read here.
    ''' </summary>
    Private Function FillTextBoxes(ByVal ArgumentArrayValues() As String, ByVal HdrFile As String, ByVal Mode As String, ByVal ParameterNameType As String)
        Dim FileNo As Integer = FreeFile()
        ' Holds "OK" until a step fails, then that step's message; callers compare the result
        ' against "OK".
        Dim FillTextBoxesRet As Object = "OK"
        Dim FaultRes As Double
        Dim ComplexKN As ComplexNumber
        Dim ComplexKNret As Object
        Dim KN As Double
        Dim R0L As Double
        Dim X0L As Double
        Dim X0A As Double
        Dim X0B As Double
        Dim R0A As Double
        Dim R0B As Double
        Dim SplitSubString() As String
        Dim SplitSubString2() As String
        Dim SplitSubString3() As String
        Dim QuotationMark As String
        Dim NextLine As String
        ' FileClose takes a list of file numbers, so the handle is passed through this one-element
        ' array.
        Dim FilesToBeClosed(0) As Integer
        Try
            ' Index 0 is used only in Xrio mode, where it selects the setting group; index 1 is
            ' never read here.
            If Mode = "Xrio" Then 'Xrio
                ComboBox_SettingGroup.SelectedItem = CStr(ArgumentArrayValues(0))
            End If
            ' Indexes 2 to 31 hold five zones of six values each, in the order X1, R1, X0, R0,
            ' RFPP, RFPE, so zone n starts at index 6n - 4.
            TextBox_DistanceZone1X1.Text = (ArgumentArrayValues(2))
            TextBox_DistanceZone1R1.Text = (ArgumentArrayValues(3))
            TextBox_DistanceZone1X0.Text = (ArgumentArrayValues(4))
            TextBox_DistanceZone1R0.Text = (ArgumentArrayValues(5))
            TextBox_DistanceZone1RFPP.Text = (ArgumentArrayValues(6))
            TextBox_DistanceZone1RFPE.Text = (ArgumentArrayValues(7))
            TextBox_DistanceZone2X1.Text = (ArgumentArrayValues(8))
            TextBox_DistanceZone2R1.Text = (ArgumentArrayValues(9))
            TextBox_DistanceZone2X0.Text = (ArgumentArrayValues(10))
            TextBox_DistanceZone2R0.Text = (ArgumentArrayValues(11))
            TextBox_DistanceZone2RFPP.Text = (ArgumentArrayValues(12))
            TextBox_DistanceZone2RFPE.Text = (ArgumentArrayValues(13))
            TextBox_DistanceZone3X1.Text = (ArgumentArrayValues(14))
            TextBox_DistanceZone3R1.Text = (ArgumentArrayValues(15))
            TextBox_DistanceZone3X0.Text = (ArgumentArrayValues(16))
            TextBox_DistanceZone3R0.Text = (ArgumentArrayValues(17))
            TextBox_DistanceZone3RFPP.Text = (ArgumentArrayValues(18))
            TextBox_DistanceZone3RFPE.Text = (ArgumentArrayValues(19))
            TextBox_DistanceZone4X1.Text = (ArgumentArrayValues(20))
            TextBox_DistanceZone4R1.Text = (ArgumentArrayValues(21))
            TextBox_DistanceZone4X0.Text = (ArgumentArrayValues(22))
            TextBox_DistanceZone4R0.Text = (ArgumentArrayValues(23))
            TextBox_DistanceZone4RFPP.Text = (ArgumentArrayValues(24))
            TextBox_DistanceZone4RFPE.Text = (ArgumentArrayValues(25))
            TextBox_DistanceZone5X1.Text = (ArgumentArrayValues(26))
            TextBox_DistanceZone5R1.Text = (ArgumentArrayValues(27))
            TextBox_DistanceZone5X0.Text = (ArgumentArrayValues(28))
            TextBox_DistanceZone5R0.Text = (ArgumentArrayValues(29))
            TextBox_DistanceZone5RFPP.Text = (ArgumentArrayValues(30))
            TextBox_DistanceZone5RFPE.Text = (ArgumentArrayValues(31))
            ' An empty direction setting falls back to a fixed default: 115 here and 15 for the
            ' next box.
            If CStr(ArgumentArrayValues(32)) = "" Then
                TextBox_DirectionArgNegRes.Text = "115"
            Else
                TextBox_DirectionArgNegRes.Text = CStr(ArgumentArrayValues(32)) 'Not in PRIMARY OHM
            End If
            If CStr(ArgumentArrayValues(33)) = "" Then
                TextBox_DirectionArgDir.Text = "15"
            Else
                TextBox_DirectionArgDir.Text = CStr(ArgumentArrayValues(33)) 'Not in PRIMARY OHM
            End If
            ' The phase boxes take no indexes of their own; they show zone 3 entries 14, 15, 18
            ' and 19.
            TextBox_PhaseX1.Text = (ArgumentArrayValues(14))
            TextBox_PhaseX0.Text = (ArgumentArrayValues(15))
            TextBox_PhaseRFFwPE.Text = (ArgumentArrayValues(18))
            TextBox_PhaseRFFwPP.Text = (ArgumentArrayValues(19))
            TextBox_LoadArgLd.Text = (ArgumentArrayValues(34))
            TextBox_LoadRLdFw.Text = (ArgumentArrayValues(35))
            TextBox_LoadRLdRv.Text = (ArgumentArrayValues(36))
            TextBox_R1A.Text = (ArgumentArrayValues(37))
            TextBox_X1A.Text = (ArgumentArrayValues(38))
            TextBox_R1B.Text = (ArgumentArrayValues(39))
            TextBox_X1B.Text = (ArgumentArrayValues(40))
            TextBox_R1L.Text = (ArgumentArrayValues(41))
            TextBox_X1L.Text = (ArgumentArrayValues(42))
            TextBox_R0L.Text = (ArgumentArrayValues(43))
            TextBox_X0L.Text = (ArgumentArrayValues(44))
            TextBox_R0M.Text = (ArgumentArrayValues(45))
            TextBox_X0M.Text = (ArgumentArrayValues(46))
            TextBox_LineLength.Text = (ArgumentArrayValues(47))
            TextBox_UBase.Text = ArgumentArrayValues(48)
            TextBox_IBase.Text = ArgumentArrayValues(49)
            ' The derived zero-sequence boxes are cleared first, so they stay empty when the line
            ' data below is incomplete instead of keeping older results.
            TextBox_R0A.Text = ""
            TextBox_X0A.Text = ""
            TextBox_R0B.Text = ""
            TextBox_X0B.Text = ""
            ' The derivation runs only when the X1 reactances of A, B and the line all have text;
            ' the other inputs are not checked for empty text, and a CDbl failure on them ends in
            ' the Catch.
            If TextBox_X1A.Text <> "" And TextBox_X1B.Text <> "" And TextBox_X1L.Text <> "" Then
                ' When the machine's decimal separator is a comma, dots are turned into commas
                ' before CDbl so that dot-decimal text parses correctly.
                If digitSeparator = "," Then
                    R0L = CDbl(Replace(TextBox_R0L.Text, ".", ","))
                    X0L = CDbl(Replace(TextBox_X0L.Text, ".", ","))
                Else
                    R0L = CDbl(TextBox_R0L.Text)
                    X0L = CDbl(TextBox_X0L.Text)
                End If
                ' CalculateComplexKN gets the raw box text and returns its result through
                ' ComplexKN; any reply other than "OK" is passed back to the caller unchanged.
                ComplexKNret = CalculateComplexKN(TextBox_R1L.Text, TextBox_X1L.Text, TextBox_R0L.Text, TextBox_X0L.Text, ComplexKN, FaultRes)
                If ComplexKNret <> "OK" Then
                    FillTextBoxesRet = ComplexKNret
                    GoTo GlobalExit
                End If
                ' Only the real part of the factor is used in the scaling below.
                KN = ComplexKN.Real
                If digitSeparator = "," Then
                    ' Zero-sequence reactance is X1 times (3·KN + 1), rounded to two decimals by
                    ' Format. For example, X1A = 10 and KN = 0.5 give 10 × 2.5 = 25.00.
                    X0A = CDbl(Format(CDbl(Replace(TextBox_X1A.Text, ".", ",")) * (3 * KN + 1), "#0.00"))
                    X0B = CDbl(Format(CDbl(Replace(TextBox_X1B.Text, ".", ",")) * (3 * KN + 1), "#0.00"))
                Else
                    X0A = CDbl(Format(CDbl(TextBox_X1A.Text) * (3 * KN + 1), "#0.00"))
                    X0B = CDbl(Format(CDbl(TextBox_X1B.Text) * (3 * KN + 1), "#0.00"))
                End If
                ' R0A keeps the line's zero-sequence X/R ratio. With X0L = 30 and R0L = 10 the
                ' ratio is 3, so X0A = 25 gives R0A = 8.33.
                R0A = CDbl(Format(X0A / (X0L / R0L), "#0.00"))
                R0B = CDbl(Format(X0B / (X0L / R0L), "#0.00"))
                TextBox_R0A.Text = R0A.ToString()
                TextBox_X0A.Text = X0A.ToString()
                TextBox_R0B.Text = R0B.ToString()
                TextBox_X0B.Text = X0B.ToString()
                ' The results are shown with dot decimals whatever the culture, matching the
                ' dot-decimal text the boxes are filled with.
                If digitSeparator = "," Then
                    TextBox_R0A.Text = Replace(TextBox_R0A.Text, ",", ".")
                    TextBox_X0A.Text = Replace(TextBox_X0A.Text, ",", ".")
                    TextBox_R0B.Text = Replace(TextBox_R0B.Text, ",", ".")
                    TextBox_X0B.Text = Replace(TextBox_X0B.Text, ",", ".")
                End If
            End If
            'Overwrite UBase and IBase with values from HDR Analogiskanel (more accurate)
            If TextBox_UBase.Text = "" Then
                ' This block runs only when no UBase came in the array. A missing HdrFile then
                ' ends the function with a not-found message.
                QuotationMark = Chr(34) 'QuotationMark
                If My.Computer.FileSystem.FileExists(HdrFile) = True Then
                    ' FileNo was taken from FreeFile at the start. It is closed after the read, or in the
                    ' Catch if reading fails.
                    FileOpen(FileNo, HdrFile, OpenMode.Input)
                Else
                    FillTextBoxesRet = HdrFile & " could not be found !"
                    GoTo GlobalExit
                End If
                ' Every analogue channel line overwrites the box for its kind, so the last voltage
                ' channel and the last current channel in the file win.
                Do While Not EOF(FileNo)    ' Loop until end of file.
                    NextLine = LineInput(FileNo)
                    If InStr(NextLine, "<analoguechannel ") Then
                        ' Splitting on a quote followed by a space breaks the line into
                        ' name="value pieces. Piece 7 gives the channel kind and piece 4 gives the
                        ' base value once the text after "=" is stripped of quotes.
                        SplitSubString2 = Split(NextLine, QuotationMark + " ")

                        'Get IBase or UBase:
                        SplitSubString = Split(SplitSubString2(7), "=")
                        SplitSubString(1) = Replace(SplitSubString(1), QuotationMark, "")
                        SplitSubString3 = Split(SplitSubString2(4), "=")
                        SplitSubString3(1) = Replace(SplitSubString3(1), QuotationMark, "")
                        'Convert IBase to Arms:
                        If SplitSubString(1) = "0" Then  'format Int Voltage: "x.x"'U
                            ' A voltage base is divided by 1000 before display, and "F" formats it
                            ' with the culture's default fixed-point decimals.
                            SplitSubString3(1) = CStr(CSng(Val(SplitSubString3(1))) / 1000)
                            SplitSubString3(1) = Format(CSng(SplitSubString3(1)), "F")
                            TextBox_UBase.Text = SplitSubString3(1)
                        ElseIf SplitSubString(1) = "1" Then
                            ' As in the voltage path, Val parses a dot decimal regardless of culture.
                            SplitSubString3(1) = Format(CSng(Val(SplitSubString3(1))), "F")
                            TextBox_IBase.Text = SplitSubString3(1)
                        End If
                    End If
                Loop
                ' This close is reached only when the read loop ends normally; errors close the
                ' file in the Catch.
                FilesToBeClosed(0) = FileNo : FileClose(FilesToBeClosed)
            End If
            '==========
        Catch Ex As Exception
            ' Reading errors and conversion errors both end here. The file handle is closed even
            ' if it was never opened.
            WriteToLogFile(ErrorLogFile, Me.Name & ".FillTextBoxes: " & Ex.Message, True)
            FillTextBoxesRet = Ex.Message
            FilesToBeClosed(0) = FileNo : FileClose(FilesToBeClosed)
        End Try
GlobalExit:
        Return FillTextBoxesRet
    End Function

    ''' <summary>
    ''' Copies the form back into the caller's array, the reverse of FillTextBoxes. Indexes 0, 1 and
    ''' 47 are left as they were, so the array must already have at least 50 entries.
    ''' </summary>
    Private Function FillArgumentArrayValues(ByRef ArgumentArrayValues() As String)
        Dim FillArgumentArrayValuesRet As Object = "OK"
        Try
            ArgumentArrayValues(2) = TextBox_DistanceZone1X1.Text
            ArgumentArrayValues(3) = TextBox_DistanceZone1R1.Text
            ArgumentArrayValues(4) = TextBox_DistanceZone1X0.Text
            ArgumentArrayValues(5) = TextBox_DistanceZone1R0.Text
            ArgumentArrayValues(6) = TextBox_DistanceZone1RFPP.Text
            ArgumentArrayValues(7) = TextBox_DistanceZone1RFPE.Text
            ArgumentArrayValues(8) = TextBox_DistanceZone2X1.Text
            ArgumentArrayValues(9) = TextBox_DistanceZone2R1.Text
            ArgumentArrayValues(10) = TextBox_DistanceZone2X0.Text
            ArgumentArrayValues(11) = TextBox_DistanceZone2R0.Text
            ArgumentArrayValues(12) = TextBox_DistanceZone2RFPP.Text
            ArgumentArrayValues(13) = TextBox_DistanceZone2RFPE.Text
            ArgumentArrayValues(14) = TextBox_DistanceZone3X1.Text
            ArgumentArrayValues(15) = TextBox_DistanceZone3R1.Text
            ArgumentArrayValues(16) = TextBox_DistanceZone3X0.Text
            ArgumentArrayValues(17) = TextBox_DistanceZone3R0.Text
            ArgumentArrayValues(18) = TextBox_DistanceZone3RFPP.Text
            ArgumentArrayValues(19) = TextBox_DistanceZone3RFPE.Text
            ArgumentArrayValues(20) = TextBox_DistanceZone4X1.Text
            ArgumentArrayValues(21) = TextBox_DistanceZone4R1.Text
            ArgumentArrayValues(22) = TextBox_DistanceZone4X0.Text
            ArgumentArrayValues(23) = TextBox_DistanceZone4R0.Text
            ArgumentArrayValues(24) = TextBox_DistanceZone4RFPP.Text
            ArgumentArrayValues(25) = TextBox_DistanceZone4RFPE.Text
            ArgumentArrayValues(26) = TextBox_DistanceZone5X1.Text
            ArgumentArrayValues(27) = TextBox_DistanceZone5R1.Text
            ArgumentArrayValues(28) = TextBox_DistanceZone5X0.Text
            ArgumentArrayValues(29) = TextBox_DistanceZone5R0.Text
            ArgumentArrayValues(30) = TextBox_DistanceZone5RFPP.Text
            ArgumentArrayValues(31) = TextBox_DistanceZone5RFPE.Text
            ArgumentArrayValues(32) = TextBox_DirectionArgNegRes.Text
            ArgumentArrayValues(33) = TextBox_DirectionArgDir.Text
            ' These run after the zone 3 assignments, so the phase boxes decide the final values
            ' of indexes 14, 15, 18 and 19.
            ArgumentArrayValues(14) = TextBox_PhaseX1.Text
            ArgumentArrayValues(15) = TextBox_PhaseX0.Text
            ArgumentArrayValues(18) = TextBox_PhaseRFFwPE.Text
            ArgumentArrayValues(19) = TextBox_PhaseRFFwPP.Text
            ArgumentArrayValues(34) = TextBox_LoadArgLd.Text
            ArgumentArrayValues(35) = TextBox_LoadRLdFw.Text
            ArgumentArrayValues(36) = TextBox_LoadRLdRv.Text
            ' Indexes 37 to 46 are taken from the Z-named boxes, not from the R1A/X1A-style boxes
            ' that FillTextBoxes writes.
            ArgumentArrayValues(37) = TextBox_Z1A_R.Text
            ArgumentArrayValues(38) = TextBox_Z1A_X.Text
            ArgumentArrayValues(39) = TextBox_Z1B_R.Text
            ArgumentArrayValues(40) = TextBox_Z1B_X.Text
            ArgumentArrayValues(41) = TextBox_Z1L_R.Text
            ArgumentArrayValues(42) = TextBox_Z1L_X.Text
            ArgumentArrayValues(43) = TextBox_Z0L_R.Text
            ArgumentArrayValues(44) = TextBox_Z0L_X.Text
            ArgumentArrayValues(45) = TextBox_Z0M_R.Text
            ArgumentArrayValues(46) = TextBox_Z0M_X.Text
            ArgumentArrayValues(48) = TextBox_UBase.Text
            ArgumentArrayValues(49) = TextBox_IBase.Text
        Catch Ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".FillArgumentArrayValues: " & Ex.Message, True)
            FillArgumentArrayValuesRet = Ex.Message
        End Try
GlobalExit:
        Return FillArgumentArrayValuesRet
    End Function

    ''' <summary>
    ''' Reads HdrFile into ArgumentArrayValues and reports the detected parameter-name type and a
    ''' Status. The return value is "OK" even when the file has no settings section; callers must
    ''' check Status to see whether zone data was found.
    ''' </summary>
    Public Function ReadRelaySettingDataHdr(ByVal HdrFile As String, ByRef ArgumentArrayValues() As String, ByRef ParameterNameNameType As String, ByRef Status As String)

        Dim SettingFileParameterNames(50) As String
        Dim SubStringName(10) As String
        Dim NumOfParams As Integer = 0
        Dim SplitSubString() As String
        Dim QuotationMark As String = Chr(34) 'QuotationMark
        Dim SettingNameFile As String = ""
        Dim ReadRelaySettingDataHdrRet As Object = "OK"
        Dim ReadSettingNamesRet As Object
        Dim ReadHdrFileType34Ret As Object
        Dim ReadFileRet As Object
        Dim i As Integer
        Dim hdrFileText As String
        Try
            ' Status starts as "No Settings" and becomes "OK" only after zone 1 values are
            ' confirmed below.
            Status = "No Settings"
            ' The whole file is read once only for marker detection; the values themselves are
            ' read later through ReadFile or ReadHdrFileType34.
            hdrFileText = My.Computer.FileSystem.ReadAllText(HdrFile).Trim

            'OK: Find parameter names
            If InStr(hdrFileText, "<settings>") Then
                ' The checks run in order, and the first match fixes the type.
                If InStr(hdrFileText, QuotationMark & "R1PEZ1" & QuotationMark) Then
                    SettingNameFile = InstalledDir & "\Modules\RelaySettingParameterNames_1.txt"
                    ParameterNameNameType = "1"
                ElseIf InStr(hdrFileText, QuotationMark & "R1FwPEZ1xx" & QuotationMark) And InStr(hdrFileText, QuotationMark & "ZMCAPDIS" & QuotationMark) = 0 Then
                    SettingNameFile = InstalledDir & "\Modules\RelaySettingParameterNames_2.txt"
                    ParameterNameNameType = "2"
                ElseIf InStr(hdrFileText, "ZMQPDIS") Then
                    SettingNameFile = InstalledDir & "\Modules\RelaySettingParameterNames_3.txt"
                    ParameterNameNameType = "3"
                ElseIf InStr(hdrFileText, "ZMCAPDIS") Then
                    SettingNameFile = InstalledDir & "\Modules\RelaySettingParameterNames_4.txt"
                    ParameterNameNameType = "4"
                Else
                    ReadRelaySettingDataHdrRet = "No Setting Parameter Name found"
                    GoTo GlobalExit
                End If

                ' ReadSettingNames fills the name list from index 1 and sets NumOfParams;
                ' SubStringName is used only by the type 3 and 4 reader.
                ReadSettingNamesRet = ReadSettingNames(SettingNameFile, "Hdr", ParameterNameNameType, SettingFileParameterNames, SubStringName, NumOfParams) 'Get setting parameter names
                If ReadSettingNamesRet <> "OK" Then
                    ReadRelaySettingDataHdrRet = ReadSettingNamesRet
                    GoTo GlobalExit
                End If

                'NOT OK: Read hdr setting file and fill parameter names with setting values
                If ParameterNameNameType = "1" Or ParameterNameNameType = "2" Then
                    ' Parameter i goes into array slot i, so slot 0 is not written on this path.
                    For i = 1 To NumOfParams
                        ReadFileRet = (ReadFile(HdrFile, "value=", SettingFileParameterNames(i), ArgumentArrayValues(i), "Xml"))
                        If ReadFileRet <> "OK" Then
                            ReadRelaySettingDataHdrRet = ReadFileRet
                            GoTo GlobalExit
                        Else   'The number inside quotation marks is the setting value; extract and put it into an array:
                            ' ReadFile returns the text after "value="; everything up to the first
                            ' closing quote followed by a space is kept as the value.
                            SplitSubString = Split(ArgumentArrayValues(i), QuotationMark & " ")
                            ArgumentArrayValues(i) = SplitSubString(0).Trim
                        End If
                    Next
                ElseIf ParameterNameNameType = "3" Or ParameterNameNameType = "4" Then
                    ' For types 3 and 4, UBase and IBase go into the two slots right after the
                    ' last parameter and are trimmed the same way as the other values.
                    ReadHdrFileType34Ret = ReadHdrFileType34(HdrFile, SettingFileParameterNames, SubStringName, NumOfParams, ArgumentArrayValues)
                    If ReadHdrFileType34Ret <> "OK" Then
                        ReadRelaySettingDataHdrRet = ReadHdrFileType34Ret
                        GoTo GlobalExit
                    End If
                    ReadFileRet = (ReadFile(HdrFile, "value=", "UBase", ArgumentArrayValues(NumOfParams + 1), "Xml"))
                    If ReadFileRet <> "OK" Then
                        ReadRelaySettingDataHdrRet = ReadFileRet
                        GoTo GlobalExit
                    Else   'The number inside quotation marks is the setting value; extract and put it into an array:
                        SplitSubString = Split(ArgumentArrayValues(NumOfParams + 1), QuotationMark & " ")
                        ArgumentArrayValues(NumOfParams + 1) = (SplitSubString(0).Trim)
                    End If
                    ReadFileRet = (ReadFile(HdrFile, "value=", "IBase", ArgumentArrayValues(NumOfParams + 2), "Xml"))
                    If ReadFileRet <> "OK" Then
                        ReadRelaySettingDataHdrRet = ReadFileRet
                        GoTo GlobalExit
                    Else   'The number inside quotation marks is the setting value; extract and put it into an array:
                        SplitSubString = Split(ArgumentArrayValues(NumOfParams + 2), QuotationMark & " ")
                        ArgumentArrayValues(NumOfParams + 2) = (SplitSubString(0).Trim)
                    End If
                End If

                ' Status is "OK" only when indexes 2 to 7 (all six zone 1 values) are non-empty.
                If ArgumentArrayValues(2) = "" Or ArgumentArrayValues(3) = "" Or ArgumentArrayValues(4) = "" Or ArgumentArrayValues(5) = "" Or ArgumentArrayValues(6) = "" Or ArgumentArrayValues(7) = "" Then
                    Status = "No Settings"
                Else
                    Status = "OK"
                End If
            End If
        Catch Ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".ReadRelaySettingDataHdr: " & Ex.Message, True)
            ReadRelaySettingDataHdrRet = Ex.Message
        End Try
GlobalExit:
        Return ReadRelaySettingDataHdrRet
    End Function

End Class
