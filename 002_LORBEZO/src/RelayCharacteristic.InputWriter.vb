' Builds a plain-text calculation input file from the relay-characteristic form. It reads station
' data and a project name, normalizes every numeric text box on the form, then prints a fixed
' sequence of keyed lines through the legacy VB file-number API. The single function runs top to
' bottom inside one Try block. The form's controls act as both input and shared state, because
' each normalization step rewrites its text box before the later PrintLine calls read it back. The
' output has two parts, a column-aligned calculation section and a "Relays Settings" section of
' Name=value lines, and any failure is logged and returned as the status text.
Imports System.Drawing.Printing

Partial Public Class RelayCharacteristic
    Inherits Form

    ''' <summary>
    ''' Writes the form's relay settings and the selected fault case to FileName as a DapCalc input
    ''' file, replacing any existing file. Mode decides whether empty numeric fields get defaults
    ''' ("MenuSave" or "SaveAs" only). The form itself is changed: empty fields are filled in, and
    ''' numbers get a trailing point. Returns "OK", the station data error text, or an exception message.
    ''' </summary>
    Public Function WriteDapCalcInputdata(ByVal FileName As String, ByVal Mode As String)
        ' Handle returned by FreeFile and used by every PrintLine and by both FileClose calls; as
        ' an Integer it holds 0 until FreeFile runs.
        Dim lSAFileNr As Integer
        Dim ProjectName As String = ""

        Dim Status As Object

        ' Stays "OK" unless the station data cannot be read or an exception is caught, in which
        ' case it holds that error text or the exception message.
        ' The caller gets it as the function result.
        Status = "OK" ' Initialization

        ' Everything from reading station data to closing the file sits in this one Try, so an
        ' exception at any step lands in the single Catch below. That includes registry access,
        ' file access and control access.
        Try

            Dim StationData As New StationData
            Dim ReturnStr As Object
            ' GetRegistryStationData fills StationData in place and reports success as the string
            ' "OK"; any other returned value is treated as an error text.
            ReturnStr = GetRegistryStationData(StationData)

            ' When the station data cannot be read, the message is shown and Exit Try skips all
            ' file work, so nothing is deleted or written. Status takes the error text.
            If ReturnStr <> "OK" Then
                ' The error text is shown to the user before the function returns it, so callers
                ' need not display it again.
                MsgBox(ReturnStr, MsgBoxStyle.Exclamation, "DAP 640")
                Status = ReturnStr
                Exit Try
            End If

            ' The project name source depends on the running mode: mode "3" takes the remote
            ' project name carried in StationData, and every other mode reads it from the local
            ' machine registry.
            If StationData.RunningMode = "3" Then
                ProjectName = StationData.StationProjectNameRemote
            Else
                Dim CurrentSubKey As String
                CurrentSubKey = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO"
                ' GetValue returns Nothing when the key or value is absent. The & concatenation on
                ' the "Prj= " line treats that as an empty string, so the header line then ends
                ' right after its prefix.
                ProjectName = CStr(My.Computer.Registry.GetValue(CurrentSubKey, "ProjectName", Nothing))
            End If

            ' Any existing file is deleted first because the file is opened in Append mode, which
            ' would otherwise add the new content after the old one. Append creates a missing
            ' file, so together the two steps always start from an empty file.
            If My.Computer.FileSystem.FileExists(FileName) Then
                My.Computer.FileSystem.DeleteFile(FileName)
            End If


            ' FreeFile picks the next unused file number, and FileOpen binds it to FileName; every
            ' later write goes through that number until FileClose.
            lSAFileNr = FreeFile()

            FileOpen(lSAFileNr, FileName, OpenMode.Append)
            'Write File Description
            PrintLine(lSAFileNr, "DapCalc")
            PrintLine(lSAFileNr, "Ver= " & "1.0")
            PrintLine(lSAFileNr, "Tml= " & "REL511")
            PrintLine(lSAFileNr, "Prj= " & ProjectName)

            ' Empty station names are replaced on the form as well as in the file, so the fallback
            ' names stay visible after saving. Unlike the numeric fields, this happens in every
            ' Mode.
            If TextBox_StationA.Text = "" Then
                TextBox_StationA.Text = "Station A"
            End If

            If TextBox_StationB.Text = "" Then
                TextBox_StationB.Text = "Station B"
            End If

            ' Station names are written as typed, with no point appended and no trimming.
            PrintLine(lSAFileNr, "SA=  " & TextBox_StationA.Text)
            PrintLine(lSAFileNr, "SB=  " & TextBox_StationB.Text)

            ' The numeric field rule is repeated for each field below. In Mode "MenuSave" or
            ' "SaveAs", an empty box gets its default. Otherwise, text without a point gets one
            ' appended: InStr returns 0 when "." is absent, and 0 compares equal to False, so
            ' "380" becomes "380." while "380.5" is left alone. In any other Mode, an empty box
            ' falls to the Else branch and becomes ".".
            If TextBox_EA.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_EA.Text = "400."
            Else
                ' A point anywhere in the text satisfies the test, so the content is not otherwise
                ' checked as a number before it is written.
                If InStr(TextBox_EA.Text, ".") = False Then
                    TextBox_EA.Text = TextBox_EA.Text & "."
                End If
            End If

            If TextBox_EB.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_EB.Text = "400."
            Else
                If InStr(TextBox_EB.Text, ".") = False Then
                    TextBox_EB.Text = TextBox_EB.Text & "."
                End If
            End If

            ' The S default is 500., unlike the 400. used for both station voltages.
            If TextBox_S.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_S.Text = "500."
            Else
                If InStr(TextBox_S.Text, ".") = False Then
                    TextBox_S.Text = TextBox_S.Text & "."
                End If
            End If

            ' Source and line impedance defaults come in R/X pairs: positive sequence 5./50. and
            ' zero sequence 20./200. The same values apply to station A, station B and the line.
            If TextBox_Z1A_R.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_Z1A_R.Text = "5."
            Else
                If InStr(TextBox_Z1A_R.Text, ".") = False Then
                    TextBox_Z1A_R.Text = TextBox_Z1A_R.Text & "."
                End If
            End If

            If TextBox_Z1A_X.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_Z1A_X.Text = "50."
            Else
                If InStr(TextBox_Z1A_X.Text, ".") = False Then
                    TextBox_Z1A_X.Text = TextBox_Z1A_X.Text & "."
                End If
            End If

            If TextBox_Z0A_R.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_Z0A_R.Text = "20."
            Else
                If InStr(TextBox_Z0A_R.Text, ".") = False Then
                    TextBox_Z0A_R.Text = TextBox_Z0A_R.Text & "."
                End If
            End If

            If TextBox_Z0A_X.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_Z0A_X.Text = "200."
            Else
                If InStr(TextBox_Z0A_X.Text, ".") = False Then
                    TextBox_Z0A_X.Text = TextBox_Z0A_X.Text & "."
                End If
            End If

            ' Station B defaults repeat the station A values exactly; they are separate literals
            ' and do not follow what was entered for A.
            If TextBox_Z1B_R.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_Z1B_R.Text = "5."
            Else
                If InStr(TextBox_Z1B_R.Text, ".") = False Then
                    TextBox_Z1B_R.Text = TextBox_Z1B_R.Text & "."
                End If
            End If

            If TextBox_Z1B_X.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_Z1B_X.Text = "50."
            Else
                If InStr(TextBox_Z1B_X.Text, ".") = False Then
                    TextBox_Z1B_X.Text = TextBox_Z1B_X.Text & "."
                End If
            End If

            If TextBox_Z0B_R.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_Z0B_R.Text = "20."
            Else
                If InStr(TextBox_Z0B_R.Text, ".") = False Then
                    TextBox_Z0B_R.Text = TextBox_Z0B_R.Text & "."
                End If
            End If

            If TextBox_Z0B_X.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_Z0B_X.Text = "200."
            Else
                If InStr(TextBox_Z0B_X.Text, ".") = False Then
                    TextBox_Z0B_X.Text = TextBox_Z0B_X.Text & "."
                End If
            End If

            ' These line impedance boxes must be normalized before the parallel-line blocks below,
            ' because those copy their defaults from them.
            If TextBox_Z1L_R.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_Z1L_R.Text = "5."
            Else
                If InStr(TextBox_Z1L_R.Text, ".") = False Then
                    TextBox_Z1L_R.Text = TextBox_Z1L_R.Text & "."
                End If
            End If

            If TextBox_Z1L_X.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_Z1L_X.Text = "50."
            Else
                If InStr(TextBox_Z1L_X.Text, ".") = False Then
                    TextBox_Z1L_X.Text = TextBox_Z1L_X.Text & "."
                End If
            End If

            If TextBox_Z0L_R.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_Z0L_R.Text = "20."
            Else
                If InStr(TextBox_Z0L_R.Text, ".") = False Then
                    TextBox_Z0L_R.Text = TextBox_Z0L_R.Text & "."
                End If
            End If

            If TextBox_Z0L_X.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_Z0L_X.Text = "200."
            Else
                If InStr(TextBox_Z0L_X.Text, ".") = False Then
                    TextBox_Z0L_X.Text = TextBox_Z0L_X.Text & "."
                End If
            End If

            ' Parallel-line impedances default to the line's own values, copied after the line
            ' boxes were normalized above. Moving these blocks earlier would copy unpointed or
            ' empty text. Example in MenuSave: Z1L_R "7" becomes "7.", then an empty Z1LP_R
            ' becomes "7.".
            If TextBox_Z1LP_R.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_Z1LP_R.Text = TextBox_Z1L_R.Text
            Else
                If InStr(TextBox_Z1LP_R.Text, ".") = False Then
                    TextBox_Z1LP_R.Text = TextBox_Z1LP_R.Text & "."
                End If
            End If

            If TextBox_Z1LP_X.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_Z1LP_X.Text = TextBox_Z1L_X.Text
            Else
                If InStr(TextBox_Z1LP_X.Text, ".") = False Then
                    TextBox_Z1LP_X.Text = TextBox_Z1LP_X.Text & "."
                End If
            End If

            If TextBox_Z0LP_R.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_Z0LP_R.Text = TextBox_Z0L_R.Text
            Else
                If InStr(TextBox_Z0LP_R.Text, ".") = False Then
                    TextBox_Z0LP_R.Text = TextBox_Z0LP_R.Text & "."
                End If
            End If

            If TextBox_Z0LP_X.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_Z0LP_X.Text = TextBox_Z0L_X.Text
            Else
                If InStr(TextBox_Z0LP_X.Text, ".") = False Then
                    TextBox_Z0LP_X.Text = TextBox_Z0LP_X.Text & "."
                End If
            End If

            ' The mutual zero-sequence pair defaults to zero, written "0." so it still carries the
            ' point.
            If TextBox_Z0M_R.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_Z0M_R.Text = "0."
            Else
                If InStr(TextBox_Z0M_R.Text, ".") = False Then
                    TextBox_Z0M_R.Text = TextBox_Z0M_R.Text & "."
                End If
            End If

            If TextBox_Z0M_X.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_Z0M_X.Text = "0."
            Else
                If InStr(TextBox_Z0M_X.Text, ".") = False Then
                    TextBox_Z0M_X.Text = TextBox_Z0M_X.Text & "."
                End If
            End If

            ' This uses the same copy-from-line default as the LP fields, so the Z1P and Z0P
            ' values also depend on the line blocks running first.
            If TextBox_Z1P_R.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_Z1P_R.Text = TextBox_Z1L_R.Text
            Else
                If InStr(TextBox_Z1P_R.Text, ".") = False Then
                    TextBox_Z1P_R.Text = TextBox_Z1P_R.Text & "."
                End If
            End If

            If TextBox_Z1P_X.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_Z1P_X.Text = TextBox_Z1L_X.Text
            Else
                If InStr(TextBox_Z1P_X.Text, ".") = False Then
                    TextBox_Z1P_X.Text = TextBox_Z1P_X.Text & "."
                End If
            End If

            If TextBox_Z0P_R.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_Z0P_R.Text = TextBox_Z0L_R.Text
            Else
                If InStr(TextBox_Z0P_R.Text, ".") = False Then
                    TextBox_Z0P_R.Text = TextBox_Z0P_R.Text & "."
                End If
            End If

            If TextBox_Z0P_X.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_Z0P_X.Text = TextBox_Z0L_X.Text
            Else
                If InStr(TextBox_Z0P_X.Text, ".") = False Then
                    TextBox_Z0P_X.Text = TextBox_Z0P_X.Text & "."
                End If
            End If

            ' TAB(n) moves the print position to column n, so the second and third values start at
            ' columns 20 and 34. When the current position is already beyond n, VB's TAB moves to
            ' column n on the next line, so the first value must fit before column 20. Example:
            ' "EABS=400." is 9 characters, so EB's "400." begins at column 20.
            PrintLine(lSAFileNr, "EABS=" & TextBox_EA.Text, TAB(20), TextBox_EB.Text, TAB(34), TextBox_S.Text)
            PrintLine(lSAFileNr, "Z1A= " & TextBox_Z1A_R.Text, TAB(20), TextBox_Z1A_X.Text)
            PrintLine(lSAFileNr, "Z0A= " & TextBox_Z0A_R.Text, TAB(20), TextBox_Z0A_X.Text)
            PrintLine(lSAFileNr, "Z1B= " & TextBox_Z1B_R.Text, TAB(20), TextBox_Z1B_X.Text)
            PrintLine(lSAFileNr, "Z0B= " & TextBox_Z0B_R.Text, TAB(20), TextBox_Z0B_X.Text)
            ' The three-letter keys get a trailing space ("Z1L= ") and the four-letter keys none
            ' ("Z1LP="), so every first value starts at column 6.
            PrintLine(lSAFileNr, "Z1L= " & TextBox_Z1L_R.Text, TAB(20), TextBox_Z1L_X.Text)
            PrintLine(lSAFileNr, "Z0L= " & TextBox_Z0L_R.Text, TAB(20), TextBox_Z0L_X.Text)
            PrintLine(lSAFileNr, "Z1LP=" & TextBox_Z1LP_R.Text, TAB(20), TextBox_Z1LP_X.Text)
            PrintLine(lSAFileNr, "Z0LP=" & TextBox_Z0LP_R.Text, TAB(20), TextBox_Z0LP_X.Text)
            PrintLine(lSAFileNr, "Z0M= " & TextBox_Z0M_R.Text, TAB(20), TextBox_Z0M_X.Text)
            PrintLine(lSAFileNr, "Z1P= " & TextBox_Z1P_R.Text, TAB(20), TextBox_Z1P_X.Text)
            PrintLine(lSAFileNr, "Z0P= " & TextBox_Z0P_R.Text, TAB(20), TextBox_Z0P_X.Text)

            ' RPN is normalized here, apart from the big block above, but still before its own
            ' line is printed, so the line carries the defaulted or pointed text.
            If TextBox_RPN.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_RPN.Text = "50."
            Else
                If InStr(TextBox_RPN.Text, ".") = False Then
                    TextBox_RPN.Text = TextBox_RPN.Text & "."
                End If
            End If

            Dim stRPN As String = TextBox_RPN.Text
            PrintLine(lSAFileNr, "RPN= " & stRPN)
            ' RLOC is always written as "1"; no control on the form affects it.
            Const stRLOC As String = "1"
            Dim stL2 As String = ""
            ' The L2 code comes from two check boxes. It is 0 when the parallel line is not
            ' connected, 1 when connected but not earthed, and 2 when connected and earthed; the
            ' earthed box is ignored while the connected box is clear.
            If Me.CheckBox_ConnectedParallelLine.Checked = False Then
                stL2 = "0"
            ElseIf Me.CheckBox_ConnectedParallelLine.Checked = True And Me.CheckBox_EarthedParallelLine.Checked = False Then
                stL2 = "1"
            ElseIf Me.CheckBox_ConnectedParallelLine.Checked = True And Me.CheckBox_EarthedParallelLine.Checked = True Then
                stL2 = "2"
            End If
            PrintLine(lSAFileNr, "L2=  " & stL2)
            Dim stL3 As String = ""
            ' L3 is 0 or 1, taken from the external-line check box alone.
            If Me.CheckBox_ConnectedExternalLine.Checked = False Then
                stL3 = "0"
            ElseIf Me.CheckBox_ConnectedExternalLine.Checked = True Then
                stL3 = "1"
            End If

            PrintLine(lSAFileNr, "L3=  " & stL3)
            PrintLine(lSAFileNr, "RLOC=" & stRLOC)

            ' Range values come straight from the combo box selections. A point is appended
            ' unconditionally, without the InStr test used for the text boxes, and no Mode default
            ' applies to them.
            PrintLine(lSAFileNr, "RF=  " + Me.ComboBox_RFMax.SelectedItem + ".", TAB(20), Me.ComboBox_RFStep.SelectedItem + ".")
            PrintLine(lSAFileNr, "LF=  " + Me.ComboBox_LFMax.SelectedItem + ".", TAB(20), Me.ComboBox_LFMin.SelectedItem + ".", TAB(34), Me.ComboBox_LFStep.SelectedItem + ".")

            ' Zone 1 defaults are 3.75/37.5 for R1/X1, 15./150. for R0/X0, and 50. for both fault
            ' resistances. Defaults that already contain a point pass the InStr test unchanged on
            ' later saves.
            If TextBox_DistanceZone1R1.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_DistanceZone1R1.Text = "3.75"
            Else
                If InStr(TextBox_DistanceZone1R1.Text, ".") = False Then
                    TextBox_DistanceZone1R1.Text = TextBox_DistanceZone1R1.Text & "."
                End If
            End If

            If TextBox_DistanceZone1X1.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_DistanceZone1X1.Text = "37.5"
            Else
                If InStr(TextBox_DistanceZone1X1.Text, ".") = False Then
                    TextBox_DistanceZone1X1.Text = TextBox_DistanceZone1X1.Text & "."
                End If
            End If

            If TextBox_DistanceZone1R0.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_DistanceZone1R0.Text = "15."
            Else
                If InStr(TextBox_DistanceZone1R0.Text, ".") = False Then
                    TextBox_DistanceZone1R0.Text = TextBox_DistanceZone1R0.Text & "."
                End If
            End If

            If TextBox_DistanceZone1X0.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_DistanceZone1X0.Text = "150."
            Else
                If InStr(TextBox_DistanceZone1X0.Text, ".") = False Then
                    TextBox_DistanceZone1X0.Text = TextBox_DistanceZone1X0.Text & "."
                End If
            End If

            If TextBox_DistanceZone1RFPE.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_DistanceZone1RFPE.Text = "50."
            Else
                If InStr(TextBox_DistanceZone1RFPE.Text, ".") = False Then
                    TextBox_DistanceZone1RFPE.Text = TextBox_DistanceZone1RFPE.Text & "."
                End If
            End If

            If TextBox_DistanceZone1RFPP.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_DistanceZone1RFPP.Text = "50."
            Else
                If InStr(TextBox_DistanceZone1RFPP.Text, ".") = False Then
                    TextBox_DistanceZone1RFPP.Text = TextBox_DistanceZone1RFPP.Text & "."
                End If
            End If

            ' Base voltage and current default to 400. and 3000.; they appear only in the settings
            ' section near the end of the file.
            If TextBox_UBase.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_UBase.Text = "400."
            Else
                If InStr(TextBox_UBase.Text, ".") = False Then
                    TextBox_UBase.Text = TextBox_UBase.Text & "."
                End If
            End If

            If TextBox_IBase.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_IBase.Text = "3000."
            Else
                If InStr(TextBox_IBase.Text, ".") = False Then
                    TextBox_IBase.Text = TextBox_IBase.Text & "."
                End If
            End If

            ' Zone 2 defaults are exactly double the zone 1 literals (7.5 = 2 × 3.75, 75. = 2 ×
            ' 37.5, 30. = 2 × 15., 300. = 2 × 150.), with fault resistances 100.; they are
            ' constants and do not track edits to zone 1.
            If TextBox_DistanceZone2R1.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_DistanceZone2R1.Text = "7.5"
            Else
                If InStr(TextBox_DistanceZone2R1.Text, ".") = False Then
                    TextBox_DistanceZone2R1.Text = TextBox_DistanceZone2R1.Text & "."
                End If
            End If

            If TextBox_DistanceZone2X1.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_DistanceZone2X1.Text = "75."
            Else
                If InStr(TextBox_DistanceZone2X1.Text, ".") = False Then
                    TextBox_DistanceZone2X1.Text = TextBox_DistanceZone2X1.Text & "."
                End If
            End If

            If TextBox_DistanceZone2R0.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_DistanceZone2R0.Text = "30."
            Else
                If InStr(TextBox_DistanceZone2R0.Text, ".") = False Then
                    TextBox_DistanceZone2R0.Text = TextBox_DistanceZone2R0.Text & "."
                End If
            End If

            If TextBox_DistanceZone2X0.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_DistanceZone2X0.Text = "300."
            Else
                If InStr(TextBox_DistanceZone2X0.Text, ".") = False Then
                    TextBox_DistanceZone2X0.Text = TextBox_DistanceZone2X0.Text & "."
                End If
            End If

            If TextBox_DistanceZone2RFPE.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_DistanceZone2RFPE.Text = "100."
            Else
                If InStr(TextBox_DistanceZone2RFPE.Text, ".") = False Then
                    TextBox_DistanceZone2RFPE.Text = TextBox_DistanceZone2RFPE.Text & "."
                End If
            End If

            If TextBox_DistanceZone2RFPP.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_DistanceZone2RFPP.Text = "100."
            Else
                If InStr(TextBox_DistanceZone2RFPP.Text, ".") = False Then
                    TextBox_DistanceZone2RFPP.Text = TextBox_DistanceZone2RFPP.Text & "."
                End If
            End If

            ' Zone 3 defaults are three times the zone 1 literals (11.25 = 3 × 3.75, 112.5 = 3 ×
            ' 37.5, 450. = 3 × 150.), with fault resistances 150.
            If TextBox_DistanceZone3R1.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_DistanceZone3R1.Text = "11.25"
            Else
                If InStr(TextBox_DistanceZone3R1.Text, ".") = False Then
                    TextBox_DistanceZone3R1.Text = TextBox_DistanceZone3R1.Text & "."
                End If
            End If

            If TextBox_DistanceZone3X1.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_DistanceZone3X1.Text = "112.5"
            Else
                If InStr(TextBox_DistanceZone3X1.Text, ".") = False Then
                    TextBox_DistanceZone3X1.Text = TextBox_DistanceZone3X1.Text & "."
                End If
            End If

            If TextBox_DistanceZone3R0.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_DistanceZone3R0.Text = "45."
            Else
                If InStr(TextBox_DistanceZone3R0.Text, ".") = False Then
                    TextBox_DistanceZone3R0.Text = TextBox_DistanceZone3R0.Text & "."
                End If
            End If

            If TextBox_DistanceZone3X0.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_DistanceZone3X0.Text = "450."
            Else
                If InStr(TextBox_DistanceZone3X0.Text, ".") = False Then
                    TextBox_DistanceZone3X0.Text = TextBox_DistanceZone3X0.Text & "."
                End If
            End If

            If TextBox_DistanceZone3RFPE.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_DistanceZone3RFPE.Text = "150."
            Else
                If InStr(TextBox_DistanceZone3RFPE.Text, ".") = False Then
                    TextBox_DistanceZone3RFPE.Text = TextBox_DistanceZone3RFPE.Text & "."
                End If
            End If

            If TextBox_DistanceZone3RFPP.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_DistanceZone3RFPP.Text = "150."
            Else
                If InStr(TextBox_DistanceZone3RFPP.Text, ".") = False Then
                    TextBox_DistanceZone3RFPP.Text = TextBox_DistanceZone3RFPP.Text & "."
                End If
            End If

            ' Zones 4 and 5 reuse the zone 1 defaults unchanged.
            If TextBox_DistanceZone4R1.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_DistanceZone4R1.Text = "3.75"
            Else
                If InStr(TextBox_DistanceZone4R1.Text, ".") = False Then
                    TextBox_DistanceZone4R1.Text = TextBox_DistanceZone4R1.Text & "."
                End If
            End If

            If TextBox_DistanceZone4X1.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_DistanceZone4X1.Text = "37.5"
            Else
                If InStr(TextBox_DistanceZone4X1.Text, ".") = False Then
                    TextBox_DistanceZone4X1.Text = TextBox_DistanceZone4X1.Text & "."
                End If
            End If

            If TextBox_DistanceZone4R0.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_DistanceZone4R0.Text = "15."
            Else
                If InStr(TextBox_DistanceZone4R0.Text, ".") = False Then
                    TextBox_DistanceZone4R0.Text = TextBox_DistanceZone4R0.Text & "."
                End If
            End If

            If TextBox_DistanceZone4X0.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_DistanceZone4X0.Text = "150."
            Else
                If InStr(TextBox_DistanceZone4X0.Text, ".") = False Then
                    TextBox_DistanceZone4X0.Text = TextBox_DistanceZone4X0.Text & "."
                End If
            End If

            If TextBox_DistanceZone4RFPE.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_DistanceZone4RFPE.Text = "50."
            Else
                If InStr(TextBox_DistanceZone4RFPE.Text, ".") = False Then
                    TextBox_DistanceZone4RFPE.Text = TextBox_DistanceZone4RFPE.Text & "."
                End If
            End If

            If TextBox_DistanceZone4RFPP.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_DistanceZone4RFPP.Text = "50."
            Else
                If InStr(TextBox_DistanceZone4RFPP.Text, ".") = False Then
                    TextBox_DistanceZone4RFPP.Text = TextBox_DistanceZone4RFPP.Text & "."
                End If
            End If

            If TextBox_DistanceZone5R1.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_DistanceZone5R1.Text = "3.75"
            Else
                If InStr(TextBox_DistanceZone5R1.Text, ".") = False Then
                    TextBox_DistanceZone5R1.Text = TextBox_DistanceZone5R1.Text & "."
                End If
            End If

            If TextBox_DistanceZone5X1.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_DistanceZone5X1.Text = "37.5"
            Else
                If InStr(TextBox_DistanceZone5X1.Text, ".") = False Then
                    TextBox_DistanceZone5X1.Text = TextBox_DistanceZone5X1.Text & "."
                End If
            End If

            If TextBox_DistanceZone5R0.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_DistanceZone5R0.Text = "15."
            Else
                If InStr(TextBox_DistanceZone5R0.Text, ".") = False Then
                    TextBox_DistanceZone5R0.Text = TextBox_DistanceZone5R0.Text & "."
                End If
            End If

            If TextBox_DistanceZone5X0.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_DistanceZone5X0.Text = "150."
            Else
                If InStr(TextBox_DistanceZone5X0.Text, ".") = False Then
                    TextBox_DistanceZone5X0.Text = TextBox_DistanceZone5X0.Text & "."
                End If
            End If

            If TextBox_DistanceZone5RFPE.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_DistanceZone5RFPE.Text = "50."
            Else
                If InStr(TextBox_DistanceZone5RFPE.Text, ".") = False Then
                    TextBox_DistanceZone5RFPE.Text = TextBox_DistanceZone5RFPE.Text & "."
                End If
            End If

            If TextBox_DistanceZone5RFPP.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_DistanceZone5RFPP.Text = "50."
            Else
                If InStr(TextBox_DistanceZone5RFPP.Text, ".") = False Then
                    TextBox_DistanceZone5RFPP.Text = TextBox_DistanceZone5RFPP.Text & "."
                End If
            End If

            ' The directional defaults are 100. for the negative-resistance angle box and 15. for
            ' the direction angle box.
            If TextBox_DirectionArgNegRes.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_DirectionArgNegRes.Text = "100."
            Else
                If InStr(TextBox_DirectionArgNegRes.Text, ".") = False Then
                    TextBox_DirectionArgNegRes.Text = TextBox_DirectionArgNegRes.Text & "."
                End If
            End If

            If TextBox_DirectionArgDir.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_DirectionArgDir.Text = "15."
            Else
                If InStr(TextBox_DirectionArgDir.Text, ".") = False Then
                    TextBox_DirectionArgDir.Text = TextBox_DirectionArgDir.Text & "."
                End If
            End If

            ' Phase-selection, load and fault-locator fields all default to "0.0" rather than
            ' "0.", so an untouched form saves them with a trailing zero.
            If TextBox_PhaseX1.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_PhaseX1.Text = "0.0"
            Else
                If InStr(TextBox_PhaseX1.Text, ".") = False Then
                    TextBox_PhaseX1.Text = TextBox_PhaseX1.Text & "."
                End If
            End If

            If TextBox_PhaseX0.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_PhaseX0.Text = "0.0"
            Else
                If InStr(TextBox_PhaseX0.Text, ".") = False Then
                    TextBox_PhaseX0.Text = TextBox_PhaseX0.Text & "."
                End If
            End If

            If TextBox_PhaseRFFwPP.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_PhaseRFFwPP.Text = "0.0"
            Else
                If InStr(TextBox_PhaseRFFwPP.Text, ".") = False Then
                    TextBox_PhaseRFFwPP.Text = TextBox_PhaseRFFwPP.Text & "."
                End If
            End If

            If TextBox_PhaseRFRvPP.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_PhaseRFRvPP.Text = "0.0"
            Else
                If InStr(TextBox_PhaseRFRvPP.Text, ".") = False Then
                    TextBox_PhaseRFRvPP.Text = TextBox_PhaseRFRvPP.Text & "."
                End If
            End If

            If TextBox_PhaseRFFwPE.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_PhaseRFFwPE.Text = "0.0"
            Else
                If InStr(TextBox_PhaseRFFwPE.Text, ".") = False Then
                    TextBox_PhaseRFFwPE.Text = TextBox_PhaseRFFwPE.Text & "."
                End If
            End If

            If TextBox_PhaseRFRvPE.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_PhaseRFRvPE.Text = "0.0"
            Else
                If InStr(TextBox_PhaseRFRvPE.Text, ".") = False Then
                    TextBox_PhaseRFRvPE.Text = TextBox_PhaseRFRvPE.Text & "."
                End If
            End If

            ' Only the forward load resistance and the load angle reach the calculation section;
            ' the reverse value is written in the settings section alone.
            If TextBox_LoadRLdFw.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_LoadRLdFw.Text = "0.0"
            Else
                If InStr(TextBox_LoadRLdFw.Text, ".") = False Then
                    TextBox_LoadRLdFw.Text = TextBox_LoadRLdFw.Text & "."
                End If
            End If

            If TextBox_LoadRLdRv.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_LoadRLdRv.Text = "0.0"
            Else
                If InStr(TextBox_LoadRLdRv.Text, ".") = False Then
                    TextBox_LoadRLdRv.Text = TextBox_LoadRLdRv.Text & "."
                End If
            End If

            If TextBox_LoadArgLd.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_LoadArgLd.Text = "0.0"
            Else
                If InStr(TextBox_LoadArgLd.Text, ".") = False Then
                    TextBox_LoadArgLd.Text = TextBox_LoadArgLd.Text & "."
                End If
            End If

            ' These fault-locator impedances for station A, station B, the line and the mutual
            ' coupling feed only the settings section, not the calculation lines.
            If TextBox_R1A.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_R1A.Text = "0.0"
            Else
                If InStr(TextBox_R1A.Text, ".") = False Then
                    TextBox_R1A.Text = TextBox_R1A.Text & "."
                End If
            End If

            If TextBox_X1A.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_X1A.Text = "0.0"
            Else
                If InStr(TextBox_X1A.Text, ".") = False Then
                    TextBox_X1A.Text = TextBox_X1A.Text & "."
                End If
            End If

            If TextBox_R1B.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_R1B.Text = "0.0"
            Else
                If InStr(TextBox_R1B.Text, ".") = False Then
                    TextBox_R1B.Text = TextBox_R1B.Text & "."
                End If
            End If

            If TextBox_X1B.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_X1B.Text = "0.0"
            Else
                If InStr(TextBox_X1B.Text, ".") = False Then
                    TextBox_X1B.Text = TextBox_X1B.Text & "."
                End If
            End If

            If TextBox_R0A.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_R0A.Text = "0.0"
            Else
                If InStr(TextBox_R0A.Text, ".") = False Then
                    TextBox_R0A.Text = TextBox_R0A.Text & "."
                End If
            End If

            If TextBox_X0A.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_X0A.Text = "0.0"
            Else
                If InStr(TextBox_X0A.Text, ".") = False Then
                    TextBox_X0A.Text = TextBox_X0A.Text & "."
                End If
            End If

            If TextBox_R0B.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_R0B.Text = "0.0"
            Else
                If InStr(TextBox_R0B.Text, ".") = False Then
                    TextBox_R0B.Text = TextBox_R0B.Text & "."
                End If
            End If

            If TextBox_X0B.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_X0B.Text = "0.0"
            Else
                If InStr(TextBox_X0B.Text, ".") = False Then
                    TextBox_X0B.Text = TextBox_X0B.Text & "."
                End If
            End If

            If TextBox_R1L.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_R1L.Text = "0.0"
            Else
                If InStr(TextBox_R1L.Text, ".") = False Then
                    TextBox_R1L.Text = TextBox_R1L.Text & "."
                End If
            End If

            If TextBox_X1L.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_X1L.Text = "0.0"
            Else
                If InStr(TextBox_X1L.Text, ".") = False Then
                    TextBox_X1L.Text = TextBox_X1L.Text & "."
                End If
            End If

            If TextBox_R0L.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_R0L.Text = "0.0"
            Else
                If InStr(TextBox_R0L.Text, ".") = False Then
                    TextBox_R0L.Text = TextBox_R0L.Text & "."
                End If
            End If

            If TextBox_X0L.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_X0L.Text = "0.0"
            Else
                If InStr(TextBox_X0L.Text, ".") = False Then
                    TextBox_X0L.Text = TextBox_X0L.Text & "."
                End If
            End If

            If TextBox_R0M.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_R0M.Text = "0.0"
            Else
                If InStr(TextBox_R0M.Text, ".") = False Then
                    TextBox_R0M.Text = TextBox_R0M.Text & "."
                End If
            End If

            If TextBox_X0M.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                TextBox_X0M.Text = "0.0"
            Else
                If InStr(TextBox_X0M.Text, ".") = False Then
                    TextBox_X0M.Text = TextBox_X0M.Text & "."
                End If
            End If

            'TextBox_LineLength
            If TextBox_LineLength.Text = "" And (Mode = "MenuSave" Or Mode = "SaveAs") Then
                ' Line length is the last field normalized; from here on, every text box the file
                ' reads carries a point or its default.
                TextBox_LineLength.Text = "0.0"
            Else
                If InStr(TextBox_LineLength.Text, ".") = False Then
                    TextBox_LineLength.Text = TextBox_LineLength.Text & "."
                End If
            End If

            ' Each zone row lists zones 1 to 5 at columns 6, 20, 34, 48 and 62, then a sixth value
            ' at column 76 from the phase-selection tab: the forward phase-earth resistance for RN
            ' and the forward phase-phase resistance for RP. The reverse phase-selection
            ' resistances are not part of these rows.
            PrintLine(lSAFileNr, "RN=  " & TextBox_DistanceZone1RFPE.Text, TAB(20), TextBox_DistanceZone2RFPE.Text, TAB(34), TextBox_DistanceZone3RFPE.Text, TAB(48), TextBox_DistanceZone4RFPE.Text, TAB(62), TextBox_DistanceZone5RFPE.Text, TAB(76), TextBox_PhaseRFFwPE.Text)
            PrintLine(lSAFileNr, "RP=  " & TextBox_DistanceZone1RFPP.Text, TAB(20), TextBox_DistanceZone2RFPP.Text, TAB(34), TextBox_DistanceZone3RFPP.Text, TAB(48), TextBox_DistanceZone4RFPP.Text, TAB(62), TextBox_DistanceZone5RFPP.Text, TAB(76), TextBox_PhaseRFFwPP.Text)
            ' The R1 and R0 rows put the literal "0.0" in the sixth column, where the X1 and X0
            ' rows carry the phase-selection reactances.
            PrintLine(lSAFileNr, "R1=  " & TextBox_DistanceZone1R1.Text, TAB(20), TextBox_DistanceZone2R1.Text, TAB(34), TextBox_DistanceZone3R1.Text, TAB(48), TextBox_DistanceZone4R1.Text, TAB(62), TextBox_DistanceZone5R1.Text, TAB(76), "0.0")
            PrintLine(lSAFileNr, "X1=  " & TextBox_DistanceZone1X1.Text, TAB(20), TextBox_DistanceZone2X1.Text, TAB(34), TextBox_DistanceZone3X1.Text, TAB(48), TextBox_DistanceZone4X1.Text, TAB(62), TextBox_DistanceZone5X1.Text, TAB(76), TextBox_PhaseX1.Text)
            PrintLine(lSAFileNr, "R0=  " & TextBox_DistanceZone1R0.Text, TAB(20), TextBox_DistanceZone2R0.Text, TAB(34), TextBox_DistanceZone3R0.Text, TAB(48), TextBox_DistanceZone4R0.Text, TAB(62), TextBox_DistanceZone5R0.Text, TAB(76), "0.0")
            PrintLine(lSAFileNr, "X0=  " & TextBox_DistanceZone1X0.Text, TAB(20), TextBox_DistanceZone2X0.Text, TAB(34), TextBox_DistanceZone3X0.Text, TAB(48), TextBox_DistanceZone4X0.Text, TAB(62), TextBox_DistanceZone5X0.Text, TAB(76), TextBox_PhaseX0.Text)
            ' ARGD takes the direction box and ARGN the negative-resistance box; the settings
            ' section below writes these two in the opposite order.
            PrintLine(lSAFileNr, "ARGD= " & TextBox_DirectionArgDir.Text)
            PrintLine(lSAFileNr, "ARGN=" & TextBox_DirectionArgNegRes.Text)
            ' RLD carries only the forward load resistance, and ARGL the load angle.
            PrintLine(lSAFileNr, "RLD= " & TextBox_LoadRLdFw.Text)
            PrintLine(lSAFileNr, "ARGL=" & TextBox_LoadArgLd.Text)

            'Begin check the specified fault type and add contact propositions
            Dim strtemp As String
            Dim strL As String
            Dim stZ As String
            Dim stP As String
            strtemp = ""
            strL = ""
            stZ = ""
            stP = ""

            ' The zone number follows the selected tab. The "Phase Selection" tab maps to "6", and
            ' any other tab gives its title from the sixth character on, so a tab titled "Zone 3"
            ' gives "3". A title shorter than six characters gives "".
            If Me.TabControl_RelaySettings.SelectedTab.Text = "Phase Selection" Then
                stZ = "6"
            Else
                stZ = Mid(Me.TabControl_RelaySettings.SelectedTab.Text, 6)
            End If

            ' The fault type and the fault loop come from two separate combos. The type decides
            ' the FTYP line and the contact names, and the loop decides only the PHS number.
            strtemp = Me.ComboBox_FaultType.Text
            strL = Me.ComboBox_FaultLoop.Text

            ' Loops map to phase numbers: L1N to L3N give 1 to 3, L1L2 to L3L1 give 4 to 6, and
            ' L1L2L3 shares 4 with L1L2. Any other text leaves stP empty, so the PHS line ends
            ' after its prefix.
            If strL = "L1N" Then
                stP = "1"
            ElseIf strL = "L2N" Then
                stP = "2"
            ElseIf strL = "L3N" Then
                stP = "3"
            ElseIf strL = "L1L2" Then
                stP = "4"
            ElseIf strL = "L2L3" Then
                stP = "5"
            ElseIf strL = "L3L1" Then
                stP = "6"
            ElseIf strL = "L1L2L3" Then
                stP = "4"
            End If


            ' The fault type becomes an FTYP code by renaming L1/L2/L3 to R/S/T and keeping N, so
            ' "L2L3N" gives "FTYP=STN". The later branches read ComboBox_FaultType.Text directly,
            ' which is the same value as strtemp. An unmatched type writes no FTYP line at all, so
            ' every later line moves up by one.
            If strtemp = "L1N" Then
                PrintLine(lSAFileNr, "FTYP=RN")
            ElseIf strtemp = "L2N" Then
                PrintLine(lSAFileNr, "FTYP=SN")
            ElseIf strtemp = "L3N" Then
                PrintLine(lSAFileNr, "FTYP=TN")
            ElseIf strtemp = "L1L2" Then
                PrintLine(lSAFileNr, "FTYP=RS")
            ElseIf Me.ComboBox_FaultType.Text = "L2L3" Then
                PrintLine(lSAFileNr, "FTYP=ST")
            ElseIf Me.ComboBox_FaultType.Text = "L3L1" Then
                PrintLine(lSAFileNr, "FTYP=TR")
            ElseIf Me.ComboBox_FaultType.Text = "L1L2N" Then
                PrintLine(lSAFileNr, "FTYP=RSN")
            ElseIf Me.ComboBox_FaultType.Text = "L2L3N" Then
                PrintLine(lSAFileNr, "FTYP=STN")
            ElseIf Me.ComboBox_FaultType.Text = "L3L1N" Then
                PrintLine(lSAFileNr, "FTYP=TRN")
            ElseIf Me.ComboBox_FaultType.Text = "L1L2L3" Then
                PrintLine(lSAFileNr, "FTYP=RST")
            End If

            ' PHS and Zone always follow the FTYP position in this fixed order, even when either
            ' value is empty.
            PrintLine(lSAFileNr, "PHS= " & stP)
            PrintLine(lSAFileNr, "Zone=" & stZ)

            ' This writes the station A contact names: an L and a B entry built from stZ plus the
            ' phase letters and "A", then fixed zone 1 D and N entries. Example: type "L1N" on a
            ' tab giving "2" writes L2RNA, B2RNA, D1RNA and N1RNA.
            If strtemp = "L1N" Then
                PrintLine(lSAFileNr, "L" & stZ & "RNA")
                PrintLine(lSAFileNr, "B" & stZ & "RNA")
                PrintLine(lSAFileNr, "D1RNA")
                PrintLine(lSAFileNr, "N1RNA")
            ElseIf strtemp = "L2N" Then
                PrintLine(lSAFileNr, "L" & stZ & "SNA")
                PrintLine(lSAFileNr, "B" & stZ & "SNA")
                PrintLine(lSAFileNr, "D1SNA")
                PrintLine(lSAFileNr, "N1SNA")
            ElseIf strtemp = "L3N" Then
                PrintLine(lSAFileNr, "L" & stZ & "TNA")
                PrintLine(lSAFileNr, "B" & stZ & "TNA")
                PrintLine(lSAFileNr, "D1TNA")
                PrintLine(lSAFileNr, "N1TNA")
            ElseIf strtemp = "L1L2" Or strtemp = "L1L2N" Or strtemp = "L1L2L3" Then
                PrintLine(lSAFileNr, "L" & stZ & "RSA")
                PrintLine(lSAFileNr, "B" & stZ & "RSA")
                PrintLine(lSAFileNr, "D1RSA")
                PrintLine(lSAFileNr, "N1RSA")
            ElseIf strtemp = "L2L3" Or strtemp = "L2L3N" Then
                PrintLine(lSAFileNr, "L" & stZ & "STA")
                PrintLine(lSAFileNr, "B" & stZ & "STA")
                PrintLine(lSAFileNr, "D1STA")
                PrintLine(lSAFileNr, "N1STA")
            ElseIf strtemp = "L3L1" Or strtemp = "L3L1N" Then
                PrintLine(lSAFileNr, "L" & stZ & "TRA")
                PrintLine(lSAFileNr, "B" & stZ & "TRA")
                PrintLine(lSAFileNr, "D1TRA")
                PrintLine(lSAFileNr, "N1TRA")

            End If
            ' The eight padding lines of five spaces are written whatever the fault type, so when
            ' no type matched, the station A block consists of these lines only.
            PrintLine(lSAFileNr, "     ")
            PrintLine(lSAFileNr, "     ")
            PrintLine(lSAFileNr, "     ")
            PrintLine(lSAFileNr, "     ")
            PrintLine(lSAFileNr, "     ")
            PrintLine(lSAFileNr, "     ")
            PrintLine(lSAFileNr, "     ")
            PrintLine(lSAFileNr, "     ")

            ' The station B contact set mirrors the A set with the suffix "B" and is chosen by the
            ' same fault-type tests.
            If strtemp = "L1N" Then
                PrintLine(lSAFileNr, "L" & stZ & "RNB")
                PrintLine(lSAFileNr, "B" & stZ & "RNB")
                PrintLine(lSAFileNr, "D1RNB")
                PrintLine(lSAFileNr, "N1RNB")
            ElseIf strtemp = "L2N" Then
                PrintLine(lSAFileNr, "L" & stZ & "SNB")
                PrintLine(lSAFileNr, "B" & stZ & "SNB")
                PrintLine(lSAFileNr, "D1SNB")
                PrintLine(lSAFileNr, "N1SNB")
            ElseIf strtemp = "L3N" Then
                PrintLine(lSAFileNr, "L" & stZ & "TNB")
                PrintLine(lSAFileNr, "B" & stZ & "TNB")
                PrintLine(lSAFileNr, "D1TNB")
                PrintLine(lSAFileNr, "N1TNB")
            ElseIf strtemp = "L1L2" Or strtemp = "L1L2N" Or strtemp = "L1L2L3" Then
                PrintLine(lSAFileNr, "L" & stZ & "RSB")
                PrintLine(lSAFileNr, "B" & stZ & "RSB")
                PrintLine(lSAFileNr, "D1RSB")
                PrintLine(lSAFileNr, "N1RSB")
            ElseIf strtemp = "L2L3" Or strtemp = "L2L3N" Then
                PrintLine(lSAFileNr, "L" & stZ & "STB")
                PrintLine(lSAFileNr, "B" & stZ & "STB")
                PrintLine(lSAFileNr, "D1STB")
                PrintLine(lSAFileNr, "N1STB")
            ElseIf strtemp = "L3L1" Or strtemp = "L3L1N" Then
                PrintLine(lSAFileNr, "L" & stZ & "TRB")
                PrintLine(lSAFileNr, "B" & stZ & "TRB")
                PrintLine(lSAFileNr, "D1TRB")
                PrintLine(lSAFileNr, "N1TRB")
            End If
            ' A second run of eight padding lines follows the B block, again written
            ' unconditionally.
            PrintLine(lSAFileNr, "     ")
            PrintLine(lSAFileNr, "     ")
            PrintLine(lSAFileNr, "     ")
            PrintLine(lSAFileNr, "     ")
            PrintLine(lSAFileNr, "     ")
            PrintLine(lSAFileNr, "     ")
            PrintLine(lSAFileNr, "     ")
            PrintLine(lSAFileNr, "     ")
            ' Fourteen scale lines follow, one for each phase and neutral voltage and current at
            ' station A and station B. Every line carries the fixed pair "1." and "1.", and no
            ' form control feeds them.
            PrintLine(lSAFileNr, "UL1= 1.", TAB(20), "1.")
            PrintLine(lSAFileNr, "UL2= 1.", TAB(20), "1.")
            PrintLine(lSAFileNr, "UL3= 1.", TAB(20), "1.")
            PrintLine(lSAFileNr, "IL1= 1.", TAB(20), "1.")
            PrintLine(lSAFileNr, "IL2= 1.", TAB(20), "1.")
            PrintLine(lSAFileNr, "IL3= 1.", TAB(20), "1.")
            PrintLine(lSAFileNr, "IN=  1.", TAB(20), "1.")
            PrintLine(lSAFileNr, "UL1B=1.", TAB(20), "1.")
            PrintLine(lSAFileNr, "UL2B=1.", TAB(20), "1.")
            PrintLine(lSAFileNr, "UL3B=1.", TAB(20), "1.")
            PrintLine(lSAFileNr, "IL1B=1.", TAB(20), "1.")
            PrintLine(lSAFileNr, "IL2B=1.", TAB(20), "1.")
            PrintLine(lSAFileNr, "IL3B=1.", TAB(20), "1.")
            PrintLine(lSAFileNr, "INB= 1.", TAB(20), "1.")
            'End check the specified fault type and add contact propositions


            'WRITE RELAY SETTINGS AFTER FAULT CONTROL
            PrintLine(lSAFileNr, " ")
            ' The settings section starts with a blank line and a heading, then Name=value lines
            ' for the same normalized fields. It uses no TAB columns, so values of any length stay
            ' on one line.
            PrintLine(lSAFileNr, "Relays Settings")
            PrintLine(lSAFileNr, "Zone1R1=" & TextBox_DistanceZone1R1.Text)
            PrintLine(lSAFileNr, "Zone1X1=" & TextBox_DistanceZone1X1.Text)
            PrintLine(lSAFileNr, "Zone1R0=" & TextBox_DistanceZone1R0.Text)
            PrintLine(lSAFileNr, "Zone1X0=" & TextBox_DistanceZone1X0.Text)
            PrintLine(lSAFileNr, "Zone1RFPE=" & TextBox_DistanceZone1RFPE.Text)
            PrintLine(lSAFileNr, "Zone1RFPP=" & TextBox_DistanceZone1RFPP.Text)
            ' UBase and IBase sit between the zone 1 and zone 2 settings, not with the zone
            ' blocks.
            PrintLine(lSAFileNr, "UBase=" & TextBox_UBase.Text)
            PrintLine(lSAFileNr, "IBase=" & TextBox_IBase.Text)

            PrintLine(lSAFileNr, "Zone2R1=" & TextBox_DistanceZone2R1.Text)
            PrintLine(lSAFileNr, "Zone2X1=" & TextBox_DistanceZone2X1.Text)
            PrintLine(lSAFileNr, "Zone2R0=" & TextBox_DistanceZone2R0.Text)
            PrintLine(lSAFileNr, "Zone2X0=" & TextBox_DistanceZone2X0.Text)
            PrintLine(lSAFileNr, "Zone2RFPE=" & TextBox_DistanceZone2RFPE.Text)
            PrintLine(lSAFileNr, "Zone2RFPP=" & TextBox_DistanceZone2RFPP.Text)

            PrintLine(lSAFileNr, "Zone3R1=" & TextBox_DistanceZone3R1.Text)
            PrintLine(lSAFileNr, "Zone3X1=" & TextBox_DistanceZone3X1.Text)
            PrintLine(lSAFileNr, "Zone3R0=" & TextBox_DistanceZone3R0.Text)
            PrintLine(lSAFileNr, "Zone3X0=" & TextBox_DistanceZone3X0.Text)
            PrintLine(lSAFileNr, "Zone3RFPE=" & TextBox_DistanceZone3RFPE.Text)
            PrintLine(lSAFileNr, "Zone3RFPP=" & TextBox_DistanceZone3RFPP.Text)

            PrintLine(lSAFileNr, "Zone4R1=" & TextBox_DistanceZone4R1.Text)
            PrintLine(lSAFileNr, "Zone4X1=" & TextBox_DistanceZone4X1.Text)
            PrintLine(lSAFileNr, "Zone4R0=" & TextBox_DistanceZone4R0.Text)
            PrintLine(lSAFileNr, "Zone4X0=" & TextBox_DistanceZone4X0.Text)
            PrintLine(lSAFileNr, "Zone4RFPE=" & TextBox_DistanceZone4RFPE.Text)
            PrintLine(lSAFileNr, "Zone4RFPP=" & TextBox_DistanceZone4RFPP.Text)

            PrintLine(lSAFileNr, "Zone5R1=" & TextBox_DistanceZone5R1.Text)
            PrintLine(lSAFileNr, "Zone5X1=" & TextBox_DistanceZone5X1.Text)
            PrintLine(lSAFileNr, "Zone5R0=" & TextBox_DistanceZone5R0.Text)
            PrintLine(lSAFileNr, "Zone5X0=" & TextBox_DistanceZone5X0.Text)
            PrintLine(lSAFileNr, "Zone5RFPE=" & TextBox_DistanceZone5RFPE.Text)
            PrintLine(lSAFileNr, "Zone5RFPP=" & TextBox_DistanceZone5RFPP.Text)

            ' Here the negative-resistance angle precedes the direction angle, the reverse of the
            ' ARGD/ARGN order above.
            PrintLine(lSAFileNr, "DirectionArgNegRes=" & TextBox_DirectionArgNegRes.Text)
            PrintLine(lSAFileNr, "DirectionArgDir=" & TextBox_DirectionArgDir.Text)

            PrintLine(lSAFileNr, "PhaseSelectionX1=" & TextBox_PhaseX1.Text)
            PrintLine(lSAFileNr, "PhaseSelectionX0=" & TextBox_PhaseX0.Text)

            ' All four phase-selection resistances appear here, including the two reverse values
            ' the calculation rows leave out.
            PrintLine(lSAFileNr, "PhaseSelectionRFFwPP=" & TextBox_PhaseRFFwPP.Text)
            PrintLine(lSAFileNr, "PhaseSelectionRFRvPP=" & TextBox_PhaseRFRvPP.Text)
            PrintLine(lSAFileNr, "PhaseSelectionRFFwPE=" & TextBox_PhaseRFFwPE.Text)
            PrintLine(lSAFileNr, "PhaseSelectionRFRvPE=" & TextBox_PhaseRFRvPE.Text)

            ' The reverse load resistance appears only in this section.
            PrintLine(lSAFileNr, "LoadRLdFw=" & TextBox_LoadRLdFw.Text)
            PrintLine(lSAFileNr, "LoadRLdRv=" & TextBox_LoadRLdRv.Text)
            PrintLine(lSAFileNr, "LoadRArgLd=" & TextBox_LoadArgLd.Text)

            ' The fault-locator values follow in A, B, line and mutual order, each group as R1,
            ' X1, R0, X0, with only the R0/X0 pair for the mutual group.
            PrintLine(lSAFileNr, "FaultLocatorR1A=" & TextBox_R1A.Text)
            PrintLine(lSAFileNr, "FaultLocatorX1A=" & TextBox_X1A.Text)
            PrintLine(lSAFileNr, "FaultLocatorR0A=" & TextBox_R0A.Text)
            PrintLine(lSAFileNr, "FaultLocatorX0A=" & TextBox_X0A.Text)

            PrintLine(lSAFileNr, "FaultLocatorR1B=" & TextBox_R1B.Text)
            PrintLine(lSAFileNr, "FaultLocatorX1B=" & TextBox_X1B.Text)
            PrintLine(lSAFileNr, "FaultLocatorR0B=" & TextBox_R0B.Text)
            PrintLine(lSAFileNr, "FaultLocatorX0B=" & TextBox_X0B.Text)

            PrintLine(lSAFileNr, "FaultLocatorR1L=" & TextBox_R1L.Text)
            PrintLine(lSAFileNr, "FaultLocatorX1L=" & TextBox_X1L.Text)
            PrintLine(lSAFileNr, "FaultLocatorR0L=" & TextBox_R0L.Text)
            PrintLine(lSAFileNr, "FaultLocatorX0L=" & TextBox_X0L.Text)

            PrintLine(lSAFileNr, "FaultLocatorR0M=" & TextBox_R0M.Text)
            PrintLine(lSAFileNr, "FaultLocatorX0M=" & TextBox_X0M.Text)

            ' Line length is written only here; the calculation section does not use it.
            PrintLine(lSAFileNr, "FaultLocatorLineLength=" & TextBox_LineLength.Text)

            ' These three read SelectedItem rather than Text, so they carry the chosen list item
            ' of each combo. The setting-group combo is read nowhere else in this function.
            PrintLine(lSAFileNr, "FaultType=" + Me.ComboBox_FaultType.SelectedItem)
            PrintLine(lSAFileNr, "FaultLoop=" + Me.ComboBox_FaultLoop.SelectedItem)
            PrintLine(lSAFileNr, "ActiveSettingGroup=" + Me.ComboBox_SettingGroup.SelectedItem)


            ' A trailing blank line ends the file. FileClose sits inside the Try, so a normal run
            ' closes the file once and never reaches the Catch.
            PrintLine(lSAFileNr, " ")
            FileClose(lSAFileNr)

        Catch ex As Exception
            ' The exception is logged with the form name and function name as a prefix, and its
            ' message becomes the returned status. Lines already printed stay in the file, because
            ' nothing deletes it on this path.
            WriteToLogFile(ErrorLogFile, Me.Name & ".WriteDapCalcInputdata: " & ex.Message, True)
            Status = ex.Message
            ' The handle is closed here as well, so a failure after FileOpen does not leave the
            ' file number open for later calls.
            FileClose(lSAFileNr)
        End Try

        ' The result is "OK", the station data error text, or the exception message, as a
        ' late-bound Object, because neither the function nor Status declares a type.
        Return Status

    End Function

End Class
