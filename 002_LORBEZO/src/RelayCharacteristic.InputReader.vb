Imports System.IO
Imports LORBEZO.CommonConstants
Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports System.ServiceProcess

Partial Public Class RelayCharacteristic
    Inherits Form

#Region " DAP Calculation Data "

    ''' <summary>
    ''' Reads the data needed to perform an automatic calculation
    ''' </summary>
    ''' <param name="FileName">The DAP calculation file to read</param>
    ''' <param name="Mode">Auto or Interactive; if Auto, the objects must be initialised</param>
    ''' <returns>"OK" or an error message</returns>
    Public Function ReadDapCalcInputData(ByVal FileName As String, ByVal Mode As String) As Object

        ' Used only to tag the log entry written in the Catch block.
        Const ThisMethodName As String = "ReadDapCalcInputData"

        ' Split replaces this array on every call, so the declared size of 51 does not limit how
        ' many pieces a line can produce.
        Dim Temp(50) As String
        ' Result holds the outcome of the latest step. A failed step leaves through Exit Try at
        ' once, so it reaches the Return as "OK" only when every key was read.
        Dim Result As Object

        ' TempArray holds at most 11 non-empty tokens (slots 0 to 10). A value line with more
        ' tokens throws IndexOutOfRangeException, and the Catch below returns that exception's
        ' message as the result.
        Dim TempArray(10) As String

        ' KeyString is shared by every ReadFile call below. Each block uses it straight after its
        ' own call, before the next key is asked for, so blocks must not be reordered around a
        ' use.
        Dim KeyString As String = ""
        Dim I As Integer

        ' InitiateResult is set and checked only in Auto mode; in any other mode it is never read.
        Dim InitiateResult As Object

        ' Index is the slot of the last kept token, so after a line's loop Index + 1 is the number
        ' of values found. Nothing below reads that count.
        Dim Index As Short
        ' Starting at -1 makes the first kept token land in slot 0 after the increment.
        Index = -1

        ' Seeded with "OK" so a run in which every step passes returns success without any extra
        ' assignment.
        Result = "OK"

        ' Each Exit Try below jumps past End Try straight to the Return. The Catch, and its log
        ' entry, is reached only by an exception, never by a missing key.
        Try

            ' Any Mode other than "Auto", not just "Interactive", skips initialisation and fills
            ' the existing controls directly.
            If Mode = "Auto" Then
                ' Initialise the objects
                InitiateResult = InitiateObjects()
                ' Exit Try skips every read, so no control is touched and the initialisation
                ' message becomes the return value.
                If InitiateResult <> "OK" Then
                    ' The text from InitiateObjects is handed back unchanged.
                    Result = InitiateResult
                    Exit Try
                End If
            End If

            ' Station A data
            Result = ReadFile(FileName, "=", "SA", KeyString, "Txt")
            ' Every key is required. The first key that ReadFile does not return "OK" for stops
            ' the whole read. Controls for earlier keys already hold the new values, while later
            ' ones keep whatever they showed before.
            If Result <> "OK" Then
                ' A missing key is not logged here; the text ReadFile returned is the only record
                ' of the failure and goes back to the caller.
                Exit Try
            End If
            ' Only surrounding spaces are removed; the station name is otherwise taken as written.
            Me.TextBox_StationA.Text = Trim(KeyString)

            ' Station B data
            Result = ReadFile(FileName, "=", "SB", KeyString, "Txt")
            ' SB is read after SA, so when SB fails TextBox_StationA already shows the new name.
            If Result <> "OK" Then
                Exit Try
            End If
            ' Spaces inside the name are kept, only the ends are trimmed.
            Me.TextBox_StationB.Text = Trim(KeyString)

            ' Line data
            Result = ReadFile(FileName, "=", "EABS", KeyString, "Txt")
            ' EABS arrives as one line of text and is split into its values here.
            If Result <> "OK" Then
                Exit Try
            End If
            ' Split on a single space gives empty entries for repeated spaces, and the loop below
            ' drops them. So "1.5   2.0" still gives TempArray(0) = "1.5" and TempArray(1) =
            ' "2.0". Only spaces separate values; a tab stays inside a token.
            Temp = Split(KeyString, " ")
            ' Reset before every key so each line's tokens start again at slot 0.
            Index = -1
            ' An empty value gives Split a single empty piece, so no token is kept. The unset
            ' slots then trim to "", which leaves the three boxes below empty.
            For I = 0 To Temp.Length - 1
                ' Empty pieces come from leading, trailing or repeated spaces. Skipping them keeps
                ' EA, EB and S in fixed slots whatever the spacing.
                If Temp(I) <> "" Then
                    Index += 1
                    TempArray(Index) = Temp(I)
                End If
            Next
            ' EABS carries three values in fixed order: EA, EB, then S. Any tokens after the third
            ' are stored but not used.
            Me.TextBox_EA.Text = Trim(TempArray(0))
            ' A line with one value leaves slot 1 unset, so EB and S come out empty.
            Me.TextBox_EB.Text = Trim(TempArray(1))
            Me.TextBox_S.Text = Trim(TempArray(2))

            ' Clearing first stops a shorter line inheriting tokens. Without it, a Z1A line
            ' holding only "0.5" would leave TempArray(1) still set to the EB value from EABS, and
            ' TextBox_Z1A_X would show that number.
            Array.Clear(TempArray, 0, TempArray.Length)
            ' Z1A starts the run of two-value impedance keys: Z1A, Z0A, Z1B, Z0B, Z1L, Z0L, Z1LP,
            ' Z0LP, Z0M, Z1P and Z0P, each read by the same clear, read, split and trim steps.
            Result = ReadFile(FileName, "=", "Z1A", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            ' Same tokenising as for EABS; a third value, if present, lands in slot 2 and is
            ' ignored.
            Temp = Split(KeyString, " ")
            Index = -1
            For I = 0 To Temp.Length - 1
                If Temp(I) <> "" Then
                    Index += 1
                    TempArray(Index) = Temp(I)
                End If
            Next
            ' Impedance keys carry two values, resistance first and reactance second. Tokens after
            ' the second are ignored.
            Me.TextBox_Z1A_R.Text = Trim(TempArray(0))
            ' With the line "0.12 0.45" the R box gets "0.12" and the X box "0.45". No number
            ' check is made, so any text is copied as it stands.
            Me.TextBox_Z1A_X.Text = Trim(TempArray(1))

            ' The clear must precede ReadFile; clearing after the split would erase the values
            ' just read.
            Array.Clear(TempArray, 0, TempArray.Length)
            Result = ReadFile(FileName, "=", "Z0A", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Temp = Split(KeyString, " ")
            Index = -1
            For I = 0 To Temp.Length - 1
                If Temp(I) <> "" Then
                    Index += 1
                    TempArray(Index) = Temp(I)
                End If
            Next
            ' Z0A fills the zero-sequence pair for station A in the same R then X order.
            Me.TextBox_Z0A_R.Text = Trim(TempArray(0))
            Me.TextBox_Z0A_X.Text = Trim(TempArray(1))

            ' Station B keys follow station A; a failure here leaves all A boxes already updated.
            Array.Clear(TempArray, 0, TempArray.Length)
            Result = ReadFile(FileName, "=", "Z1B", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Temp = Split(KeyString, " ")
            Index = -1
            For I = 0 To Temp.Length - 1
                If Temp(I) <> "" Then
                    Index += 1
                    TempArray(Index) = Temp(I)
                End If
            Next
            Me.TextBox_Z1B_R.Text = Trim(TempArray(0))
            Me.TextBox_Z1B_X.Text = Trim(TempArray(1))

            ' Cleared again so a one-value Z0B line cannot carry over the X value of Z1B.
            Array.Clear(TempArray, 0, TempArray.Length)
            Result = ReadFile(FileName, "=", "Z0B", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Temp = Split(KeyString, " ")
            Index = -1
            For I = 0 To Temp.Length - 1
                If Temp(I) <> "" Then
                    Index += 1
                    TempArray(Index) = Temp(I)
                End If
            Next
            Me.TextBox_Z0B_R.Text = Trim(TempArray(0))
            Me.TextBox_Z0B_X.Text = Trim(TempArray(1))

            ' Z1L is read after both station keys.
            Array.Clear(TempArray, 0, TempArray.Length)
            Result = ReadFile(FileName, "=", "Z1L", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Temp = Split(KeyString, " ")
            Index = -1
            For I = 0 To Temp.Length - 1
                If Temp(I) <> "" Then
                    Index += 1
                    TempArray(Index) = Temp(I)
                End If
            Next
            Me.TextBox_Z1L_R.Text = Trim(TempArray(0))
            Me.TextBox_Z1L_X.Text = Trim(TempArray(1))

            ' Z0L follows Z1L.
            Array.Clear(TempArray, 0, TempArray.Length)
            Result = ReadFile(FileName, "=", "Z0L", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Temp = Split(KeyString, " ")
            Index = -1
            For I = 0 To Temp.Length - 1
                If Temp(I) <> "" Then
                    Index += 1
                    TempArray(Index) = Temp(I)
                End If
            Next
            Me.TextBox_Z0L_R.Text = Trim(TempArray(0))
            Me.TextBox_Z0L_X.Text = Trim(TempArray(1))

            ' The LP keys follow the L keys.
            Array.Clear(TempArray, 0, TempArray.Length)
            Result = ReadFile(FileName, "=", "Z1LP", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Temp = Split(KeyString, " ")
            Index = -1
            For I = 0 To Temp.Length - 1
                If Temp(I) <> "" Then
                    Index += 1
                    TempArray(Index) = Temp(I)
                End If
            Next
            Me.TextBox_Z1LP_R.Text = Trim(TempArray(0))
            Me.TextBox_Z1LP_X.Text = Trim(TempArray(1))

            ' Z0LP follows Z1LP.
            Array.Clear(TempArray, 0, TempArray.Length)
            Result = ReadFile(FileName, "=", "Z0LP", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Temp = Split(KeyString, " ")
            Index = -1
            For I = 0 To Temp.Length - 1
                If Temp(I) <> "" Then
                    Index += 1
                    TempArray(Index) = Temp(I)
                End If
            Next
            Me.TextBox_Z0LP_R.Text = Trim(TempArray(0))
            Me.TextBox_Z0LP_X.Text = Trim(TempArray(1))

            ' Z0M has no matching Z1 key in this group, so it is the only single-sequence key
            ' here.
            Array.Clear(TempArray, 0, TempArray.Length)
            Result = ReadFile(FileName, "=", "Z0M", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Temp = Split(KeyString, " ")
            Index = -1
            For I = 0 To Temp.Length - 1
                If Temp(I) <> "" Then
                    Index += 1
                    TempArray(Index) = Temp(I)
                End If
            Next
            ' As with every pair, a missing second token leaves the X box empty rather than
            ' failing.
            Me.TextBox_Z0M_R.Text = Trim(TempArray(0))
            Me.TextBox_Z0M_X.Text = Trim(TempArray(1))

            ' Z1P and Z0P close the impedance group.
            Array.Clear(TempArray, 0, TempArray.Length)
            Result = ReadFile(FileName, "=", "Z1P", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Temp = Split(KeyString, " ")
            Index = -1
            For I = 0 To Temp.Length - 1
                If Temp(I) <> "" Then
                    Index += 1
                    TempArray(Index) = Temp(I)
                End If
            Next
            Me.TextBox_Z1P_R.Text = Trim(TempArray(0))
            Me.TextBox_Z1P_X.Text = Trim(TempArray(1))

            ' Last of the two-value keys. TempArray is cleared again before RF.
            Array.Clear(TempArray, 0, TempArray.Length)
            Result = ReadFile(FileName, "=", "Z0P", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Temp = Split(KeyString, " ")
            Index = -1
            For I = 0 To Temp.Length - 1
                If Temp(I) <> "" Then
                    Index += 1
                    TempArray(Index) = Temp(I)
                End If
            Next
            Me.TextBox_Z0P_R.Text = Trim(TempArray(0))
            Me.TextBox_Z0P_X.Text = Trim(TempArray(1))

            ' RPN is a single value, so it is trimmed but not split.
            Result = ReadFile(FileName, "=", "RPN", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            ' Any spaces inside the RPN value are kept.
            Me.TextBox_RPN.Text = Trim(KeyString)

            ' L2 and L3 set check boxes rather than text boxes.
            Result = ReadFile(FileName, "=", "L2", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            ' Trimmed first so that padding around the digit still matches.
            KeyString = Trim(KeyString)
            ' L2 encodes the parallel line as 0 = none, 1 = connected, 2 = connected and earthed;
            ' earthed is never set without connected. Any other value leaves both check boxes as
            ' they were.
            If KeyString = "0" Then
                ' Both boxes are set on each recognised code, so a 0 after an earlier 2 clears the
                ' earthed box too.
                Me.CheckBox_ConnectedParallelLine.Checked = False
                Me.CheckBox_EarthedParallelLine.Checked = False
            ElseIf KeyString = "1" Then
                Me.CheckBox_ConnectedParallelLine.Checked = True
                Me.CheckBox_EarthedParallelLine.Checked = False
            ElseIf KeyString = "2" Then
                Me.CheckBox_ConnectedParallelLine.Checked = True
                Me.CheckBox_EarthedParallelLine.Checked = True
            End If

            ' L3 is read after L2, so a missing L3 leaves the L2 check boxes already updated.
            Result = ReadFile(FileName, "=", "L3", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            ' Trimmed for the same reason as L2, so " 1 " still counts as "1".
            KeyString = Trim(KeyString)
            ' L3 is 0 or 1; any other value leaves the check box unchanged.
            If KeyString = "0" Then
                Me.CheckBox_ConnectedExternalLine.Checked = False
            ElseIf KeyString = "1" Then
                Me.CheckBox_ConnectedExternalLine.Checked = True
            End If

            ' RF and LF are split like the impedance keys, but their values go into combo boxes.
            Array.Clear(TempArray, 0, TempArray.Length)
            Result = ReadFile(FileName, "=", "RF", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            ' RF needs two tokens; a third would be stored and ignored.
            Temp = Split(KeyString, " ")
            Index = -1
            For I = 0 To Temp.Length - 1
                If Temp(I) <> "" Then
                    Index += 1
                    TempArray(Index) = Temp(I)
                End If
            Next
            ' The writer puts a point after each value ("100."), which is dropped so the value
            ' equals the list item ("100").
            Me.ComboBox_RFMax.SelectedItem = Trim(TempArray(0)).TrimEnd("."c)
            ' With RF tokens "60. 10." RFMax becomes 60 and RFStep 10. PlotImpedanceCurves then
            ' reads 60 / 10 + 1 = 7 points per curve, so these selections must match the plot data
            ' file. TrimEnd drops every trailing point, so "60.." also gives "60".
            Me.ComboBox_RFStep.SelectedItem = Trim(TempArray(1)).TrimEnd("."c)

            Array.Clear(TempArray, 0, TempArray.Length)
            ' LF follows RF; if LF fails, the RF combos already hold their new values.
            Result = ReadFile(FileName, "=", "LF", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            ' Same tokenising; LF needs three tokens.
            Temp = Split(KeyString, " ")
            Index = -1
            For I = 0 To Temp.Length - 1
                If Temp(I) <> "" Then
                    Index += 1
                    TempArray(Index) = Temp(I)
                End If
            Next
            ' LF is ordered max, min, step, while RF above has only max then step.
            Me.ComboBox_LFMax.SelectedItem = Trim(TempArray(0)).TrimEnd("."c)
            ' LFMin is token 1 here, although in RF token 1 was the step.
            Me.ComboBox_LFMin.SelectedItem = Trim(TempArray(1)).TrimEnd("."c)
            ' With "120. 20. 50." the plot gets (120 - 20) / 50 = 2 as the last curve index, so it
            ' draws 3 curves labelled 120, 70 and 20 percent.
            Me.ComboBox_LFStep.SelectedItem = Trim(TempArray(2)).TrimEnd("."c)

            ' From here on the keys are passed with their trailing "=", unlike the keys from SA to
            ' LF above. Keep the exact text when adding keys in this group.
            Result = ReadFile(FileName, "=", "Zone1R1=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            ' Single-value keys from here on are trimmed and copied; none are split, so a second
            ' value on the line stays in the box text.
            Me.TextBox_DistanceZone1R1.Text = Trim(KeyString)

            ' Each zone reads six keys in the order R1, X1, R0, X0, RFPE, RFPP, and the same order
            ' repeats for zones 1 to 5.
            Result = ReadFile(FileName, "=", "Zone1X1=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_DistanceZone1X1.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "Zone1R0=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_DistanceZone1R0.Text = Trim(KeyString)


            Result = ReadFile(FileName, "=", "Zone1X0=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_DistanceZone1X0.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "Zone1RFPE=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_DistanceZone1RFPE.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "Zone1RFPP=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_DistanceZone1RFPP.Text = Trim(KeyString)

            ' UBase and IBase are read between zone 1 and zone 2, so a missing UBase leaves zone 1
            ' filled and zones 2 to 5 unchanged.
            Result = ReadFile(FileName, "=", "UBase=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_UBase.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "IBase=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_IBase.Text = Trim(KeyString)

            ' Zone 2 repeats the zone 1 pattern.
            Result = ReadFile(FileName, "=", "Zone2R1=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_DistanceZone2R1.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "Zone2X1=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_DistanceZone2X1.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "Zone2R0=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_DistanceZone2R0.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "Zone2X0=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_DistanceZone2X0.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "Zone2RFPE=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_DistanceZone2RFPE.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "Zone2RFPP=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_DistanceZone2RFPP.Text = Trim(KeyString)

            ' Zone 3 starts here.
            Result = ReadFile(FileName, "=", "Zone3R1=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_DistanceZone3R1.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "Zone3X1=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_DistanceZone3X1.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "Zone3R0=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_DistanceZone3R0.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "Zone3X0=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_DistanceZone3X0.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "Zone3RFPE=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_DistanceZone3RFPE.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "Zone3RFPP=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_DistanceZone3RFPP.Text = Trim(KeyString)

            ' Zone 4 starts here.
            Result = ReadFile(FileName, "=", "Zone4R1=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_DistanceZone4R1.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "Zone4X1=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_DistanceZone4X1.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "Zone4R0=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_DistanceZone4R0.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "Zone4X0=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_DistanceZone4X0.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "Zone4RFPE=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_DistanceZone4RFPE.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "Zone4RFPP=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_DistanceZone4RFPP.Text = Trim(KeyString)

            ' Zone 5 starts here; it is the last zone read.
            Result = ReadFile(FileName, "=", "Zone5R1=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_DistanceZone5R1.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "Zone5X1=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_DistanceZone5X1.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "Zone5R0=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_DistanceZone5R0.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "Zone5X0=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_DistanceZone5X0.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "Zone5RFPE=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_DistanceZone5RFPE.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "Zone5RFPP=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_DistanceZone5RFPP.Text = Trim(KeyString)

            ' The two direction keys follow the zones.
            Result = ReadFile(FileName, "=", "DirectionArgNegRes=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_DirectionArgNegRes.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "DirectionArgDir=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_DirectionArgDir.Text = Trim(KeyString)

            ' Phase selection keys: X1 and X0, then RF forward and reverse for PP, then the same
            ' pair for PE.
            Result = ReadFile(FileName, "=", "PhaseSelectionX1=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_PhaseX1.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "PhaseSelectionX0=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_PhaseX0.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "PhaseSelectionRFFwPP=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_PhaseRFFwPP.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "PhaseSelectionRFRvPP=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_PhaseRFRvPP.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "PhaseSelectionRFFwPE=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_PhaseRFFwPE.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "PhaseSelectionRFRvPE=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_PhaseRFRvPE.Text = Trim(KeyString)

            ' Three load keys follow: forward, reverse, and the argument.
            Result = ReadFile(FileName, "=", "LoadRLdFw=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_LoadRLdFw.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "LoadRLdRv=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_LoadRLdRv.Text = Trim(KeyString)

            ' The key read here is LoadRArgLd, not LoadArgLd as the box name suggests.
            Result = ReadFile(FileName, "=", "LoadRArgLd=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_LoadArgLd.Text = Trim(KeyString)

            ' The fault locator group reads R then X for each of 1A, 0A, 1B, 0B, 1L, 0L and 0M,
            ' then the line length, 15 keys in all.
            Result = ReadFile(FileName, "=", "FaultLocatorR1A=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_R1A.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "FaultLocatorX1A=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_X1A.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "FaultLocatorR0A=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_R0A.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "FaultLocatorX0A=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_X0A.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "FaultLocatorR1B=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_R1B.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "FaultLocatorX1B=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_X1B.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "FaultLocatorR0B=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_R0B.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "FaultLocatorX0B=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_X0B.Text = Trim(KeyString)

            ' The L pairs come after the A and B pairs.
            Result = ReadFile(FileName, "=", "FaultLocatorR1L=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_R1L.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "FaultLocatorX1L=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_X1L.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "FaultLocatorR0L=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_R0L.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "FaultLocatorX0L=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_X0L.Text = Trim(KeyString)

            ' 0M has no 1M partner in this group, matching the impedance keys above.
            Result = ReadFile(FileName, "=", "FaultLocatorR0M=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_R0M.Text = Trim(KeyString)

            Result = ReadFile(FileName, "=", "FaultLocatorX0M=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_X0M.Text = Trim(KeyString)

            ' The line length is copied as text like the other values.
            Result = ReadFile(FileName, "=", "FaultLocatorLineLength=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            Me.TextBox_LineLength.Text = Trim(KeyString)

            ' FaultType and ActiveSettingGroup are the only single-value keys that go into combo
            ' boxes.
            Result = ReadFile(FileName, "=", "FaultType=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            ' Same rule as the range combo boxes: the text must equal a list item or the selection
            ' stays as it was.
            Me.ComboBox_FaultType.SelectedItem = Trim(KeyString)

            ' ActiveSettingGroup is the last key. When it is found, Result keeps the "OK" from
            ' this ReadFile.
            Result = ReadFile(FileName, "=", "ActiveSettingGroup=", KeyString, "Txt")
            If Result <> "OK" Then
                Exit Try
            End If
            ' No TrimEnd of "." here, unlike RF and LF, so a value written as "1." would not match
            ' an item "1".
            Me.ComboBox_SettingGroup.SelectedItem = Trim(KeyString)

        Catch ex As Exception
            ' Any exception, including an overflow of TempArray, is logged with the form and
            ' method name. Its message becomes the return value in place of "OK".
            Call WriteToLogFile(ErrorLogFile, Me.Name & "." & ThisMethodName & ": " & ex.Message, True)
            ' Controls filled before the exception keep their new values; only the keys after it
            ' stay as they were.
            Result = ex.Message
        End Try

        ' The caller gets "OK", the first non-"OK" result from InitiateObjects or ReadFile, or an
        ' exception message.
        Return Result

    End Function

#End Region

End Class
