' Loads calculated relay-characteristic results into the form and prepares text resources for
' drawing a fixed characteristic. ViewCalculatedData is the entry point and runs four loads in a
' fixed order: impedance, characteristic, voltage/current and load data.
' ReadCalculatedCharacteristicData parses DapCalcChar.plt under InstalledDir into six row groups
' in ListView_Characteristic, and it needs GetScaleFactor to succeed first. Each function returns
' the string "OK" or an error message instead of throwing, and every caught exception is written
' to ErrorLogFile with the form name and function name.
Partial Public Class RelayCharacteristic
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns "OK", or the exception message after logging it, so callers can check the result the
    ''' same way as the loaders below.
    ''' </summary>
    Private Function PlotFixedCalculatedCharacteristic(ByVal LF() As Single, ByVal RF() As Single, ByVal ZLR() As Single, ByVal ZLX() As Single, ByVal ZBR() As Single, ByVal ZBX() As Single)
        Dim ReturnValue As Object = "OK"

        Try
            Dim StringFormatLC As New StringFormat(StringFormatFlags.NoClip)
            ' StringFormatCC and StringFormatRC are copied from StringFormatLC so they inherit
            ' NoClip; each one then gets its own alignment: LC centred, CC near/near, RC far/far.
            Dim StringFormatCC As New StringFormat(StringFormatLC)
            Dim StringFormatRC As New StringFormat(StringFormatLC)
            StringFormatLC.LineAlignment = StringAlignment.Center
            StringFormatLC.Alignment = StringAlignment.Center
            StringFormatCC.LineAlignment = StringAlignment.Near
            StringFormatCC.Alignment = StringAlignment.Near
            StringFormatRC.LineAlignment = StringAlignment.Far
            StringFormatRC.Alignment = StringAlignment.Far

            Dim SolidBrushGreen As SolidBrush
            SolidBrushGreen = New SolidBrush(Color.Green)
            Dim MyFont As Font
            MyFont = New Font("Arial", 7, FontStyle.Regular)

            If RadioButton_Diagram1.Checked = True Or RadioButton_Diagram2.Checked = True Then
            ElseIf RadioButton_Diagram3.Checked = True Or RadioButton_Diagram4.Checked = True Then
            End If

            ' The font, brush and formats are released in reverse order of creation once the
            ' branch above completes.
            MyFont.Dispose()
            SolidBrushGreen.Dispose()
            StringFormatRC.Dispose()
            StringFormatCC.Dispose()
            StringFormatLC.Dispose()

        Catch ex As Exception
            ' The message is prefixed with the form and function name, so log entries from
            ' different forms can be told apart.
            WriteToLogFile(ErrorLogFile, Me.Name & ".PlotFixedCalculatedCharacteristic: " & ex.Message, True)
            ReturnValue = ex.Message
        Finally
        End Try

