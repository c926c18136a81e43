' Adds the relay settings shown on the form to a disturbance-recording header file as an XML-style
' block. WriteHdrSettingData reads the header and removes its closing DisturbanceRecording tag,
' then saves the result. It then reopens the same path through a VB file number and prints a
' RelaySettings block, followed by a new closing tag. Each value is copied from a form text box.
' If a step after the save fails, the error is logged, its message is returned, and the header
' text read at the start is written back.
#Region "Project Usings"
Imports Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.Math
Imports System.Data.SqlClient
Imports System.Drawing.Printing
#End Region

Partial Public Class RelayCharacteristic
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns "OK" on success or the caught exception's message on failure. The return type is
    ''' Object because none is declared. With Mode "Append", the stripped header is kept and the
    ''' block is added after it. With Mode "Output", the file is truncated, so only the block
    ''' written here remains. The steps must run in this order (read, strip, save, reopen). Printing
    ''' after an existing closing tag would put the block outside the DisturbanceRecording element.
    ''' </summary>
    Public Function WriteHdrSettingData(ByVal HdrFile As String, ByVal Mode As String)
        ' Add relay settings to header file
        Dim FileIO As Integer
        Dim TmpStr As String = ""
        Dim hString As String = ""
        ' Stays "OK" unless the catch replaces it with the exception message.
        Dim RetString As Object = "OK"
        Dim newHdrText As String
        Dim changedHdrText As String
        Dim VersionNumber As String
        ' Becomes True only after the stripped text is on disk. The catch checks it, so a failure
        ' in the read or the first write does not overwrite the file.
        Dim hdrStripped As Boolean = False
        Try
            ' Trim removes leading and trailing whitespace, so blank lines after the closing tag
            ' are not carried over. This trimmed text is also what a failure restores. A restored
            ' file can therefore differ from the original in its outer whitespace.
            newHdrText = My.Computer.FileSystem.ReadAllText(HdrFile).Trim
            ' delete last line of header file, otherwise no appending of text possible and remove extra blank lines around </DisturbanceRecording> element
            changedHdrText = Replace(newHdrText, "</DisturbanceRecording>", "")
            ' The rewrite must finish before FileOpen below, because the same path is then opened
            ' again through a file number. From this point on, a failure restores the text read above.
            My.Computer.FileSystem.WriteAllText(HdrFile, changedHdrText, False)
            ' The Replace above removes every occurrence of the closing tag, not just the last. A
            ' header with exactly one closing tag ends up with exactly one again after the block
            ' is printed.
            hdrStripped = True
            ' open header file 
            FileIO = FreeFile()
            ' Mode must match one of these two strings exactly. Any other value opens nothing. The
            ' first PrintLine then fails on the unopened file number, and the catch restores the
            ' header.
            If Mode = "Append" Then
                Call FileOpen(FileIO, HdrFile, OpenMode.Append)
            ElseIf Mode = "Output" Then
                Call FileOpen(FileIO, HdrFile, OpenMode.Output)
            End If
            VersionNumber = My.Application.Info.Version.Major.ToString + "." + My.Application.Info.Version.Minor.ToString
            ' Each PrintLine writes one line ending in a newline. The space-only lines here and
            ' after the closing tag are part of the output.
            PrintLine(FileIO, " ")
            ' This marker line records the version computed above, for example "... Version 3.2
            ' >". It sits just before the RelaySettings element.
            PrintLine(FileIO, "<Added Data by LORBEZO Version " + VersionNumber + " >")
            PrintLine(FileIO, "<RelaySettings>")
            ' Each setting becomes one self-closing element, with the text box content inserted
            ' as-is between quotes. For example, "2.5" in TextBox_DistanceZone1R1 gives <Setting
            ' name="Zone1R1" value="2.5" />. No conversion or validation is done, so an empty box
            ' writes value="".
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "Zone1R1" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_DistanceZone1R1.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "Zone1X1" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_DistanceZone1X1.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "Zone1R0" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_DistanceZone1R0.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "Zone1X0" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_DistanceZone1X0.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "Zone1RFPE" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_DistanceZone1RFPE.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "Zone1RFPP" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_DistanceZone1RFPP.Text + ControlChars.Quote + " />")
            ' UBase and IBase are written between the zone 1 and zone 2 settings. The order of
            ' these lines is the order of elements in the file.
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "UBase" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_UBase.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "IBase" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_IBase.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "Zone2R1" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_DistanceZone2R1.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "Zone2X1" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_DistanceZone2X1.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "Zone2R0" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_DistanceZone2R0.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "Zone2X0" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_DistanceZone2X0.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "Zone2RFPE" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_DistanceZone2RFPE.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "Zone2RFPP" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_DistanceZone2RFPP.Text + ControlChars.Quote + " />")
            ' Zones 2 to 5 repeat the zone 1 pattern: R1, X1, R0, X0, RFPE and RFPP, in that
            ' order.
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "Zone3R1" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_DistanceZone3R1.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "Zone3X1" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_DistanceZone3X1.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "Zone3R0" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_DistanceZone3R0.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "Zone3X0" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_DistanceZone3X0.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "Zone3RFPE" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_DistanceZone3RFPE.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "Zone3RFPP" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_DistanceZone3RFPP.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "Zone4R1" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_DistanceZone4R1.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "Zone4X1" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_DistanceZone4X1.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "Zone4R0" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_DistanceZone4R0.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "Zone4X0" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_DistanceZone4X0.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "Zone4RFPE" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_DistanceZone4RFPE.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "Zone4RFPP" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_DistanceZone4RFPP.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "Zone5R1" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_DistanceZone5R1.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "Zone5X1" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_DistanceZone5X1.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "Zone5R0" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_DistanceZone5R0.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "Zone5X0" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_DistanceZone5X0.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "Zone5RFPE" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_DistanceZone5RFPE.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "Zone5RFPP" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_DistanceZone5RFPP.Text + ControlChars.Quote + " />")
            ' The direction, phase selection and load values follow the five zones. Their keys are
            ' the literal strings here, not the text box names.
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "DirectionArgNegRes" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_DirectionArgNegRes.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "DirectionArgDir" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_DirectionArgDir.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "PhaseSelectionX1" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_PhaseX1.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "PhaseSelectionX0" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_PhaseX0.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "PhaseSelectionRFFwPP" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_PhaseRFFwPP.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "PhaseSelectionRFRvPP" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_PhaseRFRvPP.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "PhaseSelectionRFFwPE" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_PhaseRFFwPE.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "PhaseSelectionRFRvPE" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_PhaseRFRvPE.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "LoadRLdFw" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_LoadRLdFw.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "LoadRLdRv" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_LoadRLdRv.Text + ControlChars.Quote + " />")
            ' The key written is LoadRArgLd, while the value comes from TextBox_LoadArgLd. The
            ' file shows only the name string, so editing the string changes the stored key even
            ' if the control stays the same.
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "LoadRArgLd" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_LoadArgLd.Text + ControlChars.Quote + " />")
            ' In the file, the fault locator values carry a FaultLocator prefix, while their text
            ' boxes have short names such as TextBox_R1A. The group runs through the A, B and L
            ' sets, then R0M, X0M and the line length.
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "FaultLocatorR1A" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_R1A.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "FaultLocatorX1A" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_X1A.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "FaultLocatorR0A" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_R0A.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "FaultLocatorX0A" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_X0A.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "FaultLocatorR1B" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_R1B.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "FaultLocatorX1B" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_X1B.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "FaultLocatorR0B" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_R0B.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "FaultLocatorX0B" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_X0B.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "FaultLocatorR1L" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_R1L.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "FaultLocatorX1L" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_X1L.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "FaultLocatorR0L" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_R0L.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "FaultLocatorX0L" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_X0L.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "FaultLocatorR0M" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_R0M.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "FaultLocatorX0M" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_X0M.Text + ControlChars.Quote + " />")
            PrintLine(FileIO, "<Setting name=" + ControlChars.Quote + "FaultLocatorLineLength" + ControlChars.Quote + " value=" + ControlChars.Quote + TextBox_LineLength.Text + ControlChars.Quote + " />")
            ' Closes the settings element before the root closing tag, so the block sits inside
            ' DisturbanceRecording.
            PrintLine(FileIO, "</RelaySettings>")
            ' Adds back the closing tag removed earlier. In Append mode the file again ends with
            ' one closed DisturbanceRecording element that contains the new block.
            PrintLine(FileIO, "</DisturbanceRecording>")
            PrintLine(FileIO, " ")
            ' Closing flushes the printed lines and releases the file number. On the success path,
            ' this is the only call that ends the open.
            FileClose(FileIO)
        Catch ex As Exception
            ' Logs the exception message, prefixed with the form name and the method name, through
            ' the form's WriteToLogFile helper into ErrorLogFile.
            WriteToLogFile(ErrorLogFile, Me.Name + ".WriteHdrSettingData: " + ex.Message, True)
            ' Replaces "OK" with the message, so the caller sees why the write failed.
            RetString = ex.Message
            ' Releases the file number before the header is rewritten below, so this function no
            ' longer holds the path open through it.
            FileClose(FileIO)
            ' Only rewrites the file if it was actually stripped. Otherwise a failed read would
            ' overwrite the header with nothing.
            If hdrStripped Then
                ' Writes back the trimmed text read at the start. This undoes the strip and any
                ' partial block printed before the failure.
                My.Computer.FileSystem.WriteAllText(HdrFile, newHdrText, False)
            End If
        End Try
        ' Callers can compare the result with "OK" to tell success from failure. Any other value
        ' is the message of the caught exception.
        Return RetString
    End Function
End Class
