' Tests measured impedance points against a four-sided tripping zone in the R-X plane.
' CheckAnalyzedDisturbanceStaticCharacteristic first gets kN and an impedance ratio from
' CalculateComplexKN. It then reads zone settings from the form's text boxes for the chosen Mode
' and builds four boundaries: a reactance reach, a right resistive line, a left line and a
' direction line. All values are divided by the ratio before each "R,X" pair in
' ListView_ImpedanceRMS is tested. Per-boundary and combined results go into the caller's
' Operation array, and the function returns "OK" or an error message instead of throwing.
Partial Public Class RelayCharacteristic
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Operation(j, 0) holds the combined result for column j and Operation(j, 1) to (j, 4) hold
    ''' the four boundary tests, so the caller must size it to at least (sub-item count - 1, 4). A
    ''' failed CalculateComplexKN message is returned unchanged.
    ''' </summary>
    Private Function CheckAnalyzedDisturbanceStaticCharacteristic(ByVal Mode As String, ByRef Operation(,) As Boolean) As Object
        Dim ratioFactorImpedance As Single
        Dim calcRFPE As Single
        Dim DistanceZone1R1 As Single
        Dim DistanceZone1RFPE As Single
        Dim DistanceZone1X1 As Single
        Dim LeftLine_R2 As Single
        Dim LeftLine_R1 As Single
        Dim LeftLine_X2 As Single
        Dim LeftLine_X1 As Single
        Dim DirLine_R1 As Single
        Dim DirLine_R2 As Single
        Dim DirLine_X1 As Single
        Dim DirLine_X2 As Single
        Dim LowerDirLine_R As Single
        Dim UpperDirLine_R As Single
        Dim LowerDirLine_X As Single
        Dim UpperDirLine_X As Single
        Dim resultComplex As ComplexNumber
        Dim DistanceZone1XAngle As Single
        Dim LimitLineR1 As Single
        Dim DistanceZone1Xr As Single
        Dim LimitLineXr As Single
        Dim strItems(2) As String
        Dim result As Object = "OK"
        Dim resultReal As Single
        Dim resultKN As Object
        Dim calcImpedanceInXr As Single
        Dim calcImpedanceLeftR As Single
        Dim calcImpedanceInR1 As Single
        Dim predFaultLR As Single
        Dim leftLineSlope As Single
        Dim dirLineSlope As Single
        Dim listView As ListView
        Dim numberOfListViews As Int16
        Dim numberOfItems As Int16
        Dim numberOfSubItems As Int16
        Dim predFaultUnitR As Single
        Dim leftLineOffset As Integer
        Dim dirLineOffset As Integer
        Dim l As Integer
        Dim j As Integer
        Dim k As Integer

        Try

            ' Fills resultComplex (kN) and ratioFactorImpedance from the line's positive- and
            ' zero-sequence R and X texts; only the real part of kN is used below.
            resultKN = CalculateComplexKN(TextBox_Z1L_R.Text, TextBox_Z1L_X.Text, TextBox_Z0L_R.Text, TextBox_Z0L_X.Text, resultComplex, ratioFactorImpedance)
            If resultKN <> "OK" Then
                result = resultKN
                Return result
            End If
            'Berechnung KN Ergebnis
            resultReal = resultComplex.Real
            'Grundparameter
            '==============
            If digitSeparator = "," Then
                ' CSng parses with the current culture, so on a comma-decimal system the
                ' dot-written settings are switched to commas before parsing and switched back
                ' after the mode block.
                TextBox_DistanceZone1RFPE.Text = Replace(TextBox_DistanceZone1RFPE.Text, ".", ",")
                TextBox_DistanceZone1RFPP.Text = Replace(TextBox_DistanceZone1RFPP.Text, ".", ",")
                TextBox_DistanceZone1R1.Text = Replace(TextBox_DistanceZone1R1.Text, ".", ",")
                TextBox_DistanceZone1X1.Text = Replace(TextBox_DistanceZone1X1.Text, ".", ",")
                TextBox_DistanceZone1R0.Text = Replace(TextBox_DistanceZone1R0.Text, ".", ",")
                TextBox_DistanceZone1X0.Text = Replace(TextBox_DistanceZone1X0.Text, ".", ",")
                TextBox_DirectionArgNegRes.Text = Replace(TextBox_DirectionArgNegRes.Text, ".", ",")
                TextBox_DirectionArgDir.Text = Replace(TextBox_DirectionArgDir.Text, ".", ",")
                TextBox_DistanceZone3RFPP.Text = Replace(TextBox_DistanceZone3RFPP.Text, ".", ",")
                TextBox_DistanceZone3R1.Text = Replace(TextBox_DistanceZone3R1.Text, ".", ",")
                TextBox_DistanceZone3X1.Text = Replace(TextBox_DistanceZone3X1.Text, ".", ",")

            End If



            ' Every mode fills the same corners. The left and direction lines start at the origin,
            ' and the right line runs from (calcRFPE, 0) to (DistanceZone1R1, DistanceZone1X1).
            ' Any other Mode leaves them all at zero.
            If Mode = "L1N_Phase" Then
                'Berechnung der Kennlinie für L1-E Phase
                'Parameter
                calcRFPE = CSng(TextBox_DistanceZone1RFPE.Text) / (1 + resultReal)
                ' calcRFPE is RFPE divided by (1 + Re kN): RFPE 6 with Re kN 1 gives 3.
                ' DistanceZone1RFPE is the X of the right line's lower corner, fixed at zero.
                DistanceZone1RFPE = 0
                ' The upper right corner is the R1 setting shifted right by calcRFPE; R1 2, X1 10
                ' and calcRFPE 3 put it at (5, 10).
                DistanceZone1R1 = CSng(TextBox_DistanceZone1R1.Text) + calcRFPE
                DistanceZone1X1 = CSng(TextBox_DistanceZone1X1.Text)
                'Berechnung Winkel
                DistanceZone1XAngle = CSng(TextBox_DistanceZone1X1.Text) * System.Math.Tan((System.Math.PI * (90 - CSng(TextBox_DirectionArgNegRes.Text))) / 180)
                DistanceZone1Xr = DistanceZone1X1
                LimitLineR1 = DistanceZone1R1
                LimitLineXr = DistanceZone1X1
                LeftLine_R2 = DistanceZone1XAngle
                LeftLine_X2 = DistanceZone1Xr

                LeftLine_R1 = 0
                LeftLine_X1 = 0
                DirLine_R1 = 0
                DirLine_X1 = 0

                'Richtungsbestimmung
                DirLine_R2 = CSng(TextBox_DistanceZone1RFPE.Text) / (1 + resultReal)
                ' tan(360° - ArgDir) equals -tan(ArgDir), so the direction line slopes into
                ' negative X; ArgDir 22 at R 2 gives X ≈ -0.81.
                DirLine_X2 = (CSng(TextBox_DistanceZone1RFPE.Text) / (1 + resultReal)) * System.Math.Tan((System.Math.PI * (360 - CSng(TextBox_DirectionArgDir.Text))) / 180)
                LowerDirLine_R = CSng(TextBox_DistanceZone1RFPE.Text) / (1 + resultReal)
                LowerDirLine_X = 0
                UpperDirLine_R = DirLine_R2
                UpperDirLine_X = DirLine_X2

            ElseIf Mode = "L1N_Loop" Then
                'Berechnung der Kennlinie für L1-E Schleife
                'Parameter
                calcRFPE = CSng(TextBox_DistanceZone1RFPE.Text)
                DistanceZone1RFPE = 0
                ' Loop values combine sequences as (2·Z1 + Z0)/3, so X1 10 and X0 25 give X 15.
                ' RFPE is added unscaled, unlike in the phase mode.
                DistanceZone1R1 = (2 * CSng(TextBox_DistanceZone1R1.Text) + CSng(TextBox_DistanceZone1R0.Text)) / (3) + CSng(TextBox_DistanceZone1RFPE.Text)
                DistanceZone1X1 = (2 * CSng(TextBox_DistanceZone1X1.Text) + CSng(TextBox_DistanceZone1X0.Text)) / (3)
                'Berechnung Winkel
                DistanceZone1XAngle = DistanceZone1X1 * System.Math.Tan((System.Math.PI * (90 - CSng(TextBox_DirectionArgNegRes.Text))) / 180)
                DistanceZone1Xr = DistanceZone1X1
                LimitLineR1 = DistanceZone1R1
                LimitLineXr = DistanceZone1X1
                LeftLine_R2 = DistanceZone1XAngle
                LeftLine_X2 = DistanceZone1Xr

                LeftLine_R1 = 0
                LeftLine_X1 = 0
                DirLine_R1 = 0
                DirLine_X1 = 0

                'Richtungsbestimmung
                DirLine_R2 = CSng(TextBox_DistanceZone1RFPE.Text)
                DirLine_X2 = CSng(TextBox_DistanceZone1RFPE.Text) * System.Math.Tan((System.Math.PI * (360 - CSng(TextBox_DirectionArgDir.Text))) / 180)
                LowerDirLine_R = CSng(TextBox_DistanceZone1RFPE.Text)
                LowerDirLine_X = 0
                UpperDirLine_R = DirLine_R2
                UpperDirLine_X = DirLine_X2

            ElseIf Mode = "L2L3" Then
                'Berechnung der L2-L3 Kennlinie
                'Parameter
                calcRFPE = CSng(TextBox_DistanceZone3RFPP.Text) / 2
                DistanceZone1RFPE = 0
                ' Phase-to-phase mode takes the zone 3 settings and half of RFPP as the resistive
                ' reach in place of zone 1 and RFPE.
                DistanceZone1R1 = CSng(TextBox_DistanceZone3R1.Text) + CSng(TextBox_DistanceZone3RFPP.Text) / 2
                DistanceZone1X1 = CSng(TextBox_DistanceZone3X1.Text)
                'Berechnung Winkel
                DistanceZone1XAngle = CSng(TextBox_DistanceZone3X1.Text) * System.Math.Tan((System.Math.PI * (90 - CSng(TextBox_DirectionArgNegRes.Text))) / 180)
                DistanceZone1Xr = DistanceZone1X1
                LimitLineR1 = DistanceZone1R1
                LimitLineXr = DistanceZone1X1
                LeftLine_R2 = DistanceZone1XAngle
                LeftLine_X2 = DistanceZone1Xr

                LeftLine_R1 = 0
                LeftLine_X1 = 0

                'Richtungsbestimmung
                DirLine_R1 = 0
                DirLine_X1 = 0
                ' The direction boundary runs from the origin to half RFPP.
                DirLine_R2 = CSng(TextBox_DistanceZone3RFPP.Text) / 2
                DirLine_X2 = (CSng(TextBox_DistanceZone3RFPP.Text) / 2) * System.Math.Tan((System.Math.PI * (360 - CSng(TextBox_DirectionArgDir.Text))) / 180)
                LowerDirLine_R = CSng(TextBox_DistanceZone3RFPP.Text) / 2
                LowerDirLine_X = 0
                UpperDirLine_R = DirLine_R2
                UpperDirLine_X = DirLine_X2

            End If

            If digitSeparator = "," Then
                ' Returns the boxes to dot notation, so after a successful pass they show the same
                ' form as before the call.
                TextBox_DistanceZone1RFPE.Text = Replace(TextBox_DistanceZone1RFPE.Text, ",", ".")
                TextBox_DistanceZone1RFPP.Text = Replace(TextBox_DistanceZone1RFPP.Text, ",", ".")
                TextBox_DistanceZone1R1.Text = Replace(TextBox_DistanceZone1R1.Text, ",", ".")
                TextBox_DistanceZone1X1.Text = Replace(TextBox_DistanceZone1X1.Text, ",", ".")
                TextBox_DistanceZone1R0.Text = Replace(TextBox_DistanceZone1R0.Text, ",", ".")
                TextBox_DistanceZone1X0.Text = Replace(TextBox_DistanceZone1X0.Text, ",", ".")
                TextBox_DirectionArgNegRes.Text = Replace(TextBox_DirectionArgNegRes.Text, ",", ".")
                TextBox_DirectionArgDir.Text = Replace(TextBox_DirectionArgDir.Text, ",", ".")
                TextBox_DistanceZone3RFPP.Text = Replace(TextBox_DistanceZone3RFPP.Text, ",", ".")
                TextBox_DistanceZone3R1.Text = Replace(TextBox_DistanceZone3R1.Text, ",", ".")
                TextBox_DistanceZone3X1.Text = Replace(TextBox_DistanceZone3X1.Text, ",", ".")
            End If
            'Rückrechnung auf sek. Werte
            calcRFPE = calcRFPE / ratioFactorImpedance
            ' Every reach and corner is divided by the same ratio, so slopes stay unchanged and
            ' only positions scale; with ratio 2 an X reach of 10 becomes 5.
            DistanceZone1R1 = DistanceZone1R1 / ratioFactorImpedance
            DistanceZone1RFPE = DistanceZone1RFPE / ratioFactorImpedance
            DistanceZone1X1 = DistanceZone1X1 / ratioFactorImpedance
            DistanceZone1XAngle = DistanceZone1XAngle / ratioFactorImpedance
            LimitLineR1 = LimitLineR1 / ratioFactorImpedance
            DistanceZone1Xr = DistanceZone1Xr / ratioFactorImpedance
            LimitLineXr = LimitLineXr / ratioFactorImpedance
            LeftLine_R2 = LeftLine_R2 / ratioFactorImpedance
            LeftLine_R1 = LeftLine_R1 / ratioFactorImpedance
            LeftLine_X2 = LeftLine_X2 / ratioFactorImpedance
            LeftLine_X1 = LeftLine_X1 / ratioFactorImpedance
            DirLine_R1 = DirLine_R1 / ratioFactorImpedance
            DirLine_R2 = DirLine_R2 / ratioFactorImpedance
            DirLine_X1 = DirLine_X1 / ratioFactorImpedance
            DirLine_X2 = DirLine_X2 / ratioFactorImpedance
            LowerDirLine_R = LowerDirLine_R / ratioFactorImpedance
            UpperDirLine_R = UpperDirLine_R / ratioFactorImpedance
            LowerDirLine_X = LowerDirLine_X / ratioFactorImpedance
            UpperDirLine_X = UpperDirLine_X / ratioFactorImpedance

            'Berechnung der Auslösekennlinie über die Geradengleichung
            'Y = [(X2 - X1) / (R2 - R1)] * R + (X1 - R1 * [(X2 - X1) / (R2 - R1)])

            'Berechnung von mG
            predFaultLR = (DistanceZone1X1 - DistanceZone1RFPE) / (DistanceZone1R1 - calcRFPE)
            'Berechnung des konstanten Wertes
            predFaultUnitR = DistanceZone1RFPE - predFaultLR * calcRFPE
            ' The two lines above give the right boundary X = predFaultLR·R + predFaultUnitR.
            ' Corner (5, 10) with calcRFPE 3 gives slope 5 and intercept -15. The left line passes
            ' through the origin, so its offset is zero and its slope is X1 / XAngle: 10 / -4.66 ≈
            ' -2.15.
            leftLineSlope = (LeftLine_X1 - LeftLine_X2) / (LeftLine_R1 - LeftLine_R2)
            leftLineOffset = 0
            'Richtungsgrenze
            dirLineSlope = (DirLine_X2 - DirLine_X1) / (DirLine_R2 - DirLine_R1)
            ' The direction line also starts at the origin, so its slope reduces to tan(360° -
            ' ArgDir), ≈ -0.404 for ArgDir 22.
            dirLineOffset = 0

            numberOfItems = 0
            numberOfSubItems = 0
            ' Only the second pass loads ListView_ImpedanceRMS; on the first pass numberOfSubItems
            ' is still 0, so the column loop does not run.
            numberOfListViews = 2
            listView = Nothing

            For l = 1 To numberOfListViews
                If numberOfListViews = 2 Then
                    If l = 2 Then
                        numberOfItems = ListView_ImpedanceRMS.Items.Count
                        ' The column count is taken from row 0, so an empty list view throws and
                        ' its message is returned.
                        numberOfSubItems = ListView_ImpedanceRMS.Items(0).SubItems.Count
                        listView = ListView_ImpedanceRMS
                    End If
                End If
                ' Column 0 is skipped; each later sub-item holds one point as "R,X".
                For j = 1 To numberOfSubItems - 1
                    ' Results are indexed by column j only, so with several rows each row
                    ' overwrites the same Operation entries and the last row's outcome remains.
                    For k = 0 To numberOfItems - 1
                        ' Lets each sub-item keep its own style instead of the row's.
                        listView.Items(k).UseItemStyleForSubItems = False
                        ' R and X are separated by a comma, so their decimals must use dots. Text
                        ' without a comma leaves one element, and reading strItems(1) then throws.
                        strItems = Split(listView.Items(k).SubItems(j).Text, ",")
                        If digitSeparator = "," Then
                            strItems(0) = Replace(strItems(0), ".", ",")
                            strItems(1) = Replace(strItems(1), ".", ",")

                        End If

                        'Rückberechnung der Impedanzwerte auf den Grenzlinien
                        calcImpedanceInXr = (CSng(strItems(1)) - predFaultUnitR) / predFaultLR
                        calcImpedanceLeftR = (CSng(strItems(1)) - leftLineOffset) / leftLineSlope
                        calcImpedanceInR1 = dirLineSlope * CSng(strItems(0)) + dirLineOffset

                        ' Test 1 checks that the point lies below the reactance reach (5 < 10 in
                        ' the example).
                        If CSng(strItems(1)) < DistanceZone1Xr Then
                            Operation(j, 1) = True
                        Else
                            Operation(j, 1) = False
                        End If

                        ' Test 2 checks that the point lies left of the right line or below
                        ' calcRFPE in R (3.5 < 4 passes).
                        If CSng(strItems(0)) < calcImpedanceInXr Or CSng(strItems(0)) < calcRFPE Then
                            Operation(j, 2) = True
                        Else
                            Operation(j, 2) = False
                        End If

                        ' Test 3 checks that the point lies right of the left line: 5 / -2.15 ≈
                        ' -2.33, and 3.5 > -2.33.
                        If CSng(strItems(0)) > calcImpedanceLeftR Then
                            Operation(j, 3) = True
                        Else
                            Operation(j, 3) = False
                        End If

                        ' Test 4 checks that the point lies above the direction line: -0.404 · 3.5
                        ' ≈ -1.41, and 5 > -1.41.
                        If CSng(strItems(1)) > calcImpedanceInR1 Then
                            Operation(j, 4) = True
                        Else
                            Operation(j, 4) = False
                        End If

                        ' The point counts as inside the zone only when all four tests hold; the
                        ' example point passes each one.
                        If Operation(j, 1) And Operation(j, 2) And Operation(j, 3) And Operation(j, 4) Then
                            Operation(j, 0) = True
                        Else
                            Operation(j, 0) = False
                        End If
                    Next
                Next
            Next

        Catch ex As Exception
            ' Any failure, including text that CSng cannot parse, is logged with the form name,
            ' and its message is returned in place of "OK".
            WriteToLogFile(ErrorLogFile, Name & ".CheckAnalyzedDisturbanceStaticCharacteristic: " & ex.Message, True)
            result = ex.Message
        End Try

        Return result
    End Function

End Class
