' Reads a precomputed characteristic file from the DapCalc folder under the install directory and
' draws its curves on a Graphics surface supplied by the caller. The method returns "OK" or an
' error message as text. The file is parsed strictly in sequence into six numbered blocks, each
' holding per-point counts, Q values and two coordinate pairs (S/T and OutR/OutX), and
' GetScaleFactor supplies the X and Y factors before any coordinate is read. Drawing then picks
' three of the six blocks and one of the two coordinate pairs from the diagram radio buttons. It
' joins consecutive nonzero points with lines and marks every Nth point with a cross and a rounded
' label, with N taken from the RF mark and step combo boxes. Failures are logged and returned as
' text, and the pen, brush, font and string formats are released in the Finally block.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO
Partial Public Class RelayCharacteristic
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The result is an Object holding "OK" on success or the text of the failure, because
    ''' exceptions are caught here rather than passed on; callers must compare the result against
    ''' "OK". Axis.PageScale is read to size the pen, so the page scale must be set on Axis before
    ''' the call.
    ''' </summary>
    Private Function PlotCalculatedCharacteristic(ByRef Axis As Drawing.Graphics)

        Dim FileNum As Integer = FreeFile()
        ' Each array is indexed as (block 0 to 5, point 0 to 502). Entries that are not read from
        ' the file stay at zero, and the drawing loops treat a zero as the end of a curve. NumOfX
        ' and NumOfR are the two point counts from the file header.
        Dim NumOfPoints(5, 502) As Single, NumOfX As Short, NumOfR As Short, LowerLimit As Short
        Dim Q(5, 502) As Single, S(5, 502) As Single, T(5, 502) As Single, IndX As Integer, IndR As Integer
        Dim OutR(5, 502) As Single, OutX(5, 502) As Single
        ' Ret is an Object so that the late-bound comparison with "OK" below compiles under Option
        ' Strict Off.
        Dim Ret As Object, ScaleX As Single, ScaleY As Single
        ' The pen takes its colour from MyCharacteristicDialog.Color. It is created before the
        ' Try, so the Finally block can always dispose it without a null check.
        Dim PenShape As New Drawing.Pen(MyCharacteristicDialog.Color, 1)
        ' These start as Nothing because they are only created after the file has been read
        ' successfully; the Finally block checks for Nothing to dispose only what was actually
        ' created.
        Dim FormatCenter As Drawing.StringFormat = Nothing, FormatLeft As Drawing.StringFormat = Nothing, FormatRigth As Drawing.StringFormat = Nothing
        Dim Brush As Drawing.SolidBrush = Nothing, Font As Drawing.Font = Nothing

        ' Default result; every failure path below overwrites it with a message before leaving.
        PlotCalculatedCharacteristic = "OK"

        Try

            ' Scales the width inversely to the page scale so the stroke ends up one page unit
            ' wide at any zoom. For example, a PageScale of 20 gives a width of 0.05, which the
            ' transform multiplies back to 1.
            PenShape.Width = 1 / Axis.PageScale

            FileNum = FreeFile()

            'Test availability of the file
            If My.Computer.FileSystem.FileExists(InstalledDir & "\DapCalc\DapCalcChar.plt") Then
                ' The existence check comes first, so a missing file yields a readable message
                ' instead of an exception from FileOpen.
                FileOpen(FileNum, InstalledDir & "\DapCalc\DapCalcChar.plt", OpenMode.Input)
            Else
                ' Exit Try skips both reading and drawing, but the Finally block still disposes
                ' the pen. The file was never opened here, so nothing needs to be closed.
                PlotCalculatedCharacteristic = "File not found: " & InstalledDir & "\DapCalc\DapCalcChar.plt"
                Exit Try
            End If


            'Get scaling factor
            Ret = GetScaleFactor(ScaleX, ScaleY)
            ' The scale factors must be known before reading, because every coordinate is
            ' multiplied as soon as it is read and no raw values are kept.
            If Ret <> "OK" Then
                PlotCalculatedCharacteristic = Ret
                ' The file is closed here explicitly because Exit Try jumps past the FileClose
                ' that follows the reading loop.
                FileClose(FileNum)
                Exit Try
            Else

                'Get number in each relay model
                Input(FileNum, NumOfX)
                ' The file header is the X count followed by the R count. Every later read depends
                ' on this order, since Input consumes fields sequentially.
                Input(FileNum, NumOfR)


                ' The file holds six blocks in this order. Each block holds LowerLimit counts,
                ' then LowerLimit Q values, then LowerLimit S/T pairs, then LowerLimit OutR/OutX
                ' pairs. A single missing or extra field shifts every later value into the wrong
                ' array.
                For IndX = 0 To 5

                    ' Blocks 1 and 4 are sized by NumOfX, and blocks 0, 2, 3 and 5 by NumOfR; the
                    ' drawing loops use the same counts per block. For example, with NumOfR = 40
                    ' and NumOfX = 25, block 0 consumes 40 counts, 40 Q values and 160
                    ' coordinates, while block 1 consumes 25, 25 and 100.
                    If (IndX = 0) Or (IndX = 2) Or (IndX = 3) Or (IndX = 5) Then
                        LowerLimit = NumOfR
                    ElseIf (IndX = 1) Or (IndX = 4) Then
                        LowerLimit = NumOfX
                    End If


                    ' If the count for a block is zero, all four inner loops are skipped and that
                    ' block reads nothing from the file.
                    For IndR = 0 To LowerLimit - 1
                        'Read number of Z
                        Input(FileNum, NumOfPoints(IndX, IndR))
                    Next

                    'Read input angle for all lines (xP50 data)
                    For IndR = 0 To LowerLimit - 1
                        ' For blocks 1 and 4, the drawing code uses Q rather than the counts, both
                        ' to break curves and as label text.
                        Input(FileNum, Q(IndX, IndR))
                    Next

                    'Read Zistance for all lines
                    For IndR = 0 To LowerLimit - 1
                        'Input R and X
                        Input(FileNum, S(IndX, IndR))
                        ' S and T are read as an interleaved pair per point, R first and then X.
                        Input(FileNum, T(IndX, IndR))

                        ' When the program's digit separator is a comma, each value is turned into
                        ' text, any period is swapped for a comma, and the text is converted back
                        ' to Single. The result of that conversion depends on the current culture
                        ' settings.
                        If digitSeparator = "," Then
                            S(IndX, IndR) = CType(Replace(S(IndX, IndR), ".", ","), Single)
                            T(IndX, IndR) = CType(Replace(T(IndX, IndR), ".", ","), Single)
                        End If

                        'Scale results
                        S(IndX, IndR) = S(IndX, IndR) * ScaleX
                        ' The horizontal value is multiplied by ScaleX and the vertical value by
                        ' ScaleY. For example, S = 2.5 with ScaleX = 40 is stored as 100 drawing
                        ' units.
                        T(IndX, IndR) = T(IndX, IndR) * ScaleY
                    Next


                    ' The second coordinate set is read only after all S/T pairs of the same
                    ' block, not interleaved with them. It gets the same separator handling and
                    ' scaling.
                    For IndR = 0 To LowerLimit - 1
                        'Input R and X
                        Input(FileNum, OutR(IndX, IndR))
                        Input(FileNum, OutX(IndX, IndR))

                        If digitSeparator = "," Then
                            OutR(IndX, IndR) = CType(Replace(OutR(IndX, IndR), ".", ","), Single)
                            OutX(IndX, IndR) = CType(Replace(OutX(IndX, IndR), ".", ","), Single)
                        End If

                        'Scale results
                        OutR(IndX, IndR) = OutR(IndX, IndR) * ScaleX
                        OutX(IndX, IndR) = OutX(IndX, IndR) * ScaleY
                    Next

                Next
            End If

            ' Only the success path reaches this line. The file is closed before any drawing, so
            ' it is not held open while the graphics calls run.
            FileClose(FileNum)

            ' ***Plot dapcalc Characteristic*** 

            FormatCenter = New Drawing.StringFormat(Drawing.StringFormatFlags.NoClip)
            ' FormatLeft and FormatRigth are created as copies of FormatCenter, so all three share
            ' the NoClip flag; only the alignments set below differ.
            FormatLeft = New Drawing.StringFormat(FormatCenter) : FormatRigth = New Drawing.StringFormat(FormatCenter)
            FormatCenter.LineAlignment = Drawing.StringAlignment.Center
            ' The centred format places each "+" marker exactly on its point.
            FormatCenter.Alignment = Drawing.StringAlignment.Center
            FormatLeft.LineAlignment = Drawing.StringAlignment.Near
            FormatLeft.Alignment = Drawing.StringAlignment.Near
            FormatRigth.LineAlignment = Drawing.StringAlignment.Far
            ' Far alignment on both axes makes a label end at the point's right and bottom edges,
            ' so each number appears above and to the left of its cross.
            FormatRigth.Alignment = Drawing.StringAlignment.Far

            ' Labels use the same colour as the curve lines.
            Brush = New Drawing.SolidBrush(MyCharacteristicDialog.Color)
            Font = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            ' Flag chooses which of the two drawing layouts below runs; it is set to True here.
            Dim Flag As Boolean = True

            ' For any fault type other than the three listed, Diagram 2 and Diagram 4 are enabled.
            ' For those three types nothing changes here, so both buttons keep whatever state they
            ' already had.
            If ComboBox_FaultType.SelectedItem = "L1L2" Or ComboBox_FaultType.SelectedItem = "L2L3" Or ComboBox_FaultType.SelectedItem = "L3L2" Then
            Else
                RadioButton_Diagram2.Enabled = True
                RadioButton_Diagram4.Enabled = True
            End If

            If Flag = False Then
                If RadioButton_Diagram1.Checked = True Or RadioButton_Diagram2.Checked = True Then
                    Dim Ind1 As Short, Ind2 As Short, ScaleR As Integer

                    Ind1 = 0
                    Ind2 = 0
                    For ScaleR = 0 To NumOfR - 1
                        If (NumOfPoints(Ind1, ScaleR) <> 0) And (NumOfPoints(Ind1, ScaleR + 1) <> 0) Then
                            Axis.DrawLine(PenShape, S(Ind1, ScaleR), -T(Ind1, ScaleR), S(Ind1, ScaleR + 1), -T(Ind1, ScaleR + 1))
                            If ScaleR = Ind2 Then
                                NumOfPoints(Ind1, ScaleR) = Format(CType(NumOfPoints(Ind1, ScaleR), Single), "0.")
                                Axis.DrawString("+", Font, Brush, S(Ind1, ScaleR), -T(Ind1, ScaleR), FormatCenter)
                                Axis.DrawString(CType(NumOfPoints(Ind1, ScaleR), String), Font, Brush, S(Ind1, ScaleR), -T(Ind1, ScaleR), FormatRigth)
                                Ind2 = Ind2 + (CType(ComboBox_RFMark.SelectedItem, Integer) / CType(ComboBox_RFStep.SelectedItem, Integer))
                            End If
                        ElseIf (NumOfPoints(Ind1, ScaleR) <> 0) And (NumOfPoints(Ind1, ScaleR + 1) = 0) Then
                            NumOfPoints(Ind1, ScaleR) = Format(CType(NumOfPoints(Ind1, ScaleR), Single), "0.")
                            Axis.DrawString("+", Font, Brush, S(Ind1, ScaleR), -T(Ind1, ScaleR), FormatCenter)
                            Axis.DrawString(CType(NumOfPoints(Ind1, ScaleR), String), Font, Brush, S(Ind1, ScaleR), -T(Ind1, ScaleR), FormatRigth)
                        Else
                            Ind2 = ScaleR + 1
                        End If
                    Next

                    Ind1 = 1
                    Ind2 = 0
                    For ScaleR = 0 To NumOfX - 1
                        If (Q(Ind1, ScaleR) <> 0) And (Q(Ind1, ScaleR + 1) <> 0) Then
                            Axis.DrawLine(PenShape, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), OutR(Ind1, ScaleR + 1), -OutX(Ind1, ScaleR + 1))
                            If ScaleR = Ind2 Then
                                Q(Ind1, ScaleR) = Format(CType(Q(Ind1, ScaleR), Single), "0.")
                                Axis.DrawString("+", Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatCenter)
                                Axis.DrawString(CType(Q(Ind1, ScaleR), String), Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatRigth)
                                Ind2 = Ind2 + (CType(ComboBox_RFMark.SelectedItem, Integer) / CType(ComboBox_RFStep.SelectedItem, Integer))
                            End If
                        ElseIf (Q(Ind1, ScaleR) <> 0) And (Q(Ind1, ScaleR + 1) = 0) Then
                            Q(Ind1, ScaleR) = Format(CType(Q(Ind1, ScaleR), Single), "0.")
                            Axis.DrawString("+", Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatCenter)
                            Axis.DrawString(CType(Q(Ind1, ScaleR), String), Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatRigth)
                        Else
                            Ind2 = ScaleR + 1
                        End If
                    Next

                    Ind1 = 2
                    Ind2 = 0
                    For ScaleR = 0 To NumOfR - 1
                        If (NumOfPoints(Ind1, ScaleR) <> 0) And (NumOfPoints(Ind1, ScaleR + 1) <> 0) Then
                            Axis.DrawLine(PenShape, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), OutR(Ind1, ScaleR + 1), -OutX(Ind1, ScaleR + 1))
                            If ScaleR = Ind2 Then
                                NumOfPoints(Ind1, ScaleR) = Format(CType(NumOfPoints(Ind1, ScaleR), Single), "0.")
                                Axis.DrawString("+", Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatCenter)
                                Axis.DrawString(CType(NumOfPoints(Ind1, ScaleR), String), Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatRigth)
                                Ind2 = Ind2 + (CType(ComboBox_RFMark.SelectedItem, Integer) / CType(ComboBox_RFStep.SelectedItem, Integer))
                            End If
                        ElseIf (NumOfPoints(Ind1, ScaleR) <> 0) And (NumOfPoints(Ind1, ScaleR + 1) = 0) Then
                            NumOfPoints(Ind1, ScaleR) = Format(CType(NumOfPoints(Ind1, ScaleR), Single), "0.")
                            Axis.DrawString("+", Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatCenter)
                            Axis.DrawString(CType(NumOfPoints(Ind1, ScaleR), String), Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatRigth)
                        Else
                            Ind2 = ScaleR + 1
                        End If
                    Next
                ElseIf RadioButton_Diagram3.Checked = True Or RadioButton_Diagram4.Checked = True Then
                    Dim Ind1 As Short, Ind2 As Short, ScaleR As Integer

                    Ind1 = 3
                    Ind2 = 0
                    For ScaleR = 0 To NumOfR - 1
                        If (NumOfPoints(Ind1, ScaleR) <> 0) And (NumOfPoints(Ind1, ScaleR + 1) <> 0) Then
                            Axis.DrawLine(PenShape, S(Ind1, ScaleR), -T(Ind1, ScaleR), S(Ind1, ScaleR + 1), -T(Ind1, ScaleR + 1))
                            If ScaleR = Ind2 Then
                                NumOfPoints(Ind1, ScaleR) = Format(CType(NumOfPoints(Ind1, ScaleR), Single), "0.")
                                Axis.DrawString("+", Font, Brush, S(Ind1, ScaleR), -T(Ind1, ScaleR), FormatCenter)
                                Axis.DrawString(CType(NumOfPoints(Ind1, ScaleR), String), Font, Brush, S(Ind1, ScaleR), -T(Ind1, ScaleR), FormatRigth)
                                Ind2 = Ind2 + (CType(ComboBox_RFMark.SelectedItem, Integer) / CType(ComboBox_RFStep.SelectedItem, Integer))
                            End If
                        ElseIf (NumOfPoints(Ind1, ScaleR) <> 0) And (NumOfPoints(Ind1, ScaleR + 1) = 0) Then
                            NumOfPoints(Ind1, ScaleR) = Format(CType(NumOfPoints(Ind1, ScaleR), Single), "0.")
                            Axis.DrawString("+", Font, Brush, S(Ind1, ScaleR), -T(Ind1, ScaleR), FormatCenter)
                            Axis.DrawString(CType(NumOfPoints(Ind1, ScaleR), String), Font, Brush, S(Ind1, ScaleR), -T(Ind1, ScaleR), FormatRigth)
                        Else
                            Ind2 = ScaleR + 1
                        End If
                    Next

                    Ind1 = 4
                    Ind2 = 0
                    For ScaleR = 0 To NumOfX - 1
                        If (Q(Ind1, ScaleR) <> 0) And (Q(Ind1, ScaleR + 1) <> 0) Then
                            Axis.DrawLine(PenShape, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), OutR(Ind1, ScaleR + 1), -OutX(Ind1, ScaleR + 1))
                            If ScaleR = Ind2 Then
                                Q(Ind1, ScaleR) = Format(CType(Q(Ind1, ScaleR), Single), "0.")
                                Axis.DrawString("+", Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatCenter)
                                Axis.DrawString(CType(Q(Ind1, ScaleR), String), Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatRigth)
                                Ind2 = Ind2 + (CType(ComboBox_RFMark.SelectedItem, Integer) / CType(ComboBox_RFStep.SelectedItem, Integer))
                            End If
                        ElseIf (Q(Ind1, ScaleR) <> 0) And (Q(Ind1, ScaleR + 1) = 0) Then
                            Q(Ind1, ScaleR) = Format(CType(Q(Ind1, ScaleR), Single), "0.")
                            Axis.DrawString("+", Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatCenter)
                            Axis.DrawString(CType(Q(Ind1, ScaleR), String), Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatRigth)
                        Else
                            Ind2 = ScaleR + 1
                        End If
                    Next

                    Ind1 = 5
                    Ind2 = 0
                    For ScaleR = 0 To NumOfR - 1
                        If (NumOfPoints(Ind1, ScaleR) <> 0) And (NumOfPoints(Ind1, ScaleR) < CType(ComboBox_LFMax.SelectedItem.ToString(), Single)) And (NumOfPoints(Ind1, ScaleR + 1) < CType(ComboBox_LFMax.SelectedItem.ToString(), Single)) Then
                            Axis.DrawLine(PenShape, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), OutR(Ind1, ScaleR + 1), -OutX(Ind1, ScaleR + 1))
                            If ScaleR = Ind2 Then
                                NumOfPoints(Ind1, ScaleR) = Format(CType(NumOfPoints(Ind1, ScaleR), Single), "0.")
                                Axis.DrawString("+", Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatCenter)
                                Axis.DrawString(CType(NumOfPoints(Ind1, ScaleR), String), Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatRigth)
                                Ind2 = Ind2 + (CType(ComboBox_RFMark.SelectedItem, Integer) / CType(ComboBox_RFStep.SelectedItem, Integer))
                            End If
                        ElseIf (NumOfPoints(Ind1, ScaleR) <> 0) And (NumOfPoints(Ind1, ScaleR + 1) = 0) Then
                            NumOfPoints(Ind1, ScaleR) = Format(CType(NumOfPoints(Ind1, ScaleR), Single), "0.")
                            Axis.DrawString("+", Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatCenter)
                            Axis.DrawString(CType(NumOfPoints(Ind1, ScaleR), String), Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatRigth)
                        Else
                            Ind2 = ScaleR + 1
                        End If
                    Next
                End If
            ElseIf Flag = True Then
                ' In this layout, Diagram 1 draws blocks 0, 1 and 2 using the S/T coordinates.
                If RadioButton_Diagram1.Checked = True Then
                    Dim Ind1 As Short, Ind2 As Short, ScaleR As Integer

                    ' Ind1 selects the block, and Ind2 holds the next point index that gets a
                    ' label, starting at the first point.
                    Ind1 = 0
                    Ind2 = 0
                    For ScaleR = 0 To NumOfR - 1
                        ' A line is drawn only when both this point and the next have a nonzero
                        ' count. At ScaleR = NumOfR - 1 the next entry was never read and is still
                        ' zero, so the final point always falls through to the ElseIf below.
                        If (NumOfPoints(Ind1, ScaleR) <> 0) And (NumOfPoints(Ind1, ScaleR + 1) <> 0) Then
                            Axis.DrawLine(PenShape, S(Ind1, ScaleR), -T(Ind1, ScaleR), S(Ind1, ScaleR + 1), -T(Ind1, ScaleR + 1))
                            ' Labels appear only when ScaleR lands exactly on Ind2. The step is
                            ' RFMark / RFStep, computed as a Double and rounded into the Short. A
                            ' mark of 10 with a step of 2 labels points 0, 5, 10 and so on; a mark
                            ' of 10 with a step of 4 gives 2.5, which rounds to 2. A step of zero
                            ' makes the conversion overflow, and the Catch reports it.
                            If ScaleR = Ind2 Then
                                ' Rounding the count to a whole number and storing it back means
                                ' the label shows, for example, 38 for 37.6. The array value stays
                                ' rounded for the rest of this call.
                                NumOfPoints(Ind1, ScaleR) = Format(CType(NumOfPoints(Ind1, ScaleR), Single), "0.")
                                Axis.DrawString("+", Font, Brush, S(Ind1, ScaleR), -T(Ind1, ScaleR), FormatCenter)
                                Axis.DrawString(CType(NumOfPoints(Ind1, ScaleR), String), Font, Brush, S(Ind1, ScaleR), -T(Ind1, ScaleR), FormatRigth)
                                Ind2 = Ind2 + (CType(ComboBox_RFMark.SelectedItem, Integer) / CType(ComboBox_RFStep.SelectedItem, Integer))
                            End If
                        ElseIf (NumOfPoints(Ind1, ScaleR) <> 0) And (NumOfPoints(Ind1, ScaleR + 1) = 0) Then
                            NumOfPoints(Ind1, ScaleR) = Format(CType(NumOfPoints(Ind1, ScaleR), Single), "0.")
                            Axis.DrawString("+", Font, Brush, S(Ind1, ScaleR), -T(Ind1, ScaleR), FormatCenter)
                            Axis.DrawString(CType(NumOfPoints(Ind1, ScaleR), String), Font, Brush, S(Ind1, ScaleR), -T(Ind1, ScaleR), FormatRigth)
                        Else
                            ' A zero count marks a gap. Ind2 moves to the next index, so the first
                            ' point after the gap is labelled and the label spacing restarts
                            ' there. For example, a zero at index 7 sets Ind2 to 8.
                            Ind2 = ScaleR + 1
                        End If
                    Next

                    ' Block 1 runs over NumOfX points, matching how it was read, and uses Q
                    ' instead of the counts for both the break test and the label text.
                    Ind1 = 1
                    Ind2 = 0
                    For ScaleR = 0 To NumOfX - 1
                        If (Q(Ind1, ScaleR) <> 0) And (Q(Ind1, ScaleR + 1) <> 0) Then
                            Axis.DrawLine(PenShape, S(Ind1, ScaleR), -T(Ind1, ScaleR), S(Ind1, ScaleR + 1), -T(Ind1, ScaleR + 1))
                            If ScaleR = Ind2 Then
                                Q(Ind1, ScaleR) = Format(CType(Q(Ind1, ScaleR), Single), "0.")
                                Axis.DrawString("+", Font, Brush, S(Ind1, ScaleR), -T(Ind1, ScaleR), FormatCenter)
                                Axis.DrawString(CType(Q(Ind1, ScaleR), String), Font, Brush, S(Ind1, ScaleR), -T(Ind1, ScaleR), FormatRigth)
                                Ind2 = Ind2 + (CType(ComboBox_RFMark.SelectedItem, Integer) / CType(ComboBox_RFStep.SelectedItem, Integer))
                            End If
                        ElseIf (Q(Ind1, ScaleR) <> 0) And (Q(Ind1, ScaleR + 1) = 0) Then
                            Q(Ind1, ScaleR) = Format(CType(Q(Ind1, ScaleR), Single), "0.")
                            Axis.DrawString("+", Font, Brush, S(Ind1, ScaleR), -T(Ind1, ScaleR), FormatCenter)
                            Axis.DrawString(CType(Q(Ind1, ScaleR), String), Font, Brush, S(Ind1, ScaleR), -T(Ind1, ScaleR), FormatRigth)
                        Else
                            Ind2 = ScaleR + 1
                        End If
                    Next

                    ' Block 2 tests only the next count. A point whose own count is zero is
                    ' therefore still joined to a nonzero successor, and it is labelled with 0 if
                    ' it falls on Ind2.
                    Ind1 = 2
                    Ind2 = 0
                    For ScaleR = 0 To NumOfR - 1
                        If (NumOfPoints(Ind1, ScaleR + 1) <> 0) Then
                            Axis.DrawLine(PenShape, S(Ind1, ScaleR), -T(Ind1, ScaleR), S(Ind1, ScaleR + 1), -T(Ind1, ScaleR + 1))
                            If ScaleR = Ind2 Then
                                NumOfPoints(Ind1, ScaleR) = Format(CType(NumOfPoints(Ind1, ScaleR), Single), "0.")
                                Axis.DrawString("+", Font, Brush, S(Ind1, ScaleR), -T(Ind1, ScaleR), FormatCenter)
                                Axis.DrawString(CType(NumOfPoints(Ind1, ScaleR), String), Font, Brush, S(Ind1, ScaleR), -T(Ind1, ScaleR), FormatRigth)
                                Ind2 = Ind2 + (CType(ComboBox_RFMark.SelectedItem, Integer) / CType(ComboBox_RFStep.SelectedItem, Integer))
                            End If
                        ElseIf (NumOfPoints(Ind1, ScaleR) <> 0) And (NumOfPoints(Ind1, ScaleR + 1) = 0) Then
                            NumOfPoints(Ind1, ScaleR) = Format(CType(NumOfPoints(Ind1, ScaleR), Single), "0.")
                            Axis.DrawString("+", Font, Brush, S(Ind1, ScaleR), -T(Ind1, ScaleR), FormatCenter)
                            Axis.DrawString(CType(NumOfPoints(Ind1, ScaleR), String), Font, Brush, S(Ind1, ScaleR), -T(Ind1, ScaleR), FormatRigth)
                        Else
                            Ind2 = ScaleR + 1
                        End If
                    Next

                ElseIf RadioButton_Diagram2.Checked = True Then
                    Dim Ind1 As Short, Ind2 As Short, ScaleR As Integer

                    Ind1 = 0
                    Ind2 = 0
                    For ScaleR = 0 To NumOfR - 1
                        If (NumOfPoints(Ind1, ScaleR) <> 0) And (NumOfPoints(Ind1, ScaleR + 1) <> 0) Then
                            Axis.DrawLine(PenShape, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), OutR(Ind1, ScaleR + 1), -OutX(Ind1, ScaleR + 1))
                            If ScaleR = Ind2 Then
                                NumOfPoints(Ind1, ScaleR) = Format(CType(NumOfPoints(Ind1, ScaleR), Single), "0.")
                                Axis.DrawString("+", Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatCenter)
                                Axis.DrawString(CType(NumOfPoints(Ind1, ScaleR), String), Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatRigth)
                                Ind2 = Ind2 + (CType(ComboBox_RFMark.SelectedItem, Integer) / CType(ComboBox_RFStep.SelectedItem, Integer))
                            End If
                        ElseIf (NumOfPoints(Ind1, ScaleR) <> 0) And (NumOfPoints(Ind1, ScaleR + 1) = 0) Then
                            NumOfPoints(Ind1, ScaleR) = Format(CType(NumOfPoints(Ind1, ScaleR), Single), "0.")
                            Axis.DrawString("+", Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatCenter)
                            Axis.DrawString(CType(NumOfPoints(Ind1, ScaleR), String), Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatRigth)
                        Else
                            Ind2 = ScaleR + 1
                        End If
                    Next

                    ' Block 1 again runs over NumOfX points with Q deciding gaps and labels, here
                    ' plotted at OutR/OutX.
                    Ind1 = 1
                    Ind2 = 0
                    For ScaleR = 0 To NumOfX - 1
                        If (Q(Ind1, ScaleR) <> 0) And (Q(Ind1, ScaleR + 1) <> 0) Then
                            Axis.DrawLine(PenShape, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), OutR(Ind1, ScaleR + 1), -OutX(Ind1, ScaleR + 1))
                            If ScaleR = Ind2 Then
                                Q(Ind1, ScaleR) = Format(CType(Q(Ind1, ScaleR), Single), "0.")
                                Axis.DrawString("+", Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatCenter)
                                Axis.DrawString(CType(Q(Ind1, ScaleR), String), Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatRigth)
                                Ind2 = Ind2 + (CType(ComboBox_RFMark.SelectedItem, Integer) / CType(ComboBox_RFStep.SelectedItem, Integer))
                            End If
                        ElseIf (Q(Ind1, ScaleR) <> 0) And (Q(Ind1, ScaleR + 1) = 0) Then
                            Q(Ind1, ScaleR) = Format(CType(Q(Ind1, ScaleR), Single), "0.")
                            Axis.DrawString("+", Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatCenter)
                            Axis.DrawString(CType(Q(Ind1, ScaleR), String), Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatRigth)
                        Else
                            Ind2 = ScaleR + 1
                        End If
                    Next

                    ' As in Diagram 1, block 2 joins a point to its successor whenever the
                    ' successor's count is nonzero, regardless of the point's own count.
                    Ind1 = 2
                    Ind2 = 0
                    For ScaleR = 0 To NumOfR - 1
                        If (NumOfPoints(Ind1, ScaleR + 1) <> 0) Then
                            Axis.DrawLine(PenShape, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), OutR(Ind1, ScaleR + 1), -OutX(Ind1, ScaleR + 1))
                            If ScaleR = Ind2 Then
                                NumOfPoints(Ind1, ScaleR) = Format(CType(NumOfPoints(Ind1, ScaleR), Single), "0.")
                                Axis.DrawString("+", Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatCenter)
                                Axis.DrawString(CType(NumOfPoints(Ind1, ScaleR), String), Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatRigth)
                                Ind2 = Ind2 + (CType(ComboBox_RFMark.SelectedItem, Integer) / CType(ComboBox_RFStep.SelectedItem, Integer))
                            End If
                        ElseIf (NumOfPoints(Ind1, ScaleR) <> 0) And (NumOfPoints(Ind1, ScaleR + 1) = 0) Then
                            NumOfPoints(Ind1, ScaleR) = Format(CType(NumOfPoints(Ind1, ScaleR), Single), "0.")
                            Axis.DrawString("+", Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatCenter)
                            Axis.DrawString(CType(NumOfPoints(Ind1, ScaleR), String), Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatRigth)
                        Else
                            Ind2 = ScaleR + 1
                        End If
                    Next

                ElseIf RadioButton_Diagram3.Checked = True Then
                    Dim Ind1 As Short, Ind2 As Short, ScaleR As Integer

                    Ind1 = 3
                    Ind2 = 0
                    For ScaleR = 0 To NumOfR - 1
                        If (NumOfPoints(Ind1, ScaleR) <> 0) And (NumOfPoints(Ind1, ScaleR + 1) <> 0) Then
                            Axis.DrawLine(PenShape, S(Ind1, ScaleR), -T(Ind1, ScaleR), S(Ind1, ScaleR + 1), -T(Ind1, ScaleR + 1))
                            If ScaleR = Ind2 Then
                                NumOfPoints(Ind1, ScaleR) = Format(CType(NumOfPoints(Ind1, ScaleR), Single), "0.")
                                Axis.DrawString("+", Font, Brush, S(Ind1, ScaleR), -T(Ind1, ScaleR), FormatCenter)
                                Axis.DrawString(CType(NumOfPoints(Ind1, ScaleR), String), Font, Brush, S(Ind1, ScaleR), -T(Ind1, ScaleR), FormatRigth)
                                Ind2 = Ind2 + (CType(ComboBox_RFMark.SelectedItem, Integer) / CType(ComboBox_RFStep.SelectedItem, Integer))
                            End If
                        ElseIf (NumOfPoints(Ind1, ScaleR) <> 0) And (NumOfPoints(Ind1, ScaleR + 1) = 0) Then
                            NumOfPoints(Ind1, ScaleR) = Format(CType(NumOfPoints(Ind1, ScaleR), Single), "0.")
                            Axis.DrawString("+", Font, Brush, S(Ind1, ScaleR), -T(Ind1, ScaleR), FormatCenter)
                            Axis.DrawString(CType(NumOfPoints(Ind1, ScaleR), String), Font, Brush, S(Ind1, ScaleR), -T(Ind1, ScaleR), FormatRigth)
                        Else
                            Ind2 = ScaleR + 1
                        End If
                    Next

                    ' Block 4 is sized by NumOfX and driven by Q, mirroring block 1.
                    Ind1 = 4
                    Ind2 = 0
                    For ScaleR = 0 To NumOfX - 1
                        If (Q(Ind1, ScaleR) <> 0) And (Q(Ind1, ScaleR + 1) <> 0) Then
                            Axis.DrawLine(PenShape, S(Ind1, ScaleR), -T(Ind1, ScaleR), S(Ind1, ScaleR + 1), -T(Ind1, ScaleR + 1))
                            If ScaleR = Ind2 Then
                                Q(Ind1, ScaleR) = Format(CType(Q(Ind1, ScaleR), Single), "0.")
                                Axis.DrawString("+", Font, Brush, S(Ind1, ScaleR), -T(Ind1, ScaleR), FormatCenter)
                                Axis.DrawString(CType(Q(Ind1, ScaleR), String), Font, Brush, S(Ind1, ScaleR), -T(Ind1, ScaleR), FormatRigth)
                                Ind2 = Ind2 + (CType(ComboBox_RFMark.SelectedItem, Integer) / CType(ComboBox_RFStep.SelectedItem, Integer))
                            End If
                        ElseIf (Q(Ind1, ScaleR) <> 0) And (Q(Ind1, ScaleR + 1) = 0) Then
                            Q(Ind1, ScaleR) = Format(CType(Q(Ind1, ScaleR), Single), "0.")
                            Axis.DrawString("+", Font, Brush, S(Ind1, ScaleR), -T(Ind1, ScaleR), FormatCenter)
                            Axis.DrawString(CType(Q(Ind1, ScaleR), String), Font, Brush, S(Ind1, ScaleR), -T(Ind1, ScaleR), FormatRigth)
                        Else
                            Ind2 = ScaleR + 1
                        End If
                    Next

                    ' Block 5 also hides values at or above the LFMax combo box value, which is
                    ' read through ToString and converted to Single.
                    Ind1 = 5
                    Ind2 = 0
                    For ScaleR = 0 To NumOfR - 1
                        ' Both ends of a segment must be below the limit, and only the next count
                        ' must be nonzero. With LFMax = 50, a segment from 48 to 49 is drawn. From
                        ' 49 to 52, neither the first test nor the ElseIf matches, so the Else
                        ' resets Ind2 and the segment is skipped.
                        If ((NumOfPoints(Ind1, ScaleR + 1) <> 0) And (NumOfPoints(Ind1, ScaleR) < CType(ComboBox_LFMax.SelectedItem.ToString(), Single)) And (NumOfPoints(Ind1, ScaleR + 1) < CType(ComboBox_LFMax.SelectedItem.ToString(), Single))) Then
                            Axis.DrawLine(PenShape, S(Ind1, ScaleR), -T(Ind1, ScaleR), S(Ind1, ScaleR + 1), -T(Ind1, ScaleR + 1))
                            If ScaleR = Ind2 Then
                                NumOfPoints(Ind1, ScaleR) = Format(CType(NumOfPoints(Ind1, ScaleR), Single), "0.")
                                Axis.DrawString("+", Font, Brush, S(Ind1, ScaleR), -T(Ind1, ScaleR), FormatCenter)
                                Axis.DrawString(CType(NumOfPoints(Ind1, ScaleR), String), Font, Brush, S(Ind1, ScaleR), -T(Ind1, ScaleR), FormatRigth)
                                Ind2 = Ind2 + (CType(ComboBox_RFMark.SelectedItem, Integer) / CType(ComboBox_RFStep.SelectedItem, Integer))
                            End If
                        ElseIf (NumOfPoints(Ind1, ScaleR) <> 0) And (NumOfPoints(Ind1, ScaleR + 1) = 0) Then
                            NumOfPoints(Ind1, ScaleR) = Format(CType(NumOfPoints(Ind1, ScaleR), Single), "0.")
                            Axis.DrawString("+", Font, Brush, S(Ind1, ScaleR), -T(Ind1, ScaleR), FormatCenter)
                            Axis.DrawString(CType(NumOfPoints(Ind1, ScaleR), String), Font, Brush, S(Ind1, ScaleR), -T(Ind1, ScaleR), FormatRigth)
                        Else
                            Ind2 = ScaleR + 1
                        End If
                    Next

                ElseIf RadioButton_Diagram4.Checked = True Then
                    Dim Ind1 As Short, Ind2 As Short, ScaleR As Integer

                    Ind1 = 3
                    Ind2 = 0
                    For ScaleR = 0 To NumOfR - 1
                        ' Block 3 is drawn only between pairs of nonzero counts, with the same
                        ' label spacing as the other blocks.
                        If (NumOfPoints(Ind1, ScaleR) <> 0) And (NumOfPoints(Ind1, ScaleR + 1) <> 0) Then
                            Axis.DrawLine(PenShape, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), OutR(Ind1, ScaleR + 1), -OutX(Ind1, ScaleR + 1))
                            If ScaleR = Ind2 Then
                                NumOfPoints(Ind1, ScaleR) = Format(CType(NumOfPoints(Ind1, ScaleR), Single), "0.")
                                Axis.DrawString("+", Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatCenter)
                                Axis.DrawString(CType(NumOfPoints(Ind1, ScaleR), String), Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatRigth)
                                Ind2 = Ind2 + (CType(ComboBox_RFMark.SelectedItem, Integer) / CType(ComboBox_RFStep.SelectedItem, Integer))
                            End If
                        ElseIf (NumOfPoints(Ind1, ScaleR) <> 0) And (NumOfPoints(Ind1, ScaleR + 1) = 0) Then
                            NumOfPoints(Ind1, ScaleR) = Format(CType(NumOfPoints(Ind1, ScaleR), Single), "0.")
                            Axis.DrawString("+", Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatCenter)
                            Axis.DrawString(CType(NumOfPoints(Ind1, ScaleR), String), Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatRigth)
                        Else
                            Ind2 = ScaleR + 1
                        End If
                    Next

                    Ind1 = 4
                    Ind2 = 0
                    ' Block 4 loops over NumOfX points and uses Q for breaks and label text.
                    For ScaleR = 0 To NumOfX - 1
                        If (Q(Ind1, ScaleR) <> 0) And (Q(Ind1, ScaleR + 1) <> 0) Then
                            Axis.DrawLine(PenShape, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), OutR(Ind1, ScaleR + 1), -OutX(Ind1, ScaleR + 1))
                            If ScaleR = Ind2 Then
                                Q(Ind1, ScaleR) = Format(CType(Q(Ind1, ScaleR), Single), "0.")
                                Axis.DrawString("+", Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatCenter)
                                Axis.DrawString(CType(Q(Ind1, ScaleR), String), Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatRigth)
                                Ind2 = Ind2 + (CType(ComboBox_RFMark.SelectedItem, Integer) / CType(ComboBox_RFStep.SelectedItem, Integer))
                            End If
                        ElseIf (Q(Ind1, ScaleR) <> 0) And (Q(Ind1, ScaleR + 1) = 0) Then
                            Q(Ind1, ScaleR) = Format(CType(Q(Ind1, ScaleR), Single), "0.")
                            Axis.DrawString("+", Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatCenter)
                            Axis.DrawString(CType(Q(Ind1, ScaleR), String), Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatRigth)
                        Else
                            Ind2 = ScaleR + 1
                        End If
                    Next

                    ' Block 5 applies the same LFMax limit and next-only zero test as in Diagram
                    ' 3, but plotted at OutR/OutX.
                    Ind1 = 5
                    Ind2 = 0
                    For ScaleR = 0 To NumOfR - 1
                        ' Because ComboBox_LFMax.SelectedItem is dereferenced with ToString, an
                        ' empty selection throws, and the Catch turns that into the returned
                        ' message.
                        If ((NumOfPoints(Ind1, ScaleR + 1) <> 0) And (NumOfPoints(Ind1, ScaleR) < CType(ComboBox_LFMax.SelectedItem.ToString(), Single)) And (NumOfPoints(Ind1, ScaleR + 1) < CType(ComboBox_LFMax.SelectedItem.ToString(), Single))) Then
                            Axis.DrawLine(PenShape, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), OutR(Ind1, ScaleR + 1), -OutX(Ind1, ScaleR + 1))
                            If ScaleR = Ind2 Then
                                NumOfPoints(Ind1, ScaleR) = Format(CType(NumOfPoints(Ind1, ScaleR), Single), "0.")
                                Axis.DrawString("+", Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatCenter)
                                Axis.DrawString(CType(NumOfPoints(Ind1, ScaleR), String), Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatRigth)
                                Ind2 = Ind2 + (CType(ComboBox_RFMark.SelectedItem, Integer) / CType(ComboBox_RFStep.SelectedItem, Integer))
                            End If
                        ElseIf (NumOfPoints(Ind1, ScaleR) <> 0) And (NumOfPoints(Ind1, ScaleR + 1) = 0) Then
                            NumOfPoints(Ind1, ScaleR) = Format(CType(NumOfPoints(Ind1, ScaleR), Single), "0.")
                            Axis.DrawString("+", Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatCenter)
                            Axis.DrawString(CType(NumOfPoints(Ind1, ScaleR), String), Font, Brush, OutR(Ind1, ScaleR), -OutX(Ind1, ScaleR), FormatRigth)
                        Else
                            Ind2 = ScaleR + 1
                        End If
                    Next

                End If
            End If


        Catch ex As Exception

            ' The log entry is prefixed with the form name and the method name, so the failing
            ' form can be identified in ErrorLogFile.
            WriteToLogFile(ErrorLogFile, Me.Name & ".PlotCalculatedCharacteristic: " & ex.Message, True)

            ' The exception text becomes the return value, so the caller sees the same message
            ' that was logged.
            PlotCalculatedCharacteristic = ex.Message
            ' The file is closed here because an exception raised while reading leaves it open;
            ' the success path closed it earlier.
            FileClose(FileNum)
            ' Exit Function still runs the Finally block below before returning.
            Exit Function

        Finally
            ' The pen always exists, since it is created at its declaration. The other objects are
            ' checked for Nothing because an early exit or an exception during reading happens
            ' before they are created.
            PenShape.Dispose()
            If Brush IsNot Nothing Then Brush.Dispose()
            If Font IsNot Nothing Then Font.Dispose()
            If FormatCenter IsNot Nothing Then FormatCenter.Dispose()
            If FormatLeft IsNot Nothing Then FormatLeft.Dispose()
            If FormatRigth IsNot Nothing Then FormatRigth.Dispose()
        End Try

    End Function
End Class
