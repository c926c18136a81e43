' Loads one COMTRADE disturbance recording into the form's sample lists and passes the scaled
' samples to the DFT step. The recording is first turned into a pair of temporary ASCII files
' (_tmp.cfg and _tmp.dat) beside it. Depending on its type, a .cff is split, FLOAT32 data is
' converted, or binary data is converted. ChannelConfig.txt in the same folder chooses which
' channel numbers feed each sample column, the .cfg supplies each channel's multiplier, and the
' header supplies the prefault sample count used for row labels and the impedance window. The
' outcome is reported as a string, "OK" or a message, and the temporary and split files are
' deleted before returning.
Imports System.IO

Partial Public Class RelayCharacteristic
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns "OK" when the lists were filled and CreateDFTSamples succeeded, otherwise the
    ''' message of the failed step or of a caught exception; no exception leaves the method, so the
    ''' caller must check the string. CalcType and Mode are only passed on to CreateDFTSamples.
    ''' </summary>
    Private Function ReadSamples(ByVal CfgFile As String, ByVal CalcType As String, ByVal Mode As String)

        Dim DataBuffer As String = ""
        Dim ListViewItem1 As ListViewItem = Nothing
        Dim ListViewItem2 As ListViewItem = Nothing
        Dim ListViewItem3 As ListViewItem = Nothing
        Dim PhaseChannels As String = ""
        ' After the split of the channel configuration, holds the configured channel numbers as
        ' strings: entries 0 to 6 for the basic columns and, in a 23-entry configuration, entries
        ' 7 to 22 for the impedance columns.
        Dim STmp(25) As String
        ' Handles for the first .dat row, the .cfg channel lines and the full .dat pass; the Catch
        ' block closes the last two.
        Dim FilePtr As Integer = FreeFile()
        Dim FilePtr1 As Integer = FreeFile()
        Dim FilePtr2 As Integer = FreeFile()

        ' Filled by ZipConvert.GetHeaderInfo; of these arrays only HDRGeneral(16).identifier is
        ' read here, as the key of the prefault setting in the header.
        Dim HDRGeneral(35) As ZipConvert.HDRGeneral
        Dim AnalogueChannels(19) As ZipConvert.AnalogChannels
        Dim DigitalChannels(7) As ZipConvert.DigitalChannels
        Dim FaultLocation(4) As ZipConvert.FaultLocation
        Dim EventChannels(4) As ZipConvert.EventChannels
        Dim TMSSettings(55) As ZipConvert.RelaySettings
        Dim CalculatedData(10) As ZipConvert.CalculatedData

        Dim HeaderFile As String
        ' Temporary copies sit beside the recording with "_tmp" added, so rec\ev1.cff gives
        ' rec\ev1_tmp.cfg and rec\ev1_tmp.dat; the conversion and limit calls below are given
        ' these copies.
        Dim ZipConvertOutputFile As String = IO.Path.GetDirectoryName(CfgFile) & "\" & IO.Path.GetFileNameWithoutExtension(CfgFile) & "_tmp.cfg"
        Dim ZipConvertOutputFile1 As String = IO.Path.GetDirectoryName(CfgFile) & "\" & IO.Path.GetFileNameWithoutExtension(CfgFile) & "_tmp.dat"
        Dim ChannelsConfig As String = ""
        Dim ActivateImpedanceChannelLimit As String = ""

        Dim ComtradeDatFileType As String = ""
        ' Set to True only when this call created the .cfg by splitting the .cff; it decides the
        ' cleanup after End Try.
        Dim CfgFileExisted As Boolean = False

        ' Number of prefault samples, read from the header as text; converted with CInt each time
        ' it is used for row labels and the impedance window.
        Dim PrefaultDefinition As String

        Dim opStr As Object
        ' Starts as "OK"; each failing step overwrites it and leaves the Try with Exit Try, so its
        ' last value is what the caller receives.
        Dim resultString As Object = "OK"
        Dim kn As PublicDeclarations.ComplexNumber
        ' Filled by CalculateComplexKN together with kn; every value in ListView_ImpedanceDEB is
        ' divided by it.
        Dim IRefZ1lr As Single

        Try

            ' The progress form is shown for the whole run; most failure branches further down and
            ' the Catch dispose it.
            My.Forms.Progress.Text = "Processing ...  "
            My.Forms.Progress.Show()

            ' Classifies the data file from the configuration; the branch chosen below depends
            ' only on this value and, for ASCII, on the extension.
            opStr = BinToAsciiConvert.GetComtradeDatFileType(CfgFile, ComtradeDatFileType)
            If opStr <> "OK" Then
                resultString = opStr
                Exit Try
            End If

            ' The channel configuration is looked up in the recording's own folder.
            ChannelsConfig = System.IO.Path.GetDirectoryName(CfgFile) & "\ChannelConfig.txt"

            ' A failure to read this key stops processing before any temporary file is made; the
            ' value "1" enables ImpedanceChannelLimit in the BINARY, ASCII .cff and other
            ' branches, not in the FLOAT32 branch.
            resultString = PublicDeclarations.ReadFile(ChannelsConfig, "=", "ActivateImpedanceChannelLimit", ActivateImpedanceChannelLimit, "Txt")
            If resultString <> "OK" Then
                Exit Try
            End If

            ' If no .cfg sits beside the file, the .cff is split first so that a separate .cfg and
            ' .dat exist.
            If ComtradeDatFileType = "FLOAT32" Then
                If Not My.Computer.FileSystem.FileExists(Path.ChangeExtension(CfgFile, ".cfg")) Then
                    opStr = PublicDeclarations.SplitCffFile(CfgFile, "1", "Split")
                    If opStr <> "OK" Then
                        resultString = opStr
                        Exit Try
                    End If
                    ' Marks the split files as belonging to this call so they are deleted after
                    ' End Try even when a later step fails.
                    CfgFileExisted = True
                End If
                ' From here CfgFile names the .cfg, so the ".cff" extension checks further down
                ' are False in this branch.
                CfgFile = Path.ChangeExtension(CfgFile, ".cfg")
                ' Checked after the split or when a .cfg already existed, so a missing file ends
                ' with a message naming it instead of an exception from CopyFile.
                If Not My.Computer.FileSystem.FileExists(CfgFile) Then
                    resultString = CfgFile & " does not exist"
                    Exit Try
                End If
                ' Copies overwrite, so a _tmp pair left from an earlier run is replaced.
                My.Computer.FileSystem.CopyFile(CfgFile, ZipConvertOutputFile, True)
                If Not My.Computer.FileSystem.FileExists(System.IO.Path.ChangeExtension(CfgFile, ".dat")) Then
                    resultString = System.IO.Path.ChangeExtension(CfgFile, ".dat") & " does not exist"
                    Exit Try
                End If
                My.Computer.FileSystem.CopyFile(IO.Path.ChangeExtension(CfgFile, ".dat"), ZipConvertOutputFile1, True)
                Dim DatFileFormat As String = ""
                ' The type is read again from the .cfg; only non-ASCII data goes through
                ' Float32ToAscConvert, which is given the temporary .cfg.
                opStr = BinToAsciiConvert.GetComtradeDatFileType(CfgFile, DatFileFormat)
                If opStr <> "OK" Then
                    resultString = opStr
                    Exit Try
                End If
                If DatFileFormat <> "ASCII" Then
                    opStr = BinToAsciiConvert.Float32ToAscConvert(ZipConvertOutputFile)
                    If opStr <> "OK" Then
                        resultString = opStr
                        Exit Try
                    End If
                End If


            ElseIf ComtradeDatFileType = "BINARY" Then
                ' Binary data is copied as it is and then converted in the temporary pair, so the
                ' parsing below reads comma-separated text.
                My.Computer.FileSystem.CopyFile(CfgFile, ZipConvertOutputFile, True)
                My.Computer.FileSystem.CopyFile(IO.Path.ChangeExtension(CfgFile, ".dat"), ZipConvertOutputFile1, True)
                opStr = BinToAsciiConvert.BinToAscConvert(ZipConvertOutputFile, "")
                If opStr <> "OK" Then
                    resultString = opStr
                    Exit Try
                End If
                ' Applied only after the conversion, so ImpedanceChannelLimit works on the ASCII
                ' temporary files.
                If ActivateImpedanceChannelLimit = "1" Then
                    opStr = ImpedanceChannelLimit(ZipConvertOutputFile, "")
                    If opStr <> "OK" Then
                        resultString = opStr
                        Exit Try
                    End If
                End If

            ElseIf ComtradeDatFileType = "ASCII" And UCase(Path.GetExtension(CfgFile)) = ".CFF" Then
                ' Same split as in the FLOAT32 branch, but the data is already ASCII and needs no
                ' conversion after copying.
                If Not My.Computer.FileSystem.FileExists(IO.Path.ChangeExtension(CfgFile, ".cfg")) Then
                    opStr = PublicDeclarations.SplitCffFile(CfgFile, "1", "Split")
                    If opStr <> "OK" Then
                        resultString = opStr
                        Exit Try
                    End If
                    CfgFileExisted = True
                End If
                CfgFile = Path.ChangeExtension(CfgFile, ".cfg")
                If Not My.Computer.FileSystem.FileExists(CfgFile) Then
                    resultString = CfgFile & " does not exist"
                    Exit Try
                End If
                My.Computer.FileSystem.CopyFile(CfgFile, ZipConvertOutputFile, True)
                If Not My.Computer.FileSystem.FileExists(System.IO.Path.ChangeExtension(CfgFile, ".dat")) Then
                    resultString = System.IO.Path.ChangeExtension(CfgFile, ".dat") & " does not exist"
                    Exit Try
                End If
                My.Computer.FileSystem.CopyFile(IO.Path.ChangeExtension(CfgFile, ".dat"), ZipConvertOutputFile1, True)
                If ActivateImpedanceChannelLimit = "1" Then
                    opStr = ImpedanceChannelLimit(ZipConvertOutputFile, "")
                    If opStr <> "OK" Then
                        resultString = opStr
                        Exit Try
                    End If
                End If

            Else
                ' Any other type, such as an ASCII .cfg and .dat pair, is copied without
                ' conversion.
                My.Computer.FileSystem.CopyFile(CfgFile, ZipConvertOutputFile, True)
                My.Computer.FileSystem.CopyFile(IO.Path.ChangeExtension(CfgFile, ".dat"), ZipConvertOutputFile1, True)
                If ActivateImpedanceChannelLimit = "1" Then
                    opStr = ImpedanceChannelLimit(ZipConvertOutputFile, "")
                    If opStr <> "OK" Then
                        resultString = opStr
                        Exit Try
                    End If
                End If
            End If

            ' Holds the fields of the first sample row of the temporary .dat; used later only to
            ' check whether the current channels start at "0".
            Dim StringLines(100) As String

            ' The temporary .dat is ASCII at this point, and only its first row is read here.
            FileOpen(FilePtr, ZipConvertOutputFile1, OpenMode.Input)
            'Read the line of the analog value
            DataBuffer = LineInput(FilePtr)
            ' A data row is sample number, time stamp, then one value per channel, so channel n is
            ' found at index n + 1.
            StringLines = Split(DataBuffer, ",")

            FileClose(FilePtr1)

            ' The phase channel list is read only if ChannelConfig.txt exists; each failure here
            ' deletes the temporary pair before leaving.
            If IO.File.Exists(ChannelsConfig) Then
                opStr = PublicDeclarations.ReadFile(ChannelsConfig, "=", "AnalogueChannelPhaseConfig", PhaseChannels, "Txt")
                If opStr <> "OK" Then
                    resultString = opStr
                    If My.Computer.FileSystem.FileExists(ZipConvertOutputFile) Then
                        My.Computer.FileSystem.DeleteFile(ZipConvertOutputFile)
                    End If
                    If My.Computer.FileSystem.FileExists(ZipConvertOutputFile1) Then
                        My.Computer.FileSystem.DeleteFile(ZipConvertOutputFile1)
                    End If
                    My.Forms.Progress.Dispose()
                    Exit Try
                End If
            Else
                ' Without a channel configuration no sample can be placed, so the user is told to
                ' create one and the temporary pair is removed.
                resultString = "Channel Configuration File for reading samples not found !" & vbNewLine & " Click Configuration/Channel Configuration to create a file."
                If My.Computer.FileSystem.FileExists(ZipConvertOutputFile) Then
                    My.Computer.FileSystem.DeleteFile(ZipConvertOutputFile)
                End If
                If My.Computer.FileSystem.FileExists(ZipConvertOutputFile1) Then
                    My.Computer.FileSystem.DeleteFile(ZipConvertOutputFile1)
                End If
                Exit Try
            End If

            Dim flagImpedanceChannelsUpdated As Boolean = False
            ' The entry count decides the layout: 7 or fewer entries read only the basic columns,
            ' exactly 23 also read the impedance columns 7 to 22, and 8 to 22 entries are refused
            ' as an outdated configuration. A list of more than 23 entries matches no branch and
            ' continues with the flag False.
            STmp = Split(PhaseChannels, ",")
            If STmp.Length <= 7 Then
                flagImpedanceChannelsUpdated = False
            ElseIf STmp.Length = 23 Then
                flagImpedanceChannelsUpdated = True
            ElseIf STmp.Length > 7 And STmp.Length < 23 Then
                resultString = "Channel Configuration File must be updated !" & vbNewLine & " Click Configuration/Channel Configuration to update the file."
                If My.Computer.FileSystem.FileExists(ZipConvertOutputFile) Then
                    My.Computer.FileSystem.DeleteFile(ZipConvertOutputFile)
                End If
                If My.Computer.FileSystem.FileExists(ZipConvertOutputFile1) Then
                    My.Computer.FileSystem.DeleteFile(ZipConvertOutputFile1)
                End If
                My.Forms.Progress.Dispose()
                Exit Try
            End If

            Dim STmp1(100) As String
            Dim STmp3(25) As String
            Dim STmp4(5) As String
            ' Channel lines are read from CfgFile itself rather than from the temporary copy.
            FileOpen(FilePtr1, CfgFile, OpenMode.Input)

            ' A path still ending in lower-case ".cff" has one more leading line to skip; in both
            ' cases DataBuffer ends on the line holding the channel counts. The comparison is
            ' case-sensitive.
            If Path.GetExtension(CfgFile) = ".cff" Then
                DataBuffer = LineInput(FilePtr1)
                DataBuffer = LineInput(FilePtr1)
                DataBuffer = LineInput(FilePtr1)

            Else
                DataBuffer = LineInput(FilePtr1)
                DataBuffer = LineInput(FilePtr1)

            End If

            Dim NumberOfAnalogueDigitalChannels As String

            ' The counts line has the form total,analogues A,digitals D; for "8,6A,2D" the second
            ' field is "6A", and dropping its last character leaves "6".
            STmp4 = Split(DataBuffer, ",")
            NumberOfAnalogueDigitalChannels = Mid(STmp4(1), 1, STmp4(1).Length - 1)

            'Read Il1, Il2, Il3, Iue, Idie values from cfg file
            Dim lineIndex As Integer
            ' Only the analogue channel lines follow the counts line, so exactly that many lines
            ' are read, and each is matched by its channel number in field 0 against the
            ' configured numbers.
            For lineIndex = 0 To CInt(NumberOfAnalogueDigitalChannels) - 1
                DataBuffer = LineInput(FilePtr1)
                ' Field 5 of a COMTRADE analogue channel line is the multiplier a; it is kept as a
                ' string in STmp3 at the same position as the matching configured channel.
                STmp1 = Split(DataBuffer, ",")

                'Take the factors for Il1 from the file
                If STmp1(0) = STmp(0) Then
                    ' For positions 0 to 2 only the multiplier is kept; no zero check is made on
                    ' their first sample.
                    STmp3(0) = STmp1(5)
                    'Take the factors for Il2 from the file
                ElseIf STmp1(0) = STmp(1) Then
                    STmp3(1) = STmp1(5)
                    'Take the factors for Il3 from the file
                ElseIf STmp1(0) = STmp(2) Then
                    STmp3(2) = STmp1(5)
                    'Take the factors for Iue from the file
                ElseIf STmp1(0) = STmp(3) Then
                    STmp3(3) = STmp1(5)
                    ' The first sample row is checked for this channel; an exact "0" string stops
                    ' processing with the message below, while text such as "0.0" passes.
                    If StringLines(CDbl(STmp1(0)) + 1) = "0" Then
                        If My.Computer.FileSystem.FileExists(ZipConvertOutputFile) Then
                            My.Computer.FileSystem.DeleteFile(ZipConvertOutputFile)
                        End If
                        If My.Computer.FileSystem.FileExists(ZipConvertOutputFile1) Then
                            My.Computer.FileSystem.DeleteFile(ZipConvertOutputFile1)
                        End If
                        FileClose(FilePtr1)
                        resultString = "Current Channel IL1 is zero"
                        My.Forms.Progress.Dispose()
                        Exit Try
                    End If

                ElseIf STmp1(0) = STmp(4) Then


                    STmp3(4) = STmp1(5)
                    If StringLines(CDbl(STmp1(0)) + 1) = "0" Then
                        If My.Computer.FileSystem.FileExists(ZipConvertOutputFile) Then
                            My.Computer.FileSystem.DeleteFile(ZipConvertOutputFile)
                        End If
                        If My.Computer.FileSystem.FileExists(ZipConvertOutputFile1) Then
                            My.Computer.FileSystem.DeleteFile(ZipConvertOutputFile1)
                        End If
                        FileClose(FilePtr1)
                        My.Forms.Progress.Dispose()
                        resultString = "Current Channel IL2 is zero"
                        Exit Try
                    End If

                ElseIf STmp1(0) = STmp(5) Then
                    STmp3(5) = STmp1(5)
                    If StringLines(CDbl(STmp1(0)) + 1) = "0" Then
                        If My.Computer.FileSystem.FileExists(ZipConvertOutputFile) Then
                            My.Computer.FileSystem.DeleteFile(ZipConvertOutputFile)
                        End If
                        If My.Computer.FileSystem.FileExists(ZipConvertOutputFile1) Then
                            My.Computer.FileSystem.DeleteFile(ZipConvertOutputFile1)
                        End If
                        FileClose(FilePtr1)
                        My.Forms.Progress.Dispose()
                        resultString = "Current Channel IL3 is zero"
                        Exit Try
                    End If
                ElseIf STmp1(0) = STmp(6) Then
                    STmp3(6) = STmp1(5)
                ElseIf flagImpedanceChannelsUpdated = True Then
                    If STmp1(0) = STmp(7) Then
                        STmp3(7) = STmp1(5)
                    End If
                    If STmp1(0) = STmp(8) Then
                        STmp3(8) = STmp1(5)
                    End If

                    If STmp1(0) = STmp(9) Then
                        STmp3(9) = STmp1(5)
                    End If

                    If STmp1(0) = STmp(10) Then
                        STmp3(10) = STmp1(5)
                    End If

                    If STmp1(0) = STmp(11) Then
                        STmp3(11) = STmp1(5)
                    End If

                    If STmp1(0) = STmp(12) Then
                        STmp3(12) = STmp1(5)
                    End If

                    If STmp1(0) = STmp(13) Then
                        STmp3(13) = STmp1(5)
                    End If
                    If STmp1(0) = STmp(14) Then
                        STmp3(14) = STmp1(5)
                    End If
                    If STmp1(0) = STmp(15) Then
                        STmp3(15) = STmp1(5)
                    End If

                    If STmp1(0) = STmp(16) Then
                        STmp3(16) = STmp1(5)
                    End If

                    If STmp1(0) = STmp(17) Then
                        STmp3(17) = STmp1(5)
                    End If

                    If STmp1(0) = STmp(18) Then
                        STmp3(18) = STmp1(5)
                    End If

                    If STmp1(0) = STmp(19) Then
                        STmp3(19) = STmp1(5)
                    End If

                    If STmp1(0) = STmp(20) Then
                        STmp3(20) = STmp1(5)
                    End If

                    If STmp1(0) = STmp(21) Then
                        STmp3(21) = STmp1(5)
                    End If

                    If STmp1(0) = STmp(22) Then
                        STmp3(22) = STmp1(5)
                    End If

                End If
            Next

            ' From here on, STmp3 holds one multiplier string per configured position, and the
            ' .cfg is no longer needed.
            FileClose(FilePtr1)


            ' Take the configured factors if separator is comma
            For ii As Integer = 0 To 22
                ' When digitSeparator is ",", the "." in each multiplier is replaced so the
                ' implicit string-to-number conversions below read "0.125" as 0,125 in a
                ' comma-decimal culture.
                If digitSeparator = "," Then
                    STmp3(ii) = Replace(STmp3(ii), ".", ",")
                End If
            Next

            ' Only the "OK" result of GetHeaderInfo is checked; a failure removes the temporary
            ' pair.
            resultString = ZipConvert.GetHeaderInfo(HDRGeneral, AnalogueChannels, DigitalChannels, FaultLocation, EventChannels, TMSSettings, CalculatedData)
            If resultString <> "OK" Then
                If My.Computer.FileSystem.FileExists(ZipConvertOutputFile) Then
                    My.Computer.FileSystem.DeleteFile(ZipConvertOutputFile)
                End If
                If My.Computer.FileSystem.FileExists(ZipConvertOutputFile1) Then
                    My.Computer.FileSystem.DeleteFile(ZipConvertOutputFile1)
                End If
                My.Forms.Progress.Dispose()
                Exit Try
            End If

            PrefaultDefinition = ""
            ' A .cff holds its header section in the same file, so the header is read from CfgFile
            ' itself; otherwise the .hdr beside the .cfg is used.
            If Path.GetExtension(CfgFile) = ".cff" Then
                HeaderFile = CfgFile
            Else
                HeaderFile = System.IO.Path.ChangeExtension(CfgFile, ".hdr")
            End If

            ' ReadFile looks up HDRGeneral(16).identifier in the header with "value=" as delimiter
            ' and "Xml" as mode; the text returned must be readable by CInt further down.
            resultString = PublicDeclarations.ReadFile(HeaderFile, "value=", HDRGeneral(16).identifier, PrefaultDefinition, "Xml")
            If resultString <> "OK" Then
                If My.Computer.FileSystem.FileExists(ZipConvertOutputFile) Then
                    My.Computer.FileSystem.DeleteFile(ZipConvertOutputFile)
                End If
                If My.Computer.FileSystem.FileExists(ZipConvertOutputFile1) Then
                    My.Computer.FileSystem.DeleteFile(ZipConvertOutputFile1)
                End If
                My.Forms.Progress.Dispose()
                Exit Try
            End If

            'Don't go to read disturbances if refernce is set and the Z1L has not the minimum value
            If Not (TextBox_Z1L_R.Text = "") And Not (TextBox_Z1L_X.Text = "") And Not (TextBox_Z0L_R.Text = "") And Not (TextBox_Z0L_X.Text = "") Then
                ' All four line impedance boxes must be filled; CalculateComplexKN then derives kn
                ' and IRefZ1lr, and its failure stops processing before any list is cleared.
                opStr = CalculateComplexKN(TextBox_Z1L_R.Text, TextBox_Z1L_X.Text, TextBox_Z0L_R.Text, TextBox_Z0L_X.Text, kn, IRefZ1lr)
                If opStr <> "OK" Then
                    resultString = opStr
                    My.Forms.Progress.Dispose()
                    Exit Try
                End If
            Else
                resultString = "No Power System Data" & vbNewLine & "Select first a file in Disturbance File List"
                If My.Computer.FileSystem.FileExists(ZipConvertOutputFile) Then
                    My.Computer.FileSystem.DeleteFile(ZipConvertOutputFile)
                End If
                If My.Computer.FileSystem.FileExists(ZipConvertOutputFile1) Then
                    My.Computer.FileSystem.DeleteFile(ZipConvertOutputFile1)
                End If
                My.Forms.Progress.Dispose()
                Exit Try
            End If

            ' The lists are cleared only after every check has passed, so a rejected recording
            ' leaves the previous results shown.
            ListView_VoltageCurrentSamplesTime.Items.Clear()
            ListView_VoltageCurrentSamplesDFTTime.Items.Clear()
            ListView_VoltageCurrentDFT.Items.Clear()
            ListView_ImpedanceDFT.Items.Clear()
            ListView_ImpedanceDEB.Items.Clear()
            ListView_SamplesDEB.Items.Clear()

            Dim StringLinesData(100) As String
            ' The first index follows the STmp positions and the second the sample index; with
            ' bound 10000 at most 10001 samples fit, and a longer .dat raises an exception handled
            ' by the Catch.
            Dim StringSamples(25, 10000) As Double
            Dim analogueCountRefSamples As Integer

            ' Starts at -1 so the increment at the top of the loop gives the first data row index
            ' 0.
            analogueCountRefSamples = -1

            Dim windowMonitorValue As Integer = 0

            'Copy in current arrray values of Il1, Il2, Il3, Iue and Die as they are read from the cff or dat file
            FileOpen(FilePtr2, ZipConvertOutputFile1, OpenMode.Input)
            ' Each .dat row becomes one column of StringSamples and one row of
            ' ListView_VoltageCurrentSamplesTime; the impedance lists get rows only inside the
            ' window after the prefault.
            Do While Not EOF(FilePtr2)
                analogueCountRefSamples = analogueCountRefSamples + 1
                DataBuffer = LineInput(FilePtr2)
                StringLinesData = Split(DataBuffer, ",")
                ' Scaled value = raw value × multiplier; if STmp(0) is "2", the raw value is at
                ' field 3, and a raw 1200 with multiplier "0.5" stores 600.
                StringSamples(0, analogueCountRefSamples) = CDbl(StringLinesData(CDbl(STmp(0)) + 1)) * STmp3(0)
                StringSamples(1, analogueCountRefSamples) = CDbl(StringLinesData(CDbl(STmp(1)) + 1)) * STmp3(1)
                StringSamples(2, analogueCountRefSamples) = CDbl(StringLinesData(CDbl(STmp(2)) + 1)) * STmp3(2)
                StringSamples(3, analogueCountRefSamples) = CDbl(StringLinesData(CDbl(STmp(3)) + 1)) * STmp3(3)
                StringSamples(4, analogueCountRefSamples) = CDbl(StringLinesData(CDbl(STmp(4)) + 1)) * STmp3(4)
                StringSamples(5, analogueCountRefSamples) = CDbl(StringLinesData(CDbl(STmp(5)) + 1)) * STmp3(5)
                StringSamples(6, analogueCountRefSamples) = CDbl(StringLinesData(CDbl(STmp(6)) + 1)) * STmp3(6)

                ' Positions 7 to 22 are filled only with the 23-entry configuration; otherwise
                ' they stay 0 and are not shown.
                If flagImpedanceChannelsUpdated = True Then
                    StringSamples(7, analogueCountRefSamples) = CDbl(StringLinesData(CDbl(STmp(7)) + 1)) * STmp3(7)

                    StringSamples(8, analogueCountRefSamples) = CDbl(StringLinesData(CDbl(STmp(8)) + 1)) * STmp3(8)

                    StringSamples(9, analogueCountRefSamples) = CDbl(StringLinesData(CDbl(STmp(9)) + 1)) * STmp3(9)

                    StringSamples(10, analogueCountRefSamples) = CDbl(StringLinesData(CDbl(STmp(10)) + 1)) * STmp3(10)

                    StringSamples(11, analogueCountRefSamples) = CDbl(StringLinesData(CDbl(STmp(11)) + 1)) * STmp3(11)

                    StringSamples(12, analogueCountRefSamples) = CDbl(StringLinesData(CDbl(STmp(12)) + 1)) * STmp3(12)

                    StringSamples(13, analogueCountRefSamples) = CDbl(StringLinesData(CDbl(STmp(13)) + 1)) * STmp3(13)

                    StringSamples(14, analogueCountRefSamples) = CDbl(StringLinesData(CDbl(STmp(14)) + 1)) * STmp3(14)

                    StringSamples(15, analogueCountRefSamples) = CDbl(StringLinesData(CDbl(STmp(15)) + 1)) * STmp3(15)

                    StringSamples(16, analogueCountRefSamples) = CDbl(StringLinesData(CDbl(STmp(16)) + 1)) * STmp3(16)

                    StringSamples(17, analogueCountRefSamples) = CDbl(StringLinesData(CDbl(STmp(17)) + 1)) * STmp3(17)

                    StringSamples(18, analogueCountRefSamples) = CDbl(StringLinesData(CDbl(STmp(18)) + 1)) * STmp3(18)

                    StringSamples(19, analogueCountRefSamples) = CDbl(StringLinesData(CDbl(STmp(19)) + 1)) * STmp3(19)

                    StringSamples(20, analogueCountRefSamples) = CDbl(StringLinesData(CDbl(STmp(20)) + 1)) * STmp3(20)

                    StringSamples(21, analogueCountRefSamples) = CDbl(StringLinesData(CDbl(STmp(21)) + 1)) * STmp3(21)

                    StringSamples(22, analogueCountRefSamples) = CDbl(StringLinesData(CDbl(STmp(22)) + 1)) * STmp3(22)

                End If

                ' Arrange all values (Il1 Il1Ang Il2 Il2Ang Il3 Il3Ang Iue IueAng Die DieAng) in the listview ListView_VoltageCurrentSamplesTime

                ListViewItem1 = ListView_VoltageCurrentSamplesTime.Items.Add(CStr(CInt(CDbl(StringLinesData(0)) - CInt(PrefaultDefinition) - 2)))
                ' The item label added just above is the sample number minus the prefault count
                ' minus 2, so sample 103 with 100 prefault samples shows 1. Values are divided by
                ' 1000, columns 0 to 2 with one decimal and 3 to 6 with three, and any comma from
                ' Format becomes a dot so the list reads the same in every culture.
                ListViewItem1.SubItems.Add(Replace(Format(StringSamples(0, analogueCountRefSamples) / 1000, "0.0"), ",", "."))
                ListViewItem1.SubItems.Add(Replace(Format(StringSamples(1, analogueCountRefSamples) / 1000, "0.0"), ",", "."))
                ListViewItem1.SubItems.Add(Replace(Format(StringSamples(2, analogueCountRefSamples) / 1000, "0.0"), ",", "."))
                ListViewItem1.SubItems.Add(Replace(Format(StringSamples(3, analogueCountRefSamples) / 1000, "0.000"), ",", "."))
                ListViewItem1.SubItems.Add(Replace(Format(StringSamples(4, analogueCountRefSamples) / 1000, "0.000"), ",", "."))
                ListViewItem1.SubItems.Add(Replace(Format(StringSamples(5, analogueCountRefSamples) / 1000, "0.000"), ",", "."))
                ListViewItem1.SubItems.Add(Replace(Format(StringSamples(6, analogueCountRefSamples) / 1000, "0.000"), ",", "."))

                If flagImpedanceChannelsUpdated = True Then

                    'ew reached the first number of samples
                    If analogueCountRefSamples <= CInt(PrefaultDefinition) + 96 And analogueCountRefSamples > CInt(PrefaultDefinition) Then
                        ' Rows are added only for 0-based sample indexes above the prefault count
                        ' and at most 96 past it; with 100 prefault samples, indexes 101 to 196
                        ' give 96 rows.
                        ListViewItem2 = ListView_ImpedanceDEB.Items.Add(CStr(CInt(CDbl(StringLinesData(0)) - CInt(PrefaultDefinition) - 2)))

                        ' Each cell joins two consecutive positions, 7 and 8, 9 and 10, and so on
                        ' up to 21 and 22, each divided by IRefZ1lr and separated by a comma and
                        ' three spaces; eight cells result.
                        ListViewItem2.SubItems.Add(Format(StringSamples(7, analogueCountRefSamples) / IRefZ1lr, "0.000") & ",   " _
                                                   & Format(StringSamples(8, analogueCountRefSamples) / IRefZ1lr, "0.000"))
                        ListViewItem2.SubItems.Add(Format(StringSamples(9, analogueCountRefSamples) / IRefZ1lr, "0.000") & ",   " _
                                                   & Format(StringSamples(10, analogueCountRefSamples) / IRefZ1lr, "0.000"))
                        ListViewItem2.SubItems.Add(Format(StringSamples(11, analogueCountRefSamples) / IRefZ1lr, "0.000") & ",   " _
                                                   & Format(StringSamples(12, analogueCountRefSamples) / IRefZ1lr, "0.000"))
                        ListViewItem2.SubItems.Add(Format(StringSamples(13, analogueCountRefSamples) / IRefZ1lr, "0.000") & ",   " _
                                                   & Format(StringSamples(14, analogueCountRefSamples) / IRefZ1lr, "0.000"))
                        ListViewItem2.SubItems.Add(Format(StringSamples(15, analogueCountRefSamples) / IRefZ1lr, "0.000") & ",   " _
                                                   & Format(StringSamples(16, analogueCountRefSamples) / IRefZ1lr, "0.000"))
                        ListViewItem2.SubItems.Add(Format(StringSamples(17, analogueCountRefSamples) / IRefZ1lr, "0.000") & ",   " _
                                                   & Format(StringSamples(18, analogueCountRefSamples) / IRefZ1lr, "0.000"))
                        ListViewItem2.SubItems.Add(Format(StringSamples(19, analogueCountRefSamples) / IRefZ1lr, "0.000") & ",   " _
                                                   & Format(StringSamples(20, analogueCountRefSamples) / IRefZ1lr, "0.000"))
                        ListViewItem2.SubItems.Add(Format(StringSamples(21, analogueCountRefSamples) / IRefZ1lr, "0.000") & ",   " _
                                                   & Format(StringSamples(22, analogueCountRefSamples) / IRefZ1lr, "0.000"))

                        'Determine values for ListView_SamplesDEB
                        ListViewItem3 = ListView_SamplesDEB.Items.Add(CStr(CInt(CDbl(StringLinesData(0)) - CInt(PrefaultDefinition) - 2)))

                        ' Dividing by the multiplier again gives back the raw .dat value; with a
                        ' zero multiplier the scaled value is 0, so it is shown undivided instead
                        ' of dividing by zero.
                        If CDbl(STmp3(7)) <> 0 Then
                            ListViewItem3.SubItems.Add(Replace(Format((StringSamples(7, analogueCountRefSamples)) / CDbl(STmp3(7)), "0.0"), ",", "."))
                        Else
                            ListViewItem3.SubItems.Add(Replace(Format((StringSamples(7, analogueCountRefSamples)), "0.0"), ",", "."))
                        End If

                        If CDbl(STmp3(8)) <> 0 Then
                            ListViewItem3.SubItems.Add(Replace(Format((StringSamples(8, analogueCountRefSamples)) / CDbl(STmp3(8)), "0.0"), ",", "."))
                        Else
                            ListViewItem3.SubItems.Add(Replace(Format((StringSamples(8, analogueCountRefSamples)), "0.0"), ",", "."))
                        End If

                        If CDbl(STmp3(9)) <> 0 Then
                            ListViewItem3.SubItems.Add(Replace(Format((StringSamples(9, analogueCountRefSamples)) / CDbl(STmp3(9)), "0.0"), ",", "."))
                        Else
                            ListViewItem3.SubItems.Add(Replace(Format((StringSamples(9, analogueCountRefSamples)), "0.0"), ",", "."))
                        End If

                        If CDbl(STmp3(10)) <> 0 Then
                            ListViewItem3.SubItems.Add(Replace(Format((StringSamples(10, analogueCountRefSamples)) / CDbl(STmp3(10)), "0.0"), ",", "."))
                        Else
                            ListViewItem3.SubItems.Add(Replace(Format((StringSamples(10, analogueCountRefSamples)), "0.0"), ",", "."))
                        End If

                        If CDbl(STmp3(11)) <> 0 Then
                            ListViewItem3.SubItems.Add(Replace(Format((StringSamples(11, analogueCountRefSamples)) / CDbl(STmp3(11)), "0.0"), ",", "."))
                        Else
                            ListViewItem3.SubItems.Add(Replace(Format((StringSamples(11, analogueCountRefSamples)), "0.0"), ",", "."))
                        End If

                        If CDbl(STmp3(12)) <> 0 Then
                            ListViewItem3.SubItems.Add(Replace(Format((StringSamples(12, analogueCountRefSamples)) / CDbl(STmp3(12)), "0.0"), ",", "."))
                        Else
                            ListViewItem3.SubItems.Add(Replace(Format((StringSamples(12, analogueCountRefSamples)), "0.0"), ",", "."))
                        End If

                        If CDbl(STmp3(13)) <> 0 Then
                            ListViewItem3.SubItems.Add(Replace(Format((StringSamples(13, analogueCountRefSamples)) / CDbl(STmp3(13)), "0.0"), ",", "."))
                        Else
                            ListViewItem3.SubItems.Add(Replace(Format((StringSamples(13, analogueCountRefSamples)), "0.0"), ",", "."))
                        End If

                        If CDbl(STmp3(14)) <> 0 Then
                            ListViewItem3.SubItems.Add(Replace(Format((StringSamples(14, analogueCountRefSamples)) / CDbl(STmp3(14)), "0.0"), ",", "."))
                        Else
                            ListViewItem3.SubItems.Add(Replace(Format((StringSamples(14, analogueCountRefSamples)), "0.0"), ",", "."))
                        End If

                        If CDbl(STmp3(15)) <> 0 Then
                            ListViewItem3.SubItems.Add(Replace(Format((StringSamples(15, analogueCountRefSamples)) / CDbl(STmp3(15)), "0.0"), ",", "."))
                        Else
                            ListViewItem3.SubItems.Add(Replace(Format((StringSamples(15, analogueCountRefSamples)), "0.0"), ",", "."))
                        End If

                        If CDbl(STmp3(16)) <> 0 Then
                            ListViewItem3.SubItems.Add(Replace(Format((StringSamples(16, analogueCountRefSamples)) / CDbl(STmp3(16)), "0.0"), ",", "."))
                        Else
                            ListViewItem3.SubItems.Add(Replace(Format((StringSamples(16, analogueCountRefSamples)), "0.0"), ",", "."))
                        End If


                        If CDbl(STmp3(17)) <> 0 Then
                            ListViewItem3.SubItems.Add(Replace(Format((StringSamples(17, analogueCountRefSamples)) / CDbl(STmp3(17)), "0.0"), ",", "."))
                        Else
                            ListViewItem3.SubItems.Add(Replace(Format((StringSamples(17, analogueCountRefSamples)), "0.0"), ",", "."))
                        End If

                        If CDbl(STmp3(18)) <> 0 Then
                            ListViewItem3.SubItems.Add(Replace(Format((StringSamples(18, analogueCountRefSamples)) / CDbl(STmp3(18)), "0.0"), ",", "."))
                        Else
                            ListViewItem3.SubItems.Add(Replace(Format((StringSamples(18, analogueCountRefSamples)), "0.0"), ",", "."))
                        End If

                        If CDbl(STmp3(19)) <> 0 Then
                            ListViewItem3.SubItems.Add(Replace(Format((StringSamples(19, analogueCountRefSamples)) / CDbl(STmp3(19)), "0.0"), ",", "."))
                        Else
                            ListViewItem3.SubItems.Add(Replace(Format((StringSamples(19, analogueCountRefSamples)), "0.0"), ",", "."))
                        End If

                        If CDbl(STmp3(20)) <> 0 Then
                            ListViewItem3.SubItems.Add(Replace(Format((StringSamples(20, analogueCountRefSamples)) / CDbl(STmp3(20)), "0.0"), ",", "."))
                        Else
                            ListViewItem3.SubItems.Add(Replace(Format((StringSamples(20, analogueCountRefSamples)), "0.0"), ",", "."))
                        End If

                        If CDbl(STmp3(21)) <> 0 Then
                            ListViewItem3.SubItems.Add(Replace(Format((StringSamples(21, analogueCountRefSamples)) / CDbl(STmp3(21)), "0.0"), ",", "."))
                        Else
                            ListViewItem3.SubItems.Add(Replace(Format((StringSamples(21, analogueCountRefSamples)), "0.0"), ",", "."))
                        End If

                        If CDbl(STmp3(22)) <> 0 Then
                            ListViewItem3.SubItems.Add(Replace(Format((StringSamples(22, analogueCountRefSamples)) / CDbl(STmp3(22)), "0.0"), ",", "."))
                        Else
                            ListViewItem3.SubItems.Add(Replace(Format((StringSamples(22, analogueCountRefSamples)), "0.0"), ",", "."))
                        End If

                        ' Enabled for each row inside the window, so the list and its plot check
                        ' box become usable once one impedance row exists.
                        ListView_ImpedanceDEB.Enabled = True
                        CheckBox_PlotImpedanceSamplesDEB.Enabled = True
                        ListView_ImpedanceDEB.Columns(0).Width = 50
                    End If
                Else
                    ' Without impedance channels, the list and plot check box are disabled on each
                    ' row, and one placeholder item is added only for the row with index 0.
                    ListView_ImpedanceDEB.Enabled = False
                    CheckBox_PlotImpedanceSamplesDEB.Enabled = False

                    If analogueCountRefSamples = 0 Then
                        ListView_ImpedanceDEB.Columns(0).Width = 150
                        ListView_ImpedanceDEB.Items.Add("No Impedance Channels")
                    End If
                End If
            Loop

            windowMonitorValue = ListView_ImpedanceDEB.Items.Count

            FileClose(FilePtr2)

            ' StringSamples and the prefault count go to CreateDFTSamples; only its "OK" lets the
            ' method end without an error message.
            opStr = CreateDFTSamples(StringSamples, CInt(PrefaultDefinition), CalcType, Mode)
            If opStr <> "OK" Then
                resultString = opStr
                If My.Computer.FileSystem.FileExists(ZipConvertOutputFile) Then
                    My.Computer.FileSystem.DeleteFile(ZipConvertOutputFile)
                End If
                If My.Computer.FileSystem.FileExists(ZipConvertOutputFile1) Then
                    My.Computer.FileSystem.DeleteFile(ZipConvertOutputFile1)
                End If
                My.Forms.Progress.Dispose()
                Exit Try
            End If

            ' On success the temporary pair is removed here, because the success path has no Exit
            ' Try and no other deletion before End Try.
            If My.Computer.FileSystem.FileExists(ZipConvertOutputFile) Then
                My.Computer.FileSystem.DeleteFile(ZipConvertOutputFile)
            End If
            If My.Computer.FileSystem.FileExists(ZipConvertOutputFile1) Then
                My.Computer.FileSystem.DeleteFile(ZipConvertOutputFile1)
            End If

        Catch ex As Exception
            ' Any exception, including conversion and index errors from the parsing above, is
            ' logged with the form name and returned as the message.
            PublicDeclarations.WriteToLogFile(ErrorLogFile, Me.Name & ".ReadSamples: " & ex.Message, True)
            resultString = ex.Message
            ' Closes the handles of the .cfg and the full .dat pass in case the exception struck
            ' while one was open.
            FileClose(FilePtr1)
            FileClose(FilePtr2)
            If My.Computer.FileSystem.FileExists(ZipConvertOutputFile) Then
                My.Computer.FileSystem.DeleteFile(ZipConvertOutputFile)
            End If
            If My.Computer.FileSystem.FileExists(ZipConvertOutputFile1) Then
                My.Computer.FileSystem.DeleteFile(ZipConvertOutputFile1)
            End If
            My.Forms.Progress.Dispose()
        End Try

        ' Files produced by the split are removed on every exit path. Only those are deleted, so
        ' the .cff remains the single copy of the recording.
        If CfgFileExisted = True Then
            ' CfgFile already ends in .cfg whenever CfgFileExisted is True, so the .cfg, .dat and
            ' .hdr beside it are the ones removed here.
            If My.Computer.FileSystem.FileExists(CfgFile) Then
                My.Computer.FileSystem.DeleteFile(CfgFile)
            End If
            If My.Computer.FileSystem.FileExists(System.IO.Path.ChangeExtension(CfgFile, ".dat")) Then
                My.Computer.FileSystem.DeleteFile(System.IO.Path.ChangeExtension(CfgFile, ".dat"))
            End If
            If My.Computer.FileSystem.FileExists(System.IO.Path.ChangeExtension(CfgFile, ".hdr")) Then
                My.Computer.FileSystem.DeleteFile(System.IO.Path.ChangeExtension(CfgFile, ".hdr"))
            End If
        End If

        ' The function has no As clause, so the string is returned as Object.
        Return resultString

    End Function

End Class
