' Copies relay characteristic settings from the shared list view on RelayCharacteristicSettings
' into this form's text boxes, one section at a time: fault locator, distance zones and
' directional impedance. Each method makes a full pass over the list rows. It matches the first
' column against a section name and the second column against a parameter name, then copies the
' third column into the matching text box. FaultLocator then derives zero-sequence values for the
' A and B sides from the text it has just filled, so its copy loop must finish before the
' calculation starts. Every method returns "OK" on success; on an exception it logs the message to
' ErrorLogFile and returns that message instead.
Partial Public Class RelayCharacteristic
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns "OK", the return code of CalculateComplexKN when that code is not "OK", or an
    ''' exception message. Text boxes with no matching list row keep their previous text, and the
    ''' calculation below uses whatever they hold.
    ''' </summary>
    Function FaultLocator()
        ' rc is only passed to CalculateComplexKN and is not read again in this method.
        Dim rc As Double
        Dim ComplexKN As PublicDeclarations.ComplexNumber
        Dim R0 As Double
        Dim X0 As Double
        FaultLocator = "OK"

        Try
            ' Every row is scanned, so when two rows share a section and parameter the later row
            ' wins. Parameter names not tested below are ignored. A FaultLocator row lacking the
            ' second or third column throws, which jumps to the Catch and skips the calculation.
            For i = 0 To RelayCharacteristicSettings.ListView_Characteristic.Items.Count - 1
                If RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).Text = "FaultLocator" Then
                    If RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "R1A" Then
                        Me.TextBox_R1A.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "X1A" Then
                        Me.TextBox_X1A.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "R1B" Then
                        Me.TextBox_R1B.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "X1B" Then
                        Me.TextBox_X1B.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "R1L" Then
                        Me.TextBox_R1L.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "X1L" Then
                        Me.TextBox_X1L.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "R0L" Then
                        Me.TextBox_R0L.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "X0L" Then
                        Me.TextBox_X0L.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "R0M" Then
                        Me.TextBox_R0M.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "X0M" Then
                        Me.TextBox_X0M.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "LineLength" Then
                        Me.TextBox_LineLength.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    End If
                End If
            Next

            ' Stored values use a dot as the decimal mark. When the current culture uses a comma,
            ' dots are swapped for commas before the implicit conversion to Double. For example,
            ' "0.35" becomes "0,35" and parses as 0.35. Otherwise the text converts as it stands.
            If digitSeparator = "," Then
                R0 = (Replace(Me.TextBox_R0L.Text, ".", ","))
                X0 = (Replace(Me.TextBox_X0L.Text, ".", ","))
            Else
                R0 = (Me.TextBox_R0L.Text)
                X0 = (Me.TextBox_X0L.Text)
            End If
            ' The raw text of R1L, X1L, R0L and X0L is passed here, not the converted R0 and X0.
            ' ComplexKN is read after the call, so the result is taken from what the call leaves
            ' in it.
            Dim returnCode As Object = Me.CalculateComplexKN(Me.TextBox_R1L.Text, Me.TextBox_X1L.Text, Me.TextBox_R0L.Text, Me.TextBox_X0L.Text, ComplexKN, rc)

            ' Any code other than "OK" ends the method before the A and B text boxes are written,
            ' and that code becomes the result.
            If returnCode <> "OK" Then
                FaultLocator = returnCode
                Exit Function
            End If

            ' kn is the real part of ComplexKN after CalculateComplexKN returns. Below it is
            ' used as the earth-return factor in (3 * kn + 1).
            Dim kn As Double = ComplexKN.Real

            Dim x0a As Double
            Dim x0b As Double
            If digitSeparator = "," Then
                ' X0 is X1 scaled by (3 * kn + 1), rounded to two decimals by Format, and
                ' converted back to Double. Example: X1A 10 and kn 0.5 give 10 * 2.5 = 25.00.
                ' Format and the conversion back both use the current culture, so the round trip
                ' holds in either decimal style.
                x0a = Format((Replace(Me.TextBox_X1A.Text, ".", ",") * (3 * kn + 1)), "#0.00")
                x0b = Format((Replace(Me.TextBox_X1B.Text, ".", ",") * (3 * kn + 1)), "#0.00")
            Else
                ' Same scaling as the comma branch, with the text converted directly by the
                ' current culture.
                x0a = Format(((Me.TextBox_X1A.Text) * (3 * kn + 1)), "#0.00")
                x0b = Format(((Me.TextBox_X1B.Text) * (3 * kn + 1)), "#0.00")
            End If

            ' Each side keeps the line's X0/R0 ratio, so r0 = x0 / (X0L / R0L). Example: X0L 30
            ' and R0L 10 give a ratio of 3, and x0a 25.00 gives r0a 8.33. If R0L is zero and X0L
            ' is not, the ratio is infinite and r0a comes out as 0.00.
            Dim r0a As Double = Format(x0a / (X0 / R0), "#0.00")
            Dim r0b As Double = Format(x0b / (X0 / R0), "#0.00")

            ' Double.ToString drops trailing zeros and uses the current culture. So 25.00 shows as
            ' "25", and 8.33 shows as "8,33" in a comma culture until the block below runs.
            Me.TextBox_R0A.Text = r0a.ToString()
            Me.TextBox_X0A.Text = x0a.ToString()
            Me.TextBox_R0B.Text = r0b.ToString()
            Me.TextBox_X0B.Text = x0b.ToString()

            ' Turns comma decimals back into dots, so the derived boxes show the same decimal
            ' style as the stored list values.
            If digitSeparator = "," Then
                Me.TextBox_R0A.Text = Replace(Me.TextBox_R0A.Text, ",", ".")
                Me.TextBox_X0A.Text = Replace(Me.TextBox_X0A.Text, ",", ".")
                Me.TextBox_R0B.Text = Replace(Me.TextBox_R0B.Text, ",", ".")
                Me.TextBox_X0B.Text = Replace(Me.TextBox_X0B.Text, ",", ".")
            End If

        Catch ex As Exception
            ' A conversion failure on non-numeric text, or a missing column, ends here. Text boxes
            ' written before the failure keep their new text. The message is logged with the form
            ' and method name and returned as the result.
            WriteToLogFile(ErrorLogFile, Me.Name & ".FaultLocator: " & ex.Message, True)
            FaultLocator = ex.Message
        End Try
    End Function
    ''' <summary>
    ''' Fills the zone 1 to 5 boxes with the same row scan as FaultLocator. It copies the text only,
    ''' with no numeric conversion or decimal-mark handling. Returns "OK" or the exception message.
    ''' </summary>
    Private Function DistanceZones()
        DistanceZones = "OK"
        Try
            ' Each row's first column is tested against the five zone section names in turn, and
            ' rows of any other section are skipped. As in FaultLocator, a later duplicate row
            ' overwrites an earlier one.
            For i = 0 To RelayCharacteristicSettings.ListView_Characteristic.Items.Count - 1
                If RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).Text = "DistanceZones1" Then
                    If RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "R1" Then
                        Me.TextBox_DistanceZone1R1.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "X1" Then
                        Me.TextBox_DistanceZone1X1.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "R0" Then
                        Me.TextBox_DistanceZone1R0.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "X0" Then
                        Me.TextBox_DistanceZone1X0.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "RFPP" Then
                        Me.TextBox_DistanceZone1RFPP.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "RFPE" Then
                        Me.TextBox_DistanceZone1RFPE.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "UBase" Then
                        ' UBase and IBase are read only from DistanceZones1 rows; the same names
                        ' under zones 2 to 5 fall through every branch and are ignored.
                        Me.TextBox_UBase.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "IBase" Then
                        Me.TextBox_IBase.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    End If
                ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).Text = "DistanceZones2" Then
                    ' Zones 2 to 5 take only R1, X1, R0, X0, RFPP and RFPE, each into that zone's
                    ' own boxes.
                    If RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "R1" Then
                        Me.TextBox_DistanceZone2R1.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "X1" Then
                        Me.TextBox_DistanceZone2X1.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "R0" Then
                        Me.TextBox_DistanceZone2R0.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "X0" Then
                        Me.TextBox_DistanceZone2X0.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "RFPP" Then
                        Me.TextBox_DistanceZone2RFPP.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "RFPE" Then
                        Me.TextBox_DistanceZone2RFPE.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    End If
                ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).Text = "DistanceZones3" Then
                    If RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "R1" Then
                        Me.TextBox_DistanceZone3R1.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "X1" Then
                        Me.TextBox_DistanceZone3X1.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "R0" Then
                        Me.TextBox_DistanceZone3R0.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "X0" Then
                        Me.TextBox_DistanceZone3X0.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "RFPP" Then
                        Me.TextBox_DistanceZone3RFPP.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "RFPE" Then
                        Me.TextBox_DistanceZone3RFPE.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    End If
                ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).Text = "DistanceZones4" Then
                    If RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "R1" Then
                        Me.TextBox_DistanceZone4R1.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "X1" Then
                        Me.TextBox_DistanceZone4X1.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "R0" Then
                        Me.TextBox_DistanceZone4R0.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "X0" Then
                        Me.TextBox_DistanceZone4X0.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "RFPP" Then
                        Me.TextBox_DistanceZone4RFPP.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "RFPE" Then
                        Me.TextBox_DistanceZone4RFPE.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    End If
                ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).Text = "DistanceZones5" Then
                    If RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "R1" Then
                        Me.TextBox_DistanceZone5R1.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "X1" Then
                        Me.TextBox_DistanceZone5X1.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "R0" Then
                        Me.TextBox_DistanceZone5R0.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "X0" Then
                        Me.TextBox_DistanceZone5X0.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "RFPP" Then
                        Me.TextBox_DistanceZone5RFPP.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "RFPE" Then
                        Me.TextBox_DistanceZone5RFPE.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    End If
                End If
            Next
        Catch ex As Exception
            ' A row in a zone section lacking the second or third column throws here. Zones filled
            ' earlier in the pass keep their text, and the message is logged and returned.
            WriteToLogFile(ErrorLogFile, Me.Name & ".DistanceZones: " & ex.Message, True)
            DistanceZones = ex.Message
        End Try
    End Function
    ''' <summary>
    ''' Copies the two angle settings of the DirectionalImpedance section into their text boxes. It
    ''' uses the same full-pass scan, and the last matching row wins. Returns "OK" or the exception
    ''' message.
    ''' </summary>
    Private Function Direction()
        Direction = "OK"
        Dim temp_text As String
        Try
            For i = 0 To RelayCharacteristicSettings.ListView_Characteristic.Items.Count - 1
                temp_text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).Text
                If RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).Text = "DirectionalImpedance" Then
                    ' Only ArgNegRes and ArgDir are recognised; any other parameter in this
                    ' section is ignored.
                    If RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "ArgNegRes" Then
                        Me.TextBox_DirectionArgNegRes.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    ElseIf RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(1).Text = "ArgDir" Then
                        Me.TextBox_DirectionArgDir.Text = RelayCharacteristicSettings.ListView_Characteristic.Items.Item(i).SubItems(2).Text
                    End If
                End If
            Next
        Catch ex As Exception
            ' Failures, such as a DirectionalImpedance row without the second or third column, are
            ' logged under this method's name and returned as the result.
            WriteToLogFile(ErrorLogFile, Me.Name & ".Direction: " & ex.Message, True)
            Direction = ex.Message
        End Try
    End Function
End Class