PlotCalculatedCharacteristicExit:
        Return ReturnValue
    End Function

    ''' <summary>
    ''' Every load runs even if an earlier one fails, and each failure overwrites ReturnValue. The
    ''' caller therefore sees only the message of the last failing step, or "OK" if all four
    ''' succeed.
    ''' </summary>
    Private Function ViewCalculatedData()
        Dim ReturnValue As Object = "OK"
        Dim DataOK As Boolean = False
        Dim TerminalDataA As TerminalData
        Dim Result As Object

        Try
            ' ReadCalculatedData is chosen by a section name; the empty second argument is passed
            ' unchanged for every section.
            Result = ReadCalculatedData("Impedance", "")
            If Result <> "OK" Then
                ReturnValue = Result
            End If

            ' Fills ListView_Characteristic from the PLT file; see the reader below for the row
            ' layout.
            Result = ReadCalculatedCharacteristicData()
            If Result <> "OK" Then
                ReturnValue = Result
            End If

            Result = ReadCalculatedData("VoltageCurrent", "")
            If Result <> "OK" Then
                ReturnValue = Result
            End If

            Result = ReadCalculatedData("Load", "")
            If Result <> "OK" Then
                ReturnValue = Result
            End If

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".ViewCalculatedData: " & ex.Message, True)
            ReturnValue = ex.Message
        Finally

        End Try
ViewCalculatedDataExit:
        Return ReturnValue
    End Function

    ''' <summary>
    ''' Each row gets four subitems in this order: LF, RF, the "ZLR, ZLX" pair and the "ZBR, ZBX"
    ''' pair. These sit under the label column, so the pairs fall into columns 3 and 4, whose
    ''' headers are renamed first. Returns "OK", "File not found !", GetScaleFactor's message or an
    ''' exception message.
    ''' </summary>
    Private Function ReadCalculatedCharacteristicData()
        Dim ReturnValue As Object = "OK"
        Dim Index As Integer
        Dim FileName As String
        ' Bounds (5, 500) give six groups of 0..500, so up to 501 terminals per group. A larger
        ' count from the file raises IndexOutOfRangeException, which is logged and returned by the
        ' Catch.
        Dim CharacteristicALF(5, 500) As Single
        Dim CharacteristicARF(5, 500) As Single
        Dim CharacteristicAZLR(5, 500) As Single
        Dim CharacteristicAZLX(5, 500) As Single
        Dim CharacteristicAZBR(5, 500) As Single
        Dim CharacteristicAZBX(5, 500) As Single

        Dim ALF() As Single
        Dim ARF() As Single
        Dim AX() As Single
        Dim AY() As Single
        Dim BLF() As Single
        Dim BRF() As Single
        Dim BX() As Single
        Dim BY() As Single

        Dim LF(,) As Single
        Dim RF(,) As Single
        Dim ZLR(,) As Single
        Dim ZLX(,) As Single
        Dim ZBR(,) As Single
        Dim ZBX(,) As Single

        Dim TerminalPosition As Short
        Dim TerminalLF() As Single
        Dim TerminalRF() As Single
        Dim TerminalZLR() As Single
        Dim TerminalZLX() As Single
        Dim TerminalZBR() As Single
        Dim TerminalZBX() As Single

        Dim TerminalLFString As String
        Dim TerminalZLRString As String
        Dim TerminalZLXString As String
        Dim TerminalPositionString As String
        Dim ScaleFactor As Single
        Dim ScaleOffset As Single
        Dim Scale As Object
        Dim SignRF As Single

        Dim TerminalNumberA As Short
        Dim TerminalNumberB As Short

        Dim FileHandle As Integer
        ' The file number is taken before the Try so the early exit and the Catch close the same
        ' handle.
        FileHandle = FreeFile()
        FileName = InstalledDir & "\DapCalc\DapCalcChar.plt"

        Dim Item As ListViewItem = Nothing

        Try
            ' When the file is missing, nothing is opened and the list is left untouched. The GoTo
            ' jumps straight to the return.
            If System.IO.File.Exists(FileName) = True Then
                FileOpen(FileHandle, FileName, OpenMode.Input)
            Else
                ReturnValue = "File not found !"
                GoTo ReadCalculatedCharacteristicDataExit
            End If

            ' Clearing first matters because every row index used below is absolute, counted from
            ' the top of the list.
            ListView_Characteristic.Items.Clear()
            ' Headers 3 and 4 label the two pair columns. They use the diagram radio-button
            ' captions with every "A" removed and " (ohm)" appended.
            ListView_Characteristic.Columns.Item(3).Text = Replace(RadioButton_Diagram1.Text, "A", "") & " (ohm)"
            ListView_Characteristic.Columns.Item(4).Text = Replace(RadioButton_Diagram2.Text, "A", "") & " (ohm)"

            ' Any result other than "OK" aborts here; the file is already open, so it is closed
            ' before jumping to the exit.
            Scale = GetScaleFactor(ScaleFactor, ScaleOffset)
            If Scale <> "OK" Then
                ReturnValue = Scale
                FileClose(FileHandle)
                GoTo ReadCalculatedCharacteristicDataExit
            End If

            'reading how many terminals we have
            Input(FileHandle, TerminalNumberA)
            ' Both counts are read before any group, because they fix how many values each group
            ' takes from the stream and where each group's rows start.
            Input(FileHandle, TerminalNumberB)
            'I have to read the array in the order A1..Ax B1..Bx R/X, because of the PLT file structure
            For Index1 As Integer = 0 To 5

                ' With A = 2 and B = 3, the six groups hold 3, 2, 3, 3, 2, 3 rows.
                If Index1 = 0 Or Index1 = 2 Or Index1 = 3 Or Index1 = 5 Then
                    TerminalPosition = TerminalNumberB
                ElseIf Index1 = 1 Or Index1 = 4 Then
                    TerminalPosition = TerminalNumberA
                End If

                ' All label rows of the current group are added before any value is read, so the
                ' row indices below already exist when subitems are appended.
                For i As Integer = 0 To TerminalPosition - 1
                    If Index1 = 0 Then Item = ListView_Characteristic.Items.Add("Reactive A") 'ZLX
                    If Index1 = 1 Then Item = ListView_Characteristic.Items.Add("Resistive A") 'ZLR
                    If Index1 = 2 Then Item = ListView_Characteristic.Items.Add("Direction A")  'RF
                    If Index1 = 3 Then Item = ListView_Characteristic.Items.Add("Reactive B") 'ZLX
                    If Index1 = 4 Then Item = ListView_Characteristic.Items.Add("Resistive B") 'ZLR
                    If Index1 = 5 Then Item = ListView_Characteristic.Items.Add("Direction B") 'RF
                Next
                ' A blank separator row with four empty subitems closes each group. This extra row
                ' is why each group's start index adds one more per earlier group.
                Item = ListView_Characteristic.Items.Add("")
                Item.SubItems.Add("")
                Item.SubItems.Add("")
                Item.SubItems.Add("")
                Item.SubItems.Add("")

                ' All LF values of the group come first in the stream, then all RF values, then
                ' the interleaved ZLR/ZLX pairs, then the interleaved ZBR/ZBX pairs.
                For i As Integer = 0 To TerminalPosition - 1
                    Input(FileHandle, CharacteristicALF(Index1, i))
                    TerminalLFString = CharacteristicALF(Index1, i)
                    TerminalLFString = Replace(TerminalLFString, ",", ".")
                    If i <> TerminalPosition Then
                        TerminalLFString = CharacteristicALF(Index1, i)
                        ' Rounded to one decimal, so 12.345 shows as "12.3" and 0.04 as "0.0". Any
                        ' culture decimal comma is then turned into a dot.
                        TerminalLFString = Format(CSng(TerminalLFString), "#0.0")
                        TerminalLFString = Replace(TerminalLFString, ",", ".")
                        If Index1 = 0 Then ListView_Characteristic.Items(i).SubItems.Add(TerminalLFString.Trim) 'ZLX
                        ' Start rows per group are 0, B+1, A+B+2, A+2B+3, A+3B+4 and 2A+3B+5. With
                        ' A = 2 and B = 3 these are 0, 4, 7, 11, 15 and 18, with separators at 3,
                        ' 6, 10, 14 and 17.
                        If Index1 = 1 Then ListView_Characteristic.Items(TerminalNumberB + 1 + i).SubItems.Add(TerminalLFString.Trim) 'ZLR
                        If Index1 = 2 Then ListView_Characteristic.Items(TerminalNumberA + TerminalNumberB + 2 + i).SubItems.Add(TerminalLFString.Trim) 'RF
                        If Index1 = 3 Then ListView_Characteristic.Items(TerminalNumberA + TerminalNumberB + TerminalNumberB + 3 + i).SubItems.Add(TerminalLFString.Trim) 'ZLX
                        If Index1 = 4 Then ListView_Characteristic.Items(TerminalNumberA + TerminalNumberB + TerminalNumberB + TerminalNumberB + 4 + i).SubItems.Add(TerminalLFString.Trim) 'ZLR
                        If Index1 = 5 Then ListView_Characteristic.Items(TerminalNumberA + TerminalNumberB + TerminalNumberB + TerminalNumberB + TerminalNumberA + 5 + i).SubItems.Add(TerminalLFString.Trim) 'RF
                    End If
                Next
                ' RF values use the same formatting and row offsets as LF, so they land in the
                ' second value column.
                For i As Integer = 0 To TerminalPosition - 1
                    Input(FileHandle, CharacteristicARF(Index1, i))
                    TerminalLFString = CharacteristicARF(Index1, i)
                    TerminalLFString = Replace(TerminalLFString, ",", ".")
                    If i <> TerminalPosition Then
                        TerminalLFString = CharacteristicARF(Index1, i)
                        TerminalLFString = Format(CSng(TerminalLFString), "#0.0")
                        TerminalLFString = Replace(TerminalLFString, ",", ".")
                        If Index1 = 0 Then ListView_Characteristic.Items(i).SubItems.Add(TerminalLFString.Trim) 'ZLX
                        If Index1 = 1 Then ListView_Characteristic.Items(TerminalNumberB + 1 + i).SubItems.Add(TerminalLFString.Trim) 'ZLR
                        If Index1 = 2 Then ListView_Characteristic.Items(TerminalNumberA + TerminalNumberB + 2 + i).SubItems.Add(TerminalLFString.Trim) 'RF
                        If Index1 = 3 Then ListView_Characteristic.Items(TerminalNumberA + TerminalNumberB + TerminalNumberB + 3 + i).SubItems.Add(TerminalLFString.Trim) 'ZLX
                        If Index1 = 4 Then ListView_Characteristic.Items(TerminalNumberA + TerminalNumberB + TerminalNumberB + TerminalNumberB + 4 + i).SubItems.Add(TerminalLFString.Trim) 'ZLR
                        If Index1 = 5 Then ListView_Characteristic.Items(TerminalNumberA + TerminalNumberB + TerminalNumberB + TerminalNumberB + TerminalNumberA + 5 + i).SubItems.Add(TerminalLFString.Trim) 'RF
                    End If
                Next
                ' Resistance and reactance are read alternately, one pair per terminal. The pair
                ' is shown unrounded as "R, X".
                For i As Integer = 0 To TerminalPosition - 1
                    Input(FileHandle, CharacteristicAZLR(Index1, i))
                    Input(FileHandle, CharacteristicAZLX(Index1, i))
                    TerminalZLRString = CharacteristicAZLR(Index1, i)
                    ' Decimal commas must become dots here, since ", " is the separator inside the
                    ' pair and "1,5, 2,3" would be ambiguous.
                    TerminalZLRString = Replace(TerminalZLRString, ",", ".")
                    TerminalZLXString = CharacteristicAZLX(Index1, i)
                    TerminalZLXString = Replace(TerminalZLXString, ",", ".")
                    If i <> TerminalPosition Then
                        If Index1 = 0 Then ListView_Characteristic.Items(i).SubItems.Add(TerminalZLRString.Trim + ", " + TerminalZLXString.Trim) 'ZLX
                        If Index1 = 1 Then ListView_Characteristic.Items(TerminalNumberB + 1 + i).SubItems.Add(TerminalZLRString.Trim + ", " + TerminalZLXString.Trim) 'ZLR
                        If Index1 = 2 Then ListView_Characteristic.Items(TerminalNumberA + TerminalNumberB + 2 + i).SubItems.Add(TerminalZLRString.Trim + ", " + TerminalZLXString.Trim) 'RF
                        If Index1 = 3 Then ListView_Characteristic.Items(TerminalNumberA + TerminalNumberB + TerminalNumberB + 3 + i).SubItems.Add(TerminalZLRString.Trim + ", " + TerminalZLXString.Trim) 'ZLX
                        If Index1 = 4 Then ListView_Characteristic.Items(TerminalNumberA + TerminalNumberB + TerminalNumberB + TerminalNumberB + 4 + i).SubItems.Add(TerminalZLRString.Trim + ", " + TerminalZLXString.Trim) 'ZLR
                        If Index1 = 5 Then ListView_Characteristic.Items(TerminalNumberA + TerminalNumberB + TerminalNumberB + TerminalNumberB + TerminalNumberA + 5 + i).SubItems.Add(TerminalZLRString.Trim + ", " + TerminalZLXString.Trim) 'RF
                    End If
                Next
                ' The second impedance pair follows the same R then X order and fills the fourth
                ' value column.
                For i As Integer = 0 To TerminalPosition - 1
                    Input(FileHandle, CharacteristicAZBR(Index1, i))
                    Input(FileHandle, CharacteristicAZBX(Index1, i))
                    TerminalZLRString = CharacteristicAZBR(Index1, i)
                    TerminalZLRString = Replace(TerminalZLRString, ",", ".")
                    TerminalZLXString = CharacteristicAZBX(Index1, i)
                    TerminalZLXString = Replace(TerminalZLXString, ",", ".")
                    If i <> TerminalPosition Then
                        If Index1 = 0 Then ListView_Characteristic.Items(i).SubItems.Add(TerminalZLRString.Trim + ", " + TerminalZLXString.Trim) 'ZLX
                        If Index1 = 1 Then ListView_Characteristic.Items(TerminalNumberB + 1 + i).SubItems.Add(TerminalZLRString.Trim + ", " + TerminalZLXString.Trim) 'ZLR
                        If Index1 = 2 Then ListView_Characteristic.Items(TerminalNumberA + TerminalNumberB + 2 + i).SubItems.Add(TerminalZLRString.Trim + ", " + TerminalZLXString.Trim) 'RF
                        If Index1 = 3 Then ListView_Characteristic.Items(TerminalNumberA + TerminalNumberB + TerminalNumberB + 3 + i).SubItems.Add(TerminalZLRString.Trim + ", " + TerminalZLXString.Trim) 'ZLX
                        If Index1 = 4 Then ListView_Characteristic.Items(TerminalNumberA + TerminalNumberB + TerminalNumberB + TerminalNumberB + 4 + i).SubItems.Add(TerminalZLRString.Trim + ", " + TerminalZLXString.Trim) 'ZLR
                        If Index1 = 5 Then ListView_Characteristic.Items(TerminalNumberA + TerminalNumberB + TerminalNumberB + TerminalNumberB + TerminalNumberA + 5 + i).SubItems.Add(TerminalZLRString.Trim + ", " + TerminalZLXString.Trim) 'RF
                    End If
                Next

            Next

            ' The file is closed only after all six groups are read; parsed values live only in
            ' the local arrays and are discarded on return.
            FileClose(FileHandle)

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".ReadCalculatedCharacteristicData: " & ex.Message, True)
            ReturnValue = ex.Message
            ' Closing here releases the handle when a read or index error interrupts parsing.
            FileClose(FileHandle)
        Finally
        End Try

ReadCalculatedCharacteristicDataExit:
        ' Reached normally, after the missing-file exit or after the scale-factor failure, with
        ' ReturnValue holding the outcome.
        Return ReturnValue

    End Function

End Class
