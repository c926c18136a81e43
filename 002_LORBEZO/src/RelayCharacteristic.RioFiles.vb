' Reads relay settings and channel data from recorder header files and relay parameter files, and
' copies or creates the matching .rio files for the form's current project and relay object. Each
' worker returns the text "OK" or an error message; the menu handlers show that message and stop
' at the first failure. The handlers build the bay folder from InstalledDir, the selected project
' and the selected relay object, then read Tml.txt through ReadTerminalData to get the download
' path and terminal name. The two Read functions fill a shared ArgumentArrayValues array by
' position, guided by parallel name and group arrays.
Imports System.Globalization '20111011

Imports System.IO
Imports System.IO.Path

Partial Public Class RelayCharacteristic
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns "OK" or an error text and passes the ratio back through PrimSecRatio. It takes the
    ''' numerator and denominator of the first channel of type "0" (voltage) and the first of type
    ''' "1" (current) in the header file; later channels of the same type are ignored.
    ''' </summary>
    Private Function CalculatePrimSecRatio(ByVal HdrFile As String, ByRef PrimSecRatio As Double) As Object
        Dim Line As String = ""
        Dim TokenArray() As String
        Dim DoubleTokenArray() As String
        Dim CmdFile As Short
        Dim Q As String
        Dim VTNumerator As Boolean
        Dim CTNumerator As Boolean
        Dim VTNumeratorArray As String()
        Dim VTDenominatorArray As String()
        Dim CTNumeratorArray As String()
        Dim CTDenominatorArray As String()
        Dim SeparatorSign As String '20111011

        CmdFile = FreeFile()

        Q = Chr(34)
        ReDim TokenArray(21)
        ReDim DoubleTokenArray(3)
        ReDim VTNumeratorArray(3)
        ReDim VTDenominatorArray(3)
        ReDim CTNumeratorArray(3)
        ReDim CTDenominatorArray(3)
        VTNumerator = False
        CTNumerator = False
        CalculatePrimSecRatio = "OK"

        Try
            If My.Computer.FileSystem.FileExists(HdrFile) Then
                FileOpen(CmdFile, HdrFile, OpenMode.Input)
            Else
                CalculatePrimSecRatio = HdrFile & " could not be found !"
                Exit Function
            End If
            ' Reading stops at end of file or at the exact line "</analoguechannels>", so channels
            ' listed after that line are never looked at.
            Do While EOF(CmdFile) = False
                Line = LineInput(CmdFile)
                If InStr(Line, "<analoguechannel ") <> 0 Then
                    ' Splitting on quote+space breaks the tag into attribute tokens. Token 7 holds
                    ' the channel type and tokens 4 and 5 hold numerator and denominator, for
                    ' example `x="110000` becomes "110000" once split on "=" and stripped of
                    ' quotes.
                    TokenArray = Split(Line, Q & " ")
                    DoubleTokenArray = Split(TokenArray(7), "=")
                    DoubleTokenArray(1) = Replace(DoubleTokenArray(1), Q, "")
                    If DoubleTokenArray(1) = "0" And VTNumerator = False Then
                        VTNumeratorArray = Split(TokenArray(4), "=")
                        VTNumeratorArray(1) = Replace(VTNumeratorArray(1), Q, "")
                        VTDenominatorArray = Split(TokenArray(5), "=")
                        VTDenominatorArray(1) = Replace(VTDenominatorArray(1), Q, "")
                        VTNumerator = True
                    ElseIf DoubleTokenArray(1) = "1" And CTNumerator = False Then
                        CTNumeratorArray = Split(TokenArray(4), "=")
                        CTNumeratorArray(1) = Replace(CTNumeratorArray(1), Q, "")
                        CTDenominatorArray = Split(TokenArray(5), "=")
                        CTDenominatorArray(1) = Replace(CTDenominatorArray(1), Q, "")
                        CTNumerator = True
                    End If
                End If
                If Line = "</analoguechannels>" Then
                    Exit Do
                End If
            Loop
            FileClose(CmdFile)

            ' The file is already closed here, so both error exits leave no handle open.
            If VTNumerator = False Or CTNumerator = False Then
                CalculatePrimSecRatio = "No voltage or current channel found in " & HdrFile & " !"
                Exit Function
            End If

            '20111011
            SeparatorSign = NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
            ' Header values always use "." as the decimal point, and CDbl parses by the current
            ' culture, so on a comma culture "0.1" is turned into "0,1" before conversion.
            If SeparatorSign = "," Then
                VTNumeratorArray(1) = Replace(VTNumeratorArray(1), ".", ",")
                VTDenominatorArray(1) = Replace(VTDenominatorArray(1), ".", ",")
                CTNumeratorArray(1) = Replace(CTNumeratorArray(1), ".", ",")
                CTDenominatorArray(1) = Replace(CTDenominatorArray(1), ".", ",")
            End If

            ' Worked example: voltage 110000/100 and current 1000/1 give 110000 / 1000 / (100 / 1)
            ' = 1.1, which is the voltage ratio divided by the current ratio.
            PrimSecRatio = CDbl(VTNumeratorArray(1)) / CDbl(CTNumeratorArray(1)) / CDbl(VTDenominatorArray(1) / CTDenominatorArray(1))

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".CalculatePrimSecRatio: " & ex.Message, True)
            CalculatePrimSecRatio = ex.Message
            ' Closes the handle on failure, because the normal close is skipped when an exception
            ' is thrown partway through reading.
            FileClose(CmdFile)
        End Try
    End Function
    ''' <summary>
    ''' Reads its four inputs from fixed slots 41 to 44 of ArgumentArrayValues and passes the
    ''' "real,imaginary" result back through RERL_XEXL. It also shows both parts in the form's text
    ''' boxes. CalculateComplexKN must return "OK" before anything is written.
    ''' </summary>
    Private Function CalculateRERL_XEXL(ByRef RERL_XEXL As String, ByVal ArgumentArrayValues() As String) As Object
        Dim Data As String = ""
        Dim Result As String
        Dim FaultType As String = ""
        Dim Reference As String
        Dim RERL As Double
        Dim XEXL As Double
        Dim Res As Object
        Dim AGReal As Double
        Dim AGImag As Double
        Dim AGComplex As ComplexNumber
        Dim ResultComplex As ComplexNumber
        Dim ProductComplex As ComplexNumber

        Result = ""
        FaultType = ""
        CalculateRERL_XEXL = "OK"

        Try
            Data = ArgumentArrayValues(41)
            Result = ArgumentArrayValues(42)
            FaultType = ArgumentArrayValues(43)
            Reference = ArgumentArrayValues(44)

            ' CalculateComplexKN fills AGComplex; any result other than "OK" is passed straight
            ' back as this function's result.
            Res = CalculateComplexKN(Data, Result, FaultType, Reference, AGComplex, XEXL)
            If Res <> "OK" Then
                CalculateRERL_XEXL = Res
                Exit Function
            End If

            RERL = AGComplex.Real
            ResultComplex = New ComplexNumber(Data, Result)
            ' Each component of the product is divided by the matching component of ResultComplex,
            ' so a zero real or imaginary part in the Data/Result pair makes that division fail or
            ' give an infinite value.
            ProductComplex = AGComplex * ResultComplex

            ' Format and CDbl both use the current culture, so the round trip rounds to three
            ' decimals, for example 1.23456 becomes "1.235" and then 1.235.
            AGReal = CDbl(Format(ProductComplex.Real / ResultComplex.Real, "0.000"))
            AGImag = CDbl(Format(ProductComplex.Imaginary / ResultComplex.Imaginary, "0.000"))

            ' Invariant formatting always writes "." as the decimal point, so the "," between the
            ' two parts stays an unambiguous separator, for example "1.235,-0.5".
            RERL_XEXL = AGReal.ToString(CultureInfo.InvariantCulture) & "," & AGImag.ToString(CultureInfo.InvariantCulture)

            TextBox_RERL.Text = CStr(AGReal)
            TextBox_XEXL.Text = AGImag

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".RERL_XEXL: " & ex.Message, True)
            CalculateRERL_XEXL = ex.Message
        End Try

    End Function
    ''' <summary>
    ''' Tml.txt is read here only to name the download folder in the final message. Nothing is
    ''' reported when the file dialog is cancelled.
    ''' </summary>
    Private Sub CopyRioFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyRioFileToolStripMenuItem.Click
        Dim Count As Integer = 0
        Dim DirPath As String
        Dim TmlPath As String
        Dim Result As DialogResult
        Dim Res As Object
        Dim TerminalData As TerminalData = New TerminalData

        DirPath = InstalledDir + "\Project\" + ComboBox_ProjectList.SelectedItem.ToString + "\" + ComboBox_RelayObjectList.SelectedItem
        TmlPath = DirPath & "\Tml.txt"

        Res = ReadTerminalData(TmlPath, TerminalData)
        If Res <> "OK" Then
            MsgBox(Res, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If

        Res = CopyRioFile(Count, Result)
        If Res <> "OK" Then
            MsgBox(Res, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If

        ' Count is 0 when every .cfg in the folder already had a .rio beside it, so nothing was
        ' copied.
        If Result = Windows.Forms.DialogResult.OK Then
            If Count = 0 Then
                MsgBox("All Rio Files already exist in " & TerminalData.DownloadPath, MsgBoxStyle.Information, "DAP 640")
            Else
                MsgBox("Copying of " & Count.ToString & " Rio File(s) to " & TerminalData.DownloadPath & " completed !", MsgBoxStyle.Information, "DAP 640")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Copies one user-chosen .rio or .xrio file into the terminal's download folder once for each
    ''' COMTRADE .cfg file there. Result reports the dialog outcome; a cancel returns "OK" with
    ''' Result set to Cancel. Count is incremented from the caller's starting value.
    ''' </summary>
    Private Function CopyRioFile(ByRef Count As Integer, ByRef Result As DialogResult) As Object
        Dim ItemSelected As Boolean
        Dim BayDirectory As DirectoryInfo
        Dim Files() As IO.FileInfo
        Dim file As IO.FileInfo
        Dim BayPath As String
        Dim TmlPath As String
        Dim Res As Object
        Dim SelectedRioFilePath As String = ""
        Dim DestinationFileName As String
        Dim TerminalData As TerminalData = New TerminalData
        Dim Index As Integer

        CopyRioFile = "OK"

        Try
            ' A selected row in LV_TmlList is required, but which row is selected has no effect on
            ' what is copied.
            For Index = 0 To LV_TmlList.Items.Count - 1
                If LV_TmlList.Items.Item(Index).Selected Then
                    ItemSelected = True
                    Exit For
                End If
            Next
            If ItemSelected = False Then
                CopyRioFile = "No item selected in Relay Object List !"
                Exit Function
            End If

            BayPath = InstalledDir + "\Project\" + ComboBox_ProjectList.SelectedItem.ToString + "\" + ComboBox_RelayObjectList.SelectedItem
            TmlPath = BayPath & "\Tml.txt"

            Res = ReadTerminalData(TmlPath, TerminalData)
            If Res <> "OK" Then
                CopyRioFile = Res
                Exit Function
            End If

            OpenFileDialog1.Title = "Select a Rio file"
            OpenFileDialog1.InitialDirectory = TerminalData.DownloadPath
            OpenFileDialog1.Filter = "Rio Files (*.rio)|*.rio| (*.xrio)|*.xrio|All files |*.*"
            OpenFileDialog1.FileName = ""

            Result = OpenFileDialog1.ShowDialog()

            ' A cancel leaves the result as "OK", so the caller shows no error and only checks
            ' Result.
            If Result = Windows.Forms.DialogResult.Cancel Then Exit Function
            SelectedRioFilePath = OpenFileDialog1.FileName

            If Not My.Computer.FileSystem.FileExists(SelectedRioFilePath) Then
                CopyRioFile = SelectedRioFilePath & " does not exist !"
                Exit Function
            End If
            ' The extension check is done on the text as GetExtension returns it, with the casing
            ' it has in the file name.
            If GetExtension(SelectedRioFilePath) <> ".rio" And GetExtension(SelectedRioFilePath) <> ".xrio" Then
                CopyRioFile = "No Rio file selected !"
                Exit Function
            End If

            BayDirectory = New DirectoryInfo(TerminalData.DownloadPath)
            Files = BayDirectory.GetFiles

            ' Worked example: "Fault1.CFG" produces "Fault1.rio" in the same folder. A copy is
            ' made only when that name is not there yet, so existing .rio files are never
            ' overwritten. A selected .xrio file is still saved with the .rio extension.
            For Each file In Files
                If InStr(UCase(file.Name), ".CFG") <> 0 Then
                    DestinationFileName = TerminalData.DownloadPath & "\" & GetFileNameWithoutExtension(file.Name) & ".rio"
                    If Not My.Computer.FileSystem.FileExists(DestinationFileName) Then
                        My.Computer.FileSystem.CopyFile(SelectedRioFilePath, DestinationFileName)
                        Count = Count + 1
                    End If
                End If
            Next

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".CopyRioFile: " & ex.Message, True)
            CopyRioFile = ex.Message
        End Try
    End Function
    ''' <summary>
    ''' Builds the base path from the focused disturbance file: a .cfg file leads to its .hdr
    ''' sibling and a .cff file is used as it is. It then fills the argument array from the form and
    ''' calls CreateRioFile, and finally opens the resulting .rio file and shows its path. With any
    ''' other extension RioPath stays empty.
    ''' </summary>
    Private Sub CreateRioFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim RioPath As String = ""
        Dim ArgumentArrayValues() As String
        Dim LogText As String = ""
        Dim Res As Object
        Dim BayPath As String
        Dim TmlPath As String
        Dim TerminalData As TerminalData = New TerminalData

        Try
            BayPath = InstalledDir + "\Project\" + ComboBox_ProjectList.SelectedItem.ToString + "\" + ComboBox_RelayObjectList.SelectedItem
            If GetExtension(ListView_DisturbanceList.FocusedItem.Text) = ".cfg" Then
                RioPath = BayPath & "\" & ChangeExtension(ListView_DisturbanceList.FocusedItem.Text, ".hdr")
            ElseIf GetExtension(ListView_DisturbanceList.FocusedItem.Text) = ".cff" Then
                RioPath = BayPath & "\" & ChangeExtension(ListView_DisturbanceList.FocusedItem.Text, ".cff")
            End If

            TmlPath = BayPath & "\Tml.txt"

            Res = ReadTerminalData(TmlPath, TerminalData)
            If Res <> "OK" Then
                MsgBox(Res, MsgBoxStyle.Exclamation, "DAP 640")
                Exit Sub
            End If

            ' All six zone 1 setting boxes must be filled. They are filled by choosing a file in
            ' the disturbance list, so an empty box means no file has been loaded yet.
            If TextBox_DistanceZone1R1.Text = "" Or TextBox_DistanceZone1R0.Text = "" Or TextBox_DistanceZone1X1.Text = "" Or TextBox_DistanceZone1X0.Text = "" Or TextBox_DistanceZone1RFPP.Text = "" Or TextBox_DistanceZone1RFPE.Text = "" Then
                MsgBox("No Setting Data !" & vbCrLf & "Select a file in Disturbance File List first.", MsgBoxStyle.Exclamation, "DAP 640")
                Exit Sub
            End If

            ' Sizes the array to slots 0 to 50, which covers the fixed slots 41 to 44 used by
            ' CalculateRERL_XEXL.
            ReDim ArgumentArrayValues(50)

            LogText = "Manual"
            Res = FillArgumentArrayValues(ArgumentArrayValues)
            If Res <> "OK" Then
                MsgBox(Res, MsgBoxStyle.Exclamation, "DAP 640")
                Exit Sub
            End If

            Res = CreateRioFile(RioPath, ArgumentArrayValues, TerminalData.Name, LogText)
            If Res <> "OK" Then
                MsgBox(Res, MsgBoxStyle.Exclamation, "DAP 640")
                Exit Sub
            End If

            ' The .rio file sits beside the .hdr or .cff base path with only the extension
            ' changed.
            Res = frmMain.ViewLogFile(ChangeExtension(RioPath, ".rio"))
            If Res <> "OK" Then
                MsgBox(Res, MsgBoxStyle.Exclamation, "DAP 640")
                Exit Sub
            End If

            TextBox_RioFilePath.Text = ChangeExtension(RioPath, ".rio")

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".CopyRioFile: " & ex.Message, True)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "DAP 640")
        End Try
    End Sub
    ''' <summary>
    ''' Gives the button the same behaviour as the menu command.
    ''' </summary>
    Private Sub Button_CreateRioFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CreateRioFileToolStripMenuItem_Click(sender, e)
    End Sub
    ''' <summary>
    ''' Fills ArgumentArrayValues slots 2 to 47 from a header file, one group at a time, in the
    ''' order of ArgumentArrayGroups. Each group entry has the form "searchtext$count". If the file
    ''' does not exist, nothing is read and the result stays "OK".
    ''' </summary>
    Private Function ReadHdrFileType34(ByVal HdrFile As String, ByVal ArgumentArrayNames() As String, ByVal ArgumentArrayGroups() As String, ByVal NumberOfParameterNames As Integer, ByRef ArgumentArrayValues() As String) As Object
        Dim Line As String = ""
        Dim TokenArray() As String
        Dim DoubleTokenArray() As String
        Dim GroupArray() As String
        Dim CmdFile As Short
        Dim Index As Integer
        Dim Q As String
        Dim NumberOfStartOfIdenticalParts As Integer
        Dim ChannelNumber As Integer
        Dim CounterIndex As Integer

        CmdFile = FreeFile()
        Q = Chr(34)
        NumberOfStartOfIdenticalParts = 7
        ReadHdrFileType34 = "OK"

        Try
            If My.Computer.FileSystem.FileExists(HdrFile) Then
                FileOpen(CmdFile, HdrFile, OpenMode.Input)

                Index = 1
                CounterIndex = 1
                ChannelNumber = 2
                ' Overrides the earlier value of 7, so the first group starts matching names from
                ' slot 2.
                NumberOfStartOfIdenticalParts = 2

                Do While EOF(CmdFile) = False
                    Line = LineInput(CmdFile)
                    ' The group is split again on every line read, so a change made to
                    ' GroupArray(1) lasts only for that pass.
                    GroupArray = Split(ArgumentArrayGroups(CounterIndex), "$")

                    If InStr(Line, GroupArray(0)) <> 0 Then	'If array index 0 is also necessary for a Condition or Function Then this routine should append the Search Name with Array Value 1 else Array Value 0.
                        ' Reads lines until the exact line "</function>". Each line can fill at
                        ' most one slot, and the scan starts at the slot after the last match, so
                        ' names are taken in ascending slot order.
                        Do Until Line = "</function>"
                            Line = LineInput(CmdFile)
                            ' Zeroes the count of the first group, so the
                            ' "</DisturbanceRecording>" skip below adds nothing to ChannelNumber
                            ' for it.
                            If CounterIndex = 1 Then GroupArray(1) = 0

                            Index = ChannelNumber
                            Do While Index <= 47
                                If InStr(Line, Q & ArgumentArrayNames(Index) & Q) <> 0 Then
                                    ' Example: a line holding `"Name" value="1.5" unit="Ohm"`
                                    ' gives "1.5", the text between `value="` and `" unit`.
                                    TokenArray = Split(Line, "value=" & Q)
                                    DoubleTokenArray = Split(TokenArray(1), Q & " unit")
                                    ArgumentArrayValues(Index) = DoubleTokenArray(0)	' array index 0 contains value, index 1 contains unit.

                                    ' Slot 47 is the last slot, so reading it ends the whole
                                    ' search and closes the file.
                                    If Index = 47 Then GoTo CloseFile
                                    NumberOfStartOfIdenticalParts = Index
                                    Exit Do
                                End If
                                Index = Index + 1
                            Loop
                        Loop
                        ' The next group starts scanning just after the last slot filled. For
                        ' example, if the last match was slot 7, the next group begins at 8.
                        ChannelNumber = NumberOfStartOfIdenticalParts + 1
                        CounterIndex = CounterIndex + 1
                        ' Rewinds to the first byte, so the next group's search text is looked for
                        ' from the top of the file and the file's group order does not matter.
                        Seek(CmdFile, 1)
                    End If

                    ' Reaching the closing tag means the current group's text was not found. The
                    ' group is skipped and its count is added to ChannelNumber, for example 8 + 6
                    ' = 14, so later slots keep their positions.
                    If InStr(Line, "</DisturbanceRecording>") <> 0 Then
                        CounterIndex = CounterIndex + 1
                        ChannelNumber = CInt(ChannelNumber + GroupArray(1))
                        Seek(CmdFile, 1)
                    End If
                Loop
CloseFile:
                FileClose(CmdFile)
            End If
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".ReadHdrFileType3: " & ex.Message, True)
            ReadHdrFileType34 = ex.Message
            FileClose(CmdFile)
        End Try
    End Function
    ''' <summary>
    ''' Fills ArgumentArrayValues from an XRio file, group by group, and stores values in the order
    ''' they are found rather than by the index of the matching name. Slot 0 gets the relay number
    ''' taken from ArgumentArrayNames(1). Reading stops once the counter reaches
    ''' NumberOfParameterNames.
    ''' </summary>
    Private Function ReadXrioFileType3(ByVal XrioFile As String, ByVal ArgumentArrayNames() As String, ByVal ArgumentArrayGroups() As String, ByVal NumberOfParameterNames As Integer, ByRef ArgumentArrayValues() As String) As Object
        Dim Line As String = ""
        Dim DoubleTokenArray() As String
        Dim TokenArray() As String
        Dim CmdFile As Short
        Dim Q As String
        Dim NumberOfStartOfIdenticalParts As Integer
        Dim GroupArray() As String = Nothing
        Dim PartNumberArray() As String = Nothing
        Dim PartNumberFound As Boolean = False
        Dim Index As Integer
        Dim GroupIndex As Integer
        Dim ChannelNumber As Integer
        Dim ParameterCounter As Integer

        CmdFile = FreeFile()
        Q = Chr(34)
        NumberOfStartOfIdenticalParts = 7
        ReadXrioFileType3 = "OK"

        Try
            If My.Computer.FileSystem.FileExists(XrioFile) Then
                FileOpen(CmdFile, XrioFile, OpenMode.Input)

                Index = 1
                GroupIndex = 1
                ChannelNumber = 2
                ParameterCounter = 1

                Do While EOF(CmdFile) = False
                    Line = LineInput(CmdFile)
                    ' Each entry of ArgumentArrayGroups has the form "searchtext$count". The count
                    ' is only used when a group ends or is missing.
                    GroupArray = Split(ArgumentArrayGroups(GroupIndex), "$")
                    If InStr(Line, GroupArray(0)) <> 0 Then
                        Do Until Line = "</RIO>"
                            PartNumberFound = False
                            Line = LineInput(CmdFile)

                            ' Name matching here is a plain substring test without quotes, so the
                            ' first name in the list that occurs in the line wins.
                            For Index = 2 To NumberOfParameterNames
                                If InStr(Line, ArgumentArrayNames(Index)) <> 0 Then
                                    ParameterCounter = ParameterCounter + 1

                                    PartNumberFound = True
                                    ' The value line sits four lines below the name line, so three
                                    ' lines are skipped and the fourth is read.
                                    Line = LineInput(CmdFile)
                                    Line = LineInput(CmdFile)
                                    Line = LineInput(CmdFile)
                                    Line = LineInput(CmdFile)
                                    DoubleTokenArray = Split(Line, "<Value>")
                                    TokenArray = Split(DoubleTokenArray(1), "</Value>")
                                    ' ParameterCounter starts at 1, so the first value found goes
                                    ' to slot 2. Example: "<Value>0.25</Value>" gives "0.25".
                                    ArgumentArrayValues(ParameterCounter) = TokenArray(0)
                                    TokenArray = Split(ArgumentArrayNames(1), "_") 'RelayLabel
                                    ArgumentArrayValues(0) = TokenArray(1) 'RelayNumber

                                    Exit For
                                End If
                            Next

                            ' Reaching NumberOfParameterNames ends the search and closes the file,
                            ' even in the middle of a group.
                            If ParameterCounter = NumberOfParameterNames Then GoTo CloseFile

                            If PartNumberFound = True Then
                                ' These counters mark the last slot of each group (group sizes of
                                ' 6, 6, 6, 6, 6, 2, 3 and 11). Reaching one of them moves on to
                                ' the next group without reading further in this block.
                                If ParameterCounter = 7 Or ParameterCounter = 13 Or ParameterCounter = 19 _
                                   Or ParameterCounter = 25 Or ParameterCounter = 31 Or ParameterCounter = 33 _
                                   Or ParameterCounter = 36 Or ParameterCounter = 47 Then
                                    GroupIndex = GroupIndex + 1
                                    Exit Do
                                End If
                            End If
                        Loop

                        ' The block ended before its last slot was reached, so the group's count
                        ' is added to ParameterCounter on top of the values already counted.
                        If Line = "</RIO>" Then
                            GroupIndex = GroupIndex + 1
                            ParameterCounter = ParameterCounter + CInt(GroupArray(1))
                        End If

                        ' Rewinds so the next group is searched from the start of the file.
                        Seek(CmdFile, 1)
                    End If
                    ' Reaching "</XRio>" means the group's text does not occur in the file. Its
                    ' count of slots is skipped, for example 7 + 6 = 13, and the search restarts
                    ' from the top for the next group.
                    If InStr(Line, "</XRio>") <> 0 Then
                        GroupIndex = GroupIndex + 1
                        ParameterCounter = ParameterCounter + CInt(GroupArray(1))
                        Seek(CmdFile, 1)
                    End If
                Loop
CloseFile:
                FileClose(CmdFile)
            End If
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".ReadXrioFileType3: " & ex.Message, True)
            ReadXrioFileType3 = ex.Message
            FileClose(CmdFile)
        End Try
    End Function
End Class
